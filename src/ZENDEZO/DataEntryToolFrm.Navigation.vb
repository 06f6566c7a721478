' Moves the form's current row for four requests, each traced by what it does: Pending goes to the
' first row, Checking to the previous one, Passed to the next one and Failed to the last non-empty
' row. Plain stepping is done inside HandleNavigation, while both filtered modes go to MoveToRow.
' MoveToRow scans a row range and, for Checking and Passed, wraps around once before reporting
' that nothing matched. In the partial mode, TryBuildFilter first assembles the filter from each
' field's condition text in the grid and compiles it into an expression that MoveToRow evaluates
' on each row. _currentRow is the shared position the scans start from, and every successful move
' ends with OnCountChanged receiving the target row.
Imports Reporting
Imports Reporting.AppEnums

Namespace ZENDEZO
Partial Public NotInheritable Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the Failed branch of SearchMode.Empty assigns _currentRow here; the other Empty
    ''' branches hand the target row to OnCountChanged alone. Partial and Complete are delegated to
    ''' MoveToRow.
    ''' </summary>
    Private Sub HandleNavigation(ByVal kind As SearchMode, ByVal how As NavigationType)

        Select Case kind
            Case SearchMode.Empty
                Select Case how
                    Case NavigationType.Pending
                        OnCountChanged(1)

                    Case NavigationType.Checking
                        ' On row 1 there is no earlier row, so no event is raised.
                        If _currentRow > 1 Then
                            OnCountChanged(_currentRow - 1)
                        Else
                            Exit Sub
                        End If

                    Case NavigationType.Passed
                        ' Stops at GlobalSettings.LastRowIndex, so Passed on that row does
                        ' nothing.
                        If _currentRow < GlobalSettings.LastRowIndex Then
                            OnCountChanged(_currentRow + 1)
                        Else
                            Exit Sub
                        End If

                    Case NavigationType.Failed
                        Dim lastRow As Integer = ProcDataHelpers.GetNonEmptyRowCount()

                        ' The last non-empty row is used only if it does not exceed LastRowIndex;
                        ' otherwise the position stays as it is.
                        If lastRow <= GlobalSettings.LastRowIndex Then
                            _currentRow = lastRow
                            OnCountChanged(_currentRow)
                        End If
                End Select

            Case SearchMode.[Partial]
                MoveToRow(kind, how)

            Case SearchMode.Complete
                MoveToRow(kind, how)
        End Select

    End Sub

    ''' <summary>
    ''' The For loops below run from REnd to RStart, so REnd is the row where the scan starts,
    ''' despite its name. A miss leaves _currentRow unchanged and shows an information message.
    ''' </summary>
    Private Sub MoveToRow(ByVal kind As SearchMode, ByVal how As NavigationType)
        Dim RStart, REnd, RInc As Integer
        Dim GotoRow As Integer
        Dim Filt As FilterType
        Dim Params As AppEnums.ExportSettings
        Dim FiltObsInfo As ColumnLayout
        Dim ErrorMessage As String
        Dim Success As Boolean
        Dim L As DialogResult
        Dim i, j, k As Integer
        Dim Found As Boolean
        Dim ValueData() As Object

        Select Case how
            ' Forward scan from row 1, so the first matching row wins; with 40 non-empty rows i
            ' runs 1, 2, ..., 40.
            Case NavigationType.Pending
                REnd = 1
                RStart = ProcDataHelpers.GetNonEmptyRowCount()
                RInc = 1

            ' Backward scan from the row above the current one; with _currentRow = 5 the rows
            ' tested are 4, 3, 2, 1.
            Case NavigationType.Checking
                REnd = _currentRow - 1
                RStart = 1
                RInc = -1

            ' Forward scan from the row after the current one up to the last non-empty row.
            Case NavigationType.Passed
                REnd = _currentRow + 1
                RStart = ProcDataHelpers.GetNonEmptyRowCount()
                RInc = 1

            ' Backward scan from the last non-empty row, so the last matching row is found.
            Case NavigationType.Failed
                REnd = ProcDataHelpers.GetNonEmptyRowCount()
                RStart = 1
                RInc = -1

        End Select

        Select Case kind
            Case SearchMode.[Partial]
                ' A False result ends navigation without moving; any error dialog has already been
                ' shown by TryBuildFilter.
                If TryBuildFilter(Filt, Params, FiltObsInfo) Then
                    ReDim ValueData(GlobalSettings.FirstRowIndex)
                    Cursor.Current = Cursors.WaitCursor

                    ' Row counts the variable slots of the compiled filter; with zero slots the
                    ' search is skipped and plain stepping is used instead.
                    If FiltObsInfo.Row > 0 Then
                        Found = False
                        Success = True

                        Do

                            For i = REnd To RStart Step RInc
                                FiltObsInfo.Index = i
                                ProcDataHelpers.LoadRowValuesOrBlank(FiltObsInfo.Index, FiltObsInfo.Row, FiltObsInfo.Values4, ValueData, k)

                                ' When LoadRowValuesOrBlank reports k > 0, every slot flagged
                                ' IsMissing is overwritten with -1.7E+308 before evaluation.
                                If k > 0 Then
                                    For j = 1 To FiltObsInfo.Row
                                        If FiltObsInfo.Values4(j).IsMissing Then
                                            ValueData(FiltObsInfo.Values4(j).VarNo) = -1.7E+308
                                        End If
                                    Next j
                                End If

                                ' The result lands in Params.DefaultValue, and any non-zero value
                                ' counts as a match, so the first matching row in scan order is
                                ' taken.
                                Call EquationParser.EvaluateExpression(Params, FiltObsInfo, ValueData)

                                If SpecialFunctions.ToDouble2(Params.DefaultValue) <> 0 Then
                                    GotoRow = i
                                    Found = True
                                    Exit For
                                End If
                            Next i

                            If Found Then
                                Select Case how
                                    Case NavigationType.Checking, NavigationType.Passed
                                        ' The wrap-around pass includes the current row, so
                                        ' landing on it means no other row matched; the user is
                                        ' told instead of moving, and OnCountChanged still fires
                                        ' with the unchanged row.
                                        If _currentRow = GotoRow Then
                                            ErrorMessage = StringTable.ReadString(378594) & GotoRow & StringTable.ReadString(378629)
                                            ErrorMessage = ErrorMessage & StringTable.ReadString(378746) & Filt.Statement & StringTable.ReadString(199413)
                                            Cursor.Current = Cursors.Default

                                            L = MessageBox.Show(ErrorMessage, StringTable.ReadString(378771), MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information)
                                        Else
                                            _currentRow = GotoRow
                                        End If

                                    Case Else
                                        _currentRow = GotoRow
                                End Select

                                OnCountChanged(_currentRow)
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If

                            ' After a miss, Checking retries from the last non-empty row down to
                            ' the current row, and Passed from row 1 up to it. Example: Passed
                            ' with _currentRow = 30 and 40 rows tests 31..40 first, then 1..30.
                            Select Case how
                                Case NavigationType.Checking
                                    REnd = ProcDataHelpers.GetNonEmptyRowCount()
                                    RStart = _currentRow
                                    RInc = -1

                                Case NavigationType.Passed
                                    REnd = 1
                                    RStart = _currentRow
                                    RInc = 1

                                Case Else
                                    Success = False
                            End Select

                            ' Success starts True, so the first miss continues into the wrap pass
                            ' and then clears it, and a second miss leaves the loop. Pending and
                            ' Failed clear it in Case Else and leave after one pass.
                            If Not Success Then
                                Exit Do
                            End If
                            Success = False
                        Loop

                        ' Reached only when no pass found a row; the message quotes the filter
                        ' statement.
                        ErrorMessage = StringTable.ReadString(378810)
                        ErrorMessage = ErrorMessage & StringTable.ReadString(378746) & Filt.Statement & StringTable.ReadString(199413)
                        Cursor.Current = Cursors.Default

                        L = MessageBox.Show(ErrorMessage, StringTable.ReadString(378925), MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' The compiled filter has no variable slots, so the request becomes plain row
                    ' stepping.
                    Call HandleNavigation(SearchMode.Empty, how)
                    Exit Sub
                End If

            ' Each row is tested with FilterEvaluator.CanShowRow instead of a compiled expression,
            ' with the same scan ranges, wrap-around and messages as the partial mode.
            Case SearchMode.Complete
                Found = False
                Success = True

                Do

                    For i = REnd To RStart Step RInc
                        If FilterEvaluator.CanShowRow(i, False) Then
                            GotoRow = i
                            Found = True
                            Exit For
                        End If
                    Next i

                    If Found Then
                        Select Case how
                            Case NavigationType.Checking, NavigationType.Passed
                                If _currentRow = GotoRow Then
                                    ' The Complete messages quote the statement from the active
                                    ' form's FilterState, not a locally built filter.
                                    ErrorMessage = StringTable.ReadString(378594) & GotoRow & StringTable.ReadString(378956)
                                    ErrorMessage = ErrorMessage & StringTable.ReadString(379047) & AppHost.Forms.GetActiveForm().FilterState.[Unicode].Statement & StringTable.ReadString(199413)
                                    Cursor.Current = Cursors.Default

                                    L = MessageBox.Show(ErrorMessage, StringTable.ReadString(378771), MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                                Else
                                    _currentRow = GotoRow
                                End If

                            Case Else
                                _currentRow = GotoRow
                        End Select

                        OnCountChanged(_currentRow)
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If

                    Select Case how
                        Case NavigationType.Checking
                            REnd = ProcDataHelpers.GetNonEmptyRowCount()
                            RStart = _currentRow
                            RInc = -1

                        Case NavigationType.Passed
                            REnd = 1
                            RStart = _currentRow
                            RInc = 1

                        Case Else
                            Success = False
                    End Select

                    If Not Success Then
                        Exit Do
                    End If
                    Success = False
                Loop

                ErrorMessage = StringTable.ReadString(379068)
                ErrorMessage = ErrorMessage & StringTable.ReadString(379047) & AppHost.Forms.GetActiveForm().FilterState.[Unicode].Statement & StringTable.ReadString(199413)
                Cursor.Current = Cursors.Default

                L = MessageBox.Show(ErrorMessage, StringTable.ReadString(378925), MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Builds Filt from the grid text of each of the _fieldCount fields, then compiles
    ''' Filt.Statement into Params and FiltObsInfo for EquationParser.EvaluateExpression. Returns
    ''' True when the statement compiled (FiltObsInfo.Width = 1) or when no conditions were entered.
    ''' Returns False with Width = 0 silently when the statement is empty after range functions, or
    ''' after an error dialog for a parse error or exception.
    ''' </summary>
    Private Function TryBuildFilter(ByRef Filt As FilterType, ByRef Params As AppEnums.ExportSettings, _
        ByRef FiltObsInfo As ColumnLayout) As Boolean

        Dim ErrorMessage As String
        Dim StatusError As Boolean
        Dim C, K, ValueCount As Integer
        Dim DisplayActualError As Boolean
        Dim VarFilt As FilterType
        Dim Combine As CombineType
        Dim ErrorMsg As String

        Dim Count As Integer = _fieldCount

        ' Combo index 0 selects And as Filt's combine type; any other index selects Or.
        If CType(FilterComboBox, ComboBox).SelectedIndex = 0 Then
            Combine = CombineType.[And]
        Else
            Combine = CombineType.[Or]
        End If
        Filt.Initialize() : Filt.ConditionCombineType = Combine

        '
        ' ---------------------------
        ' Initialize some parameters
        ' ---------------------------
        ValueCount = 0

        Try
            '
            ' ----------------------------
            ' Re-initialize Filter
            ' ----------------------------
            If GlobalSettings.RowCount = 0 Then
                ' With no data rows, the input parser is initialized before conditions are parsed.
                Call InputParser.EnsureInitialized()
            End If
            '
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            '
            ' ----------------------
            ' Add each to the list
            ' ----------------------
            For C = 1 To _fieldCount
                VarFilt.Initialize() : VarFilt.ConditionCombineType = CombineType.[And]
                ' The condition text is read from the cell at (C, 3) and parsed against the column
                ' name of field C.
                FilterEvaluator.ParseVariableFilter(CStr(ProcDataHelpers.GetCellValue(GridSheet, C, 3)), GlobalSettings.ColumnNames(_fieldIndexes(C)), VarFilt)

                For K = 1 To VarFilt.NumConditions
                    ' AddCondition appends a placeholder slot, which is overwritten with a clone
                    ' of the parsed condition; its text is then rebuilt in Unicode form.
                    FilterEvaluator.AddCondition(Filt, ConditionKind.[Equals], "")

                    Filt.Conditions(Filt.NumConditions) = CType(VarFilt.Conditions(K).Clone(), FilterConditionType)
                    Filt.Conditions(Filt.NumConditions).ConditionString = FilterEvaluator.BuildConditionText(Filt.Conditions(Filt.NumConditions), EncodingChoice.[Unicode])
                Next K
            Next C

            ' Create global Filt
            Call FilterEvaluator.BuildStatement(Filt)


            '
            ' ---------------------
            ' If count is more than 0
            ' ---------------------
            If Filt.NumConditions > 0 Then

                '
                ' Initialize FiltObsInfo
                '
                ReDim FiltObsInfo.Values4(Count)
                FiltObsInfo.Left = 500
                FiltObsInfo.Width = 0
                FiltObsInfo.Top = ProcDataHelpers.GetNonEmptyRowCount()
                FiltObsInfo.Height = FiltObsInfo.Top

                '
                ' Store the first statement into Params
                '
                Params.Prefix = ""
                ' Prefix and MinWidth serve as ParseEquation's error outputs: after the call, a
                ' non-empty Prefix or non-zero MinWidth is treated as a parse error.
                Params.MinWidth = 0
                Params.Suffix = EquationParser.ApplyRangeFunctions(Filt.Statement)

                If Params.Suffix <> "" Then

                    '
                    ' Convert the filter statement to data format
                    '
                    Call EquationParser.ParseEquation(Params, FiltObsInfo)

                    If Len(Params.Prefix) > 0 Or Params.MinWidth <> 0 Then
                        '
                        ' Parse error occurred,
                        ' display error message
                        '
                        GoTo ShowError
                    End If

                    ' Grows Values4 with 50 spare slots when the extra positions would overflow
                    ' it. Example: Count = 10, Row = 8, Params.Row = 5 gives 13 > 10, so Count
                    ' becomes 73; the array is trimmed back to Row after the append.
                    If (FiltObsInfo.Row + Params.Row) > Count Then
                        Count = Count + FiltObsInfo.Row + Params.Row + 50
                        ReDim Preserve FiltObsInfo.Values4(Count)
                    End If

                    ' Each of Params.Positions becomes one more TextOrNumeric slot after the
                    ' existing ones.
                    For C = 1 To Params.Row
                        FiltObsInfo.Row = FiltObsInfo.Row + 1
                        FiltObsInfo.Values4(FiltObsInfo.Row).VarNo = Params.Positions(C)
                        FiltObsInfo.Values4(FiltObsInfo.Row).InternalType = Enums._InternalType.TextOrNumeric
                    Next C

                    If FiltObsInfo.Row > 0 Then
                        ReDim Preserve FiltObsInfo.Values4(FiltObsInfo.Row)
                    End If

                    If FiltObsInfo.Height <= 0 Then
                        FiltObsInfo.Height = FiltObsInfo.Top
                    End If

                    '
                    ' Number of groups = 1
                    '
                    FiltObsInfo.Width = 1

                Else
                    '
                    ' No statement to read
                    '
                    FiltObsInfo.Width = 0
                End If

                ' Width is 1 only when a statement was parsed, so an empty result from
                ' ApplyRangeFunctions returns False without a message.
                Return FiltObsInfo.Width > 0
            Else
                ' No field had conditions: success, with FiltObsInfo not filled in here.
                TryBuildFilter = True
                Exit Function
            End If

        Catch ex As Exception
            ' Any exception skips the per-condition check and shows ex.Message directly.
            Cursor.Current = Cursors.Default
            DisplayActualError = True
            Params.Prefix = ex.Message
            FiltObsInfo.Width = 0
            GoTo ShowError
        End Try

