' Turns a user filter string into filter conditions appended to FilterData, and normalizes free
' search text into single-separated terms. ParseVariableFilter splits the filter into top-level
' expressions and rewrites each one. It splits each on one of two separator strings and parses
' every clause through ParseFilterClause, then classifies the expression as Range, Equals or List.
' A second pass appends one condition per nonempty expression through AddCondition and fills it
' in, then renders its text with BuildConditionText. NormalizeSearchText works independently: it
' rewrites separators, collapses runs of them outside quoted sections and trims trailing
' PrimaryText.
Namespace Reporting
Partial Module FilterEvaluator

    ''' <summary>
    ''' All working arrays are used from index 1 and index 0 stays unused. FilterValues, VarNames
    ''' and AdvancedStrings are indexed by Count, which grows only for nonempty expressions, so the
    ''' second loop sees them packed from 1 to Count.
    ''' </summary>
    Public Sub ParseVariableFilter(ByVal FilterString As String, ByVal AdvancedString As String, ByRef FilterData As AppEnums.FilterType)
        Dim Expression(), Expression2() As String ' The expressions
        ReDim Expression(0), Expression2(0)
        Dim NumExpressions As Integer ' The Number of Expressions
        Dim NumRanges As Integer
        Dim FilterValues() As AppEnums.ListFilter
        Dim VarNames(), AdvancedStrings() As String
        Dim AdvancedVarName(2) As String
        ReDim VarNames(0), AdvancedStrings(0)
        ReDim FilterValues(0)
        Dim FilterString2 As String = Trim(FilterString)
        ' SplitTopLevelItems fills Expression from index 1 and returns how many items it found, so
        ' the per-expression arrays are sized to hold indexes up to NumExpressions.
        NumExpressions = SplitTopLevelItems(FilterString2, Expression)
        ReDim FilterValues(NumExpressions)
        ReDim VarNames(NumExpressions)
        ReDim AdvancedStrings(NumExpressions)
        Dim Count As Integer = 0
        For I As Integer = 1 To NumExpressions
            If Expression(I) <> "" Then
                ' Bracket normalization, keyword replacement and the two fixed substitutions all
                ' run before StripDelimiters, so the separator tests below see the fully rewritten
                ' text.
                FilterString2 = NormalizeBrackets(Expression(I))
                FilterString2 = ReplaceKeywords(FilterString2)
                FilterString2 = Replace(FilterString2, StringTable.ReadString(261249), StringTable.ReadString(37525))
                FilterString2 = Replace(FilterString2, StringTable.ReadString(388016), StringTable.ReadString(37224))
                FilterString2 = StripDelimiters(FilterString2)
                Count = Count + 1
                Dim Test1 As Integer = InStr(FilterString2, StringTable.ReadString(1415534))
                Dim Test2 As Integer = InStr(FilterString2, StringTable.ReadString(493436))
                ' Both separators present gives NumRanges 100, which forces the List branch below.
                ' Only one present sets Or or And and splits on it. Neither present makes a single
                ' Custom clause.
                If Test1 <> 0 Then
                    If Test2 <> 0 Then
                        NumRanges = 100
                    Else
                        FilterValues(Count).Combine = AppEnums.CombineType.[Or]
                        NumRanges = SeriesModule.SplitByAnyChar(FilterString2, StringTable.ReadString(1415534), Expression2)
                    End If
                Else
                    If Test2 <> 0 Then
                        FilterValues(Count).Combine = AppEnums.CombineType.[And]
                        NumRanges = SeriesModule.SplitByAnyChar(FilterString2, StringTable.ReadString(493436), Expression2)
                    Else
                        FilterValues(Count).Combine = AppEnums.CombineType.Custom
                        NumRanges = 1
                        ReDim Expression2(1)
                        Expression2(1) = FilterString2
                    End If
                End If
                ' Only one or two clauses become a structured condition; for example, three
                ' clauses split on the first separator give NumRanges 3 and the raw expression is
                ' kept as a List.
                If NumRanges <= 2 Then
                    FilterValues(Count).ItemCount = NumRanges
                    ' Both slots are always sized to two so the output loop can read Operators(2)
                    ' and Values5(2) even when only one clause was parsed; the defaults here stay
                    ' in slot 2 in that case.
                    ReDim FilterValues(Count).Values5(2)
                    ReDim FilterValues(Count).Operators(2)
                    FilterValues(Count).Values5(1) = ""
                    FilterValues(Count).Values5(2) = ""
                    FilterValues(Count).Operators(1) = AppEnums.RangeOperator.NotEqualTo
                    FilterValues(Count).Operators(2) = AppEnums.RangeOperator.GreaterThan
                    ' ReDim without Preserve clears the names from the previous expression; with
                    ' one clause only AdvancedVarName(1) exists, which is why the comparison
                    ' further down is guarded by NumRanges > 1.
                    ReDim AdvancedVarName(NumRanges)
                    For J As Integer = 1 To NumRanges
                        ParseFilterClause(Expression2(J), AdvancedVarName(J), FilterValues(Count).Operators(J), FilterValues(Count).Values5(J))
                        ' Kind belongs to the whole expression, so each clause overwrites it and
                        ' the last clause's classification wins. Continue For skips the value
                        ' checks whenever the operator alone implies a range.
                        Select Case FilterValues(Count).Operators(J)
                            Case AppEnums.RangeOperator.Between, AppEnums.RangeOperator.GreaterThan, AppEnums.RangeOperator.NotEqualTo, AppEnums.RangeOperator.Contains
                                FilterValues(Count).Kind = AppEnums.ConditionKind.Range
                                Continue For
                        End Select
                        ' Numeric or date values are exact matches.
                        If IsNumeric(FilterValues(Count).Values5(J)) Then
                            FilterValues(Count).Kind = AppEnums.ConditionKind.Equals
                        ElseIf ProcDataHelpers.IsDateValue(FilterValues(Count).Values5(J)) Then
                            FilterValues(Count).Kind = AppEnums.ConditionKind.Equals
                        Else
                            If Len(FilterValues(Count).Values5(J)) > 0 Then
                                ' A value containing string 293509 counts as a range unless it is
                                ' the lone Custom clause, in which case it is still an exact
                                ' match.
                                If InStr(FilterValues(Count).Values5(J), StringTable.ReadString(293509)) <> 0 Then
                                    If FilterValues(Count).Combine = AppEnums.CombineType.Custom Then
                                        FilterValues(Count).Kind = AppEnums.ConditionKind.Equals
                                    Else
                                        FilterValues(Count).Kind = AppEnums.ConditionKind.Range
                                    End If
                                ElseIf Left(FilterValues(Count).Values5(J), 1) = StringTable.ReadString(388185) And Right(FilterValues(Count).Values5(J), 1) = StringTable.ReadString(388185) Then
                                    FilterValues(Count).Kind = AppEnums.ConditionKind.Equals
                                ElseIf UCase(Trim(FilterValues(Count).Values5(J))) = StringTable.ReadString(397736) Then
                                    FilterValues(Count).Kind = AppEnums.ConditionKind.Equals
                                Else
                                    FilterValues(Count).Kind = AppEnums.ConditionKind.Range
                                End If
                            Else
                                FilterValues(Count).Kind = AppEnums.ConditionKind.Equals
                            End If
                        End If
                    Next
                    ' Without a caller-supplied name, the variable comes from the first clause; if
                    ' the parse found none, the whole expression is kept raw as a List.
                    If AdvancedString = "" Then
                        VarNames(Count) = AdvancedVarName(1)
                        If VarNames(Count) = "" Then
                            FilterValues(Count).Kind = AppEnums.ConditionKind.List
                            AdvancedStrings(Count) = Expression(I)
                        End If
                    Else
                        VarNames(Count) = AdvancedString
                    End If
                    ' Two clauses naming different variables, compared trimmed and
                    ' case-insensitively, cannot form one range, so the raw expression is kept
                    ' instead.
                    If NumRanges > 1 Then
                        If UCase(Trim(AdvancedVarName(1))) <> UCase(Trim(AdvancedVarName(2))) Then
                            FilterValues(Count).Kind = AppEnums.ConditionKind.List
                            AdvancedStrings(Count) = Expression(I)
                        End If
                    End If
                Else       ' 2 <
                    FilterValues(Count).Kind = AppEnums.ConditionKind.List
                    AdvancedStrings(Count) = Expression(I)
                End If
            End If
        Next
        ' AddCondition appends a placeholder condition, and the one at index NumConditions is then
        ' overwritten according to the kind decided above.
        For I As Integer = 1 To Count
            AddCondition(FilterData, AppEnums.ConditionKind.Equals, "")
            If FilterValues(I).Kind = AppEnums.ConditionKind.Range Then
                With FilterData.Conditions(FilterData.NumConditions)
                    .ConditionType = FilterValues(I).Kind
                    .RangeLogic1 = FilterValues(I).Operators(1)
                    .RangeLogic2 = FilterValues(I).Operators(2)
                    If Len(FilterValues(I).Values5(1)) > 0 Then
                        ' Occurrences of string 293509 are replaced with Values.PrimaryText; an
                        ' empty value leaves RangeValue1 as it was after AddCondition.
                        .RangeValue1 = Replace(FilterValues(I).Values5(1), StringTable.ReadString(293509), Values.PrimaryText)
                    End If
                    If Len(FilterValues(I).Values5(2)) > 0 Then
                        .RangeValue2 = Replace(FilterValues(I).Values5(2), StringTable.ReadString(293509), Values.PrimaryText)
                    End If
                    ' The single-clause Custom case and any other combine value map to Custom.
                    If FilterValues(I).Combine = AppEnums.CombineType.[And] Then
                        .RangeCombineType = AppEnums.CombineType.[And]
                    ElseIf FilterValues(I).Combine = AppEnums.CombineType.[Or] Then
                        .RangeCombineType = AppEnums.CombineType.[Or]
                    Else
                        .RangeCombineType = AppEnums.CombineType.Custom
                    End If
                    .VarName = VarNames(I)
                End With
            ElseIf FilterValues(I).Kind = AppEnums.ConditionKind.Equals Then
                With FilterData.Conditions(FilterData.NumConditions)
                    .ConditionType = FilterValues(I).Kind
                    ' An exact match uses only the first slot; a second clause is ignored here.
                    .ListLogic = FilterValues(I).Operators(1)
                    .ListValues = FilterValues(I).Values5(1)
                    .VarName = VarNames(I)
                End With
            ElseIf FilterValues(I).Kind = AppEnums.ConditionKind.List Then
                With FilterData.Conditions(FilterData.NumConditions)
                    .ConditionType = FilterValues(I).Kind
                    .AdvancedString = AdvancedStrings(I)
                End With
            End If
            ' Every appended condition, whatever its kind, is marked complete, and its display
            ' text is rebuilt from the fields just set.
            With FilterData.Conditions(FilterData.NumConditions)
                .ConditionComplete = True
                .ConditionString = BuildConditionText(FilterData.Conditions(FilterData.NumConditions), AppEnums.EncodingChoice.Unicode)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Normalizes search text so terms are joined by a single Values.PrimaryText, while the
    ''' contents of quoted sections are kept intact.
    ''' </summary>
    Public Function NormalizeSearchText(ByVal FormulaStr As String) As String
        Dim Temp As String = ""
        Dim CharLen As Integer = Len(FormulaStr)
        Dim Term() As String
        ReDim Term(0)
        ' Both alternative separators are mapped onto string 388016 first, so the later split
        ' needs only one separator.
        FormulaStr = Replace(FormulaStr, StringTable.ReadString(199251), StringTable.ReadString(388016))
        FormulaStr = Replace(FormulaStr, StringTable.ReadString(1415790), StringTable.ReadString(388016))

        ' Each pass removes a PrimaryText that directly precedes a separator; the loop repeats
        ' because Replace does not rescan its own output.
        While InStr(FormulaStr, Values.PrimaryText & StringTable.ReadString(388016)) <> 0
            FormulaStr = Replace(FormulaStr, Values.PrimaryText & StringTable.ReadString(388016), StringTable.ReadString(388016))
        End While
        While InStr(FormulaStr, StringTable.ReadString(533311)) <> 0
            FormulaStr = Replace(FormulaStr, StringTable.ReadString(533311), StringTable.ReadString(388016))
        End While
        ' Terms come back from index 1; empty terms are skipped below.
        Dim NumTerms As Integer = SeriesModule.SplitByAnyChar(FormulaStr, StringTable.ReadString(388016), Term)
        If NumTerms > 0 Then
            For J As Integer = 1 To NumTerms
                CharLen = Len(Term(J))
                If CharLen > 0 Then
                    Dim CharStr As String
                    Dim EndOccur As Boolean
                    Dim InQuotes As Boolean
                    Dim HadText As Boolean
                    Dim Occurance As Integer
                    ' These locals are declared without initializers inside the loop, so VB keeps
                    ' their values across iterations and terms; quote state can therefore continue
                    ' into the next term.
                    For I As Integer = 1 To CharLen
                        CharStr = Mid(Term(J), I, 1)
                        ' Quote counting: an opening quote sets Occurance to 1. Quotes seen before
                        ' any text increase it, and quotes after text decrease it. Quoting ends at
                        ' 0, so "ab" goes 1, then 0 at the closing quote. Quote characters are
                        ' always copied.
                        If CharStr = StringTable.ReadString(388185) Then
                            If InQuotes Then
                                If Not HadText Then
                                    Occurance += 1
                                Else
                                    Occurance -= 1
                                End If
                                If Occurance = 0 Then
                                    InQuotes = False
                                End If
                            Else
                                InQuotes = True
                                Occurance = 1
                                HadText = False
                            End If
                            Temp = Temp + StringTable.ReadString(388185)
                            EndOccur = False
                        ElseIf CharStr = StringTable.ReadString(50523) Or CharStr = Values.PrimaryText Then
                            If InQuotes Then
                                Temp = Temp + CharStr
                            Else
                                If Not EndOccur Then
                                    Temp = Temp + Values.PrimaryText
                                    EndOccur = True
                                End If
                            End If
                        Else
                            If InQuotes Then
                                HadText = True
                            End If
                            Temp = Temp + CharStr
                            EndOccur = False
                        End If
                    Next
                    ' Each term is closed with PrimaryText, and EndOccur is set so a leading
                    ' separator in the next term adds no second one.
                    Temp = Temp + Values.PrimaryText
                    EndOccur = True
                End If
            Next
        End If
        ' The jumps form a loop that removes the last character while it equals PrimaryText,
        ' stripping every trailing separator before the result is returned.
        GoTo 20
10:     Temp = Left(Temp, Len(Temp) - 1)
20:     If Right(Temp, 1) = Values.PrimaryText Then
            GoTo 10
        End If
        Return Temp
    End Function


End Module
End Namespace
