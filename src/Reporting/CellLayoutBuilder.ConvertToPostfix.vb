' Turns one input line into tokens and then reorders them for stack evaluation. The Read routines
' share a cursor, _headerHeight, and work from _localeCode, which holds the current text. Each one
' moves the cursor forward and appends one token at _inputTokens(_minIndex). Any failure is left
' in _errorMessage. ConvertToPostfix then reads tokens 1 to _checksum and writes them in postfix
' order to _dictionaryKeys, using _keywords as the operator stack, so it must run only after
' tokenizing has finished.
Namespace Reporting
    Partial Friend NotInheritable Class CellLayoutBuilder
        'this parser is for infix to postfix conversion.

        Private Sub ReadFunctionName()
            'looks up the name in the descriptor table and
            'substitutes it with the value associated with it
            _retryDelay = InStr(_headerHeight, _inputLine, StringTable.ReadString(37525))
            _localeCode = Mid(_inputLine, _headerHeight + 1, _retryDelay - _headerHeight - 1)
            _headerHeight = _headerHeight + Len(_localeCode) + 1
            ' _tokenCount serves as both the found flag and the descriptor index, and 0 means no
            ' match. The scan is linear, so when names are duplicated the first descriptor wins
            ' and its Value replaces the name.
            _tokenCount = 0
            With Me
                For _index = 1 To GlobalSettings.ColumnCount
                    If GlobalSettings.ColumnDescriptors(_index).Name = _localeCode Then
                        _localeCode = GlobalSettings.ColumnDescriptors(_index).Value
                        _tokenCount = _index
                        Exit For
                    End If
                Next _index
            End With
            ' On a miss, _localeCode still holds the raw name, and the message places it between
            ' two copies of entry 50523. No token is appended.
            If _tokenCount = 0 Then
                _errorMessage = GlobalSettings.UpdateMessages(533) + StringTable.ReadString(50523) + _localeCode + StringTable.ReadString(50523) + GlobalSettings.UpdateMessages(534)
                Return
            End If
            ' InStr does a substring test, so any name that occurs inside entry 1420511 also gets
            ' a count appended to its token.
            If (InStr(StringTable.ReadString(1420511), _localeCode)) > 0 Then
                ' Scanning starts just after the opening marker at depth 1 and runs until depth
                ' drops to 0 or the line ends. Only characters at depth 1 are counted, so nested
                ' groups add nothing.
                _backoffMillis = 0
                _maxRetries = _headerHeight + 1
                _indentLevel = 1
                _dataPath = _inputLine
                Do While _indentLevel > 0 And _maxRetries <= Len(_inputLine)
                    _mimeType = Mid(_inputLine, _maxRetries, 1)
                    If _mimeType = StringTable.ReadString(37525) Then
                        _indentLevel = _indentLevel + 1
                    End If
                    If _mimeType = StringTable.ReadString(37224) Then
                        _indentLevel = _indentLevel - 1
                    End If
                    If _mimeType = Values.PrimaryText And _indentLevel = 1 Then 'count
                        _backoffMillis = _backoffMillis + 1
                    End If
                    ' At depth 1, this character hands the rest of the line, from _limitBytes
                    ' onward, to ParseRangeBounds. Its _capacityBytes is added to the count, and
                    ' the scan skips ahead: setting _durationSeconds - 1 here and adding 1 below
                    ' resumes scanning exactly at _durationSeconds.
                    If _mimeType = StringTable.ReadString(244243) And _indentLevel = 1 Then
                        _limitBytes = _maxRetries
                        InputParser.ParseRangeBounds(
                         _dataPath,
                         _lastVarIndex,
                         _limitBytes,
                         _capacityBytes,
                         _intervalMillis,
                         _offsetMinutes,
                         _delaySeconds,
                         _durationSeconds,
                         _errorMessage
                    )
                        If _errorMessage > "" Then Exit Sub
                        _backoffMillis = _backoffMillis + _capacityBytes
                        _maxRetries = _durationSeconds - 1
                    End If
                    _maxRetries = _maxRetries + 1
                Loop
            End If
            ' For a counted name whose value is "X", two counted separators give the token "X2",
            ' so the count is part of the token text.
            _minIndex = _minIndex + 1
            _inputTokens(_minIndex) = _localeCode
            If (InStr(StringTable.ReadString(1420511), _localeCode)) > 0 Then
                _inputTokens(_minIndex) = _localeCode & _backoffMillis
            End If
        End Sub
        Private Sub ConvertToPostfix()
            'infix to postfix (stack) conversion
            _minIndex = 1
            ' _readTimeout always points one past the top of the stack, so the top element is
            ' _keywords(_readTimeout - 1).
            _outputCount = 1 'index in displayed array
            _readTimeout = 1 'index in stack
            _heightLimit = 1
            Do While _minIndex <= _checksum
                _cookieValue = _inputTokens(_minIndex)
                _configPath = InputParser.ClassifyLeadingChar(_cookieValue)
                Select Case _configPath
                    ' Tokens of these three leading-character classes go straight to the output in
                    ' arrival order.
                    Case StringTable.ReadString(193410), StringTable.ReadString(306729), StringTable.ReadString(306717)
                        _dictionaryKeys(_outputCount) = _cookieValue
                        _outputCount = _outputCount + 1
                    Case StringTable.ReadString(37525)
                        _keywords(_readTimeout) = _cookieValue
                        _readTimeout = _readTimeout + 1
                    ' This pops operators to the output until it reaches the nearest opening
                    ' marker or separator. That slot is left at the top pointer, so the next push
                    ' overwrites it and the marker never reaches the output.
                    Case StringTable.ReadString(37224)
                        _readTimeout = _readTimeout - 1
                        ' Error 244 raises a runtime error when the stack underflows, which
                        ' happens when there are more closing tokens than opening ones.
                        If _readTimeout < 0 Then Error 244
                        Do While _keywords(_readTimeout) <> StringTable.ReadString(37525) And _keywords(_readTimeout) <> Values.PrimaryText
                            _dictionaryKeys(_outputCount) = _keywords(_readTimeout)
                            _outputCount = _outputCount + 1
                            _readTimeout = _readTimeout - 1
                            If _readTimeout < 0 Then Error 244
                        Loop
                    ' A separator flushes operators back to the enclosing marker. The +1 below
                    ' keeps that marker on the stack, and the separator itself is not pushed.
                    Case Values.PrimaryText
                        _readTimeout = _readTimeout - 1
                        If _readTimeout < 0 Then Error 244
                        Do While _keywords(_readTimeout) <> StringTable.ReadString(37525) And _keywords(_readTimeout) <> Values.PrimaryText
                            _dictionaryKeys(_outputCount) = _keywords(_readTimeout)
                            _outputCount = _outputCount + 1
                            _readTimeout = _readTimeout - 1
                            If _readTimeout < 0 Then Error 244
                        Loop
                        _readTimeout = _readTimeout + 1
                    Case Else

                        ' _chunkSize is the top element's index, clamped to 1 so that an empty
                        ' stack still reads slot 1.
                        _chunkSize = _readTimeout - 1
                        If _chunkSize < 1 Then _chunkSize = 1
                        _currentToken = _keywords(_chunkSize)
                        ' Precedence is found from the position of the token's first character in
                        ' ActiveSheetName, and that position indexes ColumnDescriptors.
                        _keyCode = GlobalSettings.ColumnDescriptors(InStr(GlobalSettings.ActiveSheetName, Left(_cookieValue, 1))).Precedence
                        'comparison of hierarchy of operators
                        Do While GlobalSettings.ColumnDescriptors(InStr(GlobalSettings.ActiveSheetName, Left(_currentToken, 1))).Precedence >= _keyCode And _readTimeout > 1 And _currentToken <> StringTable.ReadString(37224) And _currentToken <> StringTable.ReadString(37525) And _currentToken <> Values.PrimaryText
                            ' Because the test is >=, an equal-precedence operator already on the
                            ' stack is output first, which makes operators left-associative. For
                            ' example, a top of precedence 3 against an incoming 2 is popped
                            ' before the incoming operator is pushed.
                            _dictionaryKeys(_outputCount) = _currentToken
                            _outputCount = _outputCount + 1
                            _readTimeout = _readTimeout - 1
                            If _readTimeout < 0 Then Error 244
                            _currentToken = _keywords(_readTimeout)
                            _chunkSize = _readTimeout - 1
                            If _chunkSize < 1 Then _chunkSize = 1
                            _currentToken = _keywords(_chunkSize)
                        Loop
                        _keywords(_readTimeout) = _cookieValue
                        _readTimeout = _readTimeout + 1
                End Select
                _minIndex = _minIndex + 1
            Loop
            ' Leftover operators are emitted from top to bottom, and any markers still on the
            ' stack are dropped.
            Do While _readTimeout > 0 'empty the stack

                _readTimeout = _readTimeout - 1
                If _keywords(_readTimeout) <> StringTable.ReadString(37224) And _keywords(_readTimeout) <> StringTable.ReadString(37525) And _keywords(_readTimeout) <> Values.PrimaryText Then
                    _dictionaryKeys(_outputCount) = _keywords(_readTimeout)
                    _outputCount = _outputCount + 1
                End If
            Loop
            ' _outputCount ends one past the last written slot, so three outputs give
            ' _lastOutputIndex = 2.
            _lastOutputIndex = _outputCount - 2
        End Sub
        Private Sub ReadFixedToken()
            _minIndex = _minIndex + 1
            ' Unlike the other readers, this one starts at the cursor itself and always takes four
            ' characters, or fewer when the line ends sooner.
            _inputTokens(_minIndex) = Mid(_inputLine, _headerHeight, 4)
            _headerHeight = _headerHeight + 4
        End Sub
        Private Sub ReadStringLiteral()
            Dim allowedChars As String
            ' A character continues the literal only if it occurs somewhere in this concatenation.
            allowedChars = StringTable.ReadString(295317) + GlobalSettings.PrinterName + StringTable.ReadString(1420526)
            _bookmarkIndex = Len(_inputLine)
            _regionName = Mid(_inputLine, _headerHeight + 1, 1)
            'check for numerics as well
            Do While ((InStr(allowedChars, _regionName) > 0) And _bookmarkIndex >= _headerHeight)
                ' The characters are appended to whatever _localeCode already holds, so the caller
                ' must have seeded it.
                _localeCode = _localeCode + _regionName
                _headerHeight = _headerHeight + 1
                ' After this character, the next one is taken without checking it against
                ' allowedChars.
                If _regionName = StringTable.ReadString(435369) Then 'check for exponent sign
                    _localeCode = _localeCode + Mid(_inputLine, _headerHeight + 1, 1)
                    _headerHeight = _headerHeight + 1
                End If
                _regionName = Mid(_inputLine, _headerHeight + 1, 1)
            Loop
            ' The cursor moves past the last consumed character so that the next reader starts
            ' after the literal.
            _headerHeight = _headerHeight + 1
            _minIndex = _minIndex + 1
            _inputTokens(_minIndex) = _localeCode
            ' A literal that is exactly PrinterName becomes the text of -1.7E+308.
            If _inputTokens(_minIndex) = GlobalSettings.PrinterName Then _inputTokens(_minIndex) = Format(-1.7E+308, "")
        End Sub
        Private Sub ReadOperator()
            ' Separators and closing markers skip operator joining and are appended as they are.
            If _localeCode <> Values.PrimaryText And _localeCode <> StringTable.ReadString(37224) Then
                _regionName = Mid(_inputLine, _headerHeight + 1, 1)
                Do While _regionName = StringTable.ReadString(241810) Or _regionName = StringTable.ReadString(244249) Or _regionName = StringTable.ReadString(244246)
                    ' A repeated character, such as the same operator twice, is reported with
                    ' message 494 and stops the read.
                    If _localeCode = _regionName Then
                        _errorMessage = GlobalSettings.UpdateMessages(494) + StringTable.ReadString(50523) + _regionName + StringTable.ReadString(957475)
                        Exit Sub
                    End If
                    _localeCode = _localeCode + _regionName
                    _headerHeight = _headerHeight + 1
                    _regionName = Mid(_inputLine, _headerHeight + 1, 1)
                Loop
                ' Each pair of two-character spellings collapses into one single token.
                If _localeCode = StringTable.ReadString(956782) Or _localeCode = StringTable.ReadString(397904) Then
                    _localeCode = StringTable.ReadString(1109856)
                ElseIf _localeCode = StringTable.ReadString(956787) Or _localeCode = StringTable.ReadString(397909) Then
                    _localeCode = StringTable.ReadString(295249)
                ElseIf _localeCode = StringTable.ReadString(956792) Or _localeCode = StringTable.ReadString(397914) Then
                    _localeCode = StringTable.ReadString(955617)
                Else
                    ' Any other combination longer than one character is rejected with message
                    ' 495.
                    If Len(_localeCode) > 1 Then
                        _errorMessage = GlobalSettings.UpdateMessages(495)
                        Exit Sub
                    End If
                End If
            End If
            _headerHeight = _headerHeight + 1
            _minIndex = _minIndex + 1
            _inputTokens(_minIndex) = _localeCode
        End Sub
    End Class
End Namespace
