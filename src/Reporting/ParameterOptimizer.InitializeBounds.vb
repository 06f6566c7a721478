' Prepares data for a parameter fit in two steps. InitializeBounds reads every observation that
' passes the row filter and transforms up to four factor columns plus a response column. It packs
' the rows it keeps into the front of per-observation arrays and records each term's range. On
' error it sets _errorMessage and stops early; otherwise it shrinks NumObs to the kept count.
' BuildModelStrings resets per-parameter arrays and builds label and model text from
' _termExponents and _termOrder, storing the results in _plotParams.
Namespace Reporting
Partial Friend NotInheritable Class ParameterOptimizer
    Private Sub InitializeBounds()
        ' ReDim x(5) gives slots 0 to 5, but only slots 1 to 5 are used: 1 to 4 hold factor terms
        ' and 5 holds the response.
        ReDim _rowDelta(5)
        ReDim _rowValuesNum(5)
        ' Sized from the starting NumObs, so packed kept rows can never run past the end.
        ReDim _residuals(_plotParams.NumObs)
        ReDim _lowerBounds(_plotParams.NumObs)
        ReDim _obsMeasures(_plotParams.NumObs)
        ReDim _rowRemoveFlags(_plotParams.NumObs)
        ReDim _obsIndexList(_plotParams.NumObs)

        ' A factor's transformed-value array is created only when its term is used, but the
        ' matching raw-value array is always created.
        If _termOrder(1) > 0 Then
            ReDim _xValues(_plotParams.NumObs)
        End If
        ReDim _xPlusVector(_plotParams.NumObs)
        If _termOrder(2) > 0 Then
            ReDim _yValues(_plotParams.NumObs)
        End If
        ReDim _zValues(_plotParams.NumObs)
        If _termOrder(3) > 0 Then
            ReDim _xSquares(_plotParams.NumObs)
        End If
        ReDim _xPowers(_plotParams.NumObs)
        If _termOrder(4) > 0 Then
            ReDim _yPowers(_plotParams.NumObs)
        End If

        ReDim _zRowValues(_plotParams.NumObs)

        ReDim _maxValues(5)
        ReDim _minValues(5)
        For _loopIndex = 1 To 5
            ' Opposite extreme starting values let the first kept value replace both the minimum
            ' and the maximum.
            _maxValues(_loopIndex) = -1.7E+308
            _minValues(_loopIndex) = 1.7E+308
        Next _loopIndex
        _validObsCount = 0
        For _obsCursor = 1 To _plotParams.NumObs

            ' Checks for cancel every 50 rows, such as rows 50 and 100.
            If (_obsCursor Mod 50) = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(_obsCursor, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(_obsCursor, _maxObs, _valueTypes, _numericRow, _outputColumn)
                _dropFlag = 0
                _missingFlag = 0
                For _loopIndex = 1 To 5
                    If _termOrder(_loopIndex) > 0 Then
                        ' _termOrder(i) is the column inside _numericRow for term i, and zero
                        ' means the term is unused.
                        _rowValuesNum(_loopIndex) = CDbl(_numericRow(_termOrder(_loopIndex)))
                        _rowDelta(_loopIndex) = FitRoutines.ForwardTransformX(_plotParams.Xtransnos(_loopIndex), _rowValuesNum(_loopIndex))
                        ' A failed transform on the response only marks the row for later removal,
                        ' but a failed transform on any factor skips the row entirely.
                        If _loopIndex = 5 Then
                            If _rowDelta(_loopIndex) = -1.7E+308 Then _dropFlag = -1
                        Else
                            If _rowDelta(_loopIndex) = -1.7E+308 Then _missingFlag = -1
                        End If
                    End If
                Next _loopIndex
                ' Kept rows are packed in order: if only rows 1 and 3 pass, they fill positions 1
                ' and 2, and _obsIndexList maps each position back to its source row.
                If _missingFlag = 0 Then
                    _validObsCount = _validObsCount + 1
                    _obsIndexList(_validObsCount) = _obsCursor
                    _obsMeasures(_validObsCount) = _rowDelta(5)
                    ' ReDim sets this array to zero, so only dropped-response rows hold -1.
                    If _dropFlag <> 0 Then _rowRemoveFlags(_validObsCount) = -1
                    ' _residuals gets the raw response, while _obsMeasures above gets the
                    ' transformed one.
                    _residuals(_validObsCount) = _rowValuesNum(5)
                    If _termOrder(1) > 0 Then
                        _xValues(_validObsCount) = _rowDelta(1)
                        _xPlusVector(_validObsCount) = _rowValuesNum(1)
                    End If
                    If _termOrder(2) > 0 Then
                        _yValues(_validObsCount) = _rowDelta(2)
                        _zValues(_validObsCount) = _rowValuesNum(2)
                    End If
                    If _termOrder(3) > 0 Then
                        _xSquares(_validObsCount) = _rowDelta(3)
                        _xPowers(_validObsCount) = _rowValuesNum(3)
                    End If
                    If _termOrder(4) > 0 Then
                        _yPowers(_validObsCount) = _rowDelta(4)
                        _zRowValues(_validObsCount) = _rowValuesNum(4)
                    End If
                    ' Ranges are taken only from kept rows.
                    For _loopIndex = 1 To 5
                        If _termOrder(_loopIndex) > 0 Then
                            If _rowDelta(_loopIndex) < _minValues(_loopIndex) Then
                                _minValues(_loopIndex) = _rowDelta(_loopIndex)
                            End If
                            If _rowDelta(_loopIndex) > _maxValues(_loopIndex) Then
                                _maxValues(_loopIndex) = _rowDelta(_loopIndex)
                            End If
                        End If
                    Next _loopIndex
                End If
            End If
        Next _obsCursor
        ' The final poll covers the last rows after the final multiple of 50.
        ChartHelpers.PollForCancel()

        ' Is the Factor Sub-setting Valid?
        For _loopIndex = 1 To 5
            If _termOrder(_loopIndex) > 0 Then
                ' If a used factor has equal min and max, for example from only one kept row, it
                ' cannot be fitted. Chr(84 + i) puts the letter into the message: term 1 gives
                ' "U". If no rows were kept, the starting extremes never become equal, so the
                ' count test below catches that case instead.
                If _maxValues(_loopIndex) = _minValues(_loopIndex) Then
                    _errorMessage = StringTable.ReadString(954550) + Chr(84 + _loopIndex) + StringTable.ReadString(838774)
                    Exit Sub
                End If
            End If
        Next _loopIndex

        ' Test for too few observations in data set
        If _validObsCount < _plotParams.NumParms Then
            ' NumObs keeps its original value when the fit is rejected.
            _errorMessage = _uiLabels(51)
            Exit Sub
        Else
            ' Later code sees only the packed valid rows.
            _plotParams.NumObs = _validObsCount
        End If

    End Sub
    Private Sub BuildModelStrings()

        _modelPrefix = StringTable.ReadString(954559)
        _titleText = StringTable.ReadString(28406)

        _modelSuffix = StringTable.ReadString(954564)
        _subtitleText = StringTable.ReadString(28406)

        For _loopIndex = 1 To _plotParams.NumParms
            ' Each parameter gets wide starting bounds and a unit weight on every call.
            _oldSolution(_loopIndex) = -1.0E+119
            _upperLimit(_loopIndex) = 1.0E+119
            _weightVector(_loopIndex) = 1.0#

            ' The label suffix is the parameter number minus one, so parameter 1 ends in 0.
            _paramLabels(_loopIndex) = StringTable.ReadString(2942) & (_loopIndex - 1)
            ' Parameter 1 gets a fixed code and never contributes to the title or model text.
            If _loopIndex = 1 Then
                _termCodeStrings(_loopIndex) = StringTable.ReadString(341265)
            Else

                _negativeTermText = "" ' th y-factor
                _positiveTermText = "" ' th x-factor
                _hasNegativeFlag = 0   ' th y has values
                _negativeTermFlag = 0   ' th x has values

                For _termLoopIndex = 1 To 4
                    ' The second index of _termExponents is the parameter number minus one.
                    _termExponent = _termExponents(_termLoopIndex, (_loopIndex - 1))
                    ' Negative exponents build the Y-side text and positive ones the X-side text,
                    ' while zero adds nothing. For example, -3 on term 2 appends "v3" to the code
                    ' and "V", a separator and "3" to the Y text.
                    Select Case _termExponent
                        Case -1 ' Common Y
                            _termCodeStrings(_loopIndex) = _termCodeStrings(_loopIndex) & Chr(116 + _termLoopIndex)
                            _hasNegativeFlag = 1
                            ' The first factor is added without a leading separator, and later
                            ' ones are preceded by one.
                            If Len(_negativeTermText) = 0 Then     ' th first y factor
                                _negativeTermText = _negativeTermText & Chr(84 + _termLoopIndex)
                            Else
                                _negativeTermText = _negativeTermText & StringTable.ReadString(195739) & Chr(84 + _termLoopIndex)
                            End If
                        Case -4 To -2 ' Common Y
                            _termCodeStrings(_loopIndex) = _termCodeStrings(_loopIndex) & Chr(116 + _termLoopIndex) & Math.Abs(_termExponent)
                            _hasNegativeFlag = 1
                            If Len(_negativeTermText) = 0 Then     ' th first y factor
                                _negativeTermText = _negativeTermText & Chr(84 + _termLoopIndex) & StringTable.ReadString(392393) & Math.Abs(_termExponent)
                            Else
                                _negativeTermText = _negativeTermText & StringTable.ReadString(195739) & Chr(84 + _termLoopIndex) & StringTable.ReadString(392393) & Math.Abs(_termExponent)
                            End If
                        Case 1 ' Common X
                            _termCodeStrings(_loopIndex) = _termCodeStrings(_loopIndex) & Chr(84 + _termLoopIndex)
                            _negativeTermFlag = 1
                            If Len(_positiveTermText) = 0 Then     ' th First x-factor
                                _positiveTermText = _positiveTermText & Chr(84 + _termLoopIndex)
                            Else
                                _positiveTermText = _positiveTermText & StringTable.ReadString(195739) & Chr(84 + _termLoopIndex)
                            End If
                        Case 2 To 4 ' Common X (Lots of Factors)
                            _negativeTermFlag = 1
                            ' The exponent is positive here, so it equals the Math.Abs value used
                            ' in the text below.
                            _termCodeStrings(_loopIndex) = _termCodeStrings(_loopIndex) & Chr(84 + _termLoopIndex) & _termExponent
                            If Len(_positiveTermText) = 0 Then     ' th First x-factor
                                _positiveTermText = _positiveTermText & Chr(84 + _termLoopIndex) & StringTable.ReadString(392393) & Math.Abs(_termExponent)
                            Else
                                _positiveTermText = _positiveTermText & StringTable.ReadString(195739) & Chr(84 + _termLoopIndex) & StringTable.ReadString(392393) & Math.Abs(_termExponent)
                            End If
                    End Select
                Next _termLoopIndex

                ' Fix the Common Y statement
                If _hasNegativeFlag = 1 Then
                    ' A parameter with both negative and positive exponents appears in both the
                    ' title pair and the model pair, each time using the same combined code.
                    _titleText = _titleText & StringTable.ReadString(393449) & _paramLabels(_loopIndex) & StringTable.ReadString(195739) & _termCodeStrings(_loopIndex)
                    _subtitleText = _subtitleText & StringTable.ReadString(954573) & _paramLabels(_loopIndex) & StringTable.ReadString(954578) & _negativeTermText
                End If

                ' Fix the Common X statement
                If _negativeTermFlag = 1 Then
                    _modelPrefix = _modelPrefix & StringTable.ReadString(393449) & _paramLabels(_loopIndex) & StringTable.ReadString(195739) & _termCodeStrings(_loopIndex)
                    _modelSuffix = _modelSuffix & StringTable.ReadString(954573) & _paramLabels(_loopIndex) & StringTable.ReadString(954578) & _positiveTermText
                End If
            End If
        Next _loopIndex

        ' Find the proper depvar options and plot style for the procedure

        _plotParams.Model = "" ' Blank out the Model Statement
        ' Lists the letters of the used factors 1 to 4, never the response slot, with a separator
        ' between letters after the first.
        For _loopIndex = 1 To 4
            If _termOrder(_loopIndex) > 0 Then
                If Len(_plotParams.Model) > 0 Then
                    _plotParams.Model = _plotParams.Model & StringTable.ReadString(37484) & Chr(84 + _loopIndex)
                Else
                    _plotParams.Model = _plotParams.Model & Chr(84 + _loopIndex)
                End If
            End If
        Next _loopIndex

        ' This runs after the loop so every appended piece is uppercased.
        _titleText = UCase$(_titleText)

        _formulaPrefix = StringTable.ReadString(954583) & _plotParams.Model & StringTable.ReadString(37224)
        _formulaSuffix = StringTable.ReadString(954590) & _plotParams.Model & StringTable.ReadString(37224)
        ' Model is overwritten here, and the letter list built above is embedded in both the
        ' prefix and the suffix.
        _plotParams.Model = _formulaPrefix & StringTable.ReadString(306778) & _formulaSuffix

        ' Create the plot statements
        _plotParams.Mdl = StringTable.ReadString(37525) & _modelSuffix & StringTable.ReadString(954597) & _subtitleText & StringTable.ReadString(37224)

    End Sub
End Class
End Namespace
