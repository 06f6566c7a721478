' Breaks a command string into tokens, reorders those tokens by precedence, and separately clamps
' a set of parameters to their bounds. Each reader routine takes characters from CommandText just
' after the zero-based offset Position and appends one token to OperatorNames at the next
' LoopIndex. On bad input a reader sets ResultMessage and returns early instead of raising an
' error. ConvertInfixToPostfix then reorders the OperatorNames tokens, using ExprTokens as a stack
' and TokenList as the output. All of these routines share state through class fields rather than
' parameters.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator

    Private Sub ConvertInfixToPostfix()
        LoopIndex = 1
        ScanFlag = 1
        TokenIndex = 1
        OutCount = 1

        ' Walks tokens 1..ResultCount. TokenIndex is always the next free stack slot and ScanFlag
        ' the next output slot.
        Do While LoopIndex <= ResultCount
            CurrentToken = OperatorNames(LoopIndex)
            ClassifyToken()
            ' Tokens whose classification, left in StatusMessage by ClassifyToken, matches either
            ' of two table entries skip the stack and go straight to output.
            If StatusMessage = StringTable.ReadString(193410) Or StatusMessage = StringTable.ReadString(306729) Then
                TokenList(ScanFlag) = CurrentToken
                ScanFlag += 1
            ElseIf CurrentToken = StringTable.ReadString(37525) Then
                ExprTokens(TokenIndex) = CurrentToken
                TokenIndex += 1
            ElseIf CurrentToken = StringTable.ReadString(37224) Then
                ' Pops to output until the grouping marker or Values.PrimaryText is on top.
                ' TokenIndex stays on that marker, so the next push overwrites it and the marker
                ' never reaches output.
                TokenIndex -= 1
                If TokenIndex < 0 Then Error 244
                Do While ExprTokens(TokenIndex) <> StringTable.ReadString(37525) And ExprTokens(TokenIndex) <> Values.PrimaryText
                    TokenList(ScanFlag) = ExprTokens(TokenIndex)
                    ScanFlag += 1
                    TokenIndex -= 1
                    If TokenIndex < 0 Then Error 244
                Loop
            Else
                ' StringCount is the top of the stack, clamped to 1 so an empty stack reads slot 1
                ' instead of slot 0.
                StringCount = TokenIndex - 1
                If StringCount < 1 Then StringCount = 1
                HeaderText = ExprTokens(StringCount)
                ' Precedence is PartLengths indexed by where the first character sits in
                ' OperatorChars. A character not found gives InStr 0, so PartLengths(0) is used.
                RowNo = PartLengths(InStr(OperatorChars, Left(CurrentToken, 1)))
                ' Pops while the stack top has equal or higher precedence. This makes
                ' equal-precedence operators leave left to right.
                Do While PartLengths(InStr(OperatorChars, Left(HeaderText, 1))) >= RowNo And TokenIndex > 1 And HeaderText <> StringTable.ReadString(37224) And HeaderText <> StringTable.ReadString(37525) And HeaderText <> Values.PrimaryText
                    TokenList(ScanFlag) = HeaderText
                    ScanFlag += 1
                    TokenIndex -= 1
                    If TokenIndex < 0 Then Error 244
                    HeaderText = ExprTokens(TokenIndex)
                    StringCount = TokenIndex - 1
                    If StringCount < 1 Then StringCount = 1
                    HeaderText = ExprTokens(StringCount)
                Loop
                ExprTokens(TokenIndex) = CurrentToken
                TokenIndex += 1
            End If

            LoopIndex += 1
        Loop
        ' Drains the whole stack, including slot 0.
        Do While TokenIndex > 0
            TokenIndex -= 1
            TokenList(ScanFlag) = ExprTokens(TokenIndex)
            ScanFlag += 1
        Loop
        ' ScanFlag is one past the last output. Subtracting 2 leaves out the final entry, which is
        ' the one drained from slot 0. For example, 4 outputs give ScanFlag 5 and TokenCount 3.
        TokenCount = ScanFlag - 2
    End Sub

    Private Sub ReadToken()
        ' Pick up the rest of the Characters

        ColumnNo = Len(CommandText)
        TitleText = Mid(CommandText, Position + 1, 1)
        Dim opChars As String = StringTable.ReadString(295317) & GlobalSettings.PrinterName & StringTable.ReadString(957182)
        ' Past the end of the string, Mid returns "" and InStr of "" returns 1, so only the
        ' ColumnNo check stops the loop there.
        Do While InStr(opChars, TitleText) > 0 And ColumnNo >= Position
            CharText = CharText & TitleText
            Position = Position + 1
            ' After this particular character, the next character is taken no matter what it is.
            If TitleText = StringTable.ReadString(435369) Then
                CharText = CharText & Mid(CommandText, Position + 1, 1)
                Position = Position + 1
            End If
            TitleText = Mid(CommandText, Position + 1, 1)
        Loop
        ' Skips the character that ended the run.
        Position = Position + 1
        LoopIndex += 1
        OperatorNames(LoopIndex) = CharText
        If OperatorNames(LoopIndex) = GlobalSettings.PrinterName Then
            ' A token equal to PrinterName is replaced by the text of a very large negative
            ' number.
            OperatorNames(LoopIndex) = Trim(-1.7E+308)
        End If
        ' When OutIndex comes back above 1, the token is rejected after it has already been
        ' stored.
        ListSamples.RemoveAndCount(CharText, StringTable.ReadString(559482), OutIndex)
        If OutIndex > 1 Then
            ResultMessage = StringTable.ReadString(837215)
            Exit Sub
        End If
    End Sub

    Private Sub ReadOperator()
        If CharText <> StringTable.ReadString(37224) Then
            TitleText = Mid(CommandText, Position + 1, 1)
            ' Collects a run of up to the three listed characters. The same character twice in a
            ' row is an error.
            Do While TitleText = StringTable.ReadString(241810) Or TitleText = StringTable.ReadString(244249) Or TitleText = StringTable.ReadString(244246)
                If CharText = TitleText Then
                    ResultMessage = StringTable.ReadString(957456) & TitleText & StringTable.ReadString(957475)
                    Exit Sub
                Else
                    CharText = CharText & TitleText
                    Position = Position + 1
                    TitleText = Mid(CommandText, Position + 1, 1)
                End If
            Loop
            ' Each of three two-character forms, in either order, becomes a single replacement
            ' token. Any other result longer than one character is rejected.
            If CharText = StringTable.ReadString(956782) Or CharText = StringTable.ReadString(397904) Then
                CharText = StringTable.ReadString(1109856)
            ElseIf CharText = StringTable.ReadString(956787) Or CharText = StringTable.ReadString(397909) Then
                CharText = StringTable.ReadString(295249)
            ElseIf CharText = StringTable.ReadString(956792) Or CharText = StringTable.ReadString(397914) Then
                CharText = StringTable.ReadString(955617)
            ElseIf Len(CharText) > 1 Then
                ResultMessage = StringTable.ReadString(837355)
                Exit Sub
            End If
        End If
        Position = Position + 1
        LoopIndex += 1
        OperatorNames(LoopIndex) = CharText
    End Sub

    Private Sub ReadRowNumber()
        TitleText = Mid(CommandText, Position + 1, 1)
        ' Takes characters from the allowed set, stopping once Position passes TextLength.
        Do While InStr(StringTable.ReadString(957207), TitleText) > 0 And Position <= TextLength
            Position += 1
            CharText = CharText & TitleText
            TitleText = Mid(CommandText, Position + 1, 1)
        Loop
        ' ErrorCount counts the row numbers read and indexes ValueIndexes.
        ErrorCount += 1
        Position += 1
        LoopIndex += 1
        OperatorNames(LoopIndex) = CharText
        'Process numeric conversions from character to integer
        ListSamples.RemoveAllOccurrences(CharText, StringTable.ReadString(517849))
        ' CInt rounds the parsed value to the nearest integer, with ties going to the even number.
        ' The token is already stored in OperatorNames before the range check below.
        ValueIndexes(ErrorCount) = CInt(SpecialFunctions.ParseDouble(CharText))
        ' Valid row numbers are 1..GlobalSettings.FirstRowIndex inclusive.
        If ValueIndexes(ErrorCount) < 1 Or ValueIndexes(ErrorCount) > GlobalSettings.FirstRowIndex Then
            ResultMessage = StringTable.ReadString(837402) & ValueIndexes(ErrorCount) & StringTable.ReadString(1279538)
            Exit Sub
        End If
    End Sub

    Private Sub ResolveKeyword()
        CharText = Mid(CommandText, Position + 1, 3)
        ' Skips the three keyword characters plus one more.
        Position = Position + 4
        For CharIndex = 1 To ValueTotal
            If KeywordList(CharIndex) = CharText Then
                CharText = FunctionNames(CharIndex)
                ' Setting CharIndex past the end stops the search, and Next then leaves it at
                ' ValueTotal+11. With no match it ends at ValueTotal+1. For example, with
                ' ValueTotal 20 the values are 31 and 21, and only the second is under 26. With
                ' ValueTotal 0 it is 1, which is always rejected.
                CharIndex = ValueTotal + 10
            End If
        Next CharIndex
        If CharIndex < ValueTotal + 6 Then
            ResultMessage = StringTable.ReadString(1279567) & CharText & StringTable.ReadString(1279586)
            Exit Sub
        End If
        LoopIndex += 1
        OperatorNames(LoopIndex) = CharText
    End Sub

    Private Sub PropagateBounds()
        ' AdjustCount ends as the number of parameters whose status is 0.
        AdjustCount = ParamLimit
        For ElementIndex = 1 To ParamLimit
            If ParamStatus(ElementIndex) <> 0 Then

                ' Each active parameter restarts at status 1 before its bounds are checked.
                ParamStatus(ElementIndex) = 1
                AdjustCount -= 1

                ' A value at or below its lower bound is clamped to that bound and marked -2.
                If ParamValues(ElementIndex) <= LowerBounds(ElementIndex) Then
                    If VerboseFlag = 1 Then
                        AutoReportModule.WriteRow3(ParamNames(ElementIndex) & StringTable.ReadString(954833) & CSng(ParamValues(ElementIndex)) & StringTable.ReadString(946523) & CSng(LowerBounds(ElementIndex)), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)
                    End If
                    ParamValues(ElementIndex) = LowerBounds(ElementIndex)
                    ParamStatus(ElementIndex) = -2
                End If
                If ParamValues(ElementIndex) >= UpperParams(ElementIndex) Then
                    If VerboseFlag = 1 Then
                        AutoReportModule.WriteRow3(ParamNames(ElementIndex) & StringTable.ReadString(954833) & CSng(ParamValues(ElementIndex)) & StringTable.ReadString(946523) & CSng(UpperParams(ElementIndex)), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)
                    End If
                    ' If the value already hit the lower bound on this pass, it also meets the
                    ' upper one, so it is frozen with status 0 and counted back. For example, with
                    ' bounds 5 and 5 and value 5, the status goes -2 then 0.
                    If ParamStatus(ElementIndex) > -2 Then
                        ParamValues(ElementIndex) = UpperParams(ElementIndex)
                        ParamStatus(ElementIndex) = -1
                    Else
                        ParamStatus(ElementIndex) = 0
                        AdjustCount += 1
                        If VerboseFlag = 1 Then
                            AutoReportModule.WriteRow3(StringTable.ReadString(954858) & ParamNames(ElementIndex) & StringTable.ReadString(954891) & CSng(UpperParams(ElementIndex)), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)
                        End If
                    End If
                End If

            End If
            ' Runs for every parameter, frozen ones included.
            PreviousParams(ElementIndex) = ParamValues(ElementIndex)
        Next ElementIndex
    End Sub
End Class
End Namespace
