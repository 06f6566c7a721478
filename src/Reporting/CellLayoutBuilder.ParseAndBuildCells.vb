' Parses a text command, checks a dialect-specific prefix, and turns the values of the named
' variables into a flat array of cells, one per row and variable. It then writes one value per
' cell into a single output variable. Which value it writes is chosen by a leading density digit:
' the cell value itself, the group number, or the position within the group. ParseCommand follows
' the same prefix-checking pattern, but reads two group sizes and exactly one variable, then hands
' off to LoadRowwise or LoadColumnwise. All state lives in class fields. InitializeSingleVariable
' must run first because it clears _errorMessage and sets up _outputVariables(1).
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder
	
	'Useful Common Variables
    
	'Specific Variables for this procedure
	
    Private Sub ParseAndBuildCells()
        _authorName = ""
        InitializeSingleVariable()
        ' Strips every occurrence of the table string from the input before the prefix comparison,
        ' so the fixed-length prefix checks and Mid offsets below apply to the cleaned text.
        ListSamples.RemoveAllOccurrences(_inputLine, StringTable.ReadString(50523))
        If _dialectVersion = 1 Then
            If Left(_inputLine, 7) <> StringTable.ReadString(1417956) Then
                _errorMessage = GlobalSettings.UpdateMessages(535)
                Exit Sub
            End If
        ElseIf Left(_inputLine, 8) <> StringTable.ReadString(1418227) Then
            _errorMessage = GlobalSettings.UpdateMessages(536)
            Exit Sub
        End If
        _textLength = Len(_inputLine)
        If _dialectVersion = 1 Then
            ' Skips the 7-character prefix and also drops the last character. For example, a
            ' 20-character line keeps characters 8 to 19, which is 12 characters.
            _remainder = Mid(_inputLine, 8, _textLength - 8)
        Else
            _remainder = Mid(_inputLine, 9, _textLength - 9)
        End If
        If Len(_remainder) < 3 Then
            _errorMessage = GlobalSettings.UpdateMessages(537)
            Exit Sub
        End If
        ' Only the first character of the remainder is read as the density factor, and it must
        ' truncate to 0, 1 or 2.
        _densityFactor = Int(SpecialFunctions.ParseDouble(Left(_remainder, 1)))
        If _densityFactor > 2 Or _densityFactor < 0 Then
            _errorMessage = GlobalSettings.UpdateMessages(538)
            Exit Sub
        End If
        ' Drops the density character and the character after it, leaving only the token list.
        _remainder = Right(_remainder, Len(_remainder) - 2)
        InputParser.ParseTokens(_remainder, _clusterIndex, _columnVariables, _lastVarIndex, _errorMessage)
        If _errorMessage > "" Then
            Exit Sub
        End If
        ReDim _newTokens(_lastVarIndex)
        _outputIndex = 0
        ' Output variables are merged first and column variables after them, and _outputIndex
        ' accumulates across both calls, so _newTokens ends up holding both sets.
        InputParser.MergeReferencedTokens(_outputIndex, _pairCount, _outputVariables, _newTokens)
        InputParser.MergeReferencedTokens(_outputIndex, _clusterIndex, _columnVariables, _newTokens)
        ReDim _offsetTable(_lastVarIndex)
        ' Starts at 2, skipping the first merged entry. _lineSpacing becomes the largest
        ' last-filled row among the rest, so shorter variables are padded when rows are loaded.
        For _index = 2 To _outputIndex
            _varNumber = _newTokens(_index).VarNo
            _offsetTable(_varNumber) = ProcDataHelpers.FindLastFilledRow(_varNumber, _elementCount)
            If _index = 2 Then
                _lineSpacing = _offsetTable(_varNumber)
            ElseIf _offsetTable(_varNumber) > _lineSpacing Then
                _lineSpacing = _offsetTable(_varNumber)
            End If
        Next
        If _lineSpacing < 1 Then
            _errorMessage = GlobalSettings.UpdateMessages(464)
            Exit Sub
        End If
        ' Computed in Single so the product can be checked before it is used. For example, 100
        ' rows times 3 columns gives 300 cells, while anything over 32000 is rejected.
        _cellTotal = CSng(_lineSpacing) * CSng(_clusterIndex)
        If _cellTotal > 32000 Then
            _errorMessage = GlobalSettings.UpdateMessages(465)
            Exit Sub
        End If
        ReDim _cellValues(CInt(_cellTotal))
        _flatIndex = 0
        For _index = 1 To _outputIndex
            _newTokens(_index).InternalType = _InternalType.Text
        Next
        ' In this mode only the column variable numbers are recorded into ColumnIndices, and the
        ' method returns before any data is read or written.
        If _isEnabled Then
            IndexCount = _clusterIndex
            ReDim ColumnIndices(IndexCount)
            For _index = 1 To IndexCount
                ColumnIndices(_index) = _columnVariables(_index).VarNo
            Next
            Exit Sub
        End If
        For _loopIndex = 1 To _lineSpacing
            ' Loads row _loopIndex for every merged token into _sourceValues. Rows past a
            ' variable's end are loaded as blanks.
            ProcDataHelpers.LoadRowValuesOrBlank(_loopIndex, _outputIndex, _newTokens, _sourceValues, _lastIndex)
            For _columnCursor = 1 To _clusterIndex
                If _dialectVersion = 1 Then
                    ' Column-major placement. With 100 rows, row 5 of column 2 goes to cell 5 +
                    ' 1*100 = 105.
                    _cellValues(_loopIndex + (_columnCursor - 1) * _lineSpacing) = _sourceValues(_columnVariables(_columnCursor).VarNo)
                Else
                    ' Row-major placement by a running counter. With 3 columns, row 5 of column 2
                    ' becomes cell 14.
                    _flatIndex = _flatIndex + 1
                    _cellValues(_flatIndex) = _sourceValues(_columnVariables(_columnCursor).VarNo)
                End If
            Next
        Next
        _groupPosition = 0
        _frameIndex = 1
        ' Tracks each cell's position inside its group and the group number. In dialect 1 a group
        ' is one column of _lineSpacing rows, otherwise one row of _clusterIndex cells. For
        ' example, with dialect 1 and 100 rows, cell 101 is position 1 of group 2.
        For _loopIndex = 1 To CInt(_cellTotal)
            _groupPosition = _groupPosition + 1
            If _dialectVersion = 1 Then
                If _groupPosition > _lineSpacing Then
                    _groupPosition = 1
                    _frameIndex = 1 + _frameIndex
                End If
            ElseIf _groupPosition > _clusterIndex Then
                _groupPosition = 1
                _frameIndex = 1 + _frameIndex
            End If
            Select Case _densityFactor
                Case 0
                    _sourceValues(_outputVariables(1).VarNo) = _cellValues(_loopIndex)
                Case 2
                    _sourceValues(_outputVariables(1).VarNo) = _frameIndex
                Case 1
                    _sourceValues(_outputVariables(1).VarNo) = _groupPosition
            End Select
            ' Writes cell _loopIndex into the row of the same number in the output variable.
            ProcDataHelpers.UpdateRows((_loopIndex), 1, _outputVariables, _sourceValues)
            ' Posts a progress message every 1000 cells.
            If _loopIndex Mod 1000 = 0 Then
                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(945407) & CStr(_outputVariables(1).VarNo) & StringTable.ReadString(1420549) & CStr(_loopIndex), False, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets the error state and prepares a one-element output variable list whose variable number
    ''' comes from _reservedFlags, reading its data type.
    ''' </summary>
    Private Sub InitializeSingleVariable()
        _errorMessage = ""
        _depthLevel = 0
        ListSamples.RemoveAllOccurrences(_inputLine, StringTable.ReadString(50523))
        _pairCount = 1
        ReDim _outputVariables(_pairCount)
        _outputVariables(1).VarNo = _reservedFlags
        ProcDataHelpers.ReadDataType(_outputVariables(1))
    End Sub

    Private Sub ParseCommand()
        _authorName = ""
        InitializeSingleVariable()
        ListSamples.RemoveAllOccurrences(_inputLine, StringTable.ReadString(50523))
        If _dialectVersion = 1 Then
            If Left(_inputLine, 9) <> StringTable.ReadString(1417343) Then
                _errorMessage = GlobalSettings.UpdateMessages(539)
                Exit Sub
            End If
        ElseIf Left(_inputLine, 10) <> StringTable.ReadString(1417669) Then
            _errorMessage = GlobalSettings.UpdateMessages(540)
            Exit Sub
        End If
        _textLength = Len(_inputLine)
        If _dialectVersion = 1 Then
            _remainder = Mid(_inputLine, 10, _textLength - 10)
        Else
            _remainder = Mid(_inputLine, 11, _textLength - 11)
        End If
        ' The separator must appear after at least one character and must not be the last
        ' character, so both the number before it and the text after it are non-empty.
        _columnCursor = InStr(_remainder, Values.PrimaryText)
        If _columnCursor <= 1 Or _columnCursor = Len(_remainder) Then
            _errorMessage = GlobalSettings.UpdateMessages(541) & StringTable.ReadString(50523) & _inputLine
            Exit Sub
        End If
        ' The first group size is the truncated number before the separator and must lie between 1
        ' and 1000.
        _parsedNumber = Int(SpecialFunctions.ParseDouble(Left(_remainder, _columnCursor - 1)))
        If _parsedNumber >= 1 And _parsedNumber <= 1000 Then
            _primaryGroupSize = CInt(_parsedNumber)
        Else
            _errorMessage = GlobalSettings.UpdateMessages(542) & StringTable.ReadString(50523) & _inputLine
            Exit Sub
        End If
        ' Removes the first number and its separator. The same check then repeats for the second
        ' group size.
        _remainder = Right(_remainder, Len(_remainder) - _columnCursor)
        _columnCursor = InStr(_remainder, Values.PrimaryText)
        If _columnCursor <= 1 Or _columnCursor = Len(_remainder) Then
            _errorMessage = GlobalSettings.UpdateMessages(498) & StringTable.ReadString(50523) & _inputLine
            Exit Sub
        End If
        _parsedNumber = Int(SpecialFunctions.ParseDouble(Left(_remainder, _columnCursor - 1)))
        If _parsedNumber >= 1 And _parsedNumber <= 1000 Then
            _secondaryGroupSize = CInt(_parsedNumber)
        Else
            _errorMessage = GlobalSettings.UpdateMessages(499) & StringTable.ReadString(50523) & _inputLine
            Exit Sub
        End If
        _remainder = Right(_remainder, Len(_remainder) - _columnCursor)
        InputParser.ParseTokens(_remainder, _clusterIndex, _columnVariables, _lastVarIndex, _errorMessage)
        If _errorMessage > "" Then
            Exit Sub
        End If
        ' This command accepts exactly one variable.
        If _clusterIndex > 1 Then
            _errorMessage = GlobalSettings.UpdateMessages(500)
            Exit Sub
        End If
        ReDim _offsetTable(_lastVarIndex)
        ' Keeps the smallest last-filled row. With the single allowed variable, that is simply its
        ' length.
        For _index = 1 To _clusterIndex
            _varNumber = _columnVariables(_index).VarNo
            _offsetTable(_varNumber) = ProcDataHelpers.FindLastFilledRow(_varNumber, _elementCount)
            If _index = 1 Then
                _lineSpacing = _offsetTable(_varNumber)
            ElseIf _offsetTable(_varNumber) < _lineSpacing Then
                _lineSpacing = _offsetTable(_varNumber)
            End If
        Next
        _columnVariables(1).InternalType = _InternalType.Text
        ReDim _newTokens(_lastVarIndex)
        _outputIndex = 0
        ReDim _cellValues(_lineSpacing)
        _columnCursor = _columnVariables(1).VarNo
        _frameIndex = 0
        _groupPosition = 0
        ' Copies the variable's values into _cellValues. Alongside this, the frame index goes up
        ' at the start of each block of _primaryGroupSize rows. With a size of 3, rows 1 to 3 are
        ' frame 1 and row 4 starts frame 2.
        For _loopIndex = 1 To _lineSpacing
            _groupPosition = _groupPosition + 1
            If _groupPosition = 1 Then
                _frameIndex = _frameIndex + 1
            End If
            If _groupPosition = _primaryGroupSize Then
                _groupPosition = 0
            End If
            ProcDataHelpers.LoadRowValuesOrBlank(_loopIndex, 1, _columnVariables, _sourceValues, _lastIndex)
            _cellValues(_loopIndex) = _sourceValues(_columnCursor)
        Next
        ' The dialect decides whether the collected values are loaded row-wise or column-wise.
        If _dialectVersion = 1 Then
            LoadRowwise()
        Else
            LoadColumnwise()
        End If
    End Sub
End Class
End Namespace
