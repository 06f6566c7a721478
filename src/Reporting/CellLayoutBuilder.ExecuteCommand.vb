' Runs one script command line against the active data grid. It resets the per-call working
' arrays, then normalizes and validates the command text through InputParser. Special forms are
' handed to ReplacePlaceholders, EvaluateCriteria or MatchKeyword; anything else is converted to
' postfix and evaluated row by row. For each row, values are loaded into _sourceValues, operand
' slices are gathered into _sharedObjects, postfix tokens from _dictionaryKeys are pushed onto
' _argumentList, and the top result goes to each output variable before ProcDataHelpers.UpdateRows
' stores the row. Class fields carry state between this method and its helpers, so the helper
' calls must keep their order, and a non-empty _errorMessage routes to AbnormalExit.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft
Imports TXTextControl
Imports Extreme.Numerics
Imports TXTextControl.DocumentServer
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder

#Region "Read Script 2"
    ''' <summary>
    ''' DBNumber and StatusCode are only read here and appear in the error report. NCols is cleared
    ''' on entry and set to 1 only by AbnormalExit, so callers can read it as a failure flag. If
    ''' cFlag is True, the method returns after parsing and macro expansion without touching any
    ''' row. ShowReportFlag decides whether a failure shows a message box.
    ''' </summary>
    Friend Sub ExecuteCommand(ByRef DBNumber As Integer, ByRef StatusCode As String, _
                              ByVal MatrixNo As Integer, _
                              ByVal NRows As Integer, _
                              ByRef NCols As Integer, _
                              ByVal cFlag As Boolean, _
                              ByVal ShowReportFlag As Boolean)

        Dim i As Integer
        Dim VarNames() As String

        Try

            ' _reservedFlags later indexes GlobalSettings.ColumnNames when the error report is
            ' built.
            _reservedFlags = DBNumber
            _inputLine = StatusCode
            _isEnabled = cFlag
            NCols = 0
            ' Token, stack and operand arrays get slots 0 to 2000. A longer expression would index
            ' past them, throw, and land in the Catch with its generic message.
            _nodeCount = 2000
            ReDim _argumentList(_nodeCount)
            ReDim _keywords(_nodeCount), _dictionaryKeys(_nodeCount), _inputTokens(_nodeCount), _sharedObjects(_nodeCount), _pipelineStages(_nodeCount)
            Call TextBuilder.Reset(0.0F)
            ReDim _cellValues(0)

            ' _lastVarIndex starts at the same bound used to size _sourceValues, and is later
            ' passed to ParseRangeBounds.
            _lastVarIndex = GlobalSettings.FirstRowIndex
            ReDim _sourceValues(GlobalSettings.FirstRowIndex), _indexTable(GlobalSettings.FirstRowIndex)

            _errorMessage = ""

            If GlobalSettings.RowCount = 0 Then Call InputParser.EnsureInitialized()
            If GlobalSettings.IsDataLoaded = True Then Call ProcDataHelpers.ResetLayout()

            ' Parsing and evaluation happen only when RowCount is 1. Otherwise the method only
            ' resumes grid layout and clears the status bar.
            If GlobalSettings.RowCount = 1 Then

                _itemCount = 0 : _elementCount = 0
                ' Chooses the row range. A MatrixNo of 0 starts at row 1, and an NRows of 0 runs
                ' through the last non-empty row. For example, MatrixNo 5 and NRows 20 give rows 5
                ' to 20, with _itemIndex = 20 - 5 + 1 = 16. With NRows 0, _itemIndex is the full
                ' non-empty row count, whatever MatrixNo is.
                If MatrixNo = 0 Then
                    _modeFlags = 1
                Else
                    _modeFlags = MatrixNo
                End If
                If NRows = 0 Then
                    _countOffset = ProcDataHelpers.GetNonEmptyRowCount()
                    _itemIndex = _countOffset
                Else
                    _countOffset = NRows
                    _itemIndex = _countOffset - _modeFlags + 1
                End If
                _elementCount = _countOffset

                ' ExpandBlocks and SplitSegments each report problems through _errorMessage, so it
                ' is checked after each call. SplitSegments also fills _aliasNames, which alias
                ' tokens read during evaluation.
                Call InputParser.ExpandBlocks(_inputLine, _errorMessage)

                If Len(_errorMessage) > 0 Then GoTo AbnormalExit

                Call InputParser.SplitSegments(_inputLine, _aliasCount, _aliasNames, _itemCount, _errorMessage)

                If Len(_errorMessage) > 0 Then GoTo AbnormalExit

                ' These four replacements run on the untrimmed text, before it is converted to
                ' upper case.
                _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(424615), StringTable.ReadString(37525))
                _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(388013), StringTable.ReadString(37224))
                _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(424612), StringTable.ReadString(37525))
                _inputLine = ListSamples.ReplaceAll(_inputLine, StringTable.ReadString(279562), StringTable.ReadString(37224))

                ' _errorMessage2 keeps the trimmed command in its original case, before the
                ' upper-case copy replaces _inputLine.
                _errorMessage2 = Trim(_inputLine)
                _inputLine = UCase(Trim(_inputLine))
                Call ListSamples.RemoveAllOccurrences(_inputLine, StringTable.ReadString(50523))
                ' A command that is empty after the removal returns quietly with NCols still 0, so
                ' it counts as success.
                If _inputLine = "" Then Exit Sub

                ' BuildSuggestion runs pass 3 here, before the special-form checks. Passes 1 and 2
                ' run only for ordinary expressions further down.
                Call InputParser.BuildSuggestion(3, _inputLine, _errorMessage)
                If _errorMessage <> "" Then GoTo AbnormalExit

                Call InitializeSingleVariable()

                ' A command holding either of these markers is rejected outright with message 528.
                If InStr(_inputLine, StringTable.ReadString(1417333)) > 0 Or InStr(_inputLine, StringTable.ReadString(1417338)) > 0 Then
                    _errorMessage = GlobalSettings.UpdateMessages(528)
                    GoTo AbnormalExit
                End If

                ' Each special form is handled entirely by its helper, and only the first matching
                ' marker is acted on.
                If InStr(_inputLine, StringTable.ReadString(424618)) > 0 Then
                    Call ReplacePlaceholders()
                    If Len(_errorMessage) > 0 Then GoTo AbnormalExit
                    Exit Sub
                ElseIf InStr(_inputLine, StringTable.ReadString(424633)) > 0 Then
                    Call EvaluateCriteria()

                    If Len(_errorMessage) > 0 Then GoTo AbnormalExit
                    Exit Sub
                End If

                Call InputParser.BuildSuggestion(1, _inputLine, _errorMessage)
                If _errorMessage <> "" Then GoTo AbnormalExit

                Call InputParser.BuildSuggestion(2, _inputLine, _errorMessage)
                If _errorMessage <> "" Then GoTo AbnormalExit

                Dim blAnovaData As Boolean = False
                Dim isCounseling As Boolean = False

                ' A form with a file type sets blAnovaData only for the two listed types. A form
                ' without one sets both flags.
                If AppHost.ActiveDataFactory.GetActiveForm().HasFileType Then

                    Select Case AppHost.ActiveDataFactory.GetActiveForm().FileType.Type

                        Case Values._FileList.RENLEVO_S0, Values._FileList.RENLEVO_S0z
                            blAnovaData = True

                    End Select
                Else
                    isCounseling = True
                    blAnovaData = True
                End If

                If blAnovaData Then

                    ' Only the first marker found is checked. Each shows its notice once, then
                    ' turns on its global setting so later commands stay silent.
                    If InStr(_inputLine, StringTable.ReadString(1417343)) > 0 Then
                        If GlobalSettings.IsSortAscending = False Then
                            Dim dResult As System.Windows.Forms.DialogResult = MessageBox.Show(StringTable.ReadString(1417362), StringTable.ReadString(1417626), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GlobalSettings.IsSortAscending = True
                        End If
                    ElseIf InStr(_inputLine, StringTable.ReadString(1417669)) > 0 Then
                        If GlobalSettings.IsLegendVisible = False Then
                            Dim dResult As System.Windows.Forms.DialogResult = MessageBox.Show(StringTable.ReadString(1417690), StringTable.ReadString(1417626), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GlobalSettings.IsLegendVisible = True
                        End If
                    ElseIf InStr(_inputLine, StringTable.ReadString(1417956)) > 0 Then
                        If GlobalSettings.IsFilterActive = False Then
                            Dim dResult As System.Windows.Forms.DialogResult = MessageBox.Show(StringTable.ReadString(1417971), StringTable.ReadString(1417626), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GlobalSettings.IsFilterActive = True
                        End If
                    ElseIf InStr(_inputLine, StringTable.ReadString(1418227)) > 0 Then
                        If GlobalSettings.IsGridVisible = False Then
                            Dim dResult As System.Windows.Forms.DialogResult = MessageBox.Show(StringTable.ReadString(1418244), StringTable.ReadString(1417626), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GlobalSettings.IsGridVisible = True
                        End If
                    End If

                End If


                If isCounseling Then

                    If InStr(_inputLine, StringTable.ReadString(1418502)) > 0 Then
                        If GlobalSettings.IsAxisVisible = False Then
                            Dim dResult As System.Windows.Forms.DialogResult = MessageBox.Show(StringTable.ReadString(1418517), StringTable.ReadString(1417626), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GlobalSettings.IsAxisVisible = True
                        End If
                    End If

                End If

                ' Errors from macro expansion get a fixed prefix, so the report shows which stage
                ' failed.
                Call ExpandMacros()
                If _errorMessage <> "" Then
                    _errorMessage = StringTable.ReadString(1418681) & _errorMessage
                    GoTo AbnormalExit
                End If

                ' This return comes before the grid is suspended, so it needs no ResumeLayout.
                If _isEnabled = True Then Exit Sub

                ' From here on, every exit resumes grid layout: the MatchKeyword return, the
                ' normal end, and AbnormalExit, which the Catch also reaches.
                AppHost.ActiveDataFactory.GetActiveForm().GetGrid().SuspendLayout()
                _shiftAmount = 0

                ' Scans columns whose descriptor ReturnCode is 1 or 3. If the command contains the
                ' fixed prefix followed by that column's dataset name, it stops at the first
                ' match.
                For i = 1 To GlobalSettings.ColumnCount
                    _index = GlobalSettings.ColumnWidths(i)
                    If GlobalSettings.ColumnDescriptors(_index).ReturnCode = 1 Or GlobalSettings.ColumnDescriptors(_index).ReturnCode = 3 Then

                        _passwordHint = StringTable.ReadString(956993) & GlobalSettings.ColumnDescriptors(_index).DatasetName

                        If InStr(_inputLine, _passwordHint) <> 0 Then _shiftAmount = 1 : Exit For

                    End If
                Next i

                ' A matched command always covers every non-empty row from row 1 through
                ' MatchKeyword, ignoring MatrixNo and NRows.
                If _shiftAmount = 1 Then
                    _modeFlags = 1
                    _countOffset = ProcDataHelpers.GetNonEmptyRowCount()
                    _itemIndex = _countOffset
                    _elementCount = _countOffset

                    Call MatchKeyword()
                    If Len(_errorMessage) > 0 Then GoTo AbnormalExit

                    AppHost.ActiveDataFactory.GetActiveForm().GetGrid().ResumeLayout()
                    Call ProcDataHelpers.SetStatusMessage("", False, True)
                    Exit Sub
                End If

                ' The loops below rely on ConvertToPostfix having filled _dictionaryKeys,
                ' _lastOutputIndex, _pipelineStages, _depthLevel, _pairCount and _outputVariables.
                Call ConvertToPostfix()
                If _errorMessage <> "" Then GoTo AbnormalExit

                ' Keeps a copy of the postfix tokens. It is restored into _dictionaryKeys before
                ' each output is evaluated, so changes made during one pass don't reach the next.
                ReDim VarNames(_lastOutputIndex)
                For _minIndex = 1 To _lastOutputIndex
                    VarNames(_minIndex) = _dictionaryKeys(_minIndex)
                Next _minIndex

                ' Lists the columns to fetch per row, with each one requested as TextOrNumeric.
                If IndexCount > 0 Then

                    ReDim _buffer(IndexCount)
                    For _index = 1 To IndexCount
                        _buffer(_index).VarNo = ColumnIndices(_index)
                        _buffer(_index).InternalType = _InternalType.TextOrNumeric
                    Next _index

                End If

                ' An empty range, such as NRows 0 on a sheet with no non-empty rows, fails with
                ' message 524.
                If _itemIndex = 0 Then
                    _errorMessage = GlobalSettings.UpdateMessages(524)
                    GoTo AbnormalExit
                End If

                For _loopIndex = _modeFlags To _countOffset

                    If IndexCount > 0 Then

                        ' Cells reported missing are overwritten with -1.7E+308, the missing-value
                        ' marker also used when operands are gathered below.
                        Call ProcDataHelpers.LoadRowValuesOrBlank(_loopIndex, IndexCount, _buffer, _sourceValues, _lastIndex)

                        If _lastIndex > 0 Then

                            For _itemValue = 1 To IndexCount
                                If _buffer(_itemValue).IsMissing = True Then
                                    _sourceValues(_buffer(_itemValue).VarNo) = -1.7E+308
                                End If
                            Next _itemValue

                        End If

                    End If

                    _itemValue = 1
                    ' Evaluates each output pair in turn. Operands are gathered again for every
                    ' pair, so a later pair in the same row sees values written by an earlier one.
                    Do While _itemValue <= _pairCount
                        _sizeBytes = 0
                        ' A stage with End 0 contributes the single variable at Start. Any other
                        ' stage contributes Start through End. For example, stages (3,0) and (5,7)
                        ' fill _sharedObjects 1 to 4 with _sourceValues(3), (5), (6) and (7).
                        For _minIndex = 1 To _depthLevel
                            If _pipelineStages(_minIndex).[End] = 0 Then
                                _sizeBytes = _sizeBytes + 1
                                If _loopIndex <= _countOffset Then
                                    _sharedObjects(_sizeBytes) = _sourceValues(_pipelineStages(_minIndex).Start)
                                Else
                                    _sharedObjects(_sizeBytes) = -1.7E+308
                                End If
                            Else
                                For _index = _pipelineStages(_minIndex).Start To _pipelineStages(_minIndex).[End]
                                    _sizeBytes = _sizeBytes + 1
                                    If _loopIndex <= _countOffset Then
                                        _sharedObjects(_sizeBytes) = _sourceValues(_index)
                                    Else
                                        _sharedObjects(_sizeBytes) = -1.7E+308
                                    End If
                                Next _index
                            End If
                        Next _minIndex

                        For _minIndex = 1 To _lastOutputIndex
                            _dictionaryKeys(_minIndex) = VarNames(_minIndex)
                        Next _minIndex

                        ' _heightLimit is the next free stack slot in _argumentList, and
                        ' _widthLimit counts gathered operands already consumed. Tokens are
                        ' classified by their leading character.
                        _heightLimit = 1
                        _widthLimit = 0
                        _minIndex = 1
                        Do While _minIndex <= _lastOutputIndex
                            _cookieValue = _dictionaryKeys(_minIndex)
                            _configPath = InputParser.ClassifyLeadingChar(_cookieValue)
                            Select Case _configPath
                                Case StringTable.ReadString(193410)
                                    ' Numeric literal tokens are parsed and pushed.
                                    _argumentList(_heightLimit) = SpecialFunctions.ParseDouble(_cookieValue)
                                    _heightLimit = _heightLimit + 1
                                Case StringTable.ReadString(306717)
                                    ' Alias tokens take up to three characters after the first as
                                    ' an index into _aliasNames.
                                    _argumentList(_heightLimit) = _aliasNames(CInt(SpecialFunctions.ParseDouble(Mid(_cookieValue, 2, 3))))
                                    _heightLimit = _heightLimit + 1
                                Case StringTable.ReadString(306729)
                                    _dataPath = _cookieValue
                                    _capacityBytes = 0
                                    _limitBytes = InStr(_dataPath, StringTable.ReadString(244243))
                                    If _limitBytes > 0 Then
                                        ' A range token pushes one gathered operand per position
                                        ' from _intervalMillis to _offsetMinutes. For example,
                                        ' bounds 2 to 4 push three values in order.
                                        Call InputParser.ParseRangeBounds(_dataPath, _lastVarIndex, _limitBytes, _capacityBytes, _intervalMillis, _offsetMinutes, _delaySeconds, _durationSeconds, _errorMessage)
                                        If _errorMessage > "" Then GoTo AbnormalExit
                                        For _index = _intervalMillis To _offsetMinutes
                                            _widthLimit = _widthLimit + 1
                                            _argumentList(_heightLimit) = _sharedObjects(_widthLimit)
                                            _heightLimit = _heightLimit + 1
                                        Next _index
                                    Else
                                        _widthLimit = _widthLimit + 1
                                        _argumentList(_heightLimit) = _sharedObjects(_widthLimit)
                                        _heightLimit = _heightLimit + 1
                                    End If
                                Case StringTable.ReadString(517306)
                                    ' Operator tokens are handed to RunAnalysis, which works on
                                    ' the stack built so far.
                                    Call RunAnalysis()
                                    If Len(_errorMessage) > 0 Then GoTo AbnormalExit
                            End Select
                            _minIndex = _minIndex + 1
                        Loop

                        ' The value left on top of the stack becomes this output variable's value
                        ' for the row.
                        _sourceValues(_outputVariables(_itemValue).VarNo) = _argumentList(_heightLimit - 1)
                        _itemValue = _itemValue + 1
                    Loop

                    ' The parentheses pass a copy of the loop counter, so the callee cannot change
                    ' _loopIndex even if the parameter is ByRef.
                    Call ProcDataHelpers.UpdateRows((_loopIndex), _pairCount, _outputVariables, _sourceValues)

                    ' Progress is reported every 1000 rows, for example at rows 1000 and 2000.
                    If _loopIndex Mod 1000 = 0 Then
                        Call ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1418688) & _outputVariables(1).VarNo & StringTable.ReadString(439432) & _loopIndex, False, True)
                    End If

                Next _loopIndex

            End If

            AppHost.ActiveDataFactory.GetActiveForm().GetGrid().ResumeLayout()
            Call ProcDataHelpers.SetStatusMessage("", False, True)

        Catch ex As Exception
            ' Any exception is replaced by one fixed message, and the original exception text is
            ' not kept.
            _errorMessage = StringTable.ReadString(1418757)
            GoTo AbnormalExit
        End Try

        Exit Sub

AbnormalExit:
        'Displays error messages

        AppHost.ActiveDataFactory.GetActiveForm().GetGrid().ResumeLayout()
        ' Restores the normal cursor on failure. Grid layout is also resumed here, because
        ' failures can happen after it was suspended.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If ShowReportFlag Then
            Dim MBtn As System.Windows.Forms.DialogResult
            Dim ErrString As String
            ' The report quotes the target column's name cut to 20 characters, its number, the
            ' original StatusCode text and the error message.
            ErrString = StringTable.ReadString(420379) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(_reservedFlags), 20), False) & StringTable.ReadString(1418951) & _reservedFlags & StringTable.ReadString(1418970)
            ErrString = ErrString & StringTable.ReadString(1418991)
            ErrString = ErrString & StringTable.ReadString(425729)
            ErrString = ErrString & StringTable.ReadString(1419070) & StatusCode & StringTable.ReadString(199413)
            ErrString = ErrString & StringTable.ReadString(379308) & _errorMessage & StringTable.ReadString(199413)
            ErrString = ErrString & StringTable.ReadString(1419093)
            ErrString = ErrString & StringTable.ReadString(1419204)
            ErrString = ErrString & StringTable.ReadString(1414758)

            MBtn = MessageBox.Show(ErrString, StringTable.ReadString(417979), MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' After the error box, the variable info panel is opened if it is not already showing.
            If AppHost.ActiveDataFactory.GetActiveForm().VarInfoShowingFlag = False Then
                Call AppHost.ActiveDataFactory.GetActiveForm().ShowVariableInfo()
            End If

        End If

        ' Set on every failure, whether or not a message was shown.
        NCols = 1

    End Sub


#End Region
End Class
End Namespace
