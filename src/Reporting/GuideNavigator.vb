' Reads a panel's guide procedure into a table of statement groups, then walks that table to
' decide which panel control gets highlighted and focused next. ParseProcedure splits the
' procedure text on apostrophes and turns recognised lines into numbered groups in state.Groups,
' each tagged with a CommandType, an object number and, for THEN lines, a list of comparisons.
' RunProcedure then steps state.CurrentIndex through those groups. It calls EvaluateConditions for
' groups that carry comparisons, and SetControlHighlight and FocusControl to move the highlight.
' All methods share the GuideState passed in (Groups, CurrentIndex, LastIndex, Halted and the
' saved colours), so ParseProcedure must fill it before RunProcedure walks it.
Imports ZENDEZO

Namespace Reporting
Module GuideNavigator
    'Handles Showif Commands that alter another objects's enabled status based on what's selected in Listboxes or other controls.
    Public Sub EvaluateConditions(ByRef result As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef state As Reporting2.GuideState)
        ' Scores the comparisons of the group at state.CurrentIndex against the first value V(0)
        ' of each referenced panel object and folds them into result, where 0 means not met and
        ' any other value means met. Conditions are read from index 1 to ConditionCount. When the
        ' count is 0 the loop does not run and result stays 1.
        Dim itemResult As Integer
        Dim textValue As String
        Dim numericValue As Double
        Dim convertStatus As Integer
        ' Starting at 1 makes a group with no conditions count as met. The first condition
        ' normally has AndOrFlag 0, so it overwrites this value rather than combining with it.
        result = 1
        Dim firstIndex As Integer = 1
        For conditionIndex As Integer = firstIndex To state.Groups(state.CurrentIndex).ConditionCount
            With state.Groups(state.CurrentIndex).Conditions(conditionIndex)
                ' Text comparisons use the upper-cased value because ParseProcedure stores
                ' TextValue from an upper-cased line, so "yes" typed in the control matches a
                ' stored "YES".
                If .IsText = 1 Then
                    textValue = UCase(panelObjects(.SourceIndex).V(0))
                    ' Every occurrence of the string-table entry is stripped from the value before
                    ' it is compared.
                    ListSamples.RemoveAllOccurrences(textValue, StringTable.ReadString(50523))
                Else
                    ' Numeric comparisons go through TestConvert into numericValue. convertStatus
                    ' is not consulted here.
                    SpecialFunctions.TestConvert(panelObjects(.SourceIndex).V(0), numericValue, convertStatus)
                End If
                ' OperatorCode values come from ParseProcedure: 1 is =, 2 is <, 3 is >, 4 is <=, 5
                ' is >= and 6 is <>. Any code outside 1 to 5 lands in Case Else and is treated as
                ' not equal.
                Select Case .OperatorCode
                    Case 1 'EQUAL
                        If .IsText = 0 Then
                            If numericValue = .NumericValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        Else
                            If textValue = .TextValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        End If
                    Case 2 'LESS _THAN
                        If .IsText = 0 Then
                            If numericValue < .NumericValue Then
                                itemResult = 1
                            Else : itemResult = 0
                            End If
                        Else
                            ' Text ordering is string ordering, not numeric, so a text value "10"
                            ' is less than "9".
                            If textValue < .TextValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        End If
                    Case 3 'GREATER THAN
                        If .IsText = 0 Then
                            If numericValue > .NumericValue Then
                                itemResult = 1
                            Else : itemResult = 0
                            End If
                        Else
                            If textValue > .TextValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        End If
                    Case 4 'LESS THAN OR EQUAL
                        If .IsText = 0 Then
                            If numericValue <= .NumericValue Then
                                itemResult = 1
                            Else : itemResult = 0
                            End If
                        Else
                            If textValue <= .TextValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        End If
                    Case 5 'GREAT THAN or EQUAL
                        If .IsText = 0 Then
                            If numericValue >= .NumericValue Then
                                itemResult = 1
                            Else : itemResult = 0
                            End If
                        Else
                            If textValue >= .TextValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        End If
                    Case Else 'NOT EQUAL
                        If .IsText = 0 Then
                            If numericValue <> .NumericValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        Else
                            If textValue <> .TextValue Then
                                itemResult = 1
                            Else
                                itemResult = 0
                            End If
                        End If
                End Select
                ' Folding runs strictly left to right with no precedence: flag 0 replaces, AND (1)
                ' multiplies and OR (2 or more) adds. Example: A met, AND B not met, OR C met
                ' gives 1, then 1*0=0, then 0+1=1. OR can push result above 1 (1+1=2), which still
                ' counts as met because callers only test for 0.
                Select Case .AndOrFlag
                    Case 0
                        result = itemResult
                    Case 1 'AND
                        result = result * itemResult
                    Case Else
                        result = result + itemResult
                End Select
            End With
        Next
    End Sub

    ''' <summary>
    ''' Splits the procedure text stored in the FileName field of the entry at index into lines at
    ''' each apostrophe, and returns the count through lineCount. ParseProcedure performs the same
    ''' split and reads the lines from index 1 to the count.
    ''' </summary>
    Public Sub LoadProcedureLines(index As Integer, ByRef lineCount As Integer, ByRef lines() As String)
        lineCount = 0
        With GlobalSettings.ProcedureEntries(index)
            lineCount = SeriesModule.SplitByAnyChar(.FileName, "'", lines)
        End With
    End Sub

    ''' <summary>
    ''' Builds state.Groups from the panel's procedure. Each recognised line adds one group at index
    ''' StatementCount, counting from 1. If any step throws, the table is reset to empty.
    ''' </summary>
    Public Sub ParseProcedure(ByRef panel As PanelFrm, ByRef state As Reporting2.GuideState)
        'Set up the ShowIf structure 
        Dim conditionIndex, wordIndex As Integer
        Dim lineText, word, removeText As String
        Dim andOrFlag As Integer
        Dim lineIndex, ifPos, wordCount, objectNumber As Integer
        Dim leftPart, rightPart, firstLetter As String
        Dim lineCount As Integer
        Dim convertStatus As Integer
        Dim lines() As String
        Dim words() As String

        Dim session As New DataSession
        ' The procedure text for this panel comes from the entry selected by panel.ProcIdNum. An
        ' apostrophe separates one statement from the next.
        lineCount = SeriesModule.SplitByAnyChar(GlobalSettings.ProcedureEntries(panel.ProcIdNum).FileName, "'", lines)
        ' The table is sized to 2000 groups while parsing and trimmed to StatementCount at the
        ' end. Index 0 is never filled.
        ReDim state.Groups(2000)
        state.SectionCount = 1 '#OF SECTIONS REFERENCED IN PANEL
        state.StatementCount = 0 '#OF IF STATEMENTS

        ' Any failure while parsing jumps to the Catch block. Examples are CInt on a non-numeric
        ' object number, an 11th condition, or a word index past the end of the words array.
        Try
            'new version allows more than one condition to be present each "<expression><condition><value>"
            If lineCount > 0 Then
                For lineIndex = 1 To lineCount
                    ' Upper-casing makes the keyword tests case-insensitive and makes every stored
                    ' text constant upper case.
                    lineText = UCase(lines(lineIndex))

                    ' Except on a THEN line, only the text before the first "IF " is kept, so
                    ' "SHOW 12 IF X" becomes "SHOW 12". A line that starts with "IF " gets an
                    ' empty first letter and adds no group.
                    ifPos = InStr(lineText, "IF ")
                    ' Only the first letter of the trimmed line is tested, so any line starting
                    ' with T keeps its full text, including its IF conditions.
                    If Left(Trim(lineText), 1) = "T" Then ifPos = 0
                    Select Case ifPos
                        Case 1
                            lineText = ""
                            firstLetter = ""
                        Case 0
                            firstLetter = UCase(Left(Trim(lineText), 1)) 'treat other cases
                        Case Else
                            lineText = UCase(Left(lineText, ifPos - 1))
                            lineText = Trim(lineText)
                            firstLetter = Left(lineText, 1)
                    End Select

                    ' "STOP SIGN" also starts with S. Overriding the letter to "SS" keeps such a
                    ' line from being parsed as SHOW.
                    If Left(Trim(lineText), 9) = "STOP SIGN" Then firstLetter = "SS"
                    ' The first letter picks the command, with "SS" for a STOP SIGN line. Each
                    ' match adds one group at the next StatementCount.
                    Select Case firstLetter
                        Case "S" 'SHOW

                            state.StatementCount = state.StatementCount + 1
                            removeText = "SHOW "
                            ' After "SHOW " is stripped, the remainder (for example "12" from
                            ' "SHOW 12") becomes ObjectIndex. RunProcedure uses it as an index
                            ' into panelObjects, so it must be numeric text.
                            ListSamples.RemoveAllOccurrences(lineText, removeText)
                            state.Groups(state.StatementCount).CommandType = 1
                            With state.Groups(state.StatementCount)
                                .ObjectIndex = lineText
                            End With
                        Case "E" 'ENABLE

                            state.StatementCount = state.StatementCount + 1
                            removeText = "ENABLE "
                            ' ENABLE groups (type 2) are never stopped on by RunProcedure. They
                            ' act as jump targets for STOP SIGN and type 13 groups that name the
                            ' same object.
                            ListSamples.RemoveAllOccurrences(lineText, removeText)
                            state.Groups(state.StatementCount).CommandType = 2
                            With state.Groups(state.StatementCount)
                                .ObjectIndex = lineText
                            End With
                        Case "SS" 'STOP SIGN

                            state.StatementCount = state.StatementCount + 1
                            removeText = "STOP SIGN "
                            ' The four prefixes are stripped in turn, so "STOP SIGN SHOW OBJECT =
                            ' 7" leaves "7" as the object number for this type 3 group.
                            ListSamples.RemoveAllOccurrences(lineText, removeText)
                            removeText = "SHOW "
                            ListSamples.RemoveAllOccurrences(lineText, removeText)
                            removeText = "OBJECT = "
                            ListSamples.RemoveAllOccurrences(lineText, removeText)
                            removeText = "IF "
                            ListSamples.RemoveAllOccurrences(lineText, removeText)
                            objectNumber = lineText
                            state.Groups(state.StatementCount).CommandType = 3
                            With state.Groups(state.StatementCount)
                                .ObjectIndex = lineText
                            End With
                        Case "I" 'IF

                            ' A type 4 group stores no object and no conditions. RunProcedure
                            ' halts when it reaches one.
                            state.StatementCount = state.StatementCount + 1
                            state.Groups(state.StatementCount).CommandType = 4
                        Case "T" 'THEN

                            state.StatementCount = state.StatementCount + 1
                            ' Conditions is sized 0 to 10, so a THEN line can hold at most 10
                            ' comparisons at indexes 1 to 10. An 11th raises an error and the
                            ' Catch block discards the whole table.
                            ReDim state.Groups(state.StatementCount).Conditions(10)
                            lineText = UCase(Trim(lineText))
                            ' Words are read from index 2 onward because wordIndex is incremented
                            ' before each read, so the first word of the line is never parsed. The
                            ' loop ends when wordIndex equals wordCount, so a THEN line needs at
                            ' least two words.
                            wordCount = SeriesModule.NormalizeAndSplit(lineText, words) 'break apart into individual words
                            wordIndex = 1    'set level ~ extra level when (
                            andOrFlag = 0    'AND-OR status flag
                            conditionIndex = 1    'individual element flag
                            Do
                                wordIndex = wordIndex + 1
                                word = words(wordIndex) 'first element of if expression
                                word = Trim(word)
                                If word = "BECAUSE" Then
                                    wordIndex = wordIndex + 1 'something FOLLOWS BECAUSE
                                    word = words(wordIndex) 'get element following it
                                    word = Trim(word)
                                    If Left(word, 1) = "T" Then 'change T... to SHOW
                                        state.Groups(state.StatementCount).CommandType = 11
                                        removeText = "THEN "
                                        ListSamples.RemoveAllOccurrences(word, removeText)
                                        state.Groups(state.StatementCount).CommandType = 11
                                        With state.Groups(state.StatementCount)
                                            .ObjectIndex = word
                                        End With
                                    ElseIf Left(word, 1) = "I" Then
                                        state.Groups(state.StatementCount).CommandType = 13 'next part is IF...
                                        removeText = "IF "
                                        ListSamples.RemoveAllOccurrences(word, removeText)
                                        objectNumber = word
                                        state.Groups(state.StatementCount).CommandType = 13
                                        With state.Groups(state.StatementCount)
                                            .ObjectIndex = word
                                        End With
                                    Else 'put in a UNDEFINED TYPE to check for
                                        state.Groups(state.StatementCount).CommandType = 14
                                    End If
                                ElseIf word = "AND" Then
                                    andOrFlag = 1
                                    conditionIndex = conditionIndex + 1
                                ElseIf word = "OR" Then
                                    andOrFlag = 2
                                    conditionIndex = conditionIndex + 1
                                Else 'EXPRESSION
                                    removeText = "BECAUSE"
                                    ListSamples.RemoveAllOccurrences(word, removeText)
                                    ' ConditionCount is rewritten on every expression, so it ends
                                    ' at the highest slot filled. AND or OR at the end of a line
                                    ' leaves a slot that is counted in conditionIndex but never
                                    ' filled or counted.
                                    state.Groups(state.StatementCount).ConditionCount = conditionIndex 'set # of expressions for this GROUP
                                    With state.Groups(state.StatementCount).Conditions(conditionIndex)
                                        'FIND OPERATOR
                                        If InStr(word, "<>") > 0 Then '#NOT EQUAL
                                            removeText = "<>"
                                            ' Example: "3<>NO" splits into "3" and "NO", giving
                                            ' SourceIndex 3, OperatorCode 6, IsText 1 and
                                            ' TextValue "NO".
                                            ListSamples.SplitAroundSubstring(word, removeText, leftPart, rightPart)
                                            .OperatorCode = 6 'ENCODED OPERATOR
                                            .AndOrFlag = andOrFlag 'AND-OR FLAG
                                            ' The left side is the panel object number whose V(0)
                                            ' will be compared. CInt throws on non-numeric text,
                                            ' which sends parsing to Catch.
                                            .SourceIndex = CInt(leftPart)
                                            ' The right side alone decides the comparison kind.
                                            ' "YES" is stored as text, while "10" is stored as
                                            ' NumericValue 10 with IsText 0.
                                            If Not IsNumeric(rightPart) Then
                                                .IsText = 1
                                                .TextValue = rightPart
                                            Else
                                                .IsText = 0
                                                SpecialFunctions.TestConvert(rightPart, .NumericValue, convertStatus)
                                            End If
                                        ElseIf InStr(word, "<=") > 0 Then 'LESS THAN OR EQUAL
                                            removeText = "<="
                                            ListSamples.SplitAroundSubstring(word, removeText, leftPart, rightPart)
                                            ' Example: "4<=20" gives SourceIndex 4, OperatorCode 4
                                            ' and NumericValue 20, so the comparison is met while
                                            ' object 4 holds 20 or less.
                                            .OperatorCode = 4 'ENCODED OPERATOR
                                            .AndOrFlag = andOrFlag 'AND-OR FLAG
                                            .SourceIndex = CInt(leftPart)
                                            If Not IsNumeric(rightPart) Then
                                                .IsText = 1
                                                .TextValue = rightPart
                                            Else
                                                .IsText = 0
                                                SpecialFunctions.TestConvert(rightPart, .NumericValue, convertStatus)
                                            End If
                                        ElseIf InStr(word, ">=") > 0 Then 'GREATER THAN OR EQUAL
                                            removeText = ">="
                                            ListSamples.SplitAroundSubstring(word, removeText, leftPart, rightPart)
                                            ' Example: "3>=10" gives SourceIndex 3, OperatorCode
                                            ' 5, IsText 0 and NumericValue 10.
                                            .OperatorCode = 5 'ENCODED OPERATOR
                                            .AndOrFlag = andOrFlag 'AND-OR FLAG
                                            .SourceIndex = CInt(leftPart)
                                            If Not IsNumeric(rightPart) Then
                                                .IsText = 1
                                                .TextValue = rightPart
                                            Else
                                                .IsText = 0
                                                SpecialFunctions.TestConvert(rightPart, .NumericValue, convertStatus)
                                            End If
                                        ElseIf InStr(word, "<") > 0 Then 'LESS THAN
                                            removeText = "<"
                                            ListSamples.SplitAroundSubstring(word, removeText, leftPart, rightPart)
                                            ' This branch is reached only when no <> or <= is
                                            ' present, so a lone < is safe to split on.
                                            .OperatorCode = 2 'ENCODED OPERATOR
                                            .AndOrFlag = andOrFlag 'AND-OR FLAG
                                            .SourceIndex = CInt(leftPart)
                                            If Not IsNumeric(rightPart) Then
                                                .IsText = 1
                                                .TextValue = rightPart
                                            Else
                                                .IsText = 0
                                                SpecialFunctions.TestConvert(rightPart, .NumericValue, convertStatus)
                                            End If
                                        ElseIf InStr(word, ">") > 0 Then
                                            removeText = ">"
                                            ListSamples.SplitAroundSubstring(word, removeText, leftPart, rightPart)
                                            ' This branch is reached only when no <> or >= is
                                            ' present, so a lone > is safe to split on.
                                            .OperatorCode = 3 'ENCODED OPERATOR
                                            .AndOrFlag = andOrFlag 'AND-OR FLAG
                                            .SourceIndex = CInt(leftPart)
                                            If Not IsNumeric(rightPart) Then
                                                .IsText = 1
                                                .TextValue = rightPart
                                            Else
                                                .IsText = 0
                                                SpecialFunctions.TestConvert(rightPart, .NumericValue, convertStatus)
                                            End If
                                        Else '=
                                            removeText = "="
                                            ListSamples.SplitAroundSubstring(word, removeText, leftPart, rightPart)
                                            ' Example: "2=YES" gives SourceIndex 2, OperatorCode
                                            ' 1, IsText 1 and TextValue "YES".
                                            .OperatorCode = 1
                                            .AndOrFlag = andOrFlag 'AND-OR FLAG
                                            .SourceIndex = CInt(leftPart)
                                            If Not IsNumeric(rightPart) Then
                                                .IsText = 1
                                                .TextValue = rightPart
                                            Else
                                                .IsText = 0
                                                SpecialFunctions.TestConvert(rightPart, .NumericValue, convertStatus)
                                            End If
                                        End If
                                    End With
                                End If
                            Loop Until wordIndex = wordCount
                    End Select
                Next
                ' IsValid is set only after every line parses. With no lines, or after an
                ' exception, it keeps whatever value it had before.
                state.IsValid = 1 ' VALID STRUCTURE
            End If
            ' After trimming, valid group indexes run from 1 to StatementCount, with index 0
            ' unused.
            ReDim Preserve state.Groups(state.StatementCount)

        Catch ex As Exception
            ' On failure the table holds only the empty element 0 and StatementCount is 0, so
            ' RunProcedure has no groups to walk.
            state.StatementCount = 0
            ReDim state.Groups(0)
        End Try
    End Sub

    'Processes Showif commands for each object
    Public Sub RunProcedure(ByRef mode As Integer, ByRef state As Reporting2.GuideState, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As PanelFrm)
        ' Steps forward from state.CurrentIndex, skipping groups until one stops the walk. A SHOW
        ' or type 11 group whose object is enabled gets highlight and focus. An IF group, or a met
        ' type 14 group, halts. The walk also stops at the last group.
        Dim groupIndex, advance As Integer
        ' result receives the EvaluateConditions score for the group at state.CurrentIndex. Only
        ' its zero or non-zero value is used.
        Dim result As Integer
        ' savedColor is a scratch target for the colours handed back when the previous object is
        ' restored. Those colours are not needed, so they are discarded here.
        Dim savedColor As System.Drawing.Color
        ' Halted is cleared on every call and set to 1 only by an IF group or a met type 14 group,
        ' so the caller can tell a halt apart from a normal stop.
        state.Halted = 0
        ' Mode 2 steps back. The current group's recorded LastIndex, minus one, becomes the start,
        ' so the increment below lands on the earlier group. Example: group 7 recorded LastIndex
        ' 4, so CurrentIndex becomes 3 and then 4.
        If mode = 2 Then state.CurrentIndex = state.Groups(state.CurrentIndex).LastIndex - 1
        Do
            ' advance is reset on every pass, and only a case that sets it to 1 keeps the walk
            ' going. The walk also ends once CurrentIndex reaches StatementCount, even when that
            ' last group asked to advance.
            advance = 0
            ' The increment comes before the read, so the walk starts at the group after the
            ' current one.
            state.CurrentIndex = state.CurrentIndex + 1
            ' A group whose type matches no case leaves advance at 0, so the walk stops on it.
            ' This includes a THEN group with no BECAUSE, whose type stays 0.
            Select Case state.Groups(state.CurrentIndex).CommandType
                Case 1 'SHOW
                    ' A SHOW group stops the walk only when its object is enabled. A disabled
                    ' object is skipped.
                    If panelObjects(state.Groups(state.CurrentIndex).ObjectIndex).Enabled = 1 Then
                        ' The previously highlighted object gets its saved colours back before the
                        ' new highlight overwrites SavedBackColor and SavedLabelColor. Reversing
                        ' the two calls would lose the original colours.
                        SetControlHighlight(state.Groups(state.LastIndex).ObjectIndex, state.SavedBackColor, savedColor, state.SavedLabelColor, savedColor, panelObjects, panel)
                        If mode = 1 Then
                            ' Only forward walks (mode 1) record the back-link that mode 2 later
                            ' follows.
                            state.Groups(state.CurrentIndex).LastIndex = state.LastIndex
                        End If
                        FocusControl(state.Groups(state.CurrentIndex).ObjectIndex, panelObjects, panel)
                        ' LastIndex must point at this group before the highlight, so the next
                        ' move restores the right object.
                        state.LastIndex = state.CurrentIndex
                        ' Passing the state's saved-colour fields as the ByRef old-colour
                        ' arguments stores this object's original colours for the next restore.
                        SetControlHighlight(state.Groups(state.CurrentIndex).ObjectIndex, state.HighlightColor, state.SavedBackColor, state.HighlightColor, state.SavedLabelColor, panelObjects, panel)
                    Else
                        advance = 1
                    End If
                Case 2 'ENABLE
                    advance = 1
                ' A STOP SIGN group jumps to the first ENABLE group naming the same object and
                ' continues from the group after it. Example: STOP SIGN 7 at group 3 and ENABLE 7
                ' at group 9 resume at group 10. With no match, the walk stops at the STOP SIGN
                ' group.
                Case 3
                    For groupIndex = 1 To state.StatementCount
                        If state.Groups(groupIndex).CommandType = 2 Then
                            If state.Groups(groupIndex).ObjectIndex = state.Groups(state.CurrentIndex).ObjectIndex Then
                                state.CurrentIndex = groupIndex
                                advance = 1
                                Exit For
                            End If
                        End If
                    Next
                Case 4
                    ' An IF group records LastIndex in every mode, then halts the walk, since
                    ' advance stays 0.
                    state.Groups(state.CurrentIndex).LastIndex = state.LastIndex
                    state.Halted = 1
                Case 11
                    ' EvaluateConditions reads the conditions of the group at state.CurrentIndex,
                    ' which is this type 11 group.
                    EvaluateConditions(result, panelObjects, state)
                    If result = 0 Then
                        advance = 1
                    ElseIf panelObjects(state.Groups(state.CurrentIndex).ObjectIndex).Enabled = 1 Then
                        SetControlHighlight(state.Groups(state.LastIndex).ObjectIndex, state.SavedBackColor, savedColor, state.SavedLabelColor, savedColor, panelObjects, panel)
                        If mode = 1 Then
                            state.Groups(state.CurrentIndex).LastIndex = state.LastIndex
                        End If
                        FocusControl(state.Groups(state.CurrentIndex).ObjectIndex, panelObjects, panel)
                        state.LastIndex = state.CurrentIndex
                        SetControlHighlight(state.Groups(state.CurrentIndex).ObjectIndex, state.HighlightColor, state.SavedBackColor, state.HighlightColor, state.SavedLabelColor, panelObjects, panel)
                    Else
                        advance = 1
                    End If
                ' A met type 13 group jumps to the matching ENABLE group, as STOP SIGN does. An
                ' unmet one is skipped. A met one with no matching ENABLE group stops the walk
                ' here.
                Case 13 'IF
                    EvaluateConditions(result, panelObjects, state)
                    If result = 0 Then
                        advance = 1
                    Else
                        For groupIndex = 1 To state.StatementCount
                            If state.Groups(groupIndex).CommandType = 2 Then
                                If state.Groups(groupIndex).ObjectIndex = state.Groups(state.CurrentIndex).ObjectIndex Then
                                    state.CurrentIndex = groupIndex
                                    advance = 1
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                ' An unmet type 14 group is skipped, and a met one halts the walk.
                Case 14
                    EvaluateConditions(result, panelObjects, state)
                    If result = 0 Then
                        advance = 1
                    Else
                        state.Halted = 1
                    End If
            End Select
        Loop Until advance <> 1 Or state.CurrentIndex >= state.StatementCount
    End Sub


    ''' <summary>
    ''' Sets the back colour of the object's label and control and hands the previous colours back
    ''' through the ByRef old-colour arguments. Errors are skipped statement by statement.
    ''' </summary>
    Public Sub SetControlHighlight(ByRef index As Integer, ByRef newBackColor As Color, ByRef oldBackColor As Color, ByRef newLabelColor As Color, ByRef oldLabelColor As Color, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As PanelFrm)
        'Change the backcolor of a panel object & its label to a specified color .. typically either normal EnterColor color or an error color
        On Error Resume Next 'incase there was some mismatch of intended element vs. other in the InThePanel array

        With panel
            ' Index 0 or an empty colour changes nothing. Example: on the first move
            ' SavedBackColor is still empty, so the restore call from RunProcedure does nothing.
            If index > 0 And newBackColor <> Nothing Then
                ' The label is recoloured before the control. Its prior colour is returned through
                ' oldLabelColor even when the control itself is not recoloured.
                If .Label1(index) IsNot Nothing Then
                    oldLabelColor = .Label1(index).BackColor
                    .Label1(index).BackColor = newLabelColor
                End If
                ' The object's Type picks which control array holds it. Types with an empty case
                ' (101, 6, 27, 17, 22, 24 and 97) and unlisted types get only their label
                ' recoloured.
                Select Case panelObjects(index).Type
                    Case 0, 30, 99
                        oldBackColor = .Textbox1(index).BackColor
                        .Textbox1(index).BackColor = newBackColor
                    Case 102
                        oldBackColor = .CheckedListbox1(index).BackColor
                        .CheckedListbox1(index).BackColor = newBackColor
                    Case 1, 42, 100
                        oldBackColor = .Combobox1(index).BackColor
                        .Combobox1(index).BackColor = newBackColor
                    Case 2, 29
                        oldBackColor = .Checkbox1(index).BackColor
                        .Checkbox1(index).BackColor = newBackColor
                    Case 25
                        oldBackColor = .RadioButton1(index).BackColor
                        .RadioButton1(index).BackColor = newBackColor
                    Case 3, 32, 33
                        oldBackColor = .Textbox1(index).BackColor
                        .Textbox1(index).BackColor = newBackColor
                    Case 101
                    Case 4, 43, 44, 45
                        oldBackColor = .Combobox1(index).BackColor
                        .Combobox1(index).BackColor = newBackColor
                    Case 5, 13, 31, 49
                        oldBackColor = .Textbox1(index).BackColor  'date
                        .Textbox1(index).BackColor = newBackColor
                    Case 6, 27
                    Case 7
                        oldBackColor = .Textbox1(index).BackColor
                        .Textbox1(index).BackColor = newBackColor
                    Case 8, 9, 10, 11, 12
                        oldBackColor = .Textbox1(index).BackColor  'phone, etc
                        .Textbox1(index).BackColor = newBackColor
                    Case 14, 21
                        oldBackColor = .Checkbox1(index).BackColor
                        .Checkbox1(index).BackColor = newBackColor
                    Case 15
                        oldBackColor = .Textbox1(index).BackColor
                        .Textbox1(index).BackColor = newBackColor
                    Case 16
                        oldBackColor = .Picturebox1(index).BackColor
                        .Picturebox1(index).BackColor = newBackColor
                    Case 17
                    Case 18 'blob
                        oldBackColor = .Picturebox1(index).BackColor
                        .Picturebox1(index).BackColor = newBackColor
                    Case 19
                        oldBackColor = .Picturebox1(index).BackColor
                        .Picturebox1(index).BackColor = newBackColor
                    Case 20
                        oldBackColor = .Picturebox1(index).BackColor
                        .Picturebox1(index).BackColor = newBackColor
                    Case 22
                    Case 23
                        oldBackColor = .Picturebox1(index).BackColor
                        .Picturebox1(index).BackColor = newBackColor
                    Case 24, 97
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Brings the object's tab to the front when needed, then gives focus to the control chosen by
    ''' the object's Type.
    ''' </summary>
    Public Sub FocusControl(ByRef index As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As PanelFrm)

        'Set the focus of an object. When needed .. it may be on another tab of the panel
        With panel
            ' Page counts from 0 while the tab index compared here is offset by one. Example: an
            ' object on Page 2 while ActiveTabIndex is 1 triggers a simulated left click on
            ' TabButton1(3).
            If panelObjects(index).Page <> (.ActiveTabIndex - 1) Then
                .TabButton_MouseDown(.TabButton1(panelObjects(index).Page + 1), New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            End If
            ' The Focus results are ignored. Types with an empty case and unlisted types, such as
            ' 49, get no focus even though SetControlHighlight may colour them.
            Select Case panelObjects(index).Type
                Case 0, 30, 99
                    Dim b As Boolean = .Textbox1(index).Focus()
                Case 102
                    Dim b As Boolean = .CheckedListbox1(index).Focus()
                Case 1, 42, 100
                    Dim b As Boolean = .Combobox1(index).Focus()
                Case 2, 29
                    Dim b As Boolean = .Checkbox1(index).Focus()
                Case 25
                    Dim b As Boolean = .RadioButton1(index).Focus()
                Case 3, 32, 33
                    Dim b As Boolean = .Textbox1(index).Focus()
                Case 101
                    Dim b As Boolean = .Spreadsheet(index).Focus()
                Case 4, 43, 44, 45
                    Dim b As Boolean = .Combobox1(index).Focus()
                Case 5, 13, 31
                    Dim b As Boolean = .Textbox1(index).Focus()
                Case 6, 27
                Case 7
                    Dim b As Boolean = .Textbox1(index).Focus()
                Case 8, 9, 10, 11, 12
                    Dim b As Boolean = .Textbox1(index).Focus()
                Case 14, 21
                    Dim b As Boolean = .Checkbox1(index).Focus()
                Case 15
                    Dim b As Boolean = .Picturebox1(index).Focus()
                Case 16
                    Dim b As Boolean = .Picturebox1(index).Focus()
                Case 17
                Case 18 'blob
                    Dim b As Boolean = .Picturebox1(index).Focus()
                Case 19
                    Dim b As Boolean = .Picturebox1(index).Focus()
                Case 20
                    Dim b As Boolean = .Picturebox1(index).Focus()
                Case 22
                Case 23
                    Dim b As Boolean = .Picturebox1(index).Focus()
            End Select
        End With
    End Sub
End Module
End Namespace
