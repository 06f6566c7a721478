' Parses a batch of script lines into condition and command expressions and reports any parse
' errors. When every line parses, it evaluates them row by row and writes the results to the
' active sheet. Each line's parameter is stored in ErrorLines and its command in IFLines, at the
' same slot. Both are parsed against the shared List layout, which collects every referenced
' variable in Values4. Parse errors are gathered and returned through ErrorLine, and evaluation is
' skipped. When _isEnabled is set, only the referenced variable numbers are copied into
' ColumnIndices.
Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder

#Region "Finished . . . Script"


    ''' <summary>
    ''' ErrorLine is assigned only on the early-rejection and parse-error paths; on a successful run
    ''' it keeps the caller's value.
    ''' </summary>
    Public Sub ParseVariableList(ByRef ScriptNo As Integer, ByRef Batch As String, ByRef ErrorLine As String)
        '
        'Loops through Batch array with Lines and error checks each and call respective code
        '
        Dim BError As Boolean
        Dim Found As Boolean
        Dim ErrorBuffer As String 'Holder of errors to send back
        Dim Errors As Integer 'Number of errors
        Dim CurrentLine As String
        Dim CurrentLineParam() As String
        Dim CurrentLineCommand() As String
        Dim Cols As Integer
        Dim LenOfCurrentLine As Integer
        Dim IL As Integer
        Dim ErrorLines() As AppEnums.ExportSettings
        Dim IFLines() As AppEnums.ExportSettings
        Dim List As AppEnums.ColumnLayout
        Dim StartCheck As Integer
        Dim LevelCount As Integer
        Dim [THen] As Integer
        Dim ValueIndex As Integer

        ' A zero ScriptNo does nothing and leaves ErrorLine untouched.
        If ScriptNo = 0 Then
            Exit Sub
        End If

        ' Batches of eight characters or fewer are rejected with a fixed message before any
        ' parsing.
        If Len(Batch) <= 8 Then
            ErrorLine = StringTable.ReadString(1420672)
            Exit Sub
        End If

        '
        'Get out line variables and parameter
        '
        Cols = EquationParser.ParseArguments(Batch, CurrentLineParam, CurrentLineCommand)
        ' The wait cursor is set before the error handler exists, so every later exit path
        ' restores the default cursor.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' _sourceValues is indexed by the VarNo values collected in Values4.
        ReDim _sourceValues(GlobalSettings.FirstRowIndex)
        List.Left = 500
        If GlobalSettings.RowCount = 0 Then
            InputParser.EnsureInitialized()
        End If

        ' From here on, a runtime error jumps to Errored, which shows a message and resumes at
        ' NoErrors.
        On Error GoTo Errored

        ' MaxErrors is the current upper bound of List.Values4, not a limit on errors; it grows
        ' when more variables are referenced.
        Dim MaxErrors As Integer = 100
        Dim MaxPromptBufferSize As Integer = 20
        ReDim List.Values4(MaxErrors)

        List.Width = 0
        List.Height = 0
        ' List.Top is passed to FindLastFilledRow for every referenced variable below.
        List.Top = ProcDataHelpers.GetNonEmptyRowCount()

        ReDim ErrorLines(Cols)
        ReDim IFLines(Cols)
        ' _flatIndex counts the stored slots, and [THen] is the first slot evaluated later; it
        ' drops to 0 only when a special line uses slot 0.
        _flatIndex = 0
        [THen] = 1

        For _laneIndex = 1 To Cols
            CurrentLine = CurrentLineCommand(_laneIndex)
            LenOfCurrentLine = Len(CurrentLine)
            If LenOfCurrentLine > 0 Then

                LevelCount = 1
                ' A special parameter puts the line in slot 0 with a fixed condition. StartCheck
                ' saves the count so it can be restored afterwards; for example, after two normal
                ' lines the count 2 comes back once slot 0 is done.
                If CurrentLineParam(_laneIndex) = StringTable.ReadString(1420663) Then
                    StartCheck = _flatIndex
                    _flatIndex = 0
                    ErrorLines(_flatIndex).Suffix = StringTable.ReadString(28406)
                    [THen] = 0
                Else
                    ' A normal line takes the next slot, and an empty parameter gets the same
                    ' fixed default condition text.
                    _flatIndex = _flatIndex + 1
                    ErrorLines(_flatIndex).Suffix = CurrentLineParam(_laneIndex)
                    If Len(ErrorLines(_flatIndex).Suffix) = 0 Then
                        ErrorLines(_flatIndex).Suffix = StringTable.ReadString(28406)
                    End If
                    StartCheck = _flatIndex
                    ErrorLines(_flatIndex).Suffix = EquationParser.ApplyRangeFunctions(ErrorLines(_flatIndex).Suffix)
                End If
                ' After parsing, a non-empty Prefix holds the error text, and Row with Positions
                ' list the variables the expression references.
                EquationParser.ParseEquation(ErrorLines(_flatIndex), List)
                ' Errors are numbered in order and joined with a separator. A nonzero MinWidth
                ' sets Found, which later replaces the whole list with one fixed message.
                If Len(ErrorLines(_flatIndex).Prefix) > 0 Or ErrorLines(_flatIndex).MinWidth <> 0 Then
                    BError = True
                    Errors = Errors + 1
                    If ErrorBuffer = "" Then
                        ErrorBuffer = Errors & StringTable.ReadString(379157) & ErrorLines(_flatIndex).Prefix
                    Else
                        ErrorBuffer = ErrorBuffer & StringTable.ReadString(199251) & Errors & StringTable.ReadString(379157) & ErrorLines(_flatIndex).Prefix
                    End If
                    If ErrorLines(_flatIndex).MinWidth <> 0 Then
                        Found = True
                    End If
                End If

                'Make sure there is enough array space for this line
                If List.Row + ErrorLines(_flatIndex).Row > MaxErrors Then
                    MaxErrors = MaxErrors + List.Row + ErrorLines(_flatIndex).Row + 50
                    ReDim Preserve List.Values4(MaxErrors)
                End If

                ' References are appended without merging duplicates, and List.Height keeps the
                ' highest last-filled row seen.
                For _index = 1 To ErrorLines(_flatIndex).Row
                    List.Row = List.Row + 1
                    List.Values4(List.Row).VarNo = ErrorLines(_flatIndex).Positions(_index)
                    List.Values4(List.Row).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                    IL = ProcDataHelpers.FindLastFilledRow(ErrorLines(_flatIndex).Positions(_index), List.Top)
                    If IL > List.Height Then
                        List.Height = IL
                    End If
                Next _index

                IFLines(_flatIndex).Column = LevelCount
                IFLines(_flatIndex).Suffix = Trim(CurrentLine)
                IFLines(_flatIndex).Suffix = EquationParser.ApplyRangeFunctions(IFLines(_flatIndex).Suffix)

                EquationParser.ParseEquation(IFLines(_flatIndex), List)
                If Len(IFLines(_flatIndex).Prefix) > 0 Or IFLines(_flatIndex).MinWidth <> 0 Then
                    BError = True
                    Errors = Errors + 1
                    If ErrorBuffer = "" Then
                        ErrorBuffer = Errors & StringTable.ReadString(379157) & IFLines(_flatIndex).Prefix
                    Else
                        ErrorBuffer = ErrorBuffer & StringTable.ReadString(199251) & Errors & StringTable.ReadString(379157) & IFLines(_flatIndex).Prefix
                    End If

                    If IFLines(_flatIndex).MinWidth <> 0 Then
                        Found = True
                    End If
                End If
                If List.Row + IFLines(_flatIndex).Row > MaxErrors Then
                    MaxErrors = MaxErrors + List.Row + IFLines(_flatIndex).Row + 50
                    ReDim Preserve List.Values4(MaxErrors)
                End If

                For _index = 1 To IFLines(_flatIndex).Row
                    List.Row = List.Row + 1
                    List.Values4(List.Row).VarNo = IFLines(_flatIndex).Positions(_index)
                    List.Values4(List.Row).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

                    IL = ProcDataHelpers.FindLastFilledRow(IFLines(_flatIndex).Positions(_index), List.Top)
                    If IL > List.Height Then
                        List.Height = IL
                    End If
                Next _index
                ' LevelCount is always 1 here, so Order gets elements 0 and 1, and only element 1
                ' is set to ScriptNo as the write target.
                IFLines(_flatIndex).Column = LevelCount
                List.Column = List.Column + LevelCount
                IFLines(_flatIndex).Order = New Integer(LevelCount) {}
                For _index = 1 To LevelCount
                    IFLines(_flatIndex).Order(_index) = ScriptNo
                Next _index
                ' Restores the slot count that was saved before a special line.
                _flatIndex = StartCheck
            End If
        Next _laneIndex
        '
        '
        '
        If BError Then
            ' Any parse error skips evaluation entirely.
            GoTo NoErrors1
        End If

        ' In this mode, ColumnIndices receives the 1-based list of referenced variable numbers;
        ' nothing is evaluated or written.
        If _isEnabled Then
            IndexCount = List.Row
            ReDim ColumnIndices(IndexCount)
            For _index = 1 To IndexCount
                ColumnIndices(_index) = List.Values4(_index).VarNo
            Next _index
            Exit Sub
        End If

        ' Trims Values4 to the references actually used.
        If List.Row > 0 Then
            ReDim Preserve List.Values4(List.Row)
        End If

        If List.Height <= 0 Then
            List.Height = List.Top
        End If

        ' A nonzero row count overrides the height found from the referenced variables.
        _itemIndex = ProcDataHelpers.GetNonEmptyRowCount()
        If _itemIndex > 0 Then
            List.Height = _itemIndex
        End If

        ' Width becomes the highest slot, the upper bound of the evaluation loop.
        List.Width = _flatIndex

        AppHost.Forms.GetActiveForm().GetSpread().SuspendLayout()

        ' Evaluation runs if at least one normal slot exists or slot 0 is in use; the status
        ' message updates every 1000 rows.
        If List.Width > 0 Or [THen] = 0 Then
            For List.Index = _modeFlags To _countOffset

                If List.Index Mod 1000 = 0 Then
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1420571) & ScriptNo & StringTable.ReadString(464791) & List.Index, False, True)
                End If

                If List.Row > 0 Then
                    ' When _lastIndex is positive, a missing value is replaced by the sentinel
                    ' -1.7E+308 so expressions can still evaluate.
                    ProcDataHelpers.LoadRowValuesOrBlank(List.Index, List.Row, List.Values4, _sourceValues, _lastIndex)
                    If _lastIndex > 0 Then
                        For ValueIndex = 1 To List.Row
                            If List.Values4(ValueIndex).IsMissing Then
                                _sourceValues(List.Values4(ValueIndex).VarNo) = -1.7E+308
                            End If
                        Next
                    End If
                End If

                ' A condition counts as true when its value converts to nonzero; only then is the
                ' command evaluated and written at row List.Index for each target in Order.
                For _flatIndex = [THen] To List.Width
                    EquationParser.EvaluateExpression(ErrorLines(_flatIndex), List, _sourceValues)

                    If SpecialFunctions.ToDouble2(ErrorLines(_flatIndex).DefaultValue) <> 0 Then
                        EquationParser.EvaluateExpression(IFLines(_flatIndex), List, _sourceValues)

                        For _loopIndex = 1 To IFLines(_flatIndex).Column
                            ProcDataHelpers.WriteActiveSheetCell(IFLines(_flatIndex).DefaultValue, List.Index, IFLines(_flatIndex).Order(_loopIndex))
                        Next
                    End If
                Next
            Next
        End If
' The common exit clears the status text, resumes the spread layout and restores the cursor.
NoErrors:
        ProcDataHelpers.SetStatusMessage("", False, True)

        AppHost.Forms.GetActiveForm().GetSpread().ResumeLayout()

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        Exit Sub
' Errored restores the layout and cursor, shows the error, and then continues through NoErrors.
Errored:
        AppHost.Forms.GetActiveForm().GetSpread().ResumeLayout()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume NoErrors
' Found takes priority over the numbered list; with neither, a generic fixed message is returned.
NoErrors1:
        AppHost.Forms.GetActiveForm().GetSpread().ResumeLayout()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        If Found Then
            ErrorLine = StringTable.ReadString(1420735)
            GoTo NoErrors
        End If

        If ErrorBuffer <> "" Then
            ErrorLine = ErrorBuffer
        Else
            ErrorLine = StringTable.ReadString(1420816)
        End If

        GoTo NoErrors

    End Sub

#End Region

End Class
End Namespace
