' Parses one variable-definition line kept in shared fields and records the result in the current
' entry of _items. The line is split at a separator: the text to the right is the type or
' definition, and the text to the left is a formula of one or two columns. ParseLine classifies
' the definition into a Start code. It then sets _segmentText and _retryCount and calls ParsePart
' once for each column, so ParsePart fills slot 1 or 2 of Items and Indexes. Errors travel only
' through _errorMessage, and each step stops at the first one. ReplacePlaceholders puts quoted
' aliases into _inputLine before passing it to ParseVariableList.
Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder
    ''' <summary>
    ''' The first and last characters of _line are dropped before trimming, so _line needs at least
    ''' two characters, because Mid raises an error on a negative length.
    ''' </summary>
    Private Sub ParseLine()

        '   This subroutine checks the defined variables.

        '  SPLIT VARIABLE NAME AND DEFINITION
        'Remove beginning and ending blanks.
        _line = Trim(Mid(_line, 2, Len(_line) - 2))

        '  CHECK FOR CATEGORICAL
        If InStr(_line, StringTable.ReadString(37224), CompareMethod.Binary) > 0 Then
            ' The first rejection that matches wins, and its message is set before anything is
            ' written into _items.
            _errorMessage = GlobalSettings.UpdateMessages(515)
            Exit Sub
        End If
        If InStr(_line, StringTable.ReadString(37525), CompareMethod.Binary) > 0 Then
            _errorMessage = GlobalSettings.UpdateMessages(516)
            Exit Sub
        End If

        '  LOCATE END OF VARIABLE NAME.
        _batchSize = InStr(_line, StringTable.ReadString(241810), CompareMethod.Binary)
        ' _batchSize holds the position of the separator, not a size. Zero means no separator and
        ' one means nothing before it, and both are rejected. If the separator is at position 4,
        ' the name is characters 1 to 3 and the argument is everything after position 4.
        If _batchSize <= 1 Then
            'Invalid variable definition:
            _errorMessage = GlobalSettings.UpdateMessages(517) + _line
            Exit Sub
        End If

        '  LOAD VARIABLE TYPE AND DEFINITION INTO SEPARATE STRINGS
        _argument = Trim(Right(_line, Len(_line) - _batchSize))
        '  CHECK FOR NUMERIC
        If _argument = StringTable.ReadString(201514) Then
            'defines values
            _items(_currentIndex).Start = 3
        Else
            ' An argument without the reference prefix is treated as a name. It is uppercased and
            ' tested against one keyword, then looked up in RowNames 1.._lastVarIndex. On a match
            ' it is rewritten as prefix plus index, so it reaches the column-reference branch
            ' below. An unmatched name passes on unchanged.
            If Left(_argument, 1) <> StringTable.ReadString(517849) Then
                '  CHECK FOR CHARACTER
                _hostName = UCase(_argument)
                If _hostName = StringTable.ReadString(397736) Then
                    _argument = StringTable.ReadString(201514)
                Else
                    ' The first matching row wins. Format turns index 5 into "5", giving the
                    ' prefix followed by 5.
                    For _index = 1 To _lastVarIndex
                        If GlobalSettings.RowNames(_index) = _hostName Then
                            _argument = StringTable.ReadString(517849) & Format(_index)
                            Exit For
                        End If
                    Next
                End If
            End If
            ' Start codes set here are 3 for values or an empty alias, 2 for a column reference, 1
            ' for a non-empty alias and 0 for a missing-value code.
            If _argument = StringTable.ReadString(201514) Then
                'defines values
                _items(_currentIndex).Start = 3
            ElseIf Left(_argument, 1) = StringTable.ReadString(517849) Then
                '  CHECK FOR ALREADY ASSIGNED COLUMN FORMULAS
                _maxItems = Len(_argument)
                ' A bare prefix has no number after it to parse.
                If _maxItems < 2 Then
                    _errorMessage = GlobalSettings.UpdateMessages(518)
                    Exit Sub
                End If
                Dim vartemp2 As String = Right(_argument, _maxItems - 1)
                _betaValue = SpecialFunctions.ParseDouble(vartemp2)
                ' The number after the prefix must name an existing variable. With _lastVarIndex =
                ' 10, a suffix of 12 is rejected.
                If _betaValue < 1 Or _betaValue > _lastVarIndex Then
                    _errorMessage = GlobalSettings.UpdateMessages(519) & StringTable.ReadString(50523) & _argument
                    Exit Sub
                End If
                _items(_currentIndex).Data = _betaValue
                _items(_currentIndex).Start = 2
                ' Each accepted reference appends one _buffer entry, so _priorityLevel counts
                ' references across all parsed lines. ReDim Preserve keeps the earlier entries.
                _priorityLevel = _priorityLevel + 1
                ReDim Preserve _buffer(_priorityLevel)
                _buffer(_priorityLevel).VarNo = CInt(_betaValue)
                _buffer(_priorityLevel).InternalType = ZENDEZO.Enums._InternalType.Text
            Else
                '  CHECK FOR TEXT
                If Left(_argument, 1) = StringTable.ReadString(388185) Then
                    ' An alias token must be exactly four characters, the marker plus three
                    ' digits. A marker followed by "007" reads _aliasNames(7).
                    If Len(_argument) <> 4 Then
                        _errorMessage = GlobalSettings.UpdateMessages(520) & StringTable.ReadString(50523) & _argument
                        Exit Sub
                    End If
                    _items(_currentIndex).Data = _aliasNames(CInt(SpecialFunctions.ParseDouble(Mid(_argument, 2, 3))))
                    ' An alias that resolves to empty text is handled like the values case.
                    If _items(_currentIndex).Data = "" Then
                        _items(_currentIndex).Start = 3
                    Else
                        _items(_currentIndex).Start = 1
                    End If
                Else
                    '  CHECK TYPE FOR special type: missing value code
                    If Len(Trim(_argument)) > 0 AndAlso InStr(StringTable.ReadString(1392172) & GlobalSettings.PrinterName & StringTable.ReadString(1420642), Left(Trim(_argument), 1), CompareMethod.Binary) > 0 Then
                        ' This branch is taken when the first non-blank character appears in the
                        ' two table strings joined around GlobalSettings.PrinterName.
                        _items(_currentIndex).Data = SpecialFunctions.ToDouble2(_argument)
                        _items(_currentIndex).Start = 0
                    Else
                        ' Any other argument longer than one character is accepted without setting
                        ' Start, so Start keeps its prior value.
                        If Len(_argument) <= 1 Then
                            'Invalid variable definition:
                            _errorMessage = GlobalSettings.UpdateMessages(520) & StringTable.ReadString(50523) & _argument
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' Now process the formula. It may have column numbers.

        '  LOAD FORMULA INTO STRING
        _headerText = Trim(Left(_line, _batchSize - 1))

        '  UNIQUE FORMULAS
        If UCase(_headerText) = StringTable.ReadString(1420663) Then
            ' The two keyword formulas skip ParsePart and store only a fixed code in Indexes(1), 2
            ' or 3.
            _items(_currentIndex).Length = 1
            _items(_currentIndex).Indexes(1) = 2
        Else
            If UCase(_headerText) = StringTable.ReadString(397736) Then
                'These special formulas are for HiLow Free Size, Phase 1 Multi, and Phase 2 Multi.
                _items(_currentIndex).Length = 1
                _items(_currentIndex).Indexes(1) = 3
            Else
                '  LOCATE THE COMMA
                _separatorIndex = InStr(_headerText, StringTable.ReadString(244243), CompareMethod.Binary)
                ' A formula made of the separator alone has no column to parse.
                If _separatorIndex = 1 And Len(_headerText) = 1 Then
                    _errorMessage = GlobalSettings.UpdateMessages(520)
                    Exit Sub
                End If
                ' Only a separator strictly inside the text makes two columns: the left goes to
                ' slot 1 and the right to slot 2.
                If _separatorIndex > 0 And _separatorIndex <> 1 And _separatorIndex <> Len(_headerText) Then
                    _items(_currentIndex).Length = 2

                    '  MULTIPLE COLUMN FORMULA; PROCESS FIRST AND SECOND COLUMNS
                    '  EXTRACT FIRST COLUMNS
                    _segmentText = Trim(Left(_headerText, _separatorIndex - 1))

                    '   Process FIRST COLUMN.
                    _retryCount = 1
                    ' ParsePart reads _segmentText and writes slot _retryCount, so both must be
                    ' set before every call.
                    ParsePart()
                    If Len(_errorMessage) > 0 Then Exit Sub
                    '  EXTRACT SECOND COLUMNS
                    _segmentText = Trim(Right(_headerText, Len(_headerText) - _separatorIndex))

                    '   Process SECOND COLUMN.
                    _retryCount = 2
                    ParsePart()
                    If Len(_errorMessage) > 0 Then Exit Sub
                Else

                    'SINGLE COLUMN FORMULA; PROCESS COLUMN
                    _items(_currentIndex).Length = 1
                    ' With no separator, the whole formula is one column.
                    If _separatorIndex = 0 Then
                        _segmentText = Trim(_headerText)
                        _retryCount = 1
                        ParsePart()
                        If Len(_errorMessage) > 0 Then Exit Sub
                    ElseIf _separatorIndex = 1 Then
                        ' With a leading separator, the column's code is recoded: 0 (missing-value
                        ' code) becomes 4, and anything else becomes 6.
                        _segmentText = Right(_headerText, Len(_headerText) - 1)
                        _retryCount = 1
                        ParsePart()
                        If Len(_errorMessage) > 0 Then Exit Sub
                        If _items(_currentIndex).Indexes(1) = 0 Then
                            _items(_currentIndex).Indexes(1) = 4
                        Else
                            _items(_currentIndex).Indexes(1) = 6
                        End If
                    Else
                        ' With a trailing separator, the same recoding gives 5 for a missing-value
                        ' code and 7 otherwise.
                        _segmentText = Left(_headerText, Len(_headerText) - 1)
                        _retryCount = 1
                        ParsePart()
                        If Len(_errorMessage) > 0 Then Exit Sub
                        If _items(_currentIndex).Indexes(1) = 0 Then
                            _items(_currentIndex).Indexes(1) = 5
                        Else
                            _items(_currentIndex).Indexes(1) = 7
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The column text has three accepted shapes. An alias token gives Indexes 1 and the alias
    ''' text. A missing-value code gives Indexes 0 and its number. Empty text gives Indexes 1 and
    ''' "", so it is treated as missing. Any other non-empty text is an error.
    ''' </summary>
    Private Sub ParsePart()

        '  PROCESS THE FORMULA COLUMN
        '  DETECT THE TYPE OF THE FORMULA COLUMN.
        '  REPLACE VARIABLE NAMES WITH COLUMN NUMBERS.

        '  CHECK FOR NUMERIC EQUATIONS OR NUMERIC FORMULACOLS
        If Left(_segmentText, 1) = StringTable.ReadString(388185) Then
            ' The same four-character rule as the definition's alias check applies, but with
            ' message 522.
            If Len(_segmentText) <> 4 Then
                _errorMessage = GlobalSettings.UpdateMessages(522)
                Exit Sub
            End If
            _items(_currentIndex).Items(_retryCount) = _aliasNames(CInt(SpecialFunctions.ParseDouble(Mid(_segmentText, 2, 3))))
            _items(_currentIndex).Indexes(_retryCount) = 1

            'CHECK TYPE FOR MV CODE
        ElseIf Len(Trim(_segmentText)) > 0 AndAlso InStr(StringTable.ReadString(1392172) & GlobalSettings.PrinterName & StringTable.ReadString(1420642), Left(Trim(_segmentText), 1), CompareMethod.Binary) > 0 Then
            _items(_currentIndex).Indexes(_retryCount) = 0
            _items(_currentIndex).Items(_retryCount) = SpecialFunctions.ToDouble2(_segmentText)
        Else

            ' Non-empty text that matches neither shape is rejected, and its text is included in
            ' the message.
            If Len(_segmentText) > 0 Then
                'Invalid formula
                _errorMessage = GlobalSettings.UpdateMessages(520) & StringTable.ReadString(50523) & _segmentText
                Exit Sub
            Else
                '  TREAT TEXT FORMULA COLUMNS AS MISSING.
                _items(_currentIndex).Indexes(_retryCount) = 1
                _items(_currentIndex).Items(_retryCount) = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces each prefix-plus-formatted-number token for 1.._aliasCount with the quoted alias
    ''' before parsing the variable list.
    ''' </summary>
    Private Sub ReplacePlaceholders()

        Dim i As Integer
        For i = 1 To _aliasCount
            ' Tokens are replaced in order from 1 up to _aliasCount. Each token is the marker
            ' followed by i formatted with a pattern from the string table, and it is swapped for
            ' the quoted alias.
            _inputLine = Replace(_inputLine, StringTable.ReadString(388185) & Format(i, StringTable.ReadString(525706)), ListSamples.Quote(_aliasNames(i), False))
        Next i

        '  PROCESS THE FORMULA COLUMN
        Call ParseVariableList(_reservedFlags, _inputLine, _errorMessage)
        If Len(_errorMessage) > 0 Then Exit Sub
    End Sub

End Class
End Namespace
