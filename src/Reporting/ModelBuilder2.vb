Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Namespace Reporting
Module ModelBuilder2
	''' <summary>
	''' Parses a list of variable specifications into factorList and count. The text is normalised
	''' and split into tokens, and each token is handed to ParseTermSpec, which yields a variable
	''' range plus a coding type and reference; every variable in a valid range becomes one entry.
	''' refType and codingType are passed through to ParseTermSpec as its defaults. With checkOnly
	''' set, only count and errorText are produced and factorList is left alone. Otherwise an
	''' unreadable token raises error 33000. Entries are 1-based, and element 0 is never filled.
	''' </summary>
	Public Sub ParseFactors(ByRef source As Object, ByRef refType As Integer, ByRef codingType As Integer, ByRef count As Integer, ByRef factorList() As Factors.FactorType, Optional ByVal checkOnly As Boolean = False, Optional ByRef errorText As String = "")


        Dim codeType As Integer
        Dim codeTypes() As Integer
        Dim index As Integer
        Dim capacity As Integer
        Dim tokenCount As Integer
        Dim refText As String
        Dim refValues() As Object
        Dim text As String
        Dim tokens(0) As String
        Dim varNo As Integer
        Dim firstVar As Integer
        Dim lastVar As Integer

        Dim varNos(0) As Integer

        ' Size-0 placeholders keep the arrays defined on the early exits; their working sizes are
        ' set only once the text is known to be non-empty.
        ReDim refValues(0)
        ReDim codeTypes(0)

        ' Blank input yields count 0 and returns before any array or global is touched, leaving
        ' factorList exactly as the caller passed it.
        text = Trim(source)
        If PanelLoader.IsBlank(text) Then
            count = 0
            Exit Sub
        Else
            ' Each ListSamples.ReplaceUntilStable call substitutes the second string for the
            ' first. The two replacements here produce the strings that the
            ' SeriesModule.RemoveDelimitedSection call below takes as its first two delimiter
            ' arguments, so they run ahead of it.
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(121311), StringTable.ReadString(50523))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(49839), StringTable.ReadString(37525))
            ' Pairs of alternative spellings are folded onto one target string each, so later
            ' steps need to recognise only one form.
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493421), StringTable.ReadString(244243))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(437982), StringTable.ReadString(244243))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493426), StringTable.ReadString(295317))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493431), StringTable.ReadString(295317))
            ' ParseFactorsAlternate repeats every other step of this routine but omits this call.
            text = SeriesModule.RemoveDelimitedSection(text, StringTable.ReadString(50523), StringTable.ReadString(37525), StringTable.ReadString(37224))
            ' Each of these four calls is bounded by the same opening and closing markers that
            ' ParseTermSpec later searches for. Each passes the string that the last replacement
            ' below turns into Values.SecondaryText. They run before the first two search strings
            ' are replaced throughout by Values.PrimaryText.
            text = SeriesModule.ReplaceDelimitedSection(text, StringTable.ReadString(37484), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = SeriesModule.ReplaceDelimitedSection(text, StringTable.ReadString(78222), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = SeriesModule.ReplaceDelimitedSection(text, Values.SecondaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = SeriesModule.ReplaceDelimitedSection(text, Values.PrimaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            ' The same two search strings are now replaced throughout by Values.PrimaryText, which
            ' the tokenising step below looks for.
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(37484), Values.PrimaryText)
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(78222), Values.PrimaryText)
            ' Values.SecondaryText is the separator ParseTermSpec expects between a coding prefix
            ' and a reference value.
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493436), Values.SecondaryText)
        End If
        ' Normalisation can leave nothing behind, which again yields count 0 without any error.
        If Len(text) < 1 Then
            count = 0
            Exit Sub
        Else
            ' The arrays below are used from index 1. Capacity starts at 100 entries and grows by
            ' 100 whenever count passes it, so 250 variables take the sizes 100, 200 and 300 in
            ' turn.
            ReDim tokens(1)
            capacity = 100
            ReDim varNos(capacity)
            ReDim refValues(capacity)
            ReDim codeTypes(capacity)
            refText = ""
            ' When the Values.PrimaryText string occurs in the text, the text is split with
            ' SeriesModule.SplitByAnyChar on it. Otherwise SeriesModule.SplitOnSpaces is used, so
            ' a plain space-separated list is also accepted.
            If VB.InStr(text, Values.PrimaryText) > 0 Then
                tokenCount = SeriesModule.SplitByAnyChar(text, Values.PrimaryText, tokens)
            Else
                tokenCount = SeriesModule.SplitOnSpaces(text, tokens)
            End If
            count = 0
            ' A zero FirstRowIndex is replaced by 256 here, and the new value persists for later
            ' callers. It is the largest variable number accepted below, and the starting value
            ' ParseTermSpec hands to SeriesModule.FindIndexOf when a token names a variable.
            If GlobalSettings.FirstRowIndex = 0 Then GlobalSettings.FirstRowIndex = 256
            For index = 1 To tokenCount
                ' ParseTermSpec returns firstVar 0 for a token it cannot read. Otherwise firstVar
                ' and lastVar bound a range, and refText and codeType apply to every variable in
                ' it.
                ParseTermSpec(tokens(index), firstVar, lastVar, refText, codeType, refType, codingType)
                If firstVar > 0 Then
                    ' A reversed range is accepted: a token giving 7 then 3 is swapped so that it
                    ' covers variables 3 to 7.
                    If firstVar > lastVar Then SpecialFunctions.Swap(firstVar, lastVar)
                    ' Ranges with either end outside 1 to FirstRowIndex are skipped silently
                    ' rather than reported; with FirstRowIndex 256, a range from 250 to 260 adds
                    ' nothing.
                    If 0 < firstVar And lastVar <= GlobalSettings.FirstRowIndex And firstVar <= GlobalSettings.FirstRowIndex And lastVar > 0 Then
                        For varNo = firstVar To lastVar
                            count = count + 1
                            ' ReDim Preserve grows all three parallel arrays together, so varNos,
                            ' refValues and codeTypes stay aligned by count.
                            If count > capacity Then
                                capacity = capacity + 100
                                ReDim Preserve varNos(capacity)
                                ReDim Preserve refValues(capacity)
                                ReDim Preserve codeTypes(capacity)
                            End If
                            varNos(count) = varNo
                            ' Entries without reference text keep codeType 0 and an unassigned
                            ' reference slot, which the build loop below turns into RefFlag 0.
                            If Len(refText) > 0 Then
                                codeTypes(count) = codeType
                                If IsNumeric(refText) Then
                                    refValues(count) = SpecialFunctions.ToDouble2(refText)
                                Else
                                    refValues(count) = refText
                                End If
                            End If
                        Next varNo
                    End If
                Else
                    ' errorText quotes the offending token ahead of a fixed message from
                    ' StringTable.
                    errorText = ListSamples.Quote(tokens(index), False) & StringTable.ReadString(1273914)
                    ' In check-only mode the first bad token ends the parse, with count holding
                    ' the entries gathered so far and factorList untouched.
                    If checkOnly Then Exit Sub
                    ' Description is set before Raise so that Raise, given only the number, can
                    ' take errorText from the Err object; raising abandons the whole parse.
                    Err.Description = errorText
                    Err.Raise(33000)
                End If
            Next index
            ' The token array and text are released once every entry sits in the parallel arrays.
            ReDim tokens(0)
            text = ""
        End If
        ' Only a full, non-check run with at least one entry continues past this point; every
        ' other case returns without touching factorList.
        If count <= 0 Or checkOnly Then Exit Sub


        ' ReDim without Preserve discards whatever factorList held before and sizes it so that the
        ' entries occupy 1 to count.
        ReDim factorList(count)
        For index = 1 To count
            factorList(index).Var.VarNo = varNos(index)
            ' VarName and VarLabel are set first because GetVarDisplayName receives the whole
            ' entry and builds VarNameLabel from it.
            factorList(index).VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, factorList(index).Var.VarNo)
            factorList(index).VarLabel = ProcDataHelpers.GetLabelText(factorList(index).Var.VarNo)
            factorList(index).VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(index), GlobalSettings.PrimaryFontInfo, 0)
            factorList(index).C_Type = codeTypes(index)
            ' Len of a slot that was never assigned is 0, so variables without reference text get
            ' RefFlag 0 and an empty Ref. Any stored reference gives RefFlag 1.
            If Len(refValues(index)) = 0 Then
                factorList(index).RefFlag = 0
                factorList(index).Ref = ""
            Else
                factorList(index).RefFlag = 1
                If Not IsNumeric(refValues(index)) Then
                    factorList(index).Ref = refValues(index)
                Else
                    factorList(index).Ref = SpecialFunctions.ToDouble2(refValues(index))
                End If
            End If
        Next index


    End Sub


    ''' <summary>
    ''' Same contract as ParseFactors: it produces count and a 1-based factorList from a variable
    ''' list, with the same checkOnly behaviour, range limits and error 33000. Its normalisation
    ''' omits the SeriesModule.RemoveDelimitedSection step, so the text reaching tokenising and
    ''' ParseTermSpec lacks that step's effect.
    ''' </summary>
    Public Sub ParseFactorsAlternate(ByRef source As Object, ByRef refType As Integer, ByRef codingType As Integer, ByRef count As Integer, ByRef factorList() As Factors.FactorType, Optional ByVal checkOnly As Boolean = False, Optional ByRef errorText As String = "")

        Dim codeType As Integer
        Dim codeTypes() As Integer
        Dim index As Integer
        Dim capacity As Integer
        Dim tokenCount As Integer
        Dim refText As String
        Dim refValues() As Object
        Dim text As String
        Dim tokens(0) As String
        Dim varNo As Integer
        Dim firstVar As Integer
        Dim lastVar As Integer


        Dim varNos(0) As Integer


        ReDim refValues(0)
        ReDim codeTypes(0)


        text = Trim(source)
        If PanelLoader.IsBlank(text) Then
            count = 0
            Exit Sub
        Else
            ' Applies the same substitutions in the same order as ParseFactors, without the
            ' removal step that follows them there.
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(121311), StringTable.ReadString(50523))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(49839), StringTable.ReadString(37525))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493421), StringTable.ReadString(244243))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(437982), StringTable.ReadString(244243))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493426), StringTable.ReadString(295317))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493431), StringTable.ReadString(295317))
            text = SeriesModule.ReplaceDelimitedSection(text, StringTable.ReadString(37484), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = SeriesModule.ReplaceDelimitedSection(text, StringTable.ReadString(78222), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = SeriesModule.ReplaceDelimitedSection(text, Values.SecondaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = SeriesModule.ReplaceDelimitedSection(text, Values.PrimaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(37484), Values.PrimaryText)
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(78222), Values.PrimaryText)
            text = ListSamples.ReplaceUntilStable(text, StringTable.ReadString(493436), Values.SecondaryText)
        End If
        If Len(text) < 1 Then
            count = 0
            Exit Sub
        Else
            ReDim tokens(1)
            capacity = 100
            ReDim varNos(capacity)
            ReDim refValues(capacity)
            ReDim codeTypes(capacity)
            refText = ""
            ' Tokenising rule is shared with ParseFactors: split on Values.PrimaryText when it
            ' occurs, otherwise on spaces.
            If VB.InStr(text, Values.PrimaryText) > 0 Then
                tokenCount = SeriesModule.SplitByAnyChar(text, Values.PrimaryText, tokens)
            Else
                tokenCount = SeriesModule.SplitOnSpaces(text, tokens)
            End If
            count = 0
            ' Also sets the shared FirstRowIndex to 256 when it is zero, which bounds the variable
            ' numbers accepted below.
            If GlobalSettings.FirstRowIndex = 0 Then GlobalSettings.FirstRowIndex = 256
            For index = 1 To tokenCount
                ParseTermSpec(tokens(index), firstVar, lastVar, refText, codeType, refType, codingType)
                If firstVar > 0 Then
                    If firstVar > lastVar Then SpecialFunctions.Swap(firstVar, lastVar)
                    ' As in ParseFactors, reversed ranges are swapped first, and ranges reaching
                    ' outside 1 to FirstRowIndex are dropped without an error.
                    If 0 < firstVar And lastVar <= GlobalSettings.FirstRowIndex And firstVar <= GlobalSettings.FirstRowIndex And lastVar > 0 Then
                        For varNo = firstVar To lastVar
                            count = count + 1
                            If count > capacity Then
                                capacity = capacity + 100
                                ReDim Preserve varNos(capacity)
                                ReDim Preserve refValues(capacity)
                                ReDim Preserve codeTypes(capacity)
                            End If
                            varNos(count) = varNo
                            If Len(refText) > 0 Then
                                codeTypes(count) = codeType
                                If IsNumeric(refText) Then
                                    refValues(count) = SpecialFunctions.ToDouble2(refText)
                                Else
                                    refValues(count) = refText
                                End If
                            End If
                        Next varNo
                    End If
                Else
                    ' With checkOnly the routine returns here, keeping the partial count.
                    ' Otherwise error 33000 is raised, carrying errorText in the Err description.
                    errorText = ListSamples.Quote(tokens(index), False) & StringTable.ReadString(1273914)
                    If checkOnly Then Exit Sub
                    Err.Description = errorText
                    Err.Raise(33000)
                End If
            Next index
            ReDim tokens(0)
            text = ""
        End If
        ' Only a full run that found entries rebuilds factorList; check-only runs and empty
        ' results return here.
        If count <= 0 Or checkOnly Then Exit Sub

        ' Entry i takes variable varNos(i), and its reference handling matches ParseFactors: no
        ' stored reference gives RefFlag 0, a numeric one a Double Ref.
        ReDim factorList(count)
        For index = 1 To count
            factorList(index).Var.VarNo = varNos(index)
            factorList(index).VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, factorList(index).Var.VarNo)
            factorList(index).VarLabel = ProcDataHelpers.GetLabelText(factorList(index).Var.VarNo)
            factorList(index).VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(index), GlobalSettings.PrimaryFontInfo, 0)
            factorList(index).C_Type = codeTypes(index)
            If Len(refValues(index)) = 0 Then
                factorList(index).RefFlag = 0
                factorList(index).Ref = ""
            Else
                factorList(index).RefFlag = 1
                If Not IsNumeric(refValues(index)) Then
                    factorList(index).Ref = refValues(index)
                Else
                    factorList(index).Ref = SpecialFunctions.ToDouble2(refValues(index))
                End If
            End If
        Next index


    End Sub


    ''' <summary>
    ''' Computes how many design columns a term needs and the starting level of each of its
    ''' variables. numDF is the product of (numLevels - 1) over the variables with more than one
    ''' level. A term crossing a 3-level and a 4-level factor therefore gets 2 * 3 = 6 columns,
    ''' while a variable counted as one level leaves the product unchanged. Only entries 1 to
    ''' numVars of the arrays are read.
    ''' </summary>
    Public Sub CountDesignColumns(ByRef numDF As Integer, ByRef numVars As Integer, ByRef levels() As Integer, ByRef numLevels() As Integer, ByRef refIndices() As Integer, ByRef codingTypes() As Integer)


        Dim k As Integer
        numDF = 1
        For k = 1 To numVars
            ' A variable whose reference is level 1 starts at level 2 so that its first column
            ' skips the reference; all others start at level 1. These match the values
            ' AdvanceLevelIndex resets to when it wraps.
            Select Case refIndices(k)
                Case 1
                    If numLevels(k) > 1 Then
                        levels(k) = 2
                    Else
                        ' A single-level variable has no other level to start from, so its
                        ' reference index is cleared to 0 in the caller's array, which
                        ' AdvanceLevelIndex then reads. Its levels entry keeps its prior value,
                        ' which is zero for the fresh array BuildModelTerms passes.
                        refIndices(k) = 0
                    End If
                    If numLevels(k) > 1 Then numDF = numDF * (numLevels(k) - 1)
                Case Else
                    levels(k) = 1
                    If numLevels(k) > 1 Then numDF = numDF * (numLevels(k) - 1)
            End Select
        Next k


    End Sub


    ''' <summary>
    ''' Builds the display label of design column dfIndex and the text of its category levels.
    ''' Variables up to numNumericVars are numeric and contribute their VLab. Categorical ones
    ''' contribute a piece chosen by the variable's C_Type, with several types delegated to
    ''' AppendInteractionLabel. label is rebuilt from the first variable on, and levelText collects
    ''' the capitalised category values of the column. Afterwards the column's NameVars and
    ''' NameLevels are filled, and each categorical variable it uses is flagged for
    ''' BuildDesignLabels to count.
    ''' </summary>
    Public Sub BuildTermLabel(ByRef dfIndex As Integer, ByRef numNumericVars As Integer, ByRef model As LogLinearModels.MdlModelType, ByRef label As String, ByRef levelText As String)


        Dim valueText As String
        Dim k As Integer
        Dim contrastNo As Integer
        Dim varIndex As Integer
        Dim maxCount As Integer
        Dim part As String
        Dim levelPart As String
        Dim reverseLevel As Integer
        Dim reversePart As String
        Dim hierPart As String

        With model.df(dfIndex)
            levelText = ""
            For k = 1 To .NumVars
                varIndex = .VarId(k)
                ' Variable slots up to numNumericVars hold numeric predictors. Later ones are
                ' categorical, and their categories sit in model.Cat at varIndex - numNumericVars,
                ' so with 2 numeric predictors variable 4 reads model.Cat(2).
                If varIndex <= numNumericVars Then
                    '   Main effect
                    If k = 1 Then
                        If .NumVars <= 1 Then
                            label = model.VLab(varIndex)
                        Else
                            label = model.VLab(varIndex)
                        End If
                    Else
                        ' Later variables are joined with the same separator that BuildModelTerms
                        ' uses to split term names into variables.
                        label = label & StringTable.ReadString(195739) & model.VLab(varIndex)
                    End If
                Else
                    '   Interaction effects
                    If Len(levelText) = 0 Then
                        ' levelText gathers the chosen category value of each categorical variable
                        ' in term order, joined by its own separator; BuildDesignLabels stores it
                        ' as the column's LSMean label.
                        levelText = ListSamples.CapitalizeFirst(0, model.Cat(varIndex - numNumericVars).C(.Lvl(k)))
                    Else
                        levelText = levelText & StringTable.ReadString(193492) & ListSamples.CapitalizeFirst(0, model.Cat(varIndex - numNumericVars).C(.Lvl(k)))
                    End If
                    Select Case model.Vars(varIndex).C_Type
                        ' Type 0 shows the variable label and the value of this column's level.
                        ' Values that are not numeric are wrapped in a quoting string first, and
                        ' later pieces use a different joiner from the other types.
                        Case 0
                            valueText = ProcDataHelpers.FormatValue(model.Cat(varIndex - numNumericVars).C(.Lvl(k)), model.Vars(varIndex))
                            If Not IsNumeric(valueText) Then
                                valueText = StringTable.ReadString(388185) & valueText & StringTable.ReadString(388185)
                            End If
                            If k = 1 Then
                                label = StringTable.ReadString(37525) & model.VLab(varIndex) & StringTable.ReadString(241810) & valueText & StringTable.ReadString(37224)
                            Else
                                label = label & StringTable.ReadString(559263) & model.VLab(varIndex) & StringTable.ReadString(241810) & valueText & StringTable.ReadString(37224)
                            End If
                        Case 1
                            ' contrastNo numbers the column among the non-reference levels. With
                            ' RefIndex 1, level 2 is contrast 1 and level 4 is contrast 3; with
                            ' RefIndex 3, levels 1 and 2 keep their own numbers.
                            If .Lvl(k) <= model.Vars(varIndex).RefIndex Then
                                contrastNo = .Lvl(k)
                            Else
                                contrastNo = .Lvl(k) - 1
                            End If
                            ' The first three contrasts use fixed words from StringTable; contrast
                            ' 4 and above use a prefix followed by the number.
                            Select Case contrastNo
                                Case 1
                                    valueText = StringTable.ReadString(167493)
                                Case 2
                                    valueText = StringTable.ReadString(559268)
                                Case 3
                                    valueText = StringTable.ReadString(559287)
                                Case Else
                                    valueText = StringTable.ReadString(559298) & CStr(contrastNo)
                            End Select
                            part = StringTable.ReadString(37525) & model.VLab(varIndex) & StringTable.ReadString(559256) & valueText & StringTable.ReadString(37224)
                            If k = 1 Then
                                label = part
                            Else
                                label = label & StringTable.ReadString(195739) & part
                            End If
                        ' Types 2, 3, 5 and 8 to 13 describe the column as a comparison of two
                        ' levels. AppendInteractionLabel builds that piece and also decides
                        ' whether to replace or extend label.
                        Case 2
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 3
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        ' Types 4, 6 and 7 each show one level value followed by a suffix from
                        ' StringTable that differs per type.
                        Case 4
                            valueText = ProcDataHelpers.FormatValue(model.Cat(varIndex - numNumericVars).C(.Lvl(k)), model.Vars(varIndex))
                            With model.Vars(varIndex)
                                levelPart = StringTable.ReadString(37525) & model.VLab(varIndex) & StringTable.ReadString(559256) & valueText & StringTable.ReadString(1273975)
                                If k = 1 Then
                                    label = levelPart
                                Else
                                    label = label & StringTable.ReadString(195739) & levelPart
                                End If
                            End With
                        Case 5
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 6
                            ' Type 6 reads the level mirrored from the end: with 4 categories,
                            ' column level 1 shows category 4 and level 3 shows category 2.
                            reverseLevel = model.Cat(varIndex - numNumericVars).NumC - .Lvl(k) + 1
                            valueText = ProcDataHelpers.FormatValue(model.Cat(varIndex - numNumericVars).C(reverseLevel), model.Vars(varIndex))
                            reversePart = StringTable.ReadString(37525) & model.VLab(varIndex) & StringTable.ReadString(559256) & valueText & StringTable.ReadString(1274006)
                            If k = 1 Then
                                label = reversePart
                            Else
                                label = label & StringTable.ReadString(195739) & reversePart
                            End If
                        Case 7
                            valueText = ProcDataHelpers.FormatValue(model.Cat(varIndex - numNumericVars).C(.Lvl(k)), model.Vars(varIndex))
                            hierPart = StringTable.ReadString(37525) & model.VLab(varIndex) & StringTable.ReadString(559256) & valueText & StringTable.ReadString(1274035)
                            If k = 1 Then
                                label = hierPart
                            Else
                                label = label & StringTable.ReadString(195739) & hierPart
                            End If
                        Case 8
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 9
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 10
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 11
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 12
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                        Case 13
                            AppendInteractionLabel(dfIndex, k, numNumericVars, model, label)
                    End Select
                End If
            Next k
            ' NameVars is sized by SpecialFunctions.Add of NumVars and NumXVars but filled only
            ' for 1 to NumVars. NameLevels is indexed by the model variable number rather than the
            ' position in the term, so it spans NumXVars.
            maxCount = SpecialFunctions.Add(.NumVars, model.NumXVars)
            ReDim .NameVars(maxCount)
            ReDim .NameLevels(model.NumXVars)
            For k = 1 To .NumVars
                varIndex = .VarId(k)
                .NameVars(k) = model.VLab(varIndex)
                If varIndex > numNumericVars Then
                    ' Flags the categorical variable as used by at least one column;
                    ' BuildDesignLabels collects these flags into model.CatVarIdUsed.
                    model.Vars(varIndex).CatVarIdUsed = 1
                    .NameLevels(varIndex) = CStr(model.Cat(varIndex - numNumericVars).C(.Lvl(k)))
                End If
            Next k
        End With


    End Sub


    ''' <summary>
    ''' Turns model.OutModel into terms and design columns. Terms in OutModel are separated by one
    ''' StringTable string and a term's variables by another, and each variable name is looked up
    ''' among the first NumXVars model variables. For each term, CountDesignColumns gives the column
    ''' count and starting levels, and AdvanceLevelIndex steps through the level combinations; one
    ''' model.df entry is made per column, numbered after the intercept. A final pass sets NameCase
    ''' and the sub-term lists. An unknown variable name sets model.FormError and stops with the
    ''' model only partly built.
    ''' </summary>
    Public Sub BuildModelTerms(ByRef model As LogLinearModels.MdlModelType)

        Dim codes() As Integer
        Dim dfNo As Integer
        Dim dfIdx As Integer
        Dim varPos As Integer
        Dim names() As String
        Dim found As Integer
        Dim varIdx As Integer
        Dim matched As Integer
        Dim hit As Integer
        Dim levels() As Integer
        Dim pos As Integer
        Dim innerPos As Integer
        Dim otherVar As Integer
        Dim numLevels() As Integer
        Dim termCount As Integer
        Dim refIndices() As Integer
        Dim termNo As Integer
        Dim otherTerm As Integer
        Dim termNames() As String


        ' NumXs counts design columns and starts at 1 when there is an intercept, since the
        ' intercept takes both column 1 and term 1.
        model.NumXs = model.Intercept
        ' termNames is filled from index 1, so model term termNo comes from termNames(termNo -
        ' Intercept).
        termCount = SeriesModule.SplitByAnyChar(model.OutModel, StringTable.ReadString(393449), termNames)
        model.NumTerms = termCount + model.Intercept
        ReDim model.Terms(model.NumTerms)
        ModelFitting.InitTermTestInfo(model.NumTerms, model.Terms)
        ReDim model.df(model.NumXs)
        If model.Intercept = 0 Then
            termNo = 0
            dfNo = 0
        Else
            termNo = 1
            dfNo = 1
            With model.Terms(termNo)
                ' The intercept term and column get the same StringTable label that
                ' BuildDesignLabels and the Setup routines use for the intercept, with no
                ' variables and one column.
                .Name = StringTable.ReadString(341265)
                .Active = 1
                .Type = 0
                .Order = 1
                .NumDF = 1
                .NumVars = 0
                .NumSubTerms = 0
                ReDim .df(1)
                .df(1) = dfNo
            End With
            With model.df(dfNo)
                .Active = 1
                .Term = 1
                .Type = 0
                .NumVars = 0
            End With
        End If
        For otherTerm = 1 To termCount
            termNo = termNo + 1
            With model.Terms(termNo)
                .Active = 1
                .Name = termNames(otherTerm)
                ' Term names are split into variable names on the same separator that
                ' BuildTermLabel and BuildDesignLabels use to join and split labels.
                .NumVars = SeriesModule.SplitByAnyChar(.Name, StringTable.ReadString(195739), names)
                ReDim .VarId(.NumVars)
                ReDim numLevels(.NumVars)
                ReDim refIndices(.NumVars)
                ReDim levels(.NumVars)
                ReDim codes(.NumVars)
                For varPos = 1 To .NumVars
                    found = 0
                    For varIdx = 1 To model.NumXVars
                        ' names(varPos) is compared as it stands against the upper-cased VarName,
                        ' so a name matches only if it is already upper case; the first match
                        ' wins.
                        If names(varPos) = VB.UCase(model.Vars(varIdx).VarName) Then
                            found = varIdx
                            Exit For
                        End If
                    Next varIdx
                    ' An unknown name aborts the build here. Terms and columns built so far remain
                    ' in the model, and callers such as ProcessObservations check model.FormError.
                    If found = 0 Then
                        model.FormError = StringTable.ReadString(1245415) & names(varPos) & StringTable.ReadString(1245442)
                        Exit Sub
                    End If
                    .VarId(varPos) = found
                    numLevels(varPos) = model.Vars(found).NumLevels
                    codes(varPos) = model.Vars(found).C_Type
                    ' A variable reporting fewer than one level counts as one level, so it cannot
                    ' zero the column count of its term.
                    If numLevels(varPos) < 1 Then numLevels(varPos) = 1
                    refIndices(varPos) = model.Vars(found).RefIndex
                Next varPos
                ' Sets .NumDF for the term and fills levels with the starting level of each of its
                ' variables.
                CountDesignColumns(.NumDF, .NumVars, levels, numLevels, refIndices, codes)
                model.NumXs = model.NumXs + .NumDF
                ' The global column list grows term by term, and dfNo continues from the previous
                ' term, so columns are numbered consecutively across the whole model.
                ReDim Preserve model.df(model.NumXs)
                ReDim .df(.NumDF)
                For dfIdx = 1 To .NumDF
                    dfNo = dfNo + 1
                    .df(dfIdx) = dfNo
                    With model.df(dfNo)
                        .NumVars = model.Terms(termNo).NumVars
                        .Active = 1
                        .Term = termNo
                        ReDim .VarId(model.Terms(termNo).NumVars)
                        ReDim .Lvl(model.Terms(termNo).NumVars)
                        For varPos = 1 To model.Terms(termNo).NumVars
                            .VarId(varPos) = model.Terms(termNo).VarId(varPos)
                            ' Each column records the current combination of levels, one entry per
                            ' variable of the term, in the term's variable order.
                            .Lvl(varPos) = levels(varPos)
                        Next varPos
                    End With
                    ' Moves to the next combination before the next column. For a one-variable
                    ' term with 3 levels and reference 1, CountDesignColumns starts at level 2 and
                    ' sets NumDF to 2, so the two columns take levels 2 and 3.
                    AdvanceLevelIndex(model.Terms(termNo).NumVars, levels, numLevels, refIndices)
                Next dfIdx
            End With
        Next otherTerm
        ' This second pass runs over every term, the intercept included, once all terms exist,
        ' because sub-term matching needs the variable lists of the later terms too.
        For termNo = 1 To model.NumTerms
            With model.Terms(termNo)
                Select Case .NumVars
                    Case 0
                        ' The intercept keeps its own name, and a single-variable term uses that
                        ' variable's display name.
                        .NameCase = .Name
                    Case 1
                        .NameCase = ProcDataHelpers.GetVarDisplayName(model.Vars(.VarId(1)), GlobalSettings.PrimaryFontInfo, 0)
                    Case Else
                        For pos = 1 To .NumVars
                            ' Appends to whatever NameCase already holds, joining the display
                            ' names with the term separator.
                            .NameCase = .NameCase & ProcDataHelpers.GetVarDisplayName(model.Vars(.VarId(pos)), GlobalSettings.PrimaryFontInfo, 0)
                            If pos < .NumVars Then .NameCase = .NameCase & StringTable.ReadString(195739)
                        Next pos
                        ReDim .SubTerms(model.NumTerms)
                        .NumSubTerms = 0
                        ' A term counts as a sub-term when every one of its variables occurs in
                        ' this term; the intercept, having no variables, never qualifies. For
                        ' A*B*C, the terms A, B*C and A*C qualify, and so would a second A*B*C.
                        For otherTerm = 1 To model.NumTerms
                            If termNo <> otherTerm Then
                                matched = 0
                                For pos = 1 To model.Terms(otherTerm).NumVars
                                    otherVar = model.Terms(otherTerm).VarId(pos)
                                    hit = 0
                                    For innerPos = 1 To .NumVars
                                        If .VarId(innerPos) = otherVar Then
                                            hit = 1
                                            matched = matched + 1
                                            Exit For
                                        End If
                                    Next innerPos
                                    ' The first variable not found ends the check early, leaving
                                    ' matched below the other term's variable count.
                                    If hit = 0 Then
                                        Exit For
                                    End If
                                Next pos
                                If matched = model.Terms(otherTerm).NumVars And matched > 0 Then
                                    .NumSubTerms = .NumSubTerms + 1
                                    .SubTerms(.NumSubTerms) = otherTerm
                                End If
                            End If
                        Next otherTerm
                        ' The list is trimmed to the number found. With none found the array keeps
                        ' NumTerms + 1 slots and NumSubTerms stays 0.
                        If .NumSubTerms > 0 Then
                            ReDim Preserve .SubTerms(.NumSubTerms)
                        End If
                End Select
            End With
        Next termNo


    End Sub


    ''' <summary>
    ''' Puts the collected categories of variables firstCat to lastCat in their final order and
    ''' chooses each variable's reference level. Category set catNo belongs to model variable catNo
    ''' + numNumericVars, except catNo 0, which stands for the response at yPos. A categorical
    ''' predictor with fewer than two categories sets model.FormError and stops. catWork is
    ''' overwritten for each category set.
    ''' </summary>
    Public Sub LoadCategories(ByRef firstCat As Integer, ByRef numNumericVars As Integer, ByRef lastCat As Integer, ByRef yPos As Integer, ByRef catWork As LogLinearModels.MLCatType, ByRef model As LogLinearModels.MdlModelType)


        Dim catNo As Integer
        Dim varNo As Integer
        Dim level As Integer
        Dim pos2 As Integer
        Dim pos3 As Integer
        Dim pos4 As Integer
        Dim pos5 As Integer
        Dim posLast As Integer
        Dim refName As String
        Dim refPos2 As Integer
        Dim refPos3 As Integer
        Dim refPos4 As Integer
        Dim refPos5 As Integer

        For catNo = firstCat To lastCat
            ' The clone is read while model.Cat(catNo).C is overwritten in place; reordering
            ' without a separate copy would read slots that had already been replaced.
            catWork = model.Cat(catNo).Clone
            If catWork.NumC < 2 And catNo > 0 Then
                model.FormError = StringTable.ReadString(149670) & model.VLab(catNo + numNumericVars) & StringTable.ReadString(1193234)
                Exit Sub
            End If
            If catNo = 0 Then
                varNo = yPos
            Else
                varNo = catNo + numNumericVars
            End If
            model.Vars(varNo).NumLevels = catWork.NumC
            ReDim model.Vars(varNo).Levels(catWork.NumC)
            For level = 1 To catWork.NumC
                ' Position level takes the category that catWork.CI lists there, converted to
                ' Double when numeric. C therefore ends up in CI order, and Levels records the
                ' matching CI entry.
                If IsNumeric(catWork.C(catWork.CI(level))) Then
                    model.Cat(catNo).C(level) = SpecialFunctions.ToDouble2(catWork.C(catWork.CI(level)))
                Else
                    model.Cat(catNo).C(level) = catWork.C(catWork.CI(level))
                End If
                model.Vars(varNo).Levels(level) = model.Cat(catNo).CI(level)
            Next level
        Next catNo
        For catNo = firstCat To lastCat
            If catNo = 0 Then
                varNo = yPos
            Else
                varNo = catNo + numNumericVars
            End If
            ' For types that fix the reference by position, the position is capped at the number
            ' of categories, so type 10 with only 2 categories takes category 2. Types 3 to 7 and
            ' 13 take the last category, and all other types keep the RefIndex and Ref already
            ' set.
            Select Case model.Vars(varNo).C_Type
                Case 8
                    model.Vars(varNo).RefIndex = 1
                    model.Vars(varNo).Ref = model.Cat(catNo).C(1)
                Case 9
                    pos2 = 2
                    If pos2 > model.Cat(catNo).NumC Then pos2 = model.Cat(catNo).NumC
                    model.Vars(varNo).RefIndex = pos2
                    model.Vars(varNo).Ref = model.Cat(catNo).C(pos2)
                Case 10
                    pos3 = 3
                    If pos3 > model.Cat(catNo).NumC Then pos3 = model.Cat(catNo).NumC
                    model.Vars(varNo).RefIndex = pos3
                    model.Vars(varNo).Ref = model.Cat(catNo).C(pos3)
                Case 11
                    pos4 = 4
                    If pos4 > model.Cat(catNo).NumC Then pos4 = model.Cat(catNo).NumC
                    model.Vars(varNo).RefIndex = pos4
                    model.Vars(varNo).Ref = model.Cat(catNo).C(pos4)
                Case 12
                    pos5 = 5
                    If pos5 > model.Cat(catNo).NumC Then pos5 = model.Cat(catNo).NumC
                    model.Vars(varNo).RefIndex = pos5
                    model.Vars(varNo).Ref = model.Cat(catNo).C(pos5)
                Case 3, 4, 5, 6, 7, 13
                    posLast = model.Cat(catNo).NumC
                    model.Vars(varNo).RefIndex = posLast
                    model.Vars(varNo).Ref = model.Cat(catNo).C(posLast)
                Case Else
            End Select
            ' When the variable carries its own reference, the first category equal to Ref under
            ' the variable's data type becomes the reference, overriding the choice above.
            If model.Vars(varNo).RefFlag = 1 Then
                For level = 1 To model.Cat(catNo).NumC
                    If DuplicateChecker.ValuesEqual(model.Vars(varNo).Var.DataType, model.Vars(varNo).Ref, model.Cat(catNo).C(level)) Then
                    model.Vars(varNo).RefIndex = level
                    Exit For
                    End If
                Next level
                ' Still no reference: Ref is compared with the keyword strings that ParseTermSpec
                ' installs as defaultRef. Its refType -1 string gives index NumC + 1, one past the
                ' last category, with a suffix appended to the last category's text. The refType 0
                ' to 4 strings give positions 1 to 5 capped at NumC, and refType 5 gives the last
                ' category. Any other text leaves RefIndex at 0.
                If model.Vars(varNo).RefIndex = 0 Then
                    refName = model.Vars(varNo).Ref
                    Select Case refName
                        Case StringTable.ReadString(1273645)
                            model.Vars(varNo).RefIndex = model.Cat(catNo).NumC + 1
                            model.Vars(varNo).Ref = model.Cat(catNo).C(model.Cat(catNo).NumC) & StringTable.ReadString(1273670)
                        Case StringTable.ReadString(1274060)
                            model.Vars(varNo).RefIndex = 1
                            model.Vars(varNo).Ref = model.Cat(catNo).C(1)
                        Case StringTable.ReadString(1274087)
                            refPos2 = 2
                            If refPos2 > model.Cat(catNo).NumC Then refPos2 = model.Cat(catNo).NumC
                            model.Vars(varNo).RefIndex = refPos2
                            model.Vars(varNo).Ref = model.Cat(catNo).C(refPos2)
                        Case StringTable.ReadString(1274114)
                            refPos3 = 3
                            If refPos3 > model.Cat(catNo).NumC Then refPos3 = model.Cat(catNo).NumC
                            model.Vars(varNo).RefIndex = refPos3
                            model.Vars(varNo).Ref = model.Cat(catNo).C(refPos3)
                        Case StringTable.ReadString(1274141)
                            refPos4 = 4
                            If refPos4 > model.Cat(catNo).NumC Then refPos4 = model.Cat(catNo).NumC
                            model.Vars(varNo).RefIndex = refPos4
                            model.Vars(varNo).Ref = model.Cat(catNo).C(refPos4)
                        Case StringTable.ReadString(1274168)
                            refPos5 = 5
                            If refPos5 > model.Cat(catNo).NumC Then refPos5 = model.Cat(catNo).NumC
                            model.Vars(varNo).RefIndex = refPos5
                            model.Vars(varNo).Ref = model.Cat(catNo).C(refPos5)
                        Case StringTable.ReadString(1273616)
                            model.Vars(varNo).RefIndex = model.Cat(catNo).NumC
                            model.Vars(varNo).Ref = model.Cat(catNo).C(model.Cat(catNo).NumC)
                        Case Else
                    End Select
                End If
            Else
                ' Without its own reference, the last category is the reference whatever the
                ' coding type chose above.
                model.Vars(varNo).RefIndex = model.Cat(catNo).NumC
                model.Vars(varNo).Ref = model.Cat(catNo).C(model.Cat(catNo).NumC)
            End If
            ' Keeps model.Cat and model.Vars in agreement on the reference index.
            model.Cat(catNo).RefIndex = model.Vars(varNo).RefIndex
        Next catNo


    End Sub


    ''' <summary>
    ''' Builds the label piece for variable varPos of column dfIndex as a comparison of two category
    ''' values and writes it into label. Type 2 and types 8 to 13 compare the column's level with
    ''' the reference level, and type 3 compares the level with the next one. Type 5 compares the
    ''' next level with this one, and any other type compares category 1 with itself. For type 3 at
    ''' level 2, the piece names categories 2 and 3. The first variable replaces label and later
    ''' ones are appended after the term separator.
    ''' </summary>
    Public Sub AppendInteractionLabel(ByVal dfIndex As Integer, ByVal varPos As Integer, ByVal numNumericVars As Integer, ByVal model As LogLinearModels.MdlModelType, ByRef label As String)

        Dim codeType As Integer

        Dim firstValue As String
        Dim secondValue As String
        Dim firstLevel As Integer
        Dim secondLevel As Integer
        Dim part As String
        Dim varIndex As Integer

        varIndex = model.df(dfIndex).VarId(varPos)
        codeType = model.Vars(varIndex).C_Type
        firstLevel = 1
        secondLevel = 1
        Select Case codeType
            Case 2
                firstLevel = model.df(dfIndex).Lvl(varPos)
                secondLevel = model.Vars(varIndex).RefIndex
            Case 8, 9, 10, 11, 12, 13
                firstLevel = model.df(dfIndex).Lvl(varPos)
                secondLevel = model.Vars(varIndex).RefIndex
            Case 3      ' Forward difference coding
                firstLevel = model.df(dfIndex).Lvl(varPos)
                secondLevel = model.df(dfIndex).Lvl(varPos) + 1
            Case 5
                firstLevel = model.df(dfIndex).Lvl(varPos) + 1
                secondLevel = model.df(dfIndex).Lvl(varPos)
        End Select
        ' Categories are read from model.Cat at varIndex - numNumericVars, the categorical slot
        ' that matches the variable.
        firstValue = ProcDataHelpers.FormatValue(model.Cat(varIndex - numNumericVars).C(firstLevel), model.Vars(varIndex))
        secondValue = ProcDataHelpers.FormatValue(model.Cat(varIndex - numNumericVars).C(secondLevel), model.Vars(varIndex))
        part = StringTable.ReadString(37525) & model.VLab(varIndex) & StringTable.ReadString(559256) & firstValue & StringTable.ReadString(1753) & secondValue & StringTable.ReadString(37224)
        If varPos = 1 Then
            label = part
        Else
            label = label & StringTable.ReadString(195739) & part
        End If


    End Sub


    ''' <summary>
    ''' Labels every design column, then lays out the coefficient labels XLab with their two-line
    ''' forms XLab1 and XLab2, and lists the categorical variables that BuildTermLabel flagged as
    ''' used. labelMode 0 puts the intercept at XLab(0) and shifts the other columns down by one.
    ''' Any other mode keeps the column numbers and adds one slot. The response label goes in the
    ''' last slot.
    ''' </summary>
    Public Sub BuildDesignLabels(ByRef labelMode As Integer, ByRef yIndex As Integer, ByRef numNumericVars As Integer, ByRef model As LogLinearModels.MdlModelType)


        Dim k As Integer
        Dim n As Integer
        Dim lastCol As Integer
        Dim termLabel As String
        Dim levelLabel As String
        Dim separator As String
        Dim varIdx As Integer

        For k = 1 To model.NumXs
            termLabel = ""
            ' A column with no variables is the intercept, and it is named with the intercept
            ' string for both of its labels.
            If model.df(k).NumVars = 0 Then
                termLabel = StringTable.ReadString(341265)
                levelLabel = termLabel
            Else
                BuildTermLabel(k, numNumericVars, model, termLabel, levelLabel)
            End If
            model.df(k).Label = termLabel
            ' LSMean is reset to a single entry holding the level text, dropping whatever the
            ' column held before.
            ReDim model.df(k).LSMean(0)
            model.df(k).LSMean(0).Ls.Label = levelLabel
        Next k
        If labelMode = 0 Then
            lastCol = model.NumXs
            ReDim model.XLab(lastCol)
            ReDim model.XLab1(lastCol)
            ReDim model.XLab2(lastCol)
            ' With mode 0 and NumXs 4 (an intercept plus three columns), XLab(0) is the intercept,
            ' XLab(1) to XLab(3) are the labels of columns 2 to 4, and XLab(4) is the response.
            If model.NumXs > 0 Then
                model.XLab(0) = StringTable.ReadString(341265)
                model.XLab(lastCol) = model.VLab(yIndex)
                For n = 1 To model.NumXs - 1
                    model.XLab(n) = model.df(n + 1).Label
                Next n
            End If
        Else
            ' In other modes XLab(n) is column n's label for n from 1 to NumXs, the response sits
            ' at NumXs + 1, and XLab(0) is not assigned.
            lastCol = model.NumXs + 1
            ReDim model.XLab(lastCol)
            ReDim model.XLab1(lastCol)
            ReDim model.XLab2(lastCol)
            model.XLab(lastCol) = model.VLab(yIndex)
            For n = 1 To model.NumXs
                model.XLab(n) = model.df(n).Label
            Next n
        End If
        For n = 0 To lastCol
            ' Labels containing the term separator are split on it. Labels of at most 12
            ' characters stay on one line. Longer ones are split on the level separator if
            ' present, otherwise ListSamples.SplitInHalf gets an empty separator.
            If VB.InStr(model.XLab(n), StringTable.ReadString(195739)) Then
                separator = StringTable.ReadString(195739)
                ListSamples.SplitInHalf(separator, model.XLab(n), model.XLab1(n), model.XLab2(n))
            Else
                If Len(model.XLab(n)) <= 12 Then
                    model.XLab1(n) = model.XLab(n)
                    model.XLab2(n) = ""
                Else
                    If VB.InStr(model.XLab(n), StringTable.ReadString(241810)) Then
                        separator = StringTable.ReadString(241810)
                        ListSamples.SplitInHalf(separator, model.XLab(n), model.XLab1(n), model.XLab2(n))
                    Else
                        separator = ""
                        ListSamples.SplitInHalf(separator, model.XLab(n), model.XLab1(n), model.XLab2(n))
                    End If
                End If
            End If
        Next n
        ' NumCatVarIdUsed is increased by the number of flagged variables rather than reset, and
        ' the list is sized from the result. The second pass fills positions 1 to n in ascending
        ' variable order.
        For varIdx = 1 To model.NumXVars
            If model.Vars(varIdx).CatVarIdUsed = 1 Then model.NumCatVarIdUsed = model.NumCatVarIdUsed + 1
        Next varIdx
        ReDim model.CatVarIdUsed(model.NumCatVarIdUsed)
        n = 0
        For varIdx = 1 To model.NumXVars
            If model.Vars(varIdx).CatVarIdUsed = 1 Then
                n = n + 1
                model.CatVarIdUsed(n) = varIdx
            End If
        Next varIdx

    End Sub


    ''' <summary>
    ''' Builds a regression model from panel choices; the regression record is local, so modelText
    ''' is the only value handed back. The response and categorical lists go through ParseFactors
    ''' with refType and codingType 0, and the numeric predictors go through
    ''' ProcDataHelpers.InitializeFactors. When there are no predictors nothing further happens and
    ''' modelText is left unchanged.
    ''' </summary>
    Public Sub SetupRegressionModel(ByVal panel() As Reporting2.PanelObjType, ByVal yItem As Integer, ByVal numericItem As Integer, ByVal categoricalItem As Integer, ByVal orderItem As Integer, ByVal modelItem As Integer, ByVal maxOrderItem As Integer, ByRef modelText As String)

        Dim regression As PlotStructures.MRType
        Dim varCount As Integer
        Dim k As Integer
        Dim displayMode As Integer

        '   First the response variables
        ParseFactors(panel(yItem).V(0), 0, 0, regression.NumYVars, regression.YVars)
        '   Now the numeric predictors
        ProcDataHelpers.InitializeFactors(panel(numericItem).V(0), 0, 0, regression.NumNXVars, regression.XVars)
        '   Now the categorical predictors
        ParseFactors(panel(categoricalItem).V(0), 0, 0, regression.NumCXVars, regression.CVars)
        regression.Mdl.NumXVars = regression.NumNXVars + regression.NumCXVars
        regression.Mdl.Intercept = 1
        If regression.Mdl.NumXVars > 0 Then
            ' Model variables are laid out as numeric predictors 1 to NumNXVars, then the
            ' categorical predictors, then the response at YPos, and a frequency variable last.
            ' With 2 numeric and 3 categorical predictors the response is variable 6.
            regression.YPos = regression.NumNXVars + regression.NumCXVars + 1
            regression.NumVars = regression.NumNXVars + regression.NumCXVars + 1 + regression.NumFVars
            ReDim regression.Mdl.Vars(regression.NumVars)
            varCount = 0
            For k = 1 To regression.NumNXVars
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.XVars(k).Clone
                ' Fixed tags each entry: 1 for numeric predictors and the response, 2 for
                ' categorical predictors and 4 for the frequency variable.
                regression.Mdl.Vars(varCount).Fixed = 1
            Next k
            For k = 1 To regression.NumCXVars
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.CVars(k).Clone
                regression.Mdl.Vars(varCount).Fixed = 2
            Next k
            If regression.NumYVars > 0 Then
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.YVars(1).Clone
                regression.Mdl.Vars(varCount).Fixed = 1
            End If
            If regression.NumFVars > 0 Then
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.FVars(1).Clone
                regression.Mdl.Vars(varCount).Fixed = 4
            End If
            ' Each categorical predictor is passed to ProcDataHelpers.ResetVariable after it has
            ' been copied into the variable table.
            For k = 1 To regression.NumCXVars
                ProcDataHelpers.ResetVariable(regression.Mdl.Vars(regression.NumNXVars + k))
            Next k
            ' VLab(0) is the intercept label and VLab(k) the display name of variable k. Vt gets a
            ' copy of each Var record, with categorical ones typed TextOrNumeric. MaxColUsed
            ' becomes the highest VarNo, the size ProcessObservations gives XObs.
            ReDim regression.Mdl.VLab(regression.NumVars)
            regression.Mdl.VLab(0) = StringTable.ReadString(341265)
            ReDim regression.Vt(regression.NumVars)
            regression.MaxColUsed = 0
            displayMode = 0
            For k = 1 To regression.NumVars
                regression.Mdl.VLab(k) = ProcDataHelpers.GetVarDisplayName(regression.Mdl.Vars(k), displayMode, 0)
                regression.Vt(k) = regression.Mdl.Vars(k).Var.Clone
                If k > regression.NumNXVars And k <= regression.Mdl.NumXVars Then regression.Vt(k).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                If regression.MaxColUsed < regression.Mdl.Vars(k).Var.VarNo Then
                    regression.MaxColUsed = regression.Mdl.Vars(k).Var.VarNo
                End If
            Next k
            ' The order choice maps panel values 0 to 3 onto maximum orders 1 to 4, value 4 onto 0
            ' and value 5 onto 5; any other value leaves MaxOrder as it was.
            Select Case panel(orderItem).V(0)
                Case 0
                    regression.Mdl.MaxOrder = 1
                Case 1
                    regression.Mdl.MaxOrder = 2
                Case 2
                    regression.Mdl.MaxOrder = 3
                Case 3
                    regression.Mdl.MaxOrder = 4
                Case 4
                    regression.Mdl.MaxOrder = 0
                Case 5
                    regression.Mdl.MaxOrder = 5
            End Select
            ' Orders 0 to 4 build the model with SolverRoutines.BuildInModelPlain. Order 5, or any
            ' other value, takes the model formula and its maximum order from the panel's own
            ' items.
            Select Case regression.Mdl.MaxOrder
                Case 0, 1, 2, 3, 4
                    SolverRoutines.BuildInModelPlain(regression.Mdl)
                Case Else
                    regression.Mdl.InModel = panel(modelItem).V(0)
                    regression.Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(panel(maxOrderItem).V(0)))
            End Select
            ' After ModelFitting.ParseModelFormula, OutModel's term separator is swapped for one
            ' of two StringTable strings depending on whether GlobalSettings.TrialUsageCount is
            ' zero. BuildModelTerms splits OutModel on the original separator, so only modelText
            ' carries the substitute.
            ModelFitting.ParseModelFormula(regression.Mdl)
            If GlobalSettings.TrialUsageCount = 0 Then
                modelText = ListSamples.ReplaceUntilStable(regression.Mdl.OutModel, StringTable.ReadString(393449), StringTable.ReadString(200780))
            Else
                modelText = ListSamples.ReplaceUntilStable(regression.Mdl.OutModel, StringTable.ReadString(393449), StringTable.ReadString(1274195))
            End If
        End If


    End Sub


    ''' <summary>
    ''' Works like SetupRegressionModel, but the predictor lists are assembled from several panel
    ''' items. catItems(0) names the item holding the number of categorical items, and catItems(1)
    ''' onward name the items whose values are joined. numericItems works the same way, except that
    ''' a negative numericItems(0) names its count item by absolute value and adds one. The response
    ''' goes through InitializeFactors rather than ParseFactors. maxOrder returns the final maximum
    ''' order, and outputMode chooses the form of modelText.
    ''' </summary>
    Public Sub SetupModelWithIndices(ByVal panel() As Reporting2.PanelObjType, ByVal outputMode As Integer, ByVal yItem As Integer, ByVal catItems() As Integer, ByVal numericItems() As Integer, ByVal orderItem As Integer, ByVal modelItem As Integer, ByVal maxOrderItem As Integer, ByVal orderOffsetItem As Integer, ByRef modelText As String, ByRef maxOrder As Integer)

        Dim regression As PlotStructures.MRType

        Dim k As Integer
        Dim numericCount As Integer
        Dim varCount As Integer
        Dim displayMode As Integer
        Dim orderValue As Integer
        Dim numericText As String
        Dim categoricalText As String

        categoricalText = ""
        ' Each value is followed by the same StringTable string that the first replacement in
        ' ParseFactors produces.
        For k = 1 To CInt(panel(catItems(0)).V(0))
            categoricalText = categoricalText & panel(catItems(k)).V(0) & StringTable.ReadString(50523)
        Next k
        numericText = ""
        numericCount = numericItems(0)
        ' numericItems(0) = -7 with item 7 holding 2 gives 3 numeric items; numericItems(0) = 7
        ' with the same value gives 2.
        If numericItems(0) < 0 Then
            numericCount = CInt(panel(-numericCount).V(0) + 1)
        Else
            numericCount = CInt(panel(numericCount).V(0))
        End If
        For k = 1 To numericCount
            numericText = numericText & panel(numericItems(k)).V(0) & StringTable.ReadString(50523)
        Next k
        ProcDataHelpers.InitializeFactors(panel(yItem).V(0), 0, 0, regression.NumYVars, regression.YVars)
        ProcDataHelpers.InitializeFactors(numericText, 0, 0, regression.NumNXVars, regression.XVars)
        ParseFactors(categoricalText, 0, 0, regression.NumCXVars, regression.CVars)
        regression.Mdl.NumXVars = regression.NumNXVars + regression.NumCXVars
        regression.Mdl.Intercept = 1
        If regression.Mdl.NumXVars > 0 Then
            regression.YPos = regression.NumNXVars + regression.NumCXVars + 1
            regression.NumVars = regression.NumNXVars + regression.NumCXVars + 1 + regression.NumFVars
            ReDim regression.Mdl.Vars(regression.NumVars)
            varCount = 0
            For k = 1 To regression.NumNXVars
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.XVars(k).Clone
                regression.Mdl.Vars(varCount).Fixed = 1
            Next k
            For k = 1 To regression.NumCXVars
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.CVars(k).Clone
                regression.Mdl.Vars(varCount).Fixed = 2
            Next k
            If regression.NumYVars > 0 Then
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.YVars(1).Clone
                regression.Mdl.Vars(varCount).Fixed = 1
            End If
            If regression.NumFVars > 0 Then
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.FVars(1).Clone
                regression.Mdl.Vars(varCount).Fixed = 4
            End If
            For k = 1 To regression.NumCXVars
                ProcDataHelpers.ResetVariable(regression.Mdl.Vars(regression.NumNXVars + k))
            Next k
            ReDim regression.Mdl.VLab(regression.NumVars)
            regression.Mdl.VLab(0) = StringTable.ReadString(341265)
            ReDim regression.Vt(regression.NumVars)
            regression.MaxColUsed = 0
            displayMode = 0
            For k = 1 To regression.NumVars
                regression.Mdl.VLab(k) = ProcDataHelpers.GetVarDisplayName(regression.Mdl.Vars(k), displayMode, 0)
                regression.Vt(k) = regression.Mdl.Vars(k).Var.Clone
                If k > regression.NumNXVars And k <= regression.Mdl.NumXVars Then regression.Vt(k).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                If regression.MaxColUsed < regression.Mdl.Vars(k).Var.VarNo Then regression.MaxColUsed = regression.Mdl.Vars(k).Var.VarNo
            Next k
            Select Case panel(orderItem).V(0)
                Case 0
                    regression.Mdl.MaxOrder = 1
                Case 1
                    regression.Mdl.MaxOrder = 2
                Case 2
                    regression.Mdl.MaxOrder = 3
                Case 3
                    regression.Mdl.MaxOrder = 4
                Case 4
                    regression.Mdl.MaxOrder = 0
                Case 5
                    regression.Mdl.MaxOrder = 5
            End Select
            Select Case regression.Mdl.MaxOrder
                Case 0, 1, 2, 3, 4
                    ' orderOffsetItem 0 keeps the plain built-in model. Otherwise the item's value
                    ' plus one is passed to SolverRoutines.BuildInModelByOrder, so a value of 0
                    ' gives 1.
                    If orderOffsetItem = 0 Then
                        SolverRoutines.BuildInModelPlain(regression.Mdl)
                    Else
                        orderValue = panel(orderOffsetItem).V(0) + 1
                        SolverRoutines.BuildInModelByOrder(orderValue, regression.Mdl)
                    End If
                Case Else
                    regression.Mdl.InModel = panel(modelItem).V(0)
                    ' Two StringTable strings in a typed model are both rewritten to the same
                    ' target before the formula is parsed.
                    regression.Mdl.InModel = ListSamples.ReplaceUntilStable(regression.Mdl.InModel, StringTable.ReadString(199251), StringTable.ReadString(50523))
                    regression.Mdl.InModel = ListSamples.ReplaceUntilStable(regression.Mdl.InModel, StringTable.ReadString(121311), StringTable.ReadString(50523))
                    regression.Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(panel(maxOrderItem).V(0)))
            End Select
            ModelFitting.ParseModelFormula(regression.Mdl)
            ' maxOrder is read after ParseModelFormula, so the caller sees MaxOrder as it stands
            ' after parsing.
            maxOrder = regression.Mdl.MaxOrder
            ' outputMode 0 substitutes the term separator as SetupRegressionModel does, 1 returns
            ' OutModel unchanged, and any other value leaves modelText untouched.
            Select Case outputMode
                Case 0
                    If GlobalSettings.TrialUsageCount = 0 Then
                        modelText = ListSamples.ReplaceUntilStable(regression.Mdl.OutModel, StringTable.ReadString(393449), StringTable.ReadString(200780))
                    Else
                        modelText = ListSamples.ReplaceUntilStable(regression.Mdl.OutModel, StringTable.ReadString(393449), StringTable.ReadString(1274195))
                    End If
                Case 1
                    modelText = regression.Mdl.OutModel
            End Select
        End If


    End Sub


    ''' <summary>
    ''' Follows the same steps as SetupRegressionModel, except that a built-in model is made by
    ''' SolverRoutines.BuildInModelWithSeparator, which also receives the integer value of
    ''' separatorItem. Only modelText is handed back.
    ''' </summary>
    Public Sub SetupModelFromPanel(ByVal panel() As Reporting2.PanelObjType, ByVal yItem As Integer, ByVal numericItem As Integer, ByVal categoricalItem As Integer, ByVal orderItem As Integer, ByVal separatorItem As Integer, ByVal modelItem As Integer, ByVal maxOrderItem As Integer, ByRef modelText As String)

        Dim regression As PlotStructures.MRType

        Dim varCount As Integer
        Dim k As Integer
        Dim displayMode As Integer

        ParseFactors(panel(yItem).V(0), 0, 0, regression.NumYVars, regression.YVars)
        ProcDataHelpers.InitializeFactors(panel(numericItem).V(0), 0, 0, regression.NumNXVars, regression.XVars)
        ParseFactors(panel(categoricalItem).V(0), 0, 0, regression.NumCXVars, regression.CVars)
        regression.Mdl.NumXVars = regression.NumNXVars + regression.NumCXVars
        regression.Mdl.Intercept = 1
        If regression.Mdl.NumXVars > 0 Then
            regression.YPos = regression.NumNXVars + regression.NumCXVars + 1
            regression.NumVars = regression.NumNXVars + regression.NumCXVars + 1 + regression.NumFVars
            ReDim regression.Mdl.Vars(regression.NumVars)
            varCount = 0
            For k = 1 To regression.NumNXVars
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.XVars(k).Clone
                regression.Mdl.Vars(varCount).Fixed = 1
            Next k
            For k = 1 To regression.NumCXVars
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.CVars(k).Clone
                regression.Mdl.Vars(varCount).Fixed = 2
            Next k
            If regression.NumYVars > 0 Then
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.YVars(1).Clone
                regression.Mdl.Vars(varCount).Fixed = 1
            End If
            If regression.NumFVars > 0 Then
                varCount = varCount + 1
                regression.Mdl.Vars(varCount) = regression.FVars(1).Clone
                regression.Mdl.Vars(varCount).Fixed = 4
            End If
            For k = 1 To regression.NumCXVars
                ProcDataHelpers.ResetVariable(regression.Mdl.Vars(regression.NumNXVars + k))
            Next k
            ReDim regression.Mdl.VLab(regression.NumVars)
            regression.Mdl.VLab(0) = StringTable.ReadString(341265)
            ReDim regression.Vt(regression.NumVars)
            regression.MaxColUsed = 0
            displayMode = 0
            For k = 1 To regression.NumVars
                regression.Mdl.VLab(k) = ProcDataHelpers.GetVarDisplayName(regression.Mdl.Vars(k), displayMode, 0)
                regression.Vt(k) = regression.Mdl.Vars(k).Var.Clone
                If k > regression.NumNXVars And k <= regression.Mdl.NumXVars Then regression.Vt(k).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                If regression.MaxColUsed < regression.Mdl.Vars(k).Var.VarNo Then
                    regression.MaxColUsed = regression.Mdl.Vars(k).Var.VarNo
                End If
            Next k
            Select Case panel(orderItem).V(0)
                Case 0
                    regression.Mdl.MaxOrder = 1
                Case 1
                    regression.Mdl.MaxOrder = 2
                Case 2
                    regression.Mdl.MaxOrder = 3
                Case 3
                    regression.Mdl.MaxOrder = 4
                Case 4
                    regression.Mdl.MaxOrder = 0
                Case 5
                    regression.Mdl.MaxOrder = 5
            End Select
            Select Case regression.Mdl.MaxOrder
                Case 0, 1, 2, 3, 4
                    ' The separator item's value goes through CInt, so a fractional value is
                    ' rounded before it reaches the builder.
                    SolverRoutines.BuildInModelWithSeparator(regression.Mdl, CInt(panel(separatorItem).V(0)))
                Case Else
                    regression.Mdl.InModel = panel(modelItem).V(0)
                    regression.Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(panel(maxOrderItem).V(0)))
            End Select
            ModelFitting.ParseModelFormula(regression.Mdl)
            If GlobalSettings.TrialUsageCount = 0 Then
                modelText = ListSamples.ReplaceUntilStable(regression.Mdl.OutModel, StringTable.ReadString(393449), StringTable.ReadString(200780))
            Else
                modelText = ListSamples.ReplaceUntilStable(regression.Mdl.OutModel, StringTable.ReadString(393449), StringTable.ReadString(1274195))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Scans every non-empty data row and sorts each one into filtered, predictor-missing,
    ''' response-missing, frequency-missing or used. It records row numbers and the range of each
    ''' numeric predictor, and hands categorical values to ModelFitting.AddUniqueObject. It then
    ''' requires at least two used rows and no constant numeric predictor, orders the categories,
    ''' and runs LoadCategories and BuildModelTerms. Its own failures set regression.FormError,
    ''' while failures in those two later steps set regression.Mdl.FormError, so errors can arrive
    ''' in either field.
    ''' </summary>
    Public Sub ProcessObservations(ByRef regression As PlotStructures.MRType, ByRef panelForm As ZENDEZO.PanelFrm)


        Dim catWork As LogLinearModels.MLCatType
        Dim k As Integer
        Dim varPos As Integer
        Dim row As Integer
        Dim obsCount As Integer
        Dim loadStatus As Integer
        Dim obs As AnalysisModels.MLObsType
        Dim emptyObs As AnalysisModels.MLObsType
        Dim colIdx As Integer
        Dim xMissing As Integer
        Dim yMissing As Integer
        Dim fMissing As Integer
        Dim value As Double
        Dim firstCat As Integer
        With panelForm
            ' Progress goes to the panel's notes box at the start and then every 20 rows, each
            ' time with a cancel poll.
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824021))
        End With
        ' Having no non-empty rows is reported before any array is sized.
        regression.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()
        If regression.NumRows.Total < 1 Then
            regression.FormError = StringTable.ReadString(1192951)
            Exit Sub
        End If
        ' Row arrays are sized for the worst case of every row being used and are trimmed after
        ' the scan. Cat is re-created, so category values are gathered afresh.
        ReDim regression.Mat.MinHold(regression.Mdl.NumXVars)
        ReDim regression.Mat.MaxHold(regression.Mdl.NumXVars)
        ReDim regression.XObs(regression.MaxColUsed)
        obsCount = 0
        ReDim regression.Mdl.Cat(regression.NumCXVars)
        ReDim regression.ArrayData.RowUsed(regression.NumRows.Total)
        ReDim regression.ArrayData.RowNM(regression.NumRows.Total)
        ReDim regression.ArrayData.Row(regression.NumRows.Total)
        ReDim regression.ArrayData.RowNY(regression.NumRows.Total)
        regression.NumRows.Filtered = 0
        regression.NumRows.FMissing = 0
        regression.NumRows.XMissing = 0
        regression.NumRows.YMissing = 0
        regression.NumRows.Used = 0
        For row = 1 To regression.NumRows.Total
            If row Mod 20 = 0 Then
                ChartHelpers.PollForCancel()
                With panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(row))
                End With
            End If
            ' Rows hidden by the filter are only counted and are never loaded.
            If FilterEvaluator.CanShowRow(row, True) Then
                ' XObs is indexed by each variable's VarNo, and Vt carries the missing flags. A
                ' zero loadStatus skips the checks below, so every value counts as present.
                ProcDataHelpers.LoadRowValuesOrBlank(row, regression.NumVars, regression.Vt, regression.XObs, loadStatus)
                xMissing = 0
                yMissing = 0
                fMissing = 0
                If loadStatus <> 0 Then
                    ' Any missing predictor drops the row entirely, and only rows with all
                    ' predictors present have their response and frequency checked.
                    For colIdx = 1 To regression.Mdl.NumXVars
                        If regression.Vt(colIdx).IsMissing Then
                            xMissing = 1
                            Exit For
                        End If
                    Next colIdx
                    If xMissing = 0 Then
                        If regression.Vt(regression.YPos).IsMissing Then yMissing = 1
                        If regression.FreqPos > 0 Then
                            If regression.Vt(regression.FreqPos).IsMissing = 1 Then fMissing = 1
                        End If
                    End If
                End If
                If xMissing = 0 Then
                    obsCount = obsCount + 1
                    obs = emptyObs
                    obs.Row = row
                    obs.YMissing = yMissing
                    obs.FMissing = fMissing
                    ReDim obs.CI(regression.NumCXVars)
                    ReDim obs.X(regression.NumNXVars)
                    ' A frequency of zero or below marks the row as frequency-missing for the
                    ' counts below.
                    If regression.NumFVars > 0 Then
                        If regression.Vt(regression.FreqPos).IsMissing Then
                            fMissing = 1
                        Else
                            If regression.XObs(regression.Mdl.Vars(regression.FreqPos).Var.VarNo) <= 0.0# Then fMissing = 1
                        End If
                    End If
                    ' RowUsed holds one entry per observation: the row number when the row is
                    ' used, its negative when the response or frequency is missing. Rows 1 to 5,
                    ' with row 2 missing a predictor and row 4 missing the response, give RowUsed
                    ' 1, 3, -4, 5, RowNM and Row 1, 3, 5, RowNY 4 and XMissing 1.
                    If yMissing = 1 Then
                        regression.NumRows.YMissing = regression.NumRows.YMissing + 1
                        regression.ArrayData.RowUsed(obsCount) = -row
                        regression.ArrayData.RowNY(regression.NumRows.YMissing) = row
                    Else
                        If fMissing = 1 Then
                            regression.NumRows.FMissing = regression.NumRows.FMissing + 1
                            regression.ArrayData.RowUsed(obsCount) = -row
                        Else
                            regression.NumRows.Used = regression.NumRows.Used + 1
                            regression.ArrayData.RowUsed(obsCount) = row
                            regression.ArrayData.RowNM(regression.NumRows.Used) = row
                            regression.ArrayData.Row(regression.NumRows.Used) = row
                        End If
                    End If
                    ' The ranges include rows excluded for a missing response or frequency, and
                    ' the first observation seeds both bounds.
                    If regression.NumNXVars > 0 Then
                        For k = 1 To regression.NumNXVars
                            value = CDbl(regression.XObs(regression.Mdl.Vars(k).Var.VarNo))
                            obs.X(k) = value
                            If obsCount > 1 Then
                                If value < regression.Mat.MinHold(k) Then regression.Mat.MinHold(k) = value
                                If value > regression.Mat.MaxHold(k) Then regression.Mat.MaxHold(k) = value
                            Else
                                regression.Mat.MinHold(k) = value
                                regression.Mat.MaxHold(k) = value
                            End If
                        Next k
                    End If
                    If regression.NumCXVars > 0 Then
                        For k = 1 To regression.NumCXVars
                            varPos = k + regression.NumNXVars
                            ' ModelFitting.AddUniqueObject receives the row's value, its data
                            ' type, the category count and list of predictor k, and obs.CI(k).
                            ' ReorderIndices and LoadCategories later read that same category
                            ' count and list.
                            ModelFitting.AddUniqueObject(regression.XObs(regression.Mdl.Vars(varPos).Var.VarNo), regression.Mdl.Vars(varPos).Var.DataType, regression.Mdl.Cat(k).NumC, regression.Mdl.Cat(k).C, obs.CI(k))
                        Next k
                    End If
                Else
                    regression.NumRows.XMissing = regression.NumRows.XMissing + 1
                End If
            Else
                regression.NumRows.Filtered = regression.NumRows.Filtered + 1
            End If
        Next row
        ' At least two used rows are needed, and a numeric predictor whose minimum equals its
        ' maximum is reported by its label.
        If regression.NumRows.Used < 2 Then
            regression.FormError = StringTable.ReadString(1215166)
            Exit Sub
        Else
            For k = 1 To regression.NumNXVars
                If regression.Mat.MinHold(k) = regression.Mat.MaxHold(k) Then
                    regression.FormError = StringTable.ReadString(1193132) & regression.Mdl.VLab(k) & StringTable.ReadString(1193209)
                    Exit Sub
                End If
            Next k
        End If
        ' Nobs counts every observation kept, including those missing the response or frequency,
        ' and each row array is trimmed to its actual count.
        regression.Nobs = obsCount
        ReDim Preserve regression.ArrayData.RowUsed(obsCount)
        ReDim Preserve regression.ArrayData.RowNM(regression.NumRows.Used)
        ReDim Preserve regression.ArrayData.Row(regression.NumRows.Used)
        ReDim Preserve regression.ArrayData.RowNY(regression.NumRows.YMissing)
        For k = 1 To regression.NumCXVars
            varPos = k + regression.NumNXVars
            ' ReorderIndices is given the category count, the values, the CI and CIS arrays and
            ' the Var record. LoadCategories then uses CI to put C in order, with NumLevels
            ' already set from the count.
            CellClassifier.ReorderIndices(regression.Mdl.Cat(k).NumC, regression.Mdl.Cat(k).C, regression.Mdl.Cat(k).CI, regression.Mdl.Cat(k).CIS, regression.Mdl.Vars(varPos).Var)
            regression.Mdl.Vars(varPos).NumLevels = regression.Mdl.Cat(k).NumC
        Next k
        firstCat = 1
        ' Categories start at 1 because Cat holds only the categorical predictors here, and each
        ' later step stops on model.FormError.
        LoadCategories(firstCat, regression.NumNXVars, regression.NumCXVars, regression.YPos, catWork, regression.Mdl)
        If Len(regression.Mdl.FormError) > 0 Then Exit Sub
        BuildModelTerms(regression.Mdl)
        If Len(regression.Mdl.FormError) > 0 Then Exit Sub

    End Sub


    Public Sub ResetRulers(ByRef stage As Integer, ByRef rulerIndex As Integer, ByRef header As Reporting2.HeType, ByRef rulers() As Reporting2.RulerType, ByRef labels() As String, ByRef regression As PlotStructures.MRType)


    End Sub


    ''' <summary>
    ''' Derives the regression's summary statistics from the matrices and sums already stored in
    ''' reg. It computes the residual mean square and the intercept's standard error and test. For
    ''' each coefficient it computes the partial sum of squares, standard error, t and p values,
    ''' variance inflation, sequential R-square, simple correlation and standardised coefficient. It
    ''' then adds partial correlations, the ANOVA mean squares, adjusted R-square and the overall F
    ''' test. Values not above GlobalSettings.ChartScale are treated as zero and set ZWarn. NoInt
    ''' switches corrected sums of squares for uncorrected ones.
    ''' </summary>
    Public Sub ComputeStatistics(ByRef reg As PlotStructures.MRType, ByRef panelForm As ZENDEZO.PanelFrm)

        Dim diagA As Double
        Dim invDiag As Double
        Dim numDF As Double
        Dim denDF As Double
        Dim coef As Integer
        Dim k As Integer
        Dim col As Integer
        Dim rowIdx As Integer
        Dim yCol As Integer
        Dim yRow As Integer
        Dim obsIndex As Integer
        Dim influenceObs As AnalysisModels.MLObsType
        Dim stdBeta As Double
        Dim seIntercept As Double
        Dim rSquareSum As Double
        Dim tValue As Double
        Dim work As Double
        Dim pValue As Double
        Dim sxx As Double
        Dim syy As Double
        Dim denominator As Double
        Dim totalSS As Double
        Dim totalSS2 As Double
        Dim lastSS As Double


        ' Si is the residual sum of squares per error degree of freedom; with no error degrees of
        ' freedom it is 0.
        If reg.DFe > 0 Then
            reg.Si = reg.AmatYY / reg.DFe
        Else
            reg.Si = 0.0#
        End If
        If reg.Si <= GlobalSettings.ChartScale Then
            reg.Si = 0.0#
            reg.AmatYY = 0.0#
            reg.ZWarn = 1
        End If
        reg.MSE = reg.Si
        reg.df = reg.DFe
        ' With an intercept the total is the corrected sum stored at (NNr, NNc). Without one,
        ' SumWeights times the squared mean is added back, so a mean of 3, a weight total of 10
        ' and a corrected sum of 50 give 140.
        If reg.Mdl.NoInt = 0 Then
            reg.SSTotal = reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
        Else
            reg.SSTotal = reg.SumWeights * reg.Mat.Mean(reg.MCY) * reg.Mat.Mean(reg.MCY) + reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
        End If
        ' Intercept statistics exist only with an intercept. After
        ' RegressionReport4.ComputeInfluence, reg.Row.Hat is taken as C00, and the standard error
        ' is the square root of MSE times C00. The two-sided p is 2 * (1 - StudentTCdf(|t|)), so a
        ' CDF of 0.975 gives 0.05. A zero standard error stores -1.7E+308 for both t and p.
        If reg.Mdl.NoInt = 0 Then
            ReDim influenceObs.Xd(reg.MCY)
            reg.DfBetasFlag = 0
            RegressionReport4.ComputeInfluence(obsIndex, reg, influenceObs)
            reg.C00 = reg.Row.Hat
            work = reg.MSE * reg.C00
            seIntercept = Math.Sqrt(Math.Abs(work))
            reg.Mat.SeBeta(0) = seIntercept
            reg.Mat.StdBeta(0) = 0.0#
            If seIntercept > 0 Then
                tValue = reg.Mat.Beta(0) / seIntercept
                pValue = 2 * (1 - DistributionFunctions.StudentTCdf(Math.Abs(tValue), reg.df))
                If pValue < 0 Then pValue = 0.0#
            Else
                tValue = -1.7E+308
                pValue = -1.7E+308
            End If
            reg.Mat.TvBeta(0) = tValue
            reg.Mat.TpBeta(0) = pValue
        End If
        If reg.Mdl.NoInt = 0 Then
            reg.SSMean = reg.Mat.Mean(reg.MCY) * reg.Mat.Mean(reg.MCY) * reg.SumWeights
        Else
            reg.SSMean = 0.0#
        End If
        If reg.df > 0 Then
            ' The critical t for confidence intervals uses the lower tail at (1 - ConfLevel) / 2,
            ' so a level of 0.95 asks for the 0.025 quantile, and its sign is dropped.
            reg.TTValue = Math.Abs(DistributionFunctions.ComputeQuantile((1 - reg.ConfLevel) / 2, reg.df))
        Else
            reg.TTValue = 0.0#
        End If
        rSquareSum = 0.0#
        reg.SSModel = 0.0#
        ' Loops over the NAX coefficients listed in reg.Indices. IR and IC map a pair of indices
        ' to a cell of the stored matrices, and MCY is the response's index.
        For k = 1 To reg.NAX
            coef = reg.Indices(k)
            rowIdx = reg.IR(coef, coef)
            col = reg.IC(coef, coef)
            yRow = reg.IR(reg.MCY, coef)
            yCol = reg.IC(reg.MCY, coef)
            ' ConstraintMatrix supplies the coefficient's inverse diagonal and DataMatrix its
            ' pivot. A pivot above tolerance adds the squared response cell divided by the pivot
            ' to SSModel.
            If reg.Mat.ConstraintMatrix(rowIdx, col) <= GlobalSettings.ChartScale Then
                invDiag = 0.0#
                reg.ZWarn = 1
            Else
                invDiag = reg.Mat.ConstraintMatrix(rowIdx, col)
            End If
            reg.Mat.InvDiag(coef) = invDiag
            If reg.Mat.DataMatrix(rowIdx, col) <= GlobalSettings.ChartScale Then
                diagA = 0.0#
                reg.ZWarn = 1
            Else
                diagA = reg.Mat.DataMatrix(rowIdx, col)
            End If
            If diagA > 0 Then reg.SSModel = reg.SSModel + reg.Mat.DataMatrix(yRow, yCol) * reg.Mat.DataMatrix(yRow, yCol) / diagA
            If reg.Si <= GlobalSettings.ChartScale Then
                reg.Si = 0.0#
                reg.ZWarn = 1
            End If
            ' lastSS is beta squared over the inverse diagonal, and t = sqrt(lastSS / Si) with
            ' beta's sign, which equals beta over its standard error. For example, beta 2, an
            ' inverse diagonal of 0.25 and Si 4 give standard error 1, lastSS 16 and t 2.
            If invDiag > GlobalSettings.ChartScale Then
                lastSS = reg.Mat.Beta(coef) * reg.Mat.Beta(coef) / invDiag
            Else
                lastSS = 0.0#
                reg.ZWarn = 1
            End If
            ' Variance inflation is the scaled diagonal multiplied by the inverse diagonal.
            reg.Mat.VarianceInflation(coef) = reg.Mat.ScaledMatrix(rowIdx, col) * invDiag
            reg.Mat.LastSS(coef) = lastSS
            reg.Mat.SeBeta(coef) = Math.Sqrt(Math.Abs(reg.Si * invDiag))
            If reg.Si > GlobalSettings.ChartScale Then
                tValue = Math.Sqrt(lastSS / reg.Si) * Math.Sign(reg.Mat.Beta(coef))
                pValue = 2 * (1 - DistributionFunctions.StudentTCdf(Math.Abs(tValue), reg.df))
                If pValue < 0 Then pValue = 0.0#
                reg.Mat.TvBeta(coef) = tValue
                reg.Mat.TpBeta(coef) = pValue
            Else
                ' With no usable residual variance, the coefficient's t and p are both stored as
                ' -1.7E+308.
                reg.ZWarn = 1
                tValue = 999.0#
                reg.Mat.TvBeta(coef) = -1.7E+308
                reg.Mat.TpBeta(coef) = -1.7E+308
            End If
            reg.Mat.SeBeta(coef) = Math.Sqrt(Math.Abs(reg.Si * invDiag))
            reg.Mat.IncSeqSS(coef) = 0.0#
            ' IncSeqSS is the same pivot quotient that fed SSModel, and SquaredR2 is its running
            ' share of the total in Indices order. Shares of 30 and 20 out of 100 give 0.3 and
            ' then 0.5, and the last running value becomes RSquare.
            If diagA > GlobalSettings.ChartScale Then
                If reg.Mdl.NoInt = 0 Then
                    totalSS = reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
                Else
                    totalSS = reg.SumWeights * reg.Mat.Mean(reg.MCY) * reg.Mat.Mean(reg.MCY) + reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
                End If
                If totalSS > GlobalSettings.ChartScale Then
                    reg.Mat.IncSeqSS(coef) = reg.Mat.DataMatrix(yRow, yCol) * reg.Mat.DataMatrix(yRow, yCol) / diagA
                    If reg.Mat.IncSeqSS(coef) < GlobalSettings.ChartScale Then reg.Mat.IncSeqSS(coef) = 0.0#
                    totalSS = reg.Mat.IncSeqSS(coef) / totalSS
                    rSquareSum = rSquareSum + totalSS
                    reg.Mat.SquaredR2(coef) = rSquareSum
                End If
            End If
            ' Simple correlation is the cross product over the square root of the product of the
            ' two sums of squares, uncorrected when there is no intercept. It is left unchanged if
            ' either sum falls below tolerance.
            If reg.Mdl.NoInt = 0 Then
                sxx = reg.Mat.ScaledMatrix(rowIdx, col)
                syy = reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
            Else
                sxx = reg.SumWeights * reg.Mat.Mean(coef) * reg.Mat.Mean(coef) + reg.Mat.ScaledMatrix(rowIdx, col)
                syy = reg.SumWeights * reg.Mat.Mean(reg.MCY) * reg.Mat.Mean(reg.MCY) + reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
            End If
            If Math.Abs(sxx) < GlobalSettings.ChartScale Then
                sxx = 0.0#
                reg.ZWarn = 1
            End If
            If Math.Abs(syy) < GlobalSettings.ChartScale Then
                syy = 0.0#
                reg.ZWarn = 1
            End If
            denominator = sxx * syy
            If denominator <> 0 Then
                If reg.Mdl.NoInt = 0 Then
                    work = reg.Mat.ScaledMatrix(yRow, yCol)
                Else
                    work = reg.SumWeights * reg.Mat.Mean(coef) * reg.Mat.Mean(reg.MCY) + reg.Mat.ScaledMatrix(yRow, yCol)
                End If
                reg.Mat.SimpleCorr(coef) = work / Math.Sqrt(denominator)
                reg.Mat.SamplePartialR2(coef) = reg.Mat.SimpleCorr(coef) * reg.Mat.SimpleCorr(coef)
            End If
            ' The standardised coefficient is beta times the square root of the coefficient's sum
            ' of squares over the response's, so beta 2 with sums of 25 and 100 gives 1.
            If reg.Mdl.NoInt = 0 Then
                totalSS2 = reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
            Else
                totalSS2 = reg.SumWeights * reg.Mat.Mean(reg.MCY) * reg.Mat.Mean(reg.MCY) + reg.Mat.ScaledMatrix(reg.NNr, reg.NNc)
            End If
            If Math.Abs(totalSS2) > GlobalSettings.ChartScale Then
                If reg.Mdl.NoInt = 0 Then
                    work = reg.Mat.ScaledMatrix(rowIdx, col) / totalSS2
                Else
                    work = (reg.SumWeights * reg.Mat.Mean(coef) * reg.Mat.Mean(coef) + reg.Mat.ScaledMatrix(rowIdx, col)) / totalSS2
                End If
                stdBeta = reg.Mat.Beta(coef) * Math.Sqrt(work)
            Else
                stdBeta = 0.0#
                reg.ZWarn = 1
            End If
            reg.Mat.StdBeta(coef) = stdBeta
            ' Only the first coefficient whose standardised value exceeds 1000 in size writes
            ' reg.Warning; later ones leave that message in place.
            If Math.Abs(stdBeta) > 1000 And Len(reg.Warning) = 0 Then
                reg.Warning = StringTable.ReadString(1272377) & reg.Mdl.XLab(coef) & StringTable.ReadString(1272428)
            End If
        Next k
        ChartHelpers.PollForCancel()
        reg.RSquare = rSquareSum
        ' Partial R-square is lastSS / SSTotal divided by (1 - RSquare + that share), so a share
        ' of 0.1 with RSquare 0.6 gives 0.1 / 0.5 = 0.2. reg.PartialRSquare is overwritten for
        ' each coefficient, so only the last value remains. The per-coefficient result is
        ' PartialCorr, its square root with beta's sign, or 0 when beta is NaN.
        For k = 1 To reg.NAX
            coef = reg.Indices(k)
            rowIdx = reg.IR(coef, coef)
            col = reg.IC(coef, coef)
            If reg.Mat.ConstraintMatrix(rowIdx, col) <= GlobalSettings.ChartScale Then
                lastSS = 0.0#
                reg.ZWarn = 1
            Else
                lastSS = reg.Mat.Beta(coef) * reg.Mat.Beta(coef) / reg.Mat.ConstraintMatrix(rowIdx, col)
            End If
            If reg.SSTotal > GlobalSettings.ChartScale Then
                reg.PartialRSquare = lastSS / reg.SSTotal
                If 1 - reg.RSquare + reg.PartialRSquare > GlobalSettings.ChartScale Then
                    reg.PartialRSquare = reg.PartialRSquare / (1 - reg.RSquare + reg.PartialRSquare)
                Else
                    reg.PartialRSquare = 0.0#
                End If
            Else
                reg.PartialRSquare = 0.0#
                reg.ZWarn = 1
            End If
            If Double.IsNaN(reg.Mat.Beta(coef)) Then
                reg.Mat.PartialCorr(coef) = 0.0#
            Else
                reg.Mat.PartialCorr(coef) = Math.Sqrt(reg.PartialRSquare) * Math.Sign(reg.Mat.Beta(coef))
            End If
        Next k
        ChartHelpers.PollForCancel()
        ' MSModel divides SSModel by NAX, and MSTotal divides SSTotal by N - 1 with an intercept
        ' or by N without one, so 20 observations give 19 or 20.
        reg.SSError = reg.Mat.DataMatrix(reg.NNr, reg.NNc)
        reg.MSError = reg.Si
        reg.RootMSE = Math.Sqrt(reg.Si)
        reg.MSModel = reg.SSModel / reg.NAX
        reg.MSE = reg.Si
        If reg.N + reg.Mdl.NoInt - 1 > 0 Then
            reg.MSTotal = reg.SSTotal / (reg.N + reg.Mdl.NoInt - 1)
        Else
            reg.MSTotal = 0.0#
        End If
        ' CV is RootMSE over the response mean, and it is 0 when the mean is within tolerance of
        ' zero.
        If Math.Abs(reg.Mat.Mean(reg.MCY)) > GlobalSettings.ChartScale Then
            reg.CV = reg.RootMSE / reg.Mat.Mean(reg.MCY)
        Else
            reg.CV = 0.0#
            reg.ZWarn = 1
        End If
        ' Adjusted R-square is 1 - (1 - RSquare)(N - 1) / DFe, floored at 0, so RSquare 0.5, N 21
        ' and DFe 17 give about 0.41.
        If reg.DFe > 0 Then
            reg.RBar = 1 - (1 - reg.RSquare) * (reg.N - 1) / reg.DFe
        Else
            reg.RBar = 0.0#
        End If
        If reg.RBar < 0 Then reg.RBar = 0.0#
        ' The overall F test compares MSModel with MSError on NAX and DFe degrees of freedom, and
        ' FFProb is the upper tail 1 - FDistributionCdf.
        If reg.MSError > 0 Then
            reg.FRatio = reg.MSModel / reg.MSError
        Else
            reg.FRatio = 0.0#
        End If
        numDF = reg.NAX
        denDF = reg.DFe
        reg.FFProb = 1 - DistributionFunctions.FDistributionCdf(reg.FRatio, numDF, denDF)


    End Sub


    ''' <summary>
    ''' Fills contrast with rows comparing each level against refLevel: every non-reference level
    ''' gets a row with +1 in its own column and -1 in the reference column. Those rows go in order
    ''' into the rows of contrast other than skipRow, and skipRow is zeroed. contrast must already
    ''' be at least numLevels by numLevels, which BuildContrastMatrices provides. With 3 levels,
    ''' refLevel 2 and skipRow 3, rows 1 and 2 become (1, -1, 0) and (0, -1, 1), and row 3 is zero.
    ''' </summary>
    Public Sub FillContrastMatrix(ByVal numLevels As Integer, ByVal refLevel As Integer, ByVal skipRow As Integer, ByRef contrast(,) As Double)


        Dim refPos As Integer
        Dim col As Integer
        Dim k As Integer
        Dim work(,) As Object
        Dim rowNo As Integer


        ReDim work(numLevels, numLevels)
        refPos = refLevel
        ' A reference past the last level is capped to the last level, so a request for level 5 of
        ' a 3-level variable uses level 3.
        If refPos > numLevels Then refPos = numLevels
        rowNo = 0
        For k = 1 To numLevels
            If k <> refPos Then
                rowNo = rowNo + 1
                For col = 1 To numLevels
                    If col = refPos Then
                        work(rowNo, col) = -1
                    ElseIf col = k Then
                        work(rowNo, col) = 1
                    Else
                        work(rowNo, col) = 0
                    End If
                Next col
            End If
        Next k
        ' When skipRow equals refLevel, as for type 2, the zero row is the reference row and every
        ' other row keeps its own comparison.
        rowNo = 0
        For k = 1 To numLevels
            If k = skipRow Then
                For col = 1 To numLevels
                    contrast(k, col) = 0
                Next col
            Else
                rowNo = rowNo + 1
                For col = 1 To numLevels
                    contrast(k, col) = work(rowNo, col)
                Next col
            End If
        Next k


    End Sub


    ''' <summary>
    ''' Builds the contrast matrix of every categorical predictor with more than one level, choosing
    ''' the pattern by C_Type. Each matrix is NumLevels by NumLevels with one row per level. The
    ''' reference level's row stays zero, and so does every row for a C_Type outside 0 to 13. A
    ''' reference index outside 1 to NumLevels is replaced by the last level.
    ''' </summary>
    Public Sub BuildContrastMatrices(ByRef numNumericVars As Integer, ByRef numCatVars As Integer, ByRef model As LogLinearModels.MdlModelType)


        Dim refLevel As Integer
        Dim k As Integer
        Dim varNo As Integer
        Dim lvl As Integer
        Dim rowNo As Integer
        Dim col As Integer
        Dim mirror As Integer
        Dim polys(,) As Double
        Dim positions() As Double
        Dim polyWork() As Integer
        Dim cell As Double
        Dim refArg As Integer
        Dim allLevels As Integer
        Dim minPos As Double

        For k = 1 To numCatVars
            varNo = k + numNumericVars
            With model.Vars(varNo)
                If .NumLevels > 1 Then
                    ' ReDim gives a zero-filled matrix, so only the non-zero patterns need writing
                    ' and the reference row is zero by default.
                    ReDim .Contrast(.NumLevels, .NumLevels)
                    refLevel = .RefIndex   '   Which group considered to be reference group
                    If refLevel < 1 Or refLevel > .NumLevels Then refLevel = .NumLevels
                    Select Case .C_Type
                        ' Type 0 gives the row of level lvl a 1 in column lvl only.
                        Case 0
                            For lvl = 1 To .NumLevels
                                If lvl <> refLevel Then
                                    For col = 1 To .NumLevels
                                        If col = lvl Then
                                            .Contrast(lvl, col) = 1
                                        Else
                                            .Contrast(lvl, col) = 0
                                        End If
                                    Next col
                                End If
                            Next lvl
                        Case 1
                            ' Type 1 takes orthogonal polynomials at positions 1 to NumLevels, up
                            ' to degree NumLevels - 1, from
                            ' ModelFormulaBuilder.BuildOrthogonalPolynomials. Polynomial row rowNo
                            ' goes to the rowNo-th non-reference level.
                            ReDim positions(.NumLevels)
                            For lvl = 1 To .NumLevels
                                positions(lvl) = lvl
                            Next lvl
                            ModelFormulaBuilder.BuildOrthogonalPolynomials(.NumLevels, .NumLevels - 1, polyWork, positions, polys)
                            For lvl = 1 To .NumLevels - 1
                                For col = 1 To .NumLevels
                                    cell = polys(lvl, col)
                                    If cell > 0.000000001 AndAlso cell < minPos Then minPos = cell
                                Next col
                            Next lvl
                            rowNo = 0
                            For lvl = 1 To .NumLevels
                                If lvl <> refLevel Then
                                    rowNo = rowNo + 1
                                    ' Each row is divided by its smallest entry above 1e-9, so a
                                    ' row of -0.707, 0, 0.707 becomes -1, 0, 1.
                                    minPos = Math.Abs(-1.7E+308)
                                    For col = 1 To .NumLevels
                                        cell = polys(rowNo, col)
                                        If cell > 0.000000001 AndAlso cell < minPos Then minPos = cell
                                    Next col
                                    For col = 1 To .NumLevels
                                        .Contrast(lvl, col) = polys(rowNo, col) / minPos
                                    Next col
                                End If
                            Next lvl
                        ' Type 2 compares each level with the variable's own reference and zeroes
                        ' the reference row.
                        Case 2  ' Deviations from reference group
                            refArg = refLevel
                            FillContrastMatrix(.NumLevels, refArg, refLevel, .Contrast)
                        Case 3  ' Forward differences
                            ' For type 3, the rowNo-th non-reference row has 1 in column rowNo and
                            ' -1 in column rowNo + 1, whichever level lvl is. Three levels with
                            ' reference 3 give (1, -1, 0) and (0, 1, -1).
                            rowNo = 0
                            For lvl = 1 To .NumLevels
                                If lvl <> refLevel Then
                                    rowNo = rowNo + 1
                                    For col = 1 To .NumLevels
                                        If col = rowNo Then
                                            .Contrast(lvl, col) = 1
                                        ElseIf col = rowNo + 1 Then
                                            .Contrast(lvl, col) = -1
                                        Else
                                            .Contrast(lvl, col) = 0
                                        End If
                                    Next col
                                End If
                            Next lvl
                        Case 4
                            ' Type 4 puts zeros before column rowNo, rowNo - NumLevels on it and 1
                            ' after it, so 3 levels with reference 3 give (-2, 1, 1) and (0, -1,
                            ' 1).
                            rowNo = 0
                            For lvl = 1 To .NumLevels ' Helmert
                                If lvl <> refLevel Then
                                    rowNo = rowNo + 1
                                    For col = 1 To .NumLevels
                                        If rowNo > col Then
                                            .Contrast(lvl, col) = 0
                                        ElseIf rowNo = col Then
                                            .Contrast(lvl, col) = rowNo - .NumLevels
                                        Else
                                            .Contrast(lvl, col) = 1
                                        End If
                                    Next col
                                End If
                            Next lvl
                        Case 5  '   Reverse difference coding
                            ' Type 5 reverses the signs of type 3, so 3 levels with reference 3
                            ' give (-1, 1, 0) and (0, -1, 1).
                            rowNo = 0
                            For lvl = 1 To .NumLevels
                                If lvl <> refLevel Then
                                    rowNo = rowNo + 1
                                    For col = 1 To .NumLevels
                                        If col = rowNo Then
                                            .Contrast(lvl, col) = -1
                                        ElseIf col = rowNo + 1 Then
                                            .Contrast(lvl, col) = 1
                                        Else
                                            .Contrast(lvl, col) = 0
                                        End If
                                    Next col
                                End If
                            Next lvl
                        Case 6
                            ' Type 6 reads the columns from the right through mirror = NumLevels +
                            ' 1 - col, so 3 levels with reference 3 give (1, 1, -2) and (1, -1,
                            ' 0).
                            rowNo = 0
                            For lvl = 1 To .NumLevels ' Reverse Helmert
                                If lvl <> refLevel Then
                                    rowNo = rowNo + 1
                                    For col = 1 To .NumLevels
                                        mirror = .NumLevels + 1 - col
                                        If rowNo < mirror Then
                                            .Contrast(lvl, col) = 1
                                        ElseIf rowNo = mirror Then
                                            .Contrast(lvl, col) = rowNo - .NumLevels
                                        Else
                                            .Contrast(lvl, col) = 0
                                        End If
                                    Next col
                                End If
                            Next lvl
                        Case 7
                            ' Type 7 gives each non-reference row 1 - NumLevels on its diagonal
                            ' and 1 everywhere else, so with 3 levels row 1 is (-2, 1, 1).
                            For lvl = 1 To .NumLevels
                                If lvl <> refLevel Then
                                    For col = 1 To .NumLevels
                                        If lvl > col Then
                                            .Contrast(lvl, col) = 1
                                        ElseIf lvl = col Then
                                            .Contrast(lvl, col) = 1 - .NumLevels
                                        Else
                                            .Contrast(lvl, col) = 1
                                        End If
                                    Next col
                                End If
                            Next lvl
                        Case 8
                            ' Types 8 to 12 compare against the fixed levels 1 to 5, capped inside
                            ' FillContrastMatrix, and type 13 compares against the last level. In
                            ' each case the zeroed row is the variable's reference.
                            FillContrastMatrix(.NumLevels, 1, refLevel, .Contrast)
                        Case 9
                            FillContrastMatrix(.NumLevels, 2, refLevel, .Contrast)
                        Case 10
                            FillContrastMatrix(.NumLevels, 3, refLevel, .Contrast)
                        Case 11
                            FillContrastMatrix(.NumLevels, 4, refLevel, .Contrast)
                        Case 12
                            FillContrastMatrix(.NumLevels, 5, refLevel, .Contrast)
                        Case 13
                            allLevels = .NumLevels
                            FillContrastMatrix(.NumLevels, allLevels, refLevel, .Contrast)
                    End Select
                End If
            End With
        Next k


    End Sub


    ''' <summary>
    ''' Reads one token of a variable list into a variable range, a reference value and a coding
    ''' type. Up to two bracketed parts are taken out of the token, and what remains is one variable
    ''' or two range ends, each a number or a name looked up in GlobalSettings.RowNames. The
    ''' bracketed text holds a coding prefix and a reference separated by Values.SecondaryText.
    ''' Missing pieces come from defaultType and from the reference keyword chosen by refType.
    ''' firstVar returns 0 when the token cannot be read.
    ''' </summary>
    Public Sub ParseTermSpec(ByRef token As String, ByRef firstVar As Integer, ByRef lastVar As Integer, ByRef refText As String, ByRef codeType As Integer, ByRef refType As Integer, ByRef defaultType As Integer)


        Dim parts() As String
        Dim bracketText1 As String
        Dim bracketText2 As String
        Dim spec As String
        Dim prefixes() As String
        Dim textLen As Integer
        Dim openPos As Integer
        Dim partCount As Integer
        Dim defaultRef As String
        Dim closePos As Integer
        Dim work As String
        Dim rest As String
        Dim marker As String
        Dim firstChar As String

        '   Identify categorical reference variable type
        Select Case refType
            ' refType values -1 to 5 select a reference keyword, with 5 and any other value
            ' sharing the same one; LoadCategories turns these keywords back into positions.
            Case -1
                defaultRef = StringTable.ReadString(1273645)
            Case 0
                defaultRef = StringTable.ReadString(1274060)
            Case 1
                defaultRef = StringTable.ReadString(1274087)
            Case 2
                defaultRef = StringTable.ReadString(1274114)
            Case 3
                defaultRef = StringTable.ReadString(1274141)
            Case 4
                defaultRef = StringTable.ReadString(1274168)
            Case 5
                defaultRef = StringTable.ReadString(1273616)
            Case Else
                defaultRef = StringTable.ReadString(1273616)
        End Select
        ' refText starts as the keyword and firstVar as 0, so an empty token returns as a failure
        ' carrying the default reference.
        refText = defaultRef
        bracketText1 = ""
        bracketText2 = ""
        firstVar = 0
        work = Trim(token)
        If Len(token) < 1 Then
            Exit Sub
        End If
        ReDim parts(1)
        ' A bracketed part counts only when its opening marker lies past the first character and
        ' the first closing marker follows it. The part, stripped of its markers, is kept, and the
        ' token is rebuilt from the text before and after it. A second pass does the same for one
        ' more bracketed part.
        openPos = VB.InStr(work, StringTable.ReadString(37525))
        If openPos > 1 Then
            closePos = VB.InStr(work, StringTable.ReadString(37224))
            If closePos > 0 Then
                If openPos < closePos Then
                    bracketText1 = Mid(work, openPos, closePos - openPos + 1)
                    marker = StringTable.ReadString(37525)
                    ListSamples.RemoveAllOccurrences(bracketText1, marker)
                    marker = StringTable.ReadString(37224)
                    ListSamples.RemoveAllOccurrences(bracketText1, marker)
                    rest = Left(work, openPos - 1)
                    textLen = Len(work)
                    If textLen > closePos Then rest = rest & Right(work, textLen - closePos)
                    work = rest
                End If
            End If
        End If
        openPos = VB.InStr(work, StringTable.ReadString(37525))
        If openPos > 1 Then
            closePos = VB.InStr(work, StringTable.ReadString(37224))
            If closePos > 0 Then
                If openPos < closePos Then
                    bracketText2 = Mid(work, openPos, closePos - openPos + 1)
                    marker = StringTable.ReadString(37525)
                    ListSamples.RemoveAllOccurrences(bracketText2, marker)
                    marker = StringTable.ReadString(37224)
                    ListSamples.RemoveAllOccurrences(bracketText2, marker)
                    rest = Left(work, openPos - 1)
                    textLen = Len(work)
                    If textLen > closePos Then rest = rest & Right(work, textLen - closePos)
                    work = rest
                End If
            End If
        End If
        ' The rest is split on a range separator: one part gives a single variable, two parts give
        ' a range, and any other count leaves firstVar at 0.
        partCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(493439), parts)
        Select Case partCount
            Case 1
                If IsNumeric(parts(1)) Then
                    firstVar = CInt(SpecialFunctions.ParseDouble(parts(1)))
                Else
                    ' A name is looked up with SeriesModule.FindIndexOf on its upper-cased form,
                    ' starting from FirstRowIndex, and one is added to whatever index the search
                    ' leaves.
                    firstVar = GlobalSettings.FirstRowIndex
                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, firstVar, VB.UCase(parts(1)))
                    firstVar = firstVar + 1
                End If
                lastVar = firstVar
            Case 2
                If IsNumeric(parts(1)) Then
                    firstVar = CInt(SpecialFunctions.ParseDouble(parts(1)))
                Else
                    firstVar = GlobalSettings.FirstRowIndex
                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, firstVar, VB.UCase(parts(1)))
                    firstVar = firstVar + 1
                End If
                If IsNumeric(parts(2)) Then
                    lastVar = CInt(SpecialFunctions.ParseDouble(parts(2)))
                Else
                    lastVar = GlobalSettings.FirstRowIndex
                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, lastVar, VB.UCase(parts(2)))
                    lastVar = lastVar + 1
                End If
            Case Else
                firstVar = 0
                lastVar = 0
        End Select
        bracketText1 = Trim(bracketText1)
        bracketText2 = Trim(bracketText2)
        spec = ""
        ' The first bracketed part becomes the spec, and the second is used only when the first is
        ' empty.
        If Len(bracketText1) > 0 Then
            spec = bracketText1
        ElseIf Len(bracketText2) > 0 Then
            spec = bracketText2
        End If
        ' prefixes(i) is the string that selects coding type i in the match further down, so a
        ' default type can be written back into the spec as its prefix.
        prefixes = New String(13) {StringTable.ReadString(2942), StringTable.ReadString(200787), StringTable.ReadString(306720), StringTable.ReadString(193410), StringTable.ReadString(181898), StringTable.ReadString(306717), StringTable.ReadString(306711), StringTable.ReadString(2962), StringTable.ReadString(28406), StringTable.ReadString(20632), StringTable.ReadString(20638), StringTable.ReadString(28409), StringTable.ReadString(20641), StringTable.ReadString(435369)}

        ' An empty spec becomes the default prefix, the separator and the default reference. A
        ' defaultType outside 0 to 13 uses the prefix that maps to type 8.
        If spec.Length = 0 Then
            If 0 <= defaultType And defaultType <= 13 Then
                spec = prefixes(defaultType) & Values.SecondaryText & defaultRef
            Else
                spec = StringTable.ReadString(28406) & Values.SecondaryText & defaultRef
            End If
        End If
        ' A one-character spec is either the separator alone, which becomes the full default, or a
        ' prefix, which gets the separator and the default reference appended.
        If spec.Length = 1 Then
            If spec = Values.SecondaryText Then
                spec = prefixes(defaultType) & Values.SecondaryText & defaultRef
            Else
                spec = spec & Values.SecondaryText & defaultRef
            End If
        End If
        ' A spec that starts with the separator gains the default prefix, one that ends with it
        ' gains the default reference, and one without it gains the separator and the default
        ' reference. From here on the spec contains the separator.
        If Left(spec, 1) = Values.SecondaryText Then spec = prefixes(defaultType) & spec
        If Right(spec, 1) = Values.SecondaryText Then spec = spec & defaultRef
        If VB.InStr(spec, Values.SecondaryText) = 0 Then spec = spec & Values.SecondaryText & defaultRef
        If VB.InStr(spec, Values.SecondaryText) > 0 Then
            partCount = SeriesModule.SplitByAnyChar(spec, Values.SecondaryText, parts)
            ' Exactly two parts give refText from the second and the coding type from the first
            ' character of the upper-cased first. An empty first part keeps defaultType, and an
            ' unmatched character gives type 8. Three or more parts fall back to both defaults.
            If partCount = 2 Then
                refText = Trim(parts(2))
                parts(1) = VB.UCase(Trim(parts(1)))
                If Len(parts(1)) = 0 Then
                    codeType = defaultType
                Else
                    parts(1) = Left(parts(1), 1)
                    firstChar = parts(1)
                    If firstChar = StringTable.ReadString(2942) Then
                        codeType = 0
                    ElseIf firstChar = StringTable.ReadString(200787) Then
                        codeType = 1
                    ElseIf firstChar = StringTable.ReadString(306720) Then
                        codeType = 2
                    ElseIf firstChar = StringTable.ReadString(193410) Then
                        codeType = 3
                    ElseIf firstChar = StringTable.ReadString(181898) Then
                        codeType = 4
                    ElseIf firstChar = StringTable.ReadString(306717) Then
                        codeType = 5
                    ElseIf firstChar = StringTable.ReadString(306711) Then
                        codeType = 6
                    ElseIf firstChar = StringTable.ReadString(2962) Then
                        codeType = 7
                    ElseIf firstChar = StringTable.ReadString(28406) Then
                        codeType = 8
                    ElseIf firstChar = StringTable.ReadString(20632) Then
                        codeType = 9
                    ElseIf firstChar = StringTable.ReadString(20638) Then
                        codeType = 10
                    ElseIf firstChar = StringTable.ReadString(28409) Then
                        codeType = 11
                    ElseIf firstChar = StringTable.ReadString(20641) Then
                        codeType = 12
                    ElseIf firstChar = StringTable.ReadString(435369) Then
                        codeType = 13
                    Else
                        codeType = 8
                    End If
                End If
            Else
                refText = defaultRef
                codeType = defaultType
            End If
        Else
            codeType = defaultType
        End If


    End Sub


    ''' <summary>
    ''' Steps the level of variable pos to its next non-reference level for the next design column.
    ''' Past maxLevels(pos) it wraps to the first non-reference level, 2 if the reference is level 1
    ''' and 1 otherwise. It then hands the carry to ModelFormulaBuilder.AdvanceLevelCounter for
    ''' position pos - 1, and pos 0 does nothing. With 4 levels and reference 2, level 1 steps to 3,
    ''' skipping 2, and level 4 wraps to 1 and carries.
    ''' </summary>
    Public Sub AdvanceLevelIndex(ByRef pos As Integer, ByRef levels() As Integer, ByRef maxLevels() As Integer, ByRef refLevels() As Integer)


        If pos > 0 Then
            levels(pos) = levels(pos) + 1
            If levels(pos) = refLevels(pos) Then levels(pos) = levels(pos) + 1
            If levels(pos) > maxLevels(pos) Then
                If refLevels(pos) = 1 Then
                    levels(pos) = 2
                Else
                    levels(pos) = 1
                End If
                ModelFormulaBuilder.AdvanceLevelCounter(pos - 1, levels, maxLevels, refLevels)
            End If
        End If


    End Sub


End Module
End Namespace
