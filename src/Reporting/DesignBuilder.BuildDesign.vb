' Prepares the factor design for a procedure from the case data. Factor variables and numeric
' variables are laid out as one block of value entries. Accepted cases are scanned to track each
' numeric variable's range and to collect each factor's distinct levels. The levels are then put
' in sorted order, and the method derives level-count products and position multipliers. Results
' are left in class fields such as FirstSeen, _missingValues, _cellProducts, Mapping, Transition
' and Reach for other members of the partial class, so callers need _errorMessage to be unset
' before relying on them.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class DesignBuilder

        ''' <summary>
        ''' Sorted level values per factor, indexed as (factor, rank), sized once the largest level
        ''' count is known.
        ''' </summary>
        Private _missingValues As Object(,)
        ''' <summary>
        ''' Distinct levels per factor as gathered during the scan, indexed as (factor, slot);
        ''' before the scan it is sized to _intValue18 (20) slots per factor.
        ''' </summary>
        Private _objectMatrix02 As Object(,)
        ''' <summary>
        ''' Row buffer indexed by variable number rather than block position, so it is sized to the
        ''' largest VarNo in the block.
        ''' </summary>
        Private _numericValues As Object()
        ''' <summary>
        ''' Scratch sort keys for one factor's levels, rebuilt for each factor.
        ''' </summary>
        Private _columnValues As Object()

        ''' <summary>
        ''' Scans cases _firstCase to ObsCount, keeps each numeric variable's range and each
        ''' factor's distinct levels, then sorts the levels and derives the cell counts. Any failure
        ''' sets _errorMessage and exits early.
        ''' </summary>
        Private Sub BuildDesign()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(74))
            StartFlag = 0
            Config.Height = 0
            ' Reach and _missingValues are shrunk at the start, so an early exit leaves minimal
            ' arrays rather than those of a previous run.
            ReDim Reach(0)
            ReDim _missingValues(0, 0)
            ReDim FirstSeen(10)
            _intValue18 = 20
            ReDim _objectMatrix02(Config.ColumnIndex, _intValue18)
            ReDim Weights2(Config.ColumnIndex)
            ReDim _cellProducts(Config.ColumnIndex)
            ' Factors take block positions 1 to ColumnIndex and numeric variables follow; for
            ' example, 2 factors and 3 numeric variables give a block size of 5, with the numeric
            ' entries at 3, 4 and 5.
            _blockSize = Config.ColumnIndex + LastIndex
            ReDim _valueEntries(_blockSize)

            For ColCursor = 1 To Config.ColumnIndex
                _valueEntries(ColCursor).VarNo = FactorTypes(ColCursor).Var.VarNo
                _valueEntries(ColCursor).InternalType = ZENDEZO.Enums._InternalType.Text
            Next

            For ColCursor = 1 To LastIndex
                _valueEntries(ColCursor + Config.ColumnIndex).VarNo = PrimaryFactors(ColCursor).Var.VarNo
                _valueEntries(ColCursor + Config.ColumnIndex).InternalType = ZENDEZO.Enums._InternalType.Numeric
            Next

            _intValue17 = 0
            ReDim _levelLabels(_blockSize)
            For ColCursor = 1 To _blockSize
                _levelLabels(ColCursor) = Trim(ProcDataHelpers.FormatValueLabel(VarNameMode, 0, 0, _valueEntries(ColCursor).VarNo))
                ' Tracks the largest variable number in the block so _numericValues can be indexed
                ' directly by VarNo.
                If _intValue17 < _valueEntries(ColCursor).VarNo Then
                    _intValue17 = _valueEntries(ColCursor).VarNo
                End If
            Next

            ReDim _numericValues(_intValue17)
            ReDim _minValues(LastIndex)
            ReDim _maxValues(LastIndex)
            _designLabel = ""
            For ColCursor = 1 To LastIndex
                _designLabel &= ProcDataHelpers.GetVarDisplayName(PrimaryFactors(ColCursor), VarNameMode, 0)
                If ColCursor < LastIndex Then
                    _designLabel &= StringTable.ReadString(37484)
                End If
                ' Sentinels ensure the first accepted value replaces both bounds; a variable with
                ' no accepted row keeps a minimum above its maximum.
                _minValues(ColCursor) = 1.0E+308
                _maxValues(ColCursor) = -1.0E+308
            Next

            Config.Height = 0
            ' Indexed by case number; only cases that pass the filter and load with _blockLength 0
            ' get weight 1, and all others stay 0.
            ReDim _caseWeights(ObsCount)
            For _caseIndex2 = _firstCase To ObsCount
                ' Every 1000 cases the loop checks for cancellation and writes the case number to
                ' the notes.
                If _caseIndex2 Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_caseIndex2))
                End If
                If FilterEvaluator.CanShowRow(_caseIndex2, True) Then
                    ProcDataHelpers.LoadRowValuesOrBlank(_caseIndex2, _blockSize, _valueEntries, _numericValues, _blockLength)
                    If _blockLength = 0 Then
                        _caseWeights(_caseIndex2) = 1
                        For Offset = 1 To LastIndex
                            _currentValue = CDbl(_numericValues(PrimaryFactors(Offset).Var.VarNo))
                            If _currentValue < _minValues(Offset) Then
                                _minValues(Offset) = _currentValue
                            End If
                            If _currentValue > _maxValues(Offset) Then
                                _maxValues(Offset) = _currentValue
                            End If
                        Next
                        Config.Height += 1
                        ' Accepted rows are passed on with FirstSeen and _objectMatrix02;
                        ' afterwards, FirstSeen(k) is read as the number of levels held for factor
                        ' k.
                        PatternTables.UpdateFactorsLoop(Config.ColumnIndex, _intValue18, FactorTypes, FirstSeen, _numericValues, _objectMatrix02)
                    End If
                End If
            Next

            _intValue16 = 0
            _intValue15 = 1
            Config.Weight = 1
            StateCount = 1
            _fixedCombinations = 1
            ' Example with level counts 2 and 3: Weight is 6, _intValue15 is 3*4=12, and
            ' _intValue16 is 3. If only factor 2 has Fixed > -1, _fixedCombinations is 3 and
            ' StateCount is 4.
            For CharCode = 1 To Config.ColumnIndex
                Config.Weight = Config.Weight * FirstSeen(CharCode)
                _intValue15 = _intValue15 * (FirstSeen(CharCode) + 1)
                If FactorTypes(CharCode).Fixed > -1 Then
                    _fixedCombinations *= FirstSeen(CharCode)
                    StateCount = StateCount * (FirstSeen(CharCode) + 1)
                End If
                If FirstSeen(CharCode) > _intValue16 Then
                    _intValue16 = FirstSeen(CharCode)
                End If
            Next

            ' If no row was accepted, the method sets _errorMessage and exits here.
            If Config.Height < 1 Then
                _errorMessage = _messages(17)
                Exit Sub
            End If

            ' The second dimension is the largest level count, so every factor's sorted levels
            ' fit.
            ReDim _missingValues(Config.ColumnIndex, _intValue16)
            For CharCode = 1 To Config.ColumnIndex
                _activeCount = FirstSeen(CharCode)
                ' A factor with fewer than two levels cannot form a contrast, so the factor number
                ' is appended to the message.
                If FirstSeen(CharCode) < 2 Then
                    _errorMessage = _messages(72) & Format(CharCode)
                    Exit Sub
                End If
                If _activeCount > 0 Then
                    Select Case FactorTypes(CharCode).Var.DataType
                        Case Values.DataKind.Primary, Values.DataKind.Secondary
                            ReDim _columnValues(_activeCount)
                            ReDim _intArray20(_activeCount)
                            For ColCursor = 1 To _activeCount
                                Dim args As Object() = New Object() {_objectMatrix02(CharCode, ColCursor)}
                                Dim copyBack As Boolean() = New Boolean() {True}
                                ' Late-bound call to a member of Strings named by the string
                                ' table. The copy-back flag writes the argument back if the call
                                ' changed it by reference.
                                Dim result As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then
                                    _objectMatrix02(CharCode, ColCursor) = args(0)
                                End If
                                _columnValues(ColCursor) = result
                            Next
                            ' Ranking fills _intArray20 with slot numbers of the original levels;
                            ' the loop below reads them in that order to build the sorted level
                            ' list.
                            ArraySorter.RankObjectCore(1, _activeCount, _columnValues, _intArray20, Values.DataKind.Primary)
                        Case Values.DataKind.Tertiary
                            ReDim _columnValues(_activeCount)
                            ReDim _intArray20(_activeCount)
                            For ColCursor = 1 To _activeCount
                                If ProcDataHelpers.IsDateValue(_objectMatrix02(CharCode, ColCursor)) Then
                                    ' Date levels are keyed by their OLE Automation serial number,
                                    ' so they sort chronologically rather than as text.
                                    _columnValues(ColCursor) = CDate(_objectMatrix02(CharCode, ColCursor)).ToOADate()
                                Else
                                    Dim args As Object() = New Object() {_objectMatrix02(CharCode, ColCursor)}
                                    Dim copyBack As Boolean() = New Boolean() {True}
                                    Dim result As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), args, Nothing, Nothing, copyBack)
                                    If copyBack(0) Then
                                        _objectMatrix02(CharCode, ColCursor) = args(0)
                                    End If
                                    _columnValues(ColCursor) = result
                                End If
                            Next
                            ArraySorter.RankObjectCore(1, _activeCount, _columnValues, _intArray20, Values.DataKind.Primary)
                    End Select
                    For ColCursor = 1 To _activeCount
                        _missingValues(CharCode, ColCursor) = _objectMatrix02(CharCode, _intArray20(ColCursor))
                    Next
                    ' Receives the factor's levels already in sorted order.
                    CellClassifier.ApplyValueOrder(CharCode, _activeCount, _missingValues, FactorTypes(CharCode).Var)
                End If
            Next

            ChartHelpers.PollForCancel()
            If Config.Height < 1 Then
                _errorMessage = _messages(17)
                Exit Sub
            End If

            ' Sized by StateCount, so only factors with Fixed > -1 widen these tables.
            ReDim Transition(LastIndex, StateCount)
            ReDim Reach(StateCount)
            ' For each k from 2 upward, _cellProducts(k) is the product of the level counts of
            ' factors 1 to k-1, and each value is subtracted from _cellProducts(1). With counts 2,
            ' 3 and 4, this gives _cellProducts(2)=2, _cellProducts(3)=6 and _cellProducts(1)=-8.
            For _intValue14 = 2 To Config.ColumnIndex
                _cellProducts(_intValue14) = 1
                For LengthLimit = 1 To _intValue14 - 1
                    _cellProducts(_intValue14) = _cellProducts(_intValue14) * FirstSeen(LengthLimit)
                Next
                _cellProducts(1) = _cellProducts(1) - _cellProducts(_intValue14)
            Next

            ChartHelpers.PollForCancel()
            If Config.ColumnIndex > 1 Then
                For _intValue14 = 2 To Config.ColumnIndex
                    ' Mapping(k) multiplies (count+1) over earlier factors with Fixed > -1. For
                    ' example, if factors 1 and 2 have counts 2 and 3 and factor 3 also qualifies,
                    ' Mapping(3)=3*4=12.
                    If FactorTypes(_intValue14).Fixed > -1 AndAlso FirstSeen(_intValue14) > 0 Then
                        Mapping(_intValue14) = 1
                        For LengthLimit = 1 To _intValue14 - 1
                            If FactorTypes(LengthLimit).Fixed > -1 Then
                                Mapping(_intValue14) = Mapping(_intValue14) * (FirstSeen(LengthLimit) + 1)
                            End If
                        Next
                    End If
                Next
            End If

            ' Both arrays are reset to 12 slots (0 to 11) for later stages.
            ReDim ShiftedCounts(11)
            ReDim _intArray07(11)
        End Sub

    End Class
End Namespace
