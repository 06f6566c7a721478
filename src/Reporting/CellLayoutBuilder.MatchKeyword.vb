Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder

    Private Sub LoadColumnwise() ' REPEAT COLUMNS
        _ringIndex = 0
        For _loopIndex = 1 To _frameIndex
            For _flatIndex = 1 To _primaryGroupSize
                _ringIndex = _ringIndex + 1
                If _ringIndex <= _lineSpacing Then
                    _sourceValues(_outputVariables(1).VarNo) = _cellValues(_ringIndex)
                Else
                    ' -1.7E+308 is the missing-cell marker used throughout this class.
                    _sourceValues(_outputVariables(1).VarNo) = -1.7E+308
                End If
                ' A row is written only when the slot equals _secondaryGroupSize, so only that
                ' slot's value reaches the row.
                If _flatIndex = _secondaryGroupSize Then ProcDataHelpers.UpdateRows(_loopIndex, 1, _outputVariables, _sourceValues)
            Next
            If _loopIndex Mod 1000 = 0 Then ProcDataHelpers.SetStatusMessage(StringTable.ReadString(945407) & CStr(_outputVariables(1).VarNo) & StringTable.ReadString(1420549) & CStr(_loopIndex), False, True)
        Next
    End Sub

    Private Sub LoadRowwise() 'REPeAT COLUMNSTO
        _frameIndex = 0
        ' Finds the smallest repeat count whose groups cover all values, a ceiling division. For
        ' example, 10 values in groups of 3 give 4.
        Do While _frameIndex * _primaryGroupSize < _lineSpacing 'determine the number of repeats
            _frameIndex = _frameIndex + 1
        Loop
        _flatIndex = 0 'counts the cycles
        For _loopIndex = 1 To _frameIndex
            For _flatIndex = 1 To _primaryGroupSize
                ' Reads down each group of _frameIndex values. For example, repeat 2, slot 3 and a
                ' frame of 4 give value 10. Indexes past the last value become missing.
                _laneIndex = _loopIndex + (_flatIndex - 1) * _frameIndex
                If _laneIndex > _lineSpacing Then
                    _sourceValues(_outputVariables(1).VarNo) = -1.7E+308
                Else
                    _sourceValues(_outputVariables(1).VarNo) = _cellValues(_laneIndex)
                End If
                If _flatIndex = _secondaryGroupSize Then ProcDataHelpers.UpdateRows(_loopIndex, 1, _outputVariables, _sourceValues)
            Next
            If _loopIndex Mod 1000 = 0 Then ProcDataHelpers.SetStatusMessage(StringTable.ReadString(945407) & CStr(_outputVariables(1).VarNo) & StringTable.ReadString(1420549) & CStr(_loopIndex), False, True)
        Next 'next repeat
    End Sub

    Private Sub MatchKeyword()
        _cursorIndex = 0 'start out assuming an error
        _layerIndex = 0
        'first, see if the command exists

        For _index = 1 To GlobalSettings.ColumnCount ' loop thru commads
            If GlobalSettings.ColumnDescriptors(_index).EntryType = 1 Or GlobalSettings.ColumnDescriptors(_index).EntryType = 3 Then  ' It's a command
                _prefixLength = Len(GlobalSettings.ColumnDescriptors(_index).Keyword) + 1
                If Left(_inputLine, _prefixLength) = StringTable.ReadString(956993) & GlobalSettings.ColumnDescriptors(_index).Keyword Then
                    _layerIndex = _index
                    Exit For
                End If
            End If
        Next
        If _layerIndex = 0 Then
            _errorMessage = GlobalSettings.UpdateMessages(546) & StringTable.ReadString(50523) & _inputLine
            Exit Sub
        End If
        ' _prefixLength still holds the matched command's length, because Exit For stopped the
        ' loop at that command.
        _inputLine = Right(_inputLine, Len(_inputLine) - _prefixLength)
        ListSamples.RemoveAllOccurrences(_inputLine, StringTable.ReadString(37525))
        ListSamples.RemoveAllOccurrences(_inputLine, StringTable.ReadString(37224))
        'parse the command line into the partial answer
        _errorMessage = "" 'empty ErrMsg
        ' Keeps the result variable number, because _buffer(1) is replaced by the parsed prototype
        ' below. It is put back before writing.
        _itemValue = _outputVariables(1).VarNo
        InputParser.ParseTokens(_inputLine, _trackIndex, _newTokens, _lastVarIndex, _errorMessage)

        _buffer = New Values.ValueType(1) {}
        Select Case _layerIndex

            ' Route and RouteConstants skip the token checks and do not load _inputs.
            Case 130, 138 ' Route, RouteConstants
            Case Else
                If _errorMessage <> "" Then Exit Sub ' Error
                ' The parsed token count must equal the expected pair count before anything is
                ' loaded.
                If _trackIndex <> _pairCount Then
                    _errorMessage = GlobalSettings.UpdateMessages(545)
                    Exit Sub
                End If
                If _trackIndex < 1 Then
                    _errorMessage = GlobalSettings.UpdateMessages(544)
                    Exit Sub ' Vector must be "n"
                End If
                ' The first parsed value serves as the template for the working variable. The
                ' listed commands switch it to text-or-numeric.
                _buffer(1) = _newTokens(1) 'use the Value as a prototype
                Select Case _layerIndex
                    ' all receive types are text or numeric, so change type here
                    Case 44, 45, 135, 48, 49, 112, 130, 131, 132
                        _buffer(1).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                End Select

                ' The arrays are used from index 1, and slot 0 stays unused.
                ReDim _derivatives(_itemIndex)
                ReDim _inputs(_itemIndex)

                ProcDataHelpers.ReadDataType(_buffer(1)) ' Make a variable
                For _loopIndex = 1 To _itemIndex
                    ProcDataHelpers.LoadRowValuesOrBlank(_loopIndex, 1, _buffer, _sourceValues, _lastIndex)
                    _inputs(_loopIndex) = _sourceValues(_buffer(1).VarNo)
                Next
        End Select

        Select Case _layerIndex

            Case 44 ' REDIMENSION
                ShiftLagged()
                If Len(_errorMessage) > 0 Then Exit Sub

            Case 45, 135 ' Subset, subsetifequal
                ShiftLead()
                If Len(_errorMessage) > 0 Then Exit Sub

            Case 46, 137 ' ORDER
                ComputeRollingMean()
                If Len(_errorMessage) > 0 Then Exit Sub

            Case 47 ' Unique
                FitSpline()
                If Len(_errorMessage) > 0 Then Exit Sub

            Case 48 ' ADDELEMENTS
                CollectValidValues()

            Case 49 ' RemoveElements
                ComputeRanks()

            Case 50 ' ElementPosition
                NormalizeRanks()

            Case 51 ' FindNumber
                ComputeStandardScores()

            Case 112 ' reverse string
                CompactValues()

            Case 125 ' Sort
                CenterAndTransform()

            Case 126 ' Join
                CenterValues()

            Case 113 ' ValueListFromString
                ComputeRankAverages()

            Case 130 ' Route
                PrepareVariables()

            Case 131 ' Logical AND
                FillFromSelection(1)
            Case 132 ' Logical OR
                FillFromSelection(0)

            Case 133
                ApplyFirstDifference()
                If Len(_errorMessage) > 0 Then Exit Sub

            Case 134
                ApplySecondDifference()
                If Len(_errorMessage) > 0 Then Exit Sub

            Case 138  ' RouteConstants
                RunLoess()
                If Len(_errorMessage) > 0 Then Exit Sub

        End Select

        'see if the number of items can vary
        Dim lastFilledRow As Integer
        ' Route commands keep every row. The others end the result at the last filled row of the
        ' input column.
        Select Case _layerIndex
            Case 130, 138
                lastFilledRow = _itemIndex
            Case Else
                lastFilledRow = ProcDataHelpers.FindLastFilledRow(_buffer(1).VarNo, _itemIndex)
        End Select

        _buffer(1).VarNo = _itemValue 'remember the result variable
        ProcDataHelpers.ReadDataType(_buffer(1))
        'create a new variable (_buffer(1)) to store the result

        'set all variables equal to the calculated results. set them to missing once the list of results runs out
        For _loopIndex = 1 To _itemIndex
            ' Rows past the end of the result are marked missing rather than keeping old values.
            If _loopIndex <= lastFilledRow Then
                _sourceValues(_itemValue) = _derivatives(_loopIndex)
            Else
                _sourceValues(_itemValue) = -1.7E+308
            End If
            ProcDataHelpers.UpdateRows(_loopIndex, 1, _buffer, _sourceValues)

            ' Progress is reported every 1000 rows.
            If _loopIndex Mod 1000 = 0 Then ProcDataHelpers.SetStatusMessage(StringTable.ReadString(945407) & CStr(_buffer(1).VarNo) & StringTable.ReadString(1420549) & CStr(_loopIndex), False, True)
        Next

        ' Shrinks the arrays so the per-command data is not kept between calls.
        ReDim _derivatives(0)
        ReDim _inputs(0)
    End Sub

    Private Sub RunAnalysis()
        InputParser.EvaluateOpcode(_loopIndex, _pendingValue, _currentValue, _defaultValue, _selectedValue, _firstGapIndex, _minIndex, _dictionaryKeys, _argumentList, _heightLimit, _cookieValue, _errorMessage, _weightTable, _itemCount)
        If Len(_errorMessage) > 0 Then Exit Sub
    End Sub

    ''' <summary>
    ''' Moves values down by _stepCount rows. For example, with 5 rows and a step of 2, rows 1-2
    ''' become missing and row 3 takes input row 1. The step must leave at least one row. CInt
    ''' rounds the parsed number to the nearest whole value, with halves going to the even one.
    ''' </summary>
    Private Sub ShiftLagged() 'REDIMENSION 
        _stepCount = CInt(SpecialFunctions.ParseDouble(_languageCode)) 'number of elements to remove
        If _stepCount > _itemIndex - 1 Then
            'can't remove all the rows
            _errorMessage = GlobalSettings.UpdateMessages(547)
            Exit Sub
        End If

        For _loopIndex = 1 To _stepCount 'remove the first n elements
            _derivatives(_loopIndex) = -1.7E+308 'remove the first n elements
        Next

        For _loopIndex = _stepCount + 1 To _itemIndex
            _derivatives(_loopIndex) = _inputs(_loopIndex - _stepCount)
        Next
    End Sub

    Private Sub ApplyFirstDifference() 'DIFFERENCE
        _stepCount = 1
        ' A difference of lag 1 needs at least two rows.
        If _stepCount > _itemIndex - 1 Then
            'can't remove all the rows
            _errorMessage = GlobalSettings.UpdateMessages(547)
            Exit Sub
        End If

        'don't touch the first element because there's no prior element to subtract from it
        For _loopIndex = 1 To _stepCount
            _derivatives(_loopIndex) = -1.7E+308 'make up a value to put in
        Next

        For _loopIndex = _stepCount + 1 To _itemIndex
            ' If either operand is missing, the row is marked missing.
            If _inputs(_loopIndex) <> -1.7E+308 And _inputs(_loopIndex - _stepCount) <> -1.7E+308 Then
                _derivatives(_loopIndex) = _inputs(_loopIndex) - _inputs(_loopIndex - _stepCount)
            Else
                _derivatives(_loopIndex) = -1.7E+308
            End If
        Next
    End Sub

    Private Sub ApplySecondDifference() 'DIFFERENCE
        _stepCount = 2
        ' A difference of lag 2 needs at least three rows.
        If _stepCount > _itemIndex - 1 Then
            'can't remove all the rows
            _errorMessage = GlobalSettings.UpdateMessages(547)
            Exit Sub
        End If

        'don't touch the first 2 elements because there are no two prior elements to subtract the difference from
        For _loopIndex = 1 To _stepCount
            _derivatives(_loopIndex) = -1.7E+308 'make up a value to put in
        Next

        For _loopIndex = _stepCount + 1 To _itemIndex
            ' The second difference needs all three rows present. For example, inputs 1, 4, 9 give
            ' 9 - 8 + 1 = 2.
            If _inputs(_loopIndex) <> -1.7E+308 And _inputs(_loopIndex - 1) <> -1.7E+308 And _inputs(_loopIndex - 2) <> -1.7E+308 Then
                _derivatives(_loopIndex) = _inputs(_loopIndex) - 2 * _inputs(_loopIndex - 1) + _inputs(_loopIndex - 2)
            Else
                _derivatives(_loopIndex) = -1.7E+308
            End If
        Next

    End Sub

    ''' <summary>
    ''' Moves values up by _stepCount rows. For example, with 5 rows and a step of 2, rows 1-3 take
    ''' input rows 3-5 and rows 4-5 become missing.
    ''' </summary>
    Private Sub ShiftLead() 'subset
        _stepCount = CInt(SpecialFunctions.ParseDouble(_languageCode)) 'number of elements to remove
        If _stepCount > _itemIndex - 1 Then
            'can't remove all the rows
            _errorMessage = GlobalSettings.UpdateMessages(547)
            Exit Sub
        End If

        For _loopIndex = _itemIndex - _stepCount + 1 To _itemIndex 'remove the last n elements
            _derivatives(_loopIndex) = -1.7E+308 'remove the last n elements
        Next

        For _loopIndex = 1 To _itemIndex - _stepCount
            _derivatives(_loopIndex) = _inputs(_loopIndex + _stepCount) 'remove the last n elements
        Next
    End Sub

End Class
End Namespace