ShowError:
        ' Each condition is reparsed on its own to mark the ones that fail; their messages are
        ' numbered 1, 2, ... in condition order.
        If Not DisplayActualError Then


            '
            ' Check each statement
            ' If the statement is in error, set "HasError" to be true
            '
            For C = 1 To Filt.NumConditions
                Filt.Conditions(C).HasError = False

                '
                ' Reset variables before using them
                '
                Params.Prefix = ""
                Params.MinWidth = 0

                Params.Suffix = EquationParser.ApplyRangeFunctions(Filt.Conditions(C).ConditionString)

                If Params.Suffix <> "" Then
                    Call EquationParser.ParseEquation(Params, FiltObsInfo)

                    '
                    ' if error encountered, stop and display info
                    '
                    If Len(Params.Prefix) > 0 Or Params.MinWidth <> 0 Then
                        Filt.Conditions(C).HasError = True

                        ValueCount = ValueCount + 1

                        If ErrorMessage = "" Then
                            ErrorMessage = ValueCount & StringTable.ReadString(379157) & Params.Prefix
                        Else
                            ErrorMessage = ErrorMessage & StringTable.ReadString(199251) & ValueCount & StringTable.ReadString(379157) & Params.Prefix
                        End If

                        ' A non-zero MinWidth on any condition replaces the numbered list with one
                        ' fixed message below.
                        If Params.MinWidth <> 0 Then
                            StatusError = True
                        End If
                    End If
                End If

            Next C

        Else
            ErrorMessage = Params.Prefix
        End If

        '
        ' Show the error message
        '
        Cursor.Current = Cursors.Default

        ErrorMsg = StringTable.ReadString(379162)
        ErrorMsg = ErrorMsg & StringTable.ReadString(378746) & Filt.Statement & StringTable.ReadString(199413)
        ErrorMsg = ErrorMsg & StringTable.ReadString(379308)
        ' Precedence is the MinWidth message first, then the numbered errors or exception text,
        ' then a generic message when no single condition failed on its own.
        If StatusError Then
            ErrorMsg = ErrorMsg & StringTable.ReadString(379329)
        ElseIf ErrorMessage <> "" Then
            ErrorMsg = ErrorMsg & ErrorMessage & StringTable.ReadString(199413)
        Else
            ErrorMsg = ErrorMsg & StringTable.ReadString(379418)
        End If

        Dim r As DialogResult = MessageBox.Show(ErrorMsg, StringTable.ReadString(379558), MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Both outputs are marked as failed before False is returned, so MoveToRow does no search.
        FiltObsInfo.Width = 0
        Filt.HasError = True

        Return False
    End Function

End Class
End Namespace
