' Converts between a FilterType of conditions and the text filters stored for each variable on the
' active sheet. ParseFilterText and ParseFilterClause split free-form filter text into conditions.
' When the text cannot be split, the fallback is one list condition that holds the raw text.
' BuildFilterStrings goes the other way: it rewrites every per-variable Filter (setting key Nine)
' and the single AdvancedFilter (key Ten) from the conditions. RestoreFilter merges one variable's
' stored filter back into an existing FilterType, or rebuilds its list conditions from the stored
' advanced filter, and then hands the result to BuildStatement.
Namespace Reporting
Partial Module FilterEvaluator

    ''' <summary>
    ''' ModeNum is the variable index read under SettingKey.Minus1, and Remove selects between
    ''' merging that variable's filter and rebuilding list conditions. SearchMode is updated in
    ''' place.
    ''' </summary>
    Sub RestoreFilter(ByVal ModeNum As Integer, ByRef SearchMode As AppEnums.FilterType, ByVal Remove As Boolean)
        'Search the variables for the given name and add an "AND/OR" condition
        Dim VarInfo As AppEnums.VarInfoType = Nothing
        Dim NumConditions As Integer, Cnt As Integer, MCnt As Integer
        Dim NewSearchMode As AppEnums.FilterType = Nothing
        Dim TempStr() As String
        Dim X As Integer, QCnt As Integer

        ' While the active form's FilterState.NoUpdate is set, the form is only refreshed and
        ' SearchMode is returned untouched; BuildStatement is not called.
        If AppHost.ActiveDataFactory.GetActiveForm().FilterState.NoUpdate = True Then
            AppHost.ActiveDataFactory.GetActiveForm().RefreshFilter()
            Exit Sub
        End If

        ' NewSearchMode inherits only the combine type. Its conditions come either from parsing
        ' the variable's stored filter or from copies of SearchMode's non-list conditions.
        NewSearchMode.ConditionCombineType = SearchMode.ConditionCombineType

        AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.IsUpdatePending = True

        If Remove = False Then
            'Get the variable information
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ModeNum, VarInfo)

            'Process the filter based on the search mode
            '=====================================================================================
            ParseVariableFilter(VarInfo.Filter, VarInfo.Name, NewSearchMode)

            'First eliminate names contained in the search string
            '=====================================================================================
            NumConditions = SearchMode.NumConditions
            ' Cnt walks SearchMode separately from MCnt, because removals shift later conditions
            ' down. The loop still runs once per original condition. Example: conditions A,B,A and
            ' a template with one condition for A. The first A is overwritten, B is skipped, and
            ' the second A is removed.
            For MCnt = 1 To NumConditions
                Cnt = Cnt + 1 'Cnt indexes the search mode
                ' Names are matched case-insensitively.
                If UCase(SearchMode.Conditions(Cnt).VarName) = UCase(VarInfo.Name) Then
                    'Now find the equivalent name in the Template
                    QCnt = QCnt + 1
                    ' The i-th matching condition in SearchMode is paired with the i-th condition
                    ' parsed from the template. Matches beyond the template's count are deleted.
                    If QCnt <= NewSearchMode.NumConditions Then
                        'Now overwrite the condition in the current search mode with the equivalent
                        'condition in the Template
                        If NewSearchMode.Conditions(QCnt).ConditionType = AppEnums.ConditionKind.Equals Then
                            'If this is a list condition
                            SearchMode.Conditions(Cnt).ConditionType = AppEnums.ConditionKind.Equals
                            ' Only the list or range fields are copied, so the existing condition
                            ' keeps its own VarName and completion flag.
                            SearchMode.Conditions(Cnt).ListLogic = NewSearchMode.Conditions(QCnt).ListLogic
                            SearchMode.Conditions(Cnt).ListValues = NewSearchMode.Conditions(QCnt).ListValues
                        Else
                            'Otherwise this is a range condition
                            SearchMode.Conditions(Cnt).ConditionType = AppEnums.ConditionKind.Range
                            SearchMode.Conditions(Cnt).RangeLogic1 = NewSearchMode.Conditions(QCnt).RangeLogic1
                            SearchMode.Conditions(Cnt).RangeLogic2 = NewSearchMode.Conditions(QCnt).RangeLogic2
                            SearchMode.Conditions(Cnt).RangeValue1 = NewSearchMode.Conditions(QCnt).RangeValue1
                            SearchMode.Conditions(Cnt).RangeValue2 = NewSearchMode.Conditions(QCnt).RangeValue2
                            SearchMode.Conditions(Cnt).RangeCombineType = NewSearchMode.Conditions(QCnt).RangeCombineType
                        End If
                        SearchMode.Conditions(Cnt).ConditionString = NewSearchMode.Conditions(QCnt).ConditionString
                    Else
                        'Since there are no more conditions associated with the template, we can remove
                        'the condition
                        For X = Cnt To SearchMode.NumConditions - 1
                            ' Conditions after Cnt are shifted down one slot as clones, which
                            ' overwrites the removed one.
                            SearchMode.Conditions(X) = SearchMode.Conditions(X + 1).Clone
                        Next X
                        SearchMode.NumConditions = SearchMode.NumConditions - 1
                        ' Cnt steps back so the condition that just moved into this slot is
                        ' examined on the next pass.
                        Cnt = Cnt - 1
                        ' Shrinks the array to match the reduced count.
                        ReDim Preserve SearchMode.Conditions(SearchMode.NumConditions)
                    End If
                End If
            Next MCnt

            'Add the new names (if necessary)
            '=====================================================================================
            If QCnt < NewSearchMode.NumConditions Then
                ' Template conditions left unpaired after the merge are appended at the end of
                ' SearchMode.
                For X = QCnt + 1 To NewSearchMode.NumConditions
                    'Just add conditions from here to end of New Search
                    Call AddCondition(SearchMode, AppEnums.ConditionKind.Equals, "")
                    ' AddCondition creates the slot, and the clone then replaces its contents
                    ' completely.
                    SearchMode.Conditions(SearchMode.NumConditions) = NewSearchMode.Conditions(X).Clone
                Next X
            End If

        Else
            'Otherwise, if remove
            'Search the variables for the given name and remove the condition if necessary
            '=====================================================================================
            ReDim TempStr(0)
            'Get the current Advanced String
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Ten, 1, VarInfo)
            ' QCnt is reused here as the number of pieces of the stored advanced filter, split on
            ' Values.SecondaryText into TempStr.
            QCnt = SeriesModule.SplitByAnyChar(Trim(VarInfo.AdvancedFilter), Values.SecondaryText, TempStr)
            ' If the advanced filter yields no pieces, SearchMode is left as it was before
            ' BuildStatement.
            If QCnt >= 1 Then
                For MCnt = 1 To SearchMode.NumConditions
                    ' Non-list conditions are kept in order. Every list condition is dropped and
                    ' rebuilt below from the stored text.
                    If SearchMode.Conditions(MCnt).ConditionType <> AppEnums.ConditionKind.List Then
                        Call AddCondition(NewSearchMode, AppEnums.ConditionKind.Equals, "")
                        NewSearchMode.Conditions(NewSearchMode.NumConditions) = SearchMode.Conditions(MCnt).Clone
                    End If
                Next MCnt
                ' SearchMode is replaced wholesale, so it now holds the kept conditions plus the
                ' original combine type.
                SearchMode = NewSearchMode.Clone
                For MCnt = 1 To QCnt
                    ' Empty pieces, for example from two separators in a row, create no condition.
                    If TempStr(MCnt) <> "" Then
                        Call AddCondition(SearchMode, AppEnums.ConditionKind.List, "")
                        SearchMode.Conditions(SearchMode.NumConditions).AdvancedString = TempStr(MCnt)
                        SearchMode.Conditions(SearchMode.NumConditions).ConditionString = BuildConditionText(SearchMode.Conditions(SearchMode.NumConditions), AppEnums.EncodingChoice.Unicode)
                        ' A condition counts as complete only when BuildConditionText produced
                        ' non-empty text for it.
                        If SearchMode.Conditions(SearchMode.NumConditions).ConditionString = "" Then
                            SearchMode.Conditions(SearchMode.NumConditions).ConditionComplete = False
                        Else
                            SearchMode.Conditions(SearchMode.NumConditions).ConditionComplete = True
                        End If
                    End If
                Next MCnt
            End If

        End If

        'Now re-generate the search string and the advanced filter
        '======================================================
        BuildStatement(SearchMode)

    End Sub

    ''' <summary>
    ''' Clears every stored variable filter and the advanced filter, then writes them back from
    ''' SearchMode. Complete non-list conditions are grouped by variable into that variable's
    ''' Filter. Complete list conditions are joined into the single AdvancedFilter.
    ''' </summary>
    Sub BuildFilterStrings(ByVal SearchMode As AppEnums.FilterType)
        Dim Variables() As String, VarCnt As Integer
        Dim Cnt As Integer, Cnt2 As Integer, Found As Boolean
        Dim Condition As Integer

        Dim VarInfo As AppEnums.VarInfoType = Nothing

        'Set NoUpdate to True so that changing filters will not trigger an immediate update
        '====================================================================================
        AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.NoUpdate = True

        'Remove the basic filters
        '===================================================================================
        For Cnt = 1 To GlobalSettings.FirstRowIndex
            ' Only variables that currently have a filter are written back, which avoids needless
            ' writes.
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Nine, Cnt, VarInfo)

            If VarInfo.Filter <> "" Then
                VarInfo.Filter = ""

                ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Nine, Cnt, VarInfo)
            End If
        Next Cnt

        'Remove the advanced filter
        '==================================================================================
        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Ten, 1, VarInfo)
        If VarInfo.AdvancedFilter <> "" Then
            VarInfo.AdvancedFilter = ""
            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Ten, 1, VarInfo)

        End If

        '======================================================================================
        'Go through basic filters and build a list of the variables
        '======================================================================================
        ReDim Variables(SearchMode.NumConditions)
        ' Collects each distinct variable name among complete non-list conditions. The array is
        ' sized to NumConditions first, because there can be no more names than conditions.
        For Cnt = 1 To SearchMode.NumConditions
            If SearchMode.Conditions(Cnt).ConditionType <> AppEnums.ConditionKind.List Then
                If SearchMode.Conditions(Cnt).ConditionComplete = True Then
                    Found = False
                    For Cnt2 = 1 To VarCnt
                        If SearchMode.Conditions(Cnt).VarName = Variables(Cnt2) Then
                            Found = True
                            Exit For
                        End If
                    Next Cnt2
                    If Found = False Then
                        VarCnt = VarCnt + 1
                        Variables(VarCnt) = SearchMode.Conditions(Cnt).VarName
                    End If
                End If
            End If
        Next Cnt

        ' Trims the array to the names actually found.
        ReDim Preserve Variables(VarCnt)
        '======================================================================================
        'Now go through each Variable string and add all the conditions just for this variables
        '======================================================================================
        For Cnt = 1 To VarCnt
            ' VarInfo is reused across variables, so its Filter must start empty for each one.
            VarInfo.Filter = ""
            Variables(Cnt) = UCase(Variables(Cnt))
            ' Finds the row index whose RowNames entry equals the uppercased name. Condition is
            ' only assigned on a match.
            For Cnt2 = 1 To GlobalSettings.FirstRowIndex
                If Variables(Cnt) = GlobalSettings.RowNames(Cnt2) Then
                    Condition = Cnt2
                    Exit For
                End If
            Next Cnt2

            For Cnt2 = 1 To SearchMode.NumConditions
                If SearchMode.Conditions(Cnt2).ConditionType <> AppEnums.ConditionKind.List Then
                    If SearchMode.Conditions(Cnt2).ConditionComplete = True Then
                        ' Both sides are uppercased here, so conditions match their variable
                        ' regardless of case.
                        If Variables(Cnt) = UCase(SearchMode.Conditions(Cnt2).VarName) Then
                            'Now get the advanced condition string for this variable
                            VarInfo.Filter = VarInfo.Filter & BuildConditionText(SearchMode.Conditions(Cnt2), AppEnums.EncodingChoice.Utf8) & Values.SecondaryText
                        End If
                    End If
                End If
            Next Cnt2
            ' Each clause was followed by a separator. Example: "t1" & sep & "t2" & sep loses its
            ' final sep.
            If Right(VarInfo.Filter, 1) = Values.SecondaryText Then
                VarInfo.Filter = Left(VarInfo.Filter, Len(VarInfo.Filter) - 1)
            End If
            ' The combined text is written to the row found above under key Nine.
            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Nine, Condition, VarInfo)

        Next Cnt

        '==========================================================================================
        'Now Build the advanced filter
        '==========================================================================================
        For Cnt = 1 To SearchMode.NumConditions
            If SearchMode.Conditions(Cnt).ConditionType = AppEnums.ConditionKind.List Then
                If SearchMode.Conditions(Cnt).ConditionComplete = True Then
                    ' AdvancedFilter starts empty here, because it was read under key Ten and
                    ' cleared above before any list text is added.
                    VarInfo.AdvancedFilter = VarInfo.AdvancedFilter & BuildConditionText(SearchMode.Conditions(Cnt), AppEnums.EncodingChoice.Utf8) & Values.SecondaryText
                End If
            End If
        Next Cnt

        ' Nothing is written, and the filter grid is not switched on, when there are no complete
        ' list conditions.
        If VarInfo.AdvancedFilter <> "" Then
            If Right(VarInfo.AdvancedFilter, 1) = Values.SecondaryText Then
                VarInfo.AdvancedFilter = Left(VarInfo.AdvancedFilter, Len(VarInfo.AdvancedFilter) - 1)
            End If
            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Ten, 1, VarInfo)

            AppHost.ActiveDataFactory.GetActiveForm().SetFilterGrid(True)
        End If
        ' Re-enables updates only after all filter writes are done.
        AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.NoUpdate = False

    End Sub

    ''' <summary>
    ''' Resets NewSearchMode and rebuilds it from Filter, which may combine clauses with the two
    ''' joining tokens. If Filter trims to empty, NewSearchMode is only cleared and BuildStatement
    ''' is not called.
    ''' </summary>
    Sub ParseFilterText(ByVal Filter As String, ByRef NewSearchMode As AppEnums.FilterType)
        'This function parses a general search string and updates the Filter Structure
        '============================================================================
        Dim FilterParts() As String = Nothing
        Dim Tmp As String = Nothing

        Filter = Trim(Filter)

        Try
            'Need to clear the Search Mode String
            '========================================================================
            NewSearchMode = Nothing

            If Filter <> "" Then
                ' Keeps the trimmed text before normalization, so the fallback stores what the
                ' caller supplied.
                Tmp = Filter
                'Prepare Advanced String for filter
                Filter = NormalizeBrackets(Filter)
                Filter = ReplaceKeywords(Filter)

                ' The same two token replacements are repeated in ParseFilterClause, so both
                ' routines see the same delimiters.
                Filter = Replace(Filter, StringTable.ReadString(261249), StringTable.ReadString(37525), 1, -1, CompareMethod.Binary)
                Filter = Replace(Filter, StringTable.ReadString(388016), StringTable.ReadString(37224), 1, -1, CompareMethod.Binary)

                'Now make it so there are no double spaces because this will mess up
                'The way subsets are parsed.
                'This occurs in the case of a subset of a category for example
                Filter = StripDelimiters(Filter)

                ' The positions are only tested for presence. Mixing both joining tokens is not
                ' split here.
                Dim IndexOfAnd As Integer = InStr(Filter, StringTable.ReadString(1415534), CompareMethod.Binary)
                Dim IndexOfOr As Integer = InStr(Filter, StringTable.ReadString(493436), CompareMethod.Binary)
                ' Text that uses both tokens goes to the fallback as one list condition holding
                ' the whole original string.
                If IndexOfAnd <> 0 AndAlso IndexOfOr <> 0 Then
                    GoTo baseden
                Else
                    Dim NumFilters As Integer
                    ' The combine type is set according to which token was found. A filter with
                    ' neither token takes the second branch.
                    If IndexOfAnd <> 0 Then
                        NewSearchMode.ConditionCombineType = AppEnums.CombineType.[Or]

                        'Parse With And Token
                        NumFilters = SeriesModule.SplitByAnyChar(Filter, StringTable.ReadString(1415534), FilterParts)

                    Else
                        NewSearchMode.ConditionCombineType = AppEnums.CombineType.[And]

                        'Try Or Token
                        NumFilters = SeriesModule.SplitByAnyChar(Filter, StringTable.ReadString(493436), FilterParts)
                    End If
                    'So here we need to handle the "R" filter
                    If NumFilters = 2 Then
                        'In this case check to see if the two strings have the same variable
                        '=======================================================================
                        Dim TempStr(2) As String
                        Dim Sign(2) As AppEnums.RangeOperator
                        Dim VarNames(2) As String
                        Dim Cnt As Integer
                        ' Each part yields, through the second argument of ParseFilterClause, the
                        ' text before its operator. The sign and the remainder are also returned.
                        For Cnt = 1 To 2
                            ParseFilterClause(FilterParts(Cnt), TempStr(Cnt), Sign(Cnt), VarNames(Cnt))
                        Next Cnt

                        ' Two parts with the same leading text, compared case-insensitively, are
                        ' treated as two bounds on one variable.
                        If UCase(TempStr(1)) = UCase(TempStr(2)) Then
                            'If the variables are the same then make a single filter
                            NumFilters = 1
                            ' Both parts are wrapped in the same enclosing tokens used by the
                            ' replacements above. They are joined by a token chosen from the
                            ' combine type, so ParseVariableFilter receives them as a single
                            ' filter.
                            FilterParts(1) = StringTable.ReadString(37525) & FilterParts(1) & StringTable.ReadString(37224) & If(NewSearchMode.ConditionCombineType = AppEnums.CombineType.[And], StringTable.ReadString(393697), StringTable.ReadString(290955)) & StringTable.ReadString(37525) & FilterParts(2) & StringTable.ReadString(37224)
                            ReDim Preserve FilterParts(1)
                        End If
                    End If


                    ' Each part is parsed with no variable name supplied, so the name must come
                    ' from the part's own text.
                    For i As Integer = 1 To NumFilters
                        Call ParseVariableFilter(FilterParts(i), "", NewSearchMode)
                    Next i

                    'Update Filters in regular spreadsheet
                    Call BuildStatement(NewSearchMode)
                End If
            End If

        Catch ex As Exception
            ' Any exception during parsing also ends in the fallback, which discards partial
            ' results.
            GoTo baseden

        End Try
        ' Keeps the normal path from falling through into the fallback label.
        Exit Sub

' Fallback: a fresh FilterType with one list condition whose AdvancedString is the original
' trimmed text.
baseden:
        NewSearchMode = Nothing
        Call AddCondition(NewSearchMode, AppEnums.ConditionKind.List, "")
        NewSearchMode.Conditions(NewSearchMode.NumConditions).AdvancedString = Tmp
        NewSearchMode.Conditions(NewSearchMode.NumConditions).ConditionString = BuildConditionText(NewSearchMode.Conditions(NewSearchMode.NumConditions), AppEnums.EncodingChoice.Unicode)

        ' As in RestoreFilter, completion depends on whether BuildConditionText produced any text.
        If NewSearchMode.Conditions(NewSearchMode.NumConditions).ConditionString = "" Then
            NewSearchMode.Conditions(NewSearchMode.NumConditions).ConditionComplete = False
        Else
            NewSearchMode.Conditions(NewSearchMode.NumConditions).ConditionComplete = True

        End If
        ' The fallback also regenerates the statement, so callers see a filter in either case.
        BuildStatement(NewSearchMode)

    End Sub

    ''' <summary>
    ''' Splits one clause at its operator. The second argument receives the text before the operator
    ''' and the fourth the text after it. Sign reports which operator matched.
    ''' </summary>
    Sub ParseFilterClause(ByVal Filter As String, ByRef VarName As String, ByRef Sign As AppEnums.RangeOperator, ByRef AdvancedString As String)
        '=========================================================================================
        Dim TempStr2(0) As String
        Dim TempStr As String
        Dim StndVarName As String = StringTable.ReadString(534392) 'Standard Variable Name
        Dim NotEqualToSign As String, ContainsSign1 As String, ContainsSign2 As String
        Dim BetweenSign As String, GreaterThanSign1 As String, GreaterThanSign2 As String
        Dim Cnt As Integer
        Dim EqualToSign1 As String = StringTable.ReadString(1415537)
        Dim EqualToSign2 As String = StringTable.ReadString(1415542)

        'Initialize Variables
        '===========================================================================================
        NotEqualToSign = StringTable.ReadString(534395)
        ContainsSign1 = StringTable.ReadString(1415547)
        ContainsSign2 = StringTable.ReadString(1415552)
        BetweenSign = StringTable.ReadString(293506)
        GreaterThanSign1 = StringTable.ReadString(1415557)
        GreaterThanSign2 = StringTable.ReadString(1415562)

        ' Quoted text is transformed first, so operator tokens inside quotes are not meant to be
        ' found by the searches below.
        Filter = ProcDataHelpers.TransformQuotedText(Filter, "")
        Filter = Replace(Filter, StringTable.ReadString(261249), StringTable.ReadString(37525), 1, -1, CompareMethod.Binary)
        Filter = Replace(Filter, StringTable.ReadString(388016), StringTable.ReadString(37224), 1, -1, CompareMethod.Binary)

        ' Operators are tested in a fixed order and the first one present wins. A clause
        ' containing both an equals token and a contains token is therefore classed as EqualTo.
        If InStr(Filter, EqualToSign1, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.EqualTo
            TempStr = EqualToSign1
        ElseIf InStr(Filter, EqualToSign2, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.EqualTo
            TempStr = EqualToSign2
        ElseIf InStr(Filter, ContainsSign1, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.Contains
            TempStr = ContainsSign1
        ElseIf InStr(Filter, ContainsSign2, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.Contains
            TempStr = ContainsSign2
        ElseIf InStr(Filter, GreaterThanSign1, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.GreaterThan
            TempStr = GreaterThanSign1
        ElseIf InStr(Filter, GreaterThanSign2, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.GreaterThan
            TempStr = GreaterThanSign2
        ElseIf InStr(Filter, NotEqualToSign, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.NotEqualTo
            TempStr = NotEqualToSign
        ElseIf InStr(Filter, BetweenSign, CompareMethod.Binary) <> 0 Then
            Sign = AppEnums.RangeOperator.Between
            TempStr = BetweenSign
        Else
            ' With no operator found, Sign defaults to LessThan, and TempStr is the marker itself,
            ' so the replacement below changes nothing.
            Sign = AppEnums.RangeOperator.LessThan
            TempStr = StndVarName
        End If


        ' The matched operator is replaced by the marker StndVarName, so a single split separates
        ' the two sides.
        Filter = Replace(Filter, TempStr, StndVarName, 1, -1, CompareMethod.Binary)
        ' The split results are read from index 1.
        Cnt = SeriesModule.SplitByAnyChar(Filter, StndVarName, TempStr2)
        ' With zero parts both outputs are left as the caller passed them. With one part only the
        ' fourth argument is set. With more, the first two parts are used and any later ones are
        ' ignored.
        If Cnt = 0 Then
            'Invalid Variable Name
        ElseIf Cnt = 1 Then
            'No Variable Name
            AdvancedString = TempStr2(1)
        Else
            'Valid variable name
            VarName = TempStr2(1)
            AdvancedString = TempStr2(2)
        End If
    End Sub

End Module
End Namespace
