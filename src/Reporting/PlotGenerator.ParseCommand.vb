' Checks and tokenizes the formula in CommandText, then evaluates it for the current observation
' with a spread value based on parameter sensitivities. ParseCommand rewrites the text, replaces
' column and parameter names with numbered markers, rejects stray letters, then walks the text and
' hands each character to a token reader. ResultMessage stays empty unless a step finds an error.
' SolveSystem loads the current row, reads LastValue after each ParseSegments call, and nudges
' each active parameter to build a numerical gradient that feeds a quadratic form with
' DesignMatrix. ClassifyToken labels CurrentToken by its first character.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator

#Region "Transpiled Functions"

    Private Sub SolveSystem()
        ProcDataHelpers.LoadRowValuesOrBlank(ObsIndex, VarIndex, PanelValues, RawValues, MissingCount)

        'Get Data
        ColumnIndex = 0
        ' Copies the first ErrorCount row values, picked through ValueIndexes, into ValueStack. It
        ' stops at the first value equal to -1.7E+308, and ColumnIndex then records that stop with
        ' 1.
        For LoopIndex = 1 To ErrorCount
            ValueStack(LoopIndex) = CDbl(RawValues(ValueIndexes(LoopIndex)))
            If RawValues(ValueIndexes(LoopIndex)) = -1.7E+308 Then
                ColumnIndex = 1
                Exit For
            End If
        Next LoopIndex

        ' For each active parameter this takes a forward difference. It evaluates once, moves the
        ' parameter by a step that grows with its size, evaluates again and divides the change by
        ' the step.
        If ParamLimit > 0 Then
            For RecordIndex = 1 To ParamLimit
                Gradient(RecordIndex) = 0.0#
                If ParamStatus(RecordIndex) Then
                    ParseSegments()
                    ScratchValueC = LastValue
                    ScratchValueB = ParamValues(RecordIndex)
                    If ScratchValueC <> -1.7E+308 Then
                        ' The step is relative, with a floor. For example, with _varianceValue
                        ' 0.001 and parameter 2, the step is 0.001*(2+0.001)=0.002001; a zero
                        ' parameter still gets 0.000001.
                        _sumValue = _varianceValue * (Abs(ScratchValueB) + _varianceValue)
                        ParamValues(RecordIndex) = ParamValues(RecordIndex) + _sumValue
                        ParseSegments()
                        If LastValue <> -1.7E+308 Then
                            Gradient(RecordIndex) = (LastValue - ScratchValueC) / _sumValue
                        End If
                    End If
                    ' The saved value is put back even when an evaluation returned -1.7E+308, so
                    ' later parameters see the unmodified set. Such a parameter keeps a zero
                    ' gradient.
                    ParamValues(RecordIndex) = ScratchValueB
                End If
            Next
            ' Computes 1 plus g'Dg over all parameter pairs. Inactive parameters add nothing
            ' because their gradient stays zero.
            _minValue = 1.0#
            For SeriesCount = 1 To ParamLimit
                For RecordIndex = 1 To ParamLimit
                    _minValue = _minValue + Gradient(RecordIndex) * Gradient(SeriesCount) * DesignMatrix(SeriesCount, RecordIndex)
                Next
            Next
            StoredValueA = SqrtAbsSum * Sqrt(_minValue)
        Else
            ParseSegments()
            If LastValue <> -1.7E+308 Then
                ScratchValueC = LastValue
                StoredValueA = SqrtAbsSum
            Else
                StoredValueA = 0.0#
            End If
        End If

    End Sub

    Private Sub ParseCommand()
        ResultMessage = ""
        ErrorCount = 0
        ' ListSamples.ReplaceWithMode(0, ...) is used throughout to substitute one table string
        ' for another across the whole text.
        If Left(CommandText, 1) = StringTable.ReadString(295317) Then CommandText = StringTable.ReadString(5922) + CommandText
        If InStr(CommandText, StringTable.ReadString(956958)) > 0 Then ResultMessage = GlobalSettings.UpdateMessages(591) : Exit Sub

        'Prepare Formula
        CommandText = ListSamples.ReplaceWithMode(0, CommandText, StringTable.ReadString(956963), StringTable.ReadString(956968)) 'Left Parentheses
        CommandText = ListSamples.ReplaceWithMode(0, CommandText, StringTable.ReadString(295317), StringTable.ReadString(956975)) 'Addition
        ' This reads the output of the previous line. Text from both the original string and the
        ' replacement from the previous line ends up as the same string, so the order of the two
        ' lines matters.
        CommandText = ListSamples.ReplaceWithMode(0, CommandText, StringTable.ReadString(956975), StringTable.ReadString(956980)) 'Subtraction
        ListSamples.RemoveAndCount(CommandText, StringTable.ReadString(37525), CharIndex) 'Single Quote Mark
        ListSamples.RemoveAndCount(CommandText, StringTable.ReadString(37224), ElementIndex) 'Double Quote Mark

        ' The removal counts of the two quote strings must match. CharIndex and ElementIndex are
        ' reused as loop counters below.
        If CharIndex <> ElementIndex Then
            ResultMessage = GlobalSettings.UpdateMessages(586) : Exit Sub
        End If
        If InStr(CommandText, StringTable.ReadString(559482)) > 0 Then ResultMessage = GlobalSettings.UpdateMessages(586) : Exit Sub
        For CharIndex = 1 To ValueTotal
            KeyText = KeywordList(CharIndex) + StringTable.ReadString(37525)
            ' Each keyword directly followed by the single-quote string gets the marker string
            ' prefixed, so the main loop later sends it to ResolveKeyword.
            If InStr(CommandText, KeyText) > 0 Then TagText = StringTable.ReadString(956993) & KeyText : CommandText = ListSamples.ReplaceWithMode(0, CommandText, KeyText, TagText) 'Within Single Quote
        Next CharIndex


        CommandText = ListSamples.ReplaceWithMode(0, CommandText, StringTable.ReadString(956996), StringTable.ReadString(956993)) 'Indirect Addresses

        TextLength = Len(CommandText)
        ' The bound leaves three characters after each marker. Each of them is shifted up 32
        ' codes; for example, "A" (65) becomes "a" (97).
        For Position = 1 To TextLength - 3
            If Mid(CommandText, Position, 1) = StringTable.ReadString(956993) Then
                For CharIndex = 1 To 3
                    CharText = Mid(CommandText, Position + CharIndex, 1)
                    ElementIndex = Asc(CharText)
                    Mid(CommandText, Position + CharIndex, 1) = Chr(ElementIndex + 32)
                Next CharIndex
            End If
        Next Position


        MaxTokenLength = 0
        For CharIndex = 1 To GlobalSettings.FirstRowIndex
            TokenLength = Len(GlobalSettings.ColumnNames(CharIndex))
            If TokenLength > MaxTokenLength Then MaxTokenLength = TokenLength
        Next CharIndex
        If MinLength > MaxTokenLength Then
            MaxLength = MinLength
        Else
            MaxLength = MaxTokenLength
        End If

        ' Lengths are tried from longest to shortest, so a long name is replaced before a shorter
        ' name contained in it can split it. Column names are skipped above MaxTokenLength.
        For WordLength = MaxLength To 1 Step -1
            If WordLength <= MaxTokenLength Then
                For CharIndex = 1 To GlobalSettings.FirstRowIndex
                    UpperToken = UCase(GlobalSettings.ColumnNames(CharIndex))
                    If Len(UpperToken) = WordLength Then
                        If InStr(CommandText, UpperToken) > 0 Then
                            ErrorLine = StringTable.ReadString(517849) & Trim(CharIndex)
                            CommandText = ListSamples.ReplaceWithMode(0, CommandText, UpperToken, ErrorLine)
                        End If
                    End If
                Next CharIndex
            End If
            For CharIndex = 1 To ParamLimit
                If Len(ParamNames(CharIndex)) = WordLength Then
                    ' Each parameter name must occur in the formula. The first one missing ends
                    ' parsing with a message that gives its index and name.
                    If InStr(CommandText, ParamNames(CharIndex)) > 0 Then
                        ErrorLine = StringTable.ReadString(559482) & Trim(CharIndex)
                        CommandText = ListSamples.ReplaceWithMode(0, CommandText, ParamNames(CharIndex), ErrorLine)
                    Else
                        ResultMessage = StringTable.ReadString(837036) & CharIndex & StringTable.ReadString(1279390) & ParamNames(CharIndex) & StringTable.ReadString(1279399)
                        Exit Sub
                    End If
                End If
            Next CharIndex
        Next WordLength

        CommandText = ListSamples.ReplaceWithMode(0, CommandText, StringTable.ReadString(957006), StringTable.ReadString(957021)) 'List Separator

        ' Looks for the uppercase letters A through Z, except E (code 69). The first one found
        ' rejects the command with a message that names it.
        For CharIndex = 65 To 90

            If CharIndex <> 69 Then
                If InStr(CommandText, Chr(CharIndex)) > 0 Then ResultMessage = StringTable.ReadString(1279474) & Chr(CharIndex) & StringTable.ReadString(1279511) & SuffixText : Exit Sub
            End If
        Next CharIndex


        CommandText = UCase(CommandText)
        ' TextBuffer is an uppercase copy with the minus and parenthesis substitutions reversed
        ' and the marker removed. CommandText keeps its markers.
        TextBuffer = ListSamples.ReplaceWithMode(0, CommandText, StringTable.ReadString(956980), StringTable.ReadString(295317)) 'Minus Sign
        TextBuffer = ListSamples.ReplaceWithMode(0, TextBuffer, StringTable.ReadString(956968), StringTable.ReadString(956963)) 'Left Parenthesis
        ListSamples.RemoveAllOccurrences(TextBuffer, StringTable.ReadString(956993))

        'Main Interpreter Loop
        TextLength = Len(CommandText)
        LoopIndex = 0
        Position = 1
        Dim operators As String = GlobalSettings.PrinterName + StringTable.ReadString(1109804)

        ' Position is not advanced in this loop, so progress through the text is left to the four
        ' called readers. Any character none of them accepts ends parsing with a message.
        Do While Position <= TextLength And ResultMessage = ""
            CharText = Mid(CommandText, Position, 1)
            If CharText = StringTable.ReadString(956993) Then 'Address
                ResolveKeyword()
                If Len(ResultMessage) > 0 Then Exit Sub
            ElseIf CharText = StringTable.ReadString(517849) Then 'Function
                ReadRowNumber()
                If Len(ResultMessage) > 0 Then Exit Sub
            ElseIf InStr(operators, CharText) > 0 Then 'Operator
                ReadToken()
                If Len(ResultMessage) > 0 Then Exit Sub
            ElseIf InStr(StringTable.ReadString(957435), CharText) > 0 Then 'List Separator
                ReadOperator()
                If Len(ResultMessage) > 0 Then Exit Sub
            Else
                ResultMessage = StringTable.ReadString(837166) & CharText
                Exit Sub
            End If
        Loop
        ' LoopIndex is reset before the loop and not changed in its body. Its final value becomes
        ' ResultCount.
        ResultCount = LoopIndex

    End Sub

    Private Sub ClassifyToken()
        ' Builds its operator set from a different table string than ParseCommand uses. Any first
        ' character that is neither the function marker nor in that set gets the third label.
        Dim operators As String = GlobalSettings.PrinterName + StringTable.ReadString(1109831)
        FirstChar = Left(CurrentToken, 1)
        If FirstChar = StringTable.ReadString(517849) Then
            StatusMessage = StringTable.ReadString(306729) 'Function
        ElseIf InStr(operators, FirstChar) > 0 Then
            StatusMessage = StringTable.ReadString(193410)    'Operator
        Else
            StatusMessage = StringTable.ReadString(517306)
        End If
    End Sub
#End Region

End Class
End Namespace
