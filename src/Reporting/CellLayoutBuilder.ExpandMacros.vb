' Rewrites the builder's current input line (_inputLine) in place through a fixed series of text
' passes and then tokenises it, leaving _errorMessage non-empty when any pass rejects the line.
' The early passes normalise fixed substrings, turn leading or embedded keyword forms into
' canonical keywords whose arguments go into shared fields, mark column-function calls, and
' rewrite nested groups. Later passes fix letter case, swap row names for numbered tags listed in
' ColumnIndices, and dispatch each remaining character to ReadFunctionName, ReadFixedToken,
' ReadStringLiteral or ReadOperator. Most rejections exit at once, so callers must check
' _errorMessage before using the partly rewritten line or the token fields.
Namespace Reporting
    Partial Friend NotInheritable Class CellLayoutBuilder

        Private Sub ExpandMacros()

            ' Each While repeats Replace until the search text no longer occurs, because a single
            ' Replace pass can join surrounding characters into a fresh occurrence.
            While InStr(_inputLine, StringTable.ReadString(1419313)) <> 0
                _inputLine = Replace(_inputLine, StringTable.ReadString(1419313), StringTable.ReadString(1419342))
            End While
            While InStr(_inputLine, StringTable.ReadString(1419373)) <> 0
                _inputLine = Replace(_inputLine, StringTable.ReadString(1419373), StringTable.ReadString(1419404))
            End While
            While InStr(_inputLine, StringTable.ReadString(1419437)) <> 0
                _inputLine = Replace(_inputLine, StringTable.ReadString(1419437), StringTable.ReadString(1419456))
            End While

            ' Scratch values for the parsing below; the part arrays are filled by
            ' SeriesModule.SplitByAnyChar and read from index 1.
            Dim sLiteralChars As String
            Dim bFoundOperation As Boolean
            Dim sOperatorChars As String
            Dim sMacroParts() As String
            Dim nMacroPartCount As Integer
            Dim sArgParts() As String
            Dim nArgPartCount As Integer
            Dim nColumn As Integer
            Dim sRemainder As String
            Dim sPrecedingChar As String
            Dim sAliasText As String
            Dim sAliasPos As String

            ' This block runs only when the line starts (position 1) with one of nine prefix
            ' texts. Each prefix maps to a canonical keyword stored in _cookieValue, and the
            ' argument text is taken from between the delimiters.
            If InStr(_inputLine, StringTable.ReadString(1419477)) = 1 Or InStr(_inputLine, StringTable.ReadString(1419486)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1419495)) = 1 Or InStr(_inputLine, StringTable.ReadString(1419506)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1419515)) = 1 Or InStr(_inputLine, StringTable.ReadString(1419544)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1419557)) = 1 Or InStr(_inputLine, StringTable.ReadString(1419584)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1419617)) = 1 Then

                ' The ElseIf tests run in their own order, not in the order of the condition
                ' above, so when two prefixes both match at position 1 the one tested first here
                ' decides _cookieValue.
                If InStr(_inputLine, StringTable.ReadString(1419477)) = 1 Then
                    _cookieValue = StringTable.ReadString(478628)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419486)) = 1 Then
                    _cookieValue = StringTable.ReadString(478644)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419495)) = 1 Then
                    _cookieValue = StringTable.ReadString(1419652)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419506)) = 1 Then
                    _cookieValue = StringTable.ReadString(478660)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419544)) = 1 Then
                    _cookieValue = StringTable.ReadString(58450)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419515)) = 1 Then
                    _cookieValue = StringTable.ReadString(1419661)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419617)) = 1 Then
                    _cookieValue = StringTable.ReadString(1419688)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419584)) = 1 Then
                    _cookieValue = StringTable.ReadString(1419721)
                ElseIf InStr(_inputLine, StringTable.ReadString(1419557)) = 1 Then
                    _cookieValue = StringTable.ReadString(1419752)
                End If

                ' _languageCode starts from a default table value and changes only in the
                ' argument-bearing branches below.
                _languageCode = StringTable.ReadString(28406)
                ' _flatIndex is the first opening delimiter at or after _cookieValue's position.
                ' The same delimiter pair is counted as opening and closing when nested groups are
                ' measured further down.
                _index = InStr(_inputLine, _cookieValue)
                _flatIndex = InStr(_index, _inputLine, StringTable.ReadString(37525))

                ' The line must end with the closing delimiter; otherwise an error naming the
                ' keyword is set and the method stops before any field is changed.
                If Right(_inputLine, 1) <> StringTable.ReadString(37224) Then
                    _errorMessage = StringTable.ReadString(292043) & _cookieValue & StringTable.ReadString(1419777)
                    Exit Sub
                End If

                ' The argument is everything after the opening delimiter minus the final closing
                ' one. For a 12-character line with the delimiter at position 5, Right keeps 7
                ' characters and Left then drops the last, leaving 6.
                _passwordHint = Right(_inputLine, _inputLine.Length - _flatIndex)
                _passwordHint = Left(_passwordHint, _passwordHint.Length - 1)

                ' There are three argument shapes: one keyword takes the whole argument as
                ' _languageCode, one takes two to five parts, and every other keyword needs
                ' exactly two parts.
                If _cookieValue = StringTable.ReadString(1419688) Then
                    _languageCode = _passwordHint
                ElseIf _cookieValue = StringTable.ReadString(58450) Then
                    nMacroPartCount = SeriesModule.SplitByAnyChar(_passwordHint, Values.PrimaryText, sMacroParts)
                    If nMacroPartCount >= 2 Then
                        ' Only the first two parts stay inside the rebuilt keyword call. Parts 3,
                        ' 4 and 5 go to _pendingValue, _currentValue and _defaultValue when
                        ' present, and parts beyond 5 are ignored. With 4 parts, _defaultValue
                        ' keeps whatever value it already had.
                        _inputLine = _cookieValue & StringTable.ReadString(37525) & sMacroParts(1) & Values.PrimaryText & sMacroParts(2) & StringTable.ReadString(37224)
                        If nMacroPartCount >= 3 Then
                            _pendingValue = sMacroParts(3)
                            If nMacroPartCount >= 4 Then
                                _currentValue = sMacroParts(4)
                                If nMacroPartCount >= 5 Then
                                    _defaultValue = sMacroParts(5)
                                End If
                            End If
                        End If
                    Else
                        ' This records the error without exiting. Processing goes on until the
                        ' _errorMessage check after the alias pass stops it.
                        _errorMessage = StringTable.ReadString(1419904) & _cookieValue & StringTable.ReadString(1419949)
                    End If
                Else
                    ' With exactly two parts, for example "A" and "3", the line becomes the
                    ' keyword with "A" inside the delimiters, and _languageCode becomes "3".
                    nArgPartCount = SeriesModule.SplitByAnyChar(_passwordHint, Values.PrimaryText, sArgParts)
                    If nArgPartCount = 2 Then
                        _inputLine = _cookieValue & StringTable.ReadString(37525) & sArgParts(1) & StringTable.ReadString(37224)
                        _languageCode = sArgParts(2)
                    Else
                        _errorMessage = StringTable.ReadString(1419904) & _cookieValue & StringTable.ReadString(1419949)
                    End If
                End If

                ' Any value that parses to 1 or less, such as "0" or "1", falls back to the
                ' default set earlier in this block.
                If SpecialFunctions.ParseDouble(_languageCode) <= 1 Then
                    _languageCode = StringTable.ReadString(28406)
                End If
            End If

            ' Columns are visited in the order given by GlobalSettings.ColumnWidths, which holds
            ' descriptor indexes. Only descriptors whose strFunctionRange differs from the table
            ' value are checked, and only as call forms, that is, the name followed by the opening
            ' delimiter.
            For nColumn = 1 To GlobalSettings.ColumnCount
                _index = GlobalSettings.ColumnWidths(nColumn)
                If GlobalSettings.ColumnDescriptors(_index).strFunctionRange <> StringTable.ReadString(478492) Then
                    _passwordHint = GlobalSettings.ColumnDescriptors(_index).strFunctionRange & StringTable.ReadString(37525)
                    If InStr(_inputLine, _passwordHint) > 0 Then
                        ' nDimentions 1 or 3 sets PageSize to 1, and 2 or more sets _itemCount to
                        ' 1, so a value of 3 sets both flags.
                        If GlobalSettings.ColumnDescriptors(_index).nDimentions = 1 Or GlobalSettings.ColumnDescriptors(_index).nDimentions = 3 Then
                            PageSize = 1
                        End If
                        If GlobalSettings.ColumnDescriptors(_index).nDimentions >= 2 Then
                            _itemCount = 1
                        End If
                        ' Each call is prefixed with the marker text and lower-cased. The marker
                        ' lets the later lower-casing pass and the tokeniser recognise the name as
                        ' a function after the whole line has been upper-cased.
                        _signatureText = StringTable.ReadString(956993) & LCase(_passwordHint)
                        _inputLine = ListSamples.ReplaceAll(_inputLine, _passwordHint, _signatureText)
                    End If
                End If
            Next nColumn

            ' A line that starts with one of twelve keyword forms may not hold any of ten listed
            ' texts once the first marker occurrence has been removed (Replace with count 1).
            ' OR-ing the InStr positions is non-zero as soon as any of them is found.
            If InStr(_inputLine, StringTable.ReadString(1419998)) = 1 Or InStr(_inputLine, StringTable.ReadString(1420007)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420016)) = 1 Or InStr(_inputLine, StringTable.ReadString(1420027)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420036)) = 1 Or InStr(_inputLine, StringTable.ReadString(1420065)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420078)) = 1 Or InStr(_inputLine, StringTable.ReadString(1420099)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420122)) = 1 Or InStr(_inputLine, StringTable.ReadString(1420157)) = 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420190)) = 1 Or InStr(_inputLine, StringTable.ReadString(1420217)) = 1 Then
                sRemainder = _inputLine
                sRemainder = Replace(sRemainder, StringTable.ReadString(956993), "", 1, 1)
                If (InStr(sRemainder, StringTable.ReadString(956993)) Or InStr(sRemainder, StringTable.ReadString(195739)) Or _
                    InStr(sRemainder, StringTable.ReadString(393449)) Or InStr(sRemainder, StringTable.ReadString(295317)) Or _
                    InStr(sRemainder, StringTable.ReadString(244237)) Or InStr(sRemainder, StringTable.ReadString(163827)) Or _
                    InStr(sRemainder, StringTable.ReadString(244246)) Or InStr(sRemainder, StringTable.ReadString(241810)) Or _
                    InStr(sRemainder, StringTable.ReadString(244249)) Or InStr(sRemainder, StringTable.ReadString(392393))) <> 0 Then
                    _errorMessage = StringTable.ReadString(292043) & _cookieValue & StringTable.ReadString(1419777)
                    Exit Sub
                End If
            End If

            ' When one of the keyword forms appears after position 1, the first match in the
            ' ElseIf chain below supplies sAliasText and the canonical keyword it is rewritten to.
            If InStr(_inputLine, StringTable.ReadString(1419998)) > 1 Or InStr(_inputLine, StringTable.ReadString(1420007)) > 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420016)) > 1 Or InStr(_inputLine, StringTable.ReadString(1420027)) > 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420036)) > 1 Or InStr(_inputLine, StringTable.ReadString(1420065)) > 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420078)) > 1 Or InStr(_inputLine, StringTable.ReadString(1420099)) > 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420122)) > 1 Or InStr(_inputLine, StringTable.ReadString(1420157)) > 1 Or _
               InStr(_inputLine, StringTable.ReadString(1420190)) > 1 Or InStr(_inputLine, StringTable.ReadString(1420217)) > 1 Then

                If InStr(_inputLine, StringTable.ReadString(1419998)) > 0 Then
                    sAliasText = StringTable.ReadString(1419998)
                    _cookieValue = StringTable.ReadString(478628)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420007)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420007)
                    _cookieValue = StringTable.ReadString(478644)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420016)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420016)
                    _cookieValue = StringTable.ReadString(1419652)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420027)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420027)
                    _cookieValue = StringTable.ReadString(478660)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420036)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420036)
                    _cookieValue = StringTable.ReadString(1419661)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420065)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420065)
                    _cookieValue = StringTable.ReadString(58450)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420122)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420122)
                    _cookieValue = StringTable.ReadString(1419688)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420157)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420157)
                    _cookieValue = StringTable.ReadString(1419721)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420190)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420190)
                    _cookieValue = StringTable.ReadString(1419752)
                ElseIf InStr(_inputLine, StringTable.ReadString(1420217)) <> 0 Then
                    sAliasText = StringTable.ReadString(1420217)
                    _cookieValue = StringTable.ReadString(1420234)
                End If

                ' The character just before the first alias occurrence is checked. With the alias
                ' at position 5, character 4 is read. If that character belongs to the set of
                ' Values.PrimaryText, two table texts and GlobalSettings.PrinterName, the line is
                ' rejected. The rewrite is done before this check, so a rejected line is already
                ' changed.
                sAliasPos = CStr(InStr(_inputLine, sAliasText))
                sPrecedingChar = Mid(_inputLine, CInt(CDbl(sAliasPos) - 1), 1)
                _footerText = StringTable.ReadString(1420249) & Values.PrimaryText & StringTable.ReadString(1420254) & GlobalSettings.PrinterName
                _inputLine = ListSamples.ReplaceAll(_inputLine, sAliasText, _cookieValue)
                If InStr(_footerText, sPrecedingChar) <> 0 Then
                    _errorMessage = StringTable.ReadString(292043) & _cookieValue & StringTable.ReadString(1419777)
                    Exit Sub
                End If
            End If

            ' This stops on argument errors that were recorded earlier without an immediate exit.
            If _errorMessage <> "" Then
                Exit Sub
            End If

            ' From here on the line is upper-case, so later letter tests compare against A to Z
            ' only.
            _inputLine = UCase(_inputLine)

            ' Each pass takes the first group-opener text and walks forward, counting opening
            ' delimiters up and closing ones down. For example, open, open, close, close gives
            ' depths 1, 2, 1, 0, so the group ends at the second close. Setting _index to
            ' _hueShift ends the For loop there.
            While InStr(_inputLine, StringTable.ReadString(1420295)) > 0
                _columnWidth = InStr(_inputLine, StringTable.ReadString(1420295))
                _hueShift = Len(_inputLine)
                _indentLevel = 0
                _accountName = ""
                _bodyText = ""

                For _index = _columnWidth To _hueShift
                    _accountName = _accountName & Mid(_inputLine, _index, 1)

                    If Mid(_inputLine, _index, 1) = StringTable.ReadString(37525) Then
                        _indentLevel = _indentLevel + 1
                    ElseIf Mid(_inputLine, _index, 1) = StringTable.ReadString(37224) Then
                        _indentLevel = _indentLevel - 1
                        If _indentLevel = 0 Then
                            _index = _hueShift
                            ' The opener inside the captured group is swapped for a placeholder so
                            ' the While loop does not find it again. The placeholder is turned
                            ' back into the opener after the loop.
                            _bodyText = ListSamples.ReplaceAll(_accountName, StringTable.ReadString(1420295), StringTable.ReadString(1420304))
                        End If
                    End If
                Next _index

                ' An empty _bodyText means the depth never returned to 0, that is, the group has
                ' no balancing closing delimiter.
                If _bodyText = "" Then
                    _errorMessage = StringTable.ReadString(1421589)
                    Exit Sub
                End If

                _bodyText = StringTable.ReadString(37525) & _bodyText & StringTable.ReadString(37224)
                ' The group is wrapped in an extra delimiter pair, and every identical occurrence
                ' of it in the line is replaced at once.
                _inputLine = ListSamples.ReplaceAll(_inputLine, _accountName, _bodyText)
            End While

            If InStr(_inputLine, StringTable.ReadString(1420304)) > 0 Then
                _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(1420304), StringTable.ReadString(1420295))
            End If

            ' This text may appear at most once. A second occurrence after the first position
            ' gives update message 530. When it is present, _weightTable is resized to hold one
            ' entry per variable.
            If InStr(_inputLine, StringTable.ReadString(1420313)) > 0 Then
                _index = InStr(_inputLine, StringTable.ReadString(1420313))

                If InStr(_index + 1, _inputLine, StringTable.ReadString(1420313)) <> 0 Then
                    _errorMessage = GlobalSettings.UpdateMessages(530)
                    Exit Sub
                End If
                ReDim _weightTable(_lastVarIndex)
            End If

            ' The alternate marker form is folded into the main marker so that one scan handles
            ' both.
            _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(956996), StringTable.ReadString(956993))
            _hueShift = Len(_inputLine)
            _headerHeight = 1

            ' For each marker, the run of A to Z letters right after it is lower-cased by adding
            ' 32 to each ASCII code, and the run stops at the first non-letter. For example, a
            ' marker followed by "SUM" and an opening delimiter becomes the marker plus "sum".
            ' Starting the next search one past the marker moves the scan forward.
            Do
                _headerHeight = InStr(_headerHeight, _inputLine, StringTable.ReadString(956993))
                If _headerHeight > 0 Then
                    For _index = _headerHeight + 1 To _hueShift
                        _flatIndex = Asc(Mid(_inputLine, _index, 1))
                        If Not (_flatIndex >= Asc("A") And _flatIndex <= Asc("Z")) Then
                            Exit For
                        End If
                        Mid(_inputLine, _index, 1) = Chr(_flatIndex + 32)
                    Next _index
                    _headerHeight = _headerHeight + 1
                End If
            Loop While Not (_headerHeight = 0 Or _headerHeight >= _hueShift)

            ' These are two character sets: _footerText for characters that may come before a run,
            ' and _subjectLine for characters that may appear inside one. Its first character is
            ' the table text that is allowed only once per run.
            _footerText = StringTable.ReadString(1420249) & Values.PrimaryText & StringTable.ReadString(957435)
            _subjectLine = StringTable.ReadString(295317) & GlobalSettings.PrinterName & StringTable.ReadString(1065361)
            _hueShift = Len(_inputLine)
            _wordCount = 0

            If _hueShift > 2 Then
                _headerHeight = 1
                Do
                    _localeCode = Mid(_inputLine, _headerHeight, 1)
                    _regionName = Mid(_inputLine, _headerHeight + 1, 1)
                    _sampleRate = 0

                    ' A run starts at position 1 (_sampleRate 1) if the first character is a run
                    ' character, or anywhere (_sampleRate 2) if a lead character is followed by a
                    ' run character.
                    If _headerHeight = 1 And InStr(_subjectLine, _localeCode) > 0 Then
                        _sampleRate = 1
                    End If

                    If InStr(_footerText, _localeCode) > 0 And InStr(_subjectLine, _regionName) > 0 Then
                        _sampleRate = 2
                    End If

                    If _sampleRate > 0 Then
                        _wordCount = 0
                        For _index = _headerHeight + 1 To _hueShift
                            _localeCode = Mid(_inputLine, _index, 1)
                            If InStr(_subjectLine, _localeCode) > 0 Then
                                ' The once-only character may appear a single time in a run, and a
                                ' second one ends the run. A run character advances _headerHeight
                                ' so the outer scan resumes after the run.
                                If _localeCode = StringTable.ReadString(295317) Then
                                    If _wordCount = 0 Then
                                        _wordCount = 1
                                        _headerHeight = _headerHeight + 1
                                    Else
                                        _wordCount = 0
                                        Exit For
                                    End If
                                Else
                                    _headerHeight = _headerHeight + 1
                                End If
                            ElseIf _localeCode = StringTable.ReadString(435369) Then
                                ' Inside a run, this character is swapped for a temporary one so
                                ' the row-name pass below cannot match across it. The swap is
                                ' undone once the row names have been replaced.
                                Mid(_inputLine, _index, 1) = StringTable.ReadString(261249)
                                _headerHeight = _headerHeight + 1
                            Else
                                _headerHeight = _headerHeight + 1
                                Exit For
                            End If
                        Next _index
                    Else
                        _headerHeight = _headerHeight + 1
                    End If
                Loop While _headerHeight < _hueShift
            End If

            ' ColumnIndices starts with room for 1 entry and grows by 10 when full, so the second
            ' match raises its upper bound to 11. Its entries are filled from index 1.
            IndexCount = 0
            _marginBottom = 1
            ReDim _offsetTable(_lastVarIndex)
            ReDim ColumnIndices(_marginBottom)
            _lineSpacing = 0

            For _index = 1 To _lastVarIndex
                _varNumber = GlobalSettings.ColumnIndexes(_index)
                ' Every row name found in the line adds its variable number to ColumnIndices and
                ' its FindLastFilledRow result to _offsetTable. _lineSpacing keeps the largest of
                ' these results.
                If InStr(_inputLine, GlobalSettings.RowNames(_varNumber)) > 0 Then
                    IndexCount = IndexCount + 1
                    If IndexCount > _marginBottom Then
                        _marginBottom = _marginBottom + 10
                        ReDim Preserve ColumnIndices(_marginBottom)
                    End If
                    ColumnIndices(IndexCount) = _varNumber
                    _offsetTable(_varNumber) = ProcDataHelpers.FindLastFilledRow(_varNumber, _elementCount)
                    If _lineSpacing < _offsetTable(_varNumber) Then
                        _lineSpacing = _offsetTable(_varNumber)
                    End If
                    ' Each occurrence of the row name becomes the tag character followed by the
                    ' variable number, written as plain digits by Format with an empty pattern.
                    _tagLabel = StringTable.ReadString(517849) & Format(_varNumber, "")
                    _inputLine = Replace(_inputLine, GlobalSettings.RowNames(_varNumber), _tagLabel)
                End If
            Next _index

            ' When this text is present, the referenced variables are widened to the full
            ' contiguous range between the smallest and largest. For example, with 7, 3 and 5 the
            ' minimum is 3 and the maximum 7, so IndexCount becomes 5, ColumnIndices holds 3 to 7,
            ' and offsets are recomputed for 4 and 6 as well.
            If InStr(_inputLine, StringTable.ReadString(1420322)) > 0 Then
                _patchVersion = ColumnIndices(1)
                _minorVersion = _patchVersion
                _lineSpacing = 0

                For _index = 2 To IndexCount
                    If ColumnIndices(_index) > _patchVersion Then
                        _patchVersion = ColumnIndices(_index)
                    End If
                    If ColumnIndices(_index) < _minorVersion Then
                        _minorVersion = ColumnIndices(_index)
                    End If
                Next _index

                IndexCount = _patchVersion - _minorVersion + 1
                ReDim ColumnIndices(IndexCount)

                For _index = 1 To IndexCount
                    ColumnIndices(_index) = _index + _minorVersion - 1
                    _offsetTable(ColumnIndices(_index)) = ProcDataHelpers.FindLastFilledRow(ColumnIndices(_index), _elementCount)
                    If _lineSpacing < _offsetTable(ColumnIndices(_index)) Then
                        _lineSpacing = _offsetTable(ColumnIndices(_index))
                    End If
                Next _index
            End If

            ' This undoes the temporary character swap made inside runs and applies one more fixed
            ' substitution.
            _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(261249), StringTable.ReadString(435369))
            _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(957006), StringTable.ReadString(957021))

            ' At this point any upper-case letter other than E means unrecognised text remains;
            ' lower-cased function names are not caught. The message from
            ' FilterEvaluator.BuildCriteria becomes the error.
            For _index = Asc("A") To Asc("Z")
                If _index <> Asc("E") Then
                    If InStr(_inputLine, Chr(_index)) > 0 Then
                        _errorMessage = FilterEvaluator.BuildCriteria(_inputLine, "", IndexCount, ColumnIndices)
                        Exit Sub
                    End If
                End If
            Next _index

            If InStr(_inputLine, StringTable.ReadString(1420327)) > 0 Then
                _errorMessage = FilterEvaluator.BuildCriteria(_inputLine, "", IndexCount, ColumnIndices)
                Exit Sub
            End If

            ' The line is upper-cased again and its length re-measured, since the replacements
            ' above may have changed it.
            _inputLine = UCase(_inputLine)
            _hueShift = Len(_inputLine)
            _minIndex = 0
            _headerHeight = 1
            sLiteralChars = GlobalSettings.PrinterName & StringTable.ReadString(957157)
            sOperatorChars = Values.PrimaryText & StringTable.ReadString(957435)

            ' In the ReadFunctionName, ReadFixedToken, ReadStringLiteral and ReadOperator branches
            ' this loop does not move _headerHeight, so progress there depends on those methods.
            ' Only the tag branch advances it here.
            While _headerHeight <= _hueShift And _errorMessage = ""
                _localeCode = Mid(_inputLine, _headerHeight, 1)

                If _localeCode = StringTable.ReadString(956993) Then
                    bFoundOperation = True
                    ReadFunctionName()
                    If Len(_errorMessage) > 0 Then
                        Exit Sub
                    End If

                ElseIf _localeCode = StringTable.ReadString(517849) Then
                    ' After a tag, characters from the allowed set are consumed. Those outside the
                    ' separator set are collected into the first number, or into the second one
                    ' once a range character has been seen. A second range character is rejected
                    ' with update message 491.
                    _regionName = Mid(_inputLine, _headerHeight + 1, 1)

                    If _regionName = StringTable.ReadString(244243) Then
                        _majorVersion = 1
                    Else
                        _majorVersion = 0
                    End If

                    _directoryPath = ""
                    _fileName = ""

                    While InStr(StringTable.ReadString(1420332), _regionName) > 0 And _headerHeight <= _hueShift
                        _headerHeight = _headerHeight + 1
                        _localeCode = _localeCode & _regionName

                        If InStr(StringTable.ReadString(1420322), _regionName) = 0 Then
                            If _majorVersion = 0 Then
                                _directoryPath = _directoryPath & _regionName
                            Else
                                _fileName = _fileName & _regionName
                            End If
                        End If

                        _regionName = Mid(_inputLine, _headerHeight + 1, 1)

                        If _regionName = StringTable.ReadString(244243) Then
                            _majorVersion = _majorVersion + 1
                            If _majorVersion > 1 Then
                                _errorMessage = GlobalSettings.UpdateMessages(491)
                                Exit Sub
                            End If
                        End If
                    End While

                    ' Each tag adds one pipeline stage at the next _depthLevel, continued from its
                    ' current value, and stores the token in _inputTokens at the next _minIndex.
                    _depthLevel = _depthLevel + 1
                    _headerHeight = _headerHeight + 1
                    _minIndex = _minIndex + 1
                    _inputTokens(_minIndex) = _localeCode

                    ' The first number must be between 1 and _lastVarIndex. A second number of 0
                    ' means no range end; otherwise it must also be in range.
                    _betaValue = Int(SpecialFunctions.ParseDouble(_directoryPath))
                    If _betaValue <= 0 Or _betaValue > _lastVarIndex Then
                        _errorMessage = FilterEvaluator.BuildCriteria(_inputLine, _localeCode, IndexCount, ColumnIndices)
                        Exit Sub
                    End If

                    _gammaValue = Int(SpecialFunctions.ParseDouble(_fileName))
                    If _gammaValue <> 0 Then
                        If _gammaValue <= 0 Or _gammaValue > _lastVarIndex Then
                            _errorMessage = FilterEvaluator.BuildCriteria(_inputLine, _localeCode, IndexCount, ColumnIndices)
                            Exit Sub
                        End If
                        If _gammaValue > 0 Then
                            ' The range is stored in order: numbers 9 and 4 are swapped, giving
                            ' Start 4 and End 9.
                            If _betaValue > _gammaValue Then
                                SpecialFunctions.Swap(_betaValue, _gammaValue)
                            End If
                        End If
                    End If

                    _pipelineStages(_depthLevel).Start = CInt(_betaValue)
                    _pipelineStages(_depthLevel).[End] = CInt(_gammaValue)

                ElseIf StringTable.ReadString(388185) = _localeCode Then
                    ' This single table character is handed to ReadFixedToken, which is tested
                    ' before the literal and operator sets.
                    ReadFixedToken()

                ElseIf InStr(sLiteralChars, _localeCode) > 0 Then
                    ReadStringLiteral()

                ElseIf InStr(sOperatorChars, _localeCode) > 0 Then
                    bFoundOperation = True
                    ReadOperator()
                    If Len(_errorMessage) > 0 Then
                        Exit Sub
                    End If

                Else
                    ' A character that matches no class makes BuildCriteria supply the error
                    ' message for that character.
                    _errorMessage = FilterEvaluator.BuildCriteria(_inputLine, _localeCode, IndexCount, ColumnIndices)
                    Exit Sub
                End If
            End While

            ' _checksum records the number of tag tokens stored in _inputTokens.
            _checksum = _minIndex

            ' Several referenced columns with no function call or operator between them are
            ' rejected, while a single bare column is accepted.
            If Not bFoundOperation And IndexCount > 1 Then
                _errorMessage = StringTable.ReadString(1420357)
                Exit Sub
            End If

        End Sub
    End Class
End Namespace
