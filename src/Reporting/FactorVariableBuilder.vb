' Turns dialog panel settings into Factors.FactorType entries for the break variables and Y
' variables of several plot kinds, and scans the sheet for each variable's value range. Each
' builder takes object indexes into panelObjects and parses variable numbers from the V(0) entries
' they point to with SpecParser. It fills factorList from index 1 upward and records the counts in
' breakParms: NumBreakVars for breaks, NumYVars for Y variables. Every filled entry gets format,
' name and label text from ProcDataHelpers, a copy of missingValues(1..missingCount), and a
' ParseValueOrder pass. ComputeVariableRanges works on an already filled factorList, and SelectInt
' and SelectDouble are small two-way pickers.
Imports ZENDEZO.Enums
Namespace Reporting
Module FactorVariableBuilder
    '***************************************************************************************************************************
    '*  Get the breaks for a determinant plot.
    '***************************************************************************************************************************
    Public Sub LoadBreakVariables(ByRef break1Obj As Integer, ByRef break2Obj As Integer, ByRef break3Obj As Integer, ByRef break4Obj As Integer, _
                                  ByRef break5Obj As Integer, ByRef break6Obj As Integer, ByRef break7Obj As Integer, ByRef break8Obj As Integer, _
                                  ByRef breakParms As Reporting2.BreakParmType, ByRef factorList() As Factors.FactorType, _
                                  ByRef missingCount As Integer, ByRef missingValues() As Object, ByRef panelObjects() As Reporting2.PanelObjType)
        ' breakVarNos is indexed by break slot 1 to 8; slot 0 is unused, and a slot left at 0
        ' means no break variable was chosen there.
        Dim breakVarNos() As Integer
        Dim factorIndex, breakIndex, missingIndex As Integer
        '   Setup
        breakParms.MaxBreaks = 8
        ' ReDim to MaxBreaks gives indexes 0 to 8, one per break parameter tested below.
        ReDim breakVarNos(breakParms.MaxBreaks)
        ' An object index of 0 or less means that break control is absent, so its slot keeps 0 and
        ' the fill loop skips it.
        If break1Obj > 0 Then breakVarNos(1) = SpecParser.ParseSingleIndex(0, panelObjects(break1Obj).V(0))
        If break2Obj > 0 Then breakVarNos(2) = SpecParser.ParseSingleIndex(0, panelObjects(break2Obj).V(0))
        If break3Obj > 0 Then breakVarNos(3) = SpecParser.ParseSingleIndex(0, panelObjects(break3Obj).V(0))
        If break4Obj > 0 Then breakVarNos(4) = SpecParser.ParseSingleIndex(0, panelObjects(break4Obj).V(0))
        If break5Obj > 0 Then breakVarNos(5) = SpecParser.ParseSingleIndex(0, panelObjects(break5Obj).V(0))
        If break6Obj > 0 Then breakVarNos(6) = SpecParser.ParseSingleIndex(0, panelObjects(break6Obj).V(0))
        If break7Obj > 0 Then breakVarNos(7) = SpecParser.ParseSingleIndex(0, panelObjects(break7Obj).V(0))
        If break8Obj > 0 Then breakVarNos(8) = SpecParser.ParseSingleIndex(0, panelObjects(break8Obj).V(0))
        '   Fill the break variables into the panel
        breakParms.NumBreakVars = 0
        ' Packs the chosen slots into consecutive factorList entries starting at 1, so gaps
        ' vanish. If only slots 2 and 3 hold variables 5 and 9, factorList(1) gets 5,
        ' factorList(2) gets 9 and NumBreakVars ends at 2. factorList is not resized here, so the
        ' caller's array must already reach the highest count used.
        For breakIndex = 1 To breakParms.MaxBreaks
            If breakVarNos(breakIndex) > 0 Then
                breakParms.NumBreakVars = breakParms.NumBreakVars + 1
                ' factorIndex and NumBreakVars hold the same value for the rest of this pass, and
                ' both are used below to address the same entry.
                factorIndex = breakParms.NumBreakVars
                factorList(factorIndex).Var.VarNo = breakVarNos(breakIndex)
                factorList(factorIndex).Var.Format = ProcDataHelpers.GetValueLabelText(breakVarNos(breakIndex))
                ' Break variables are stored as text whatever the sheet column holds.
                factorList(factorIndex).Var.InternalType = _InternalType.Text
                ' With missingCount 0 the entry's missing list is left as it was, not cleared.
                If missingCount > 0 Then
                    factorList(factorIndex).Var.NumMissing = missingCount
                    ' Missing is sized to missingCount and filled from index 1, matching the
                    ' 1-based missingValues array; element 0 is not written.
                    ReDim factorList(factorIndex).Var.Missing(missingCount)
                    For missingIndex = 1 To missingCount
                        factorList(factorIndex).Var.Missing(missingIndex) = missingValues(missingIndex)
                    Next missingIndex
                End If
                ' ParseValueOrder runs only after Var has its number, format, type and missing
                ' values, then ResetVariable is applied to the whole factor before the name and
                ' label are filled.
                ProcDataHelpers.ParseValueOrder(factorList(breakParms.NumBreakVars).Var)
                ProcDataHelpers.ResetVariable(factorList(breakParms.NumBreakVars))
                ' The name comes from FormatValueLabel with breakParms.VariableNames as its first
                ' argument, so that setting must be in breakParms before this call.
                factorList(breakParms.NumBreakVars).VarName = ProcDataHelpers.FormatValueLabel(breakParms.VariableNames, 0.0, 0, factorList(factorIndex).Var.VarNo)
                factorList(breakParms.NumBreakVars).VarLabel = ProcDataHelpers.GetLabelText(factorList(factorIndex).Var.VarNo)
            End If
        Next breakIndex
    End Sub

    '***************************************************************************************************************************
    '* Get the breaks for a graph by subject plot.
    '***************************************************************************************************************************
    Public Sub LoadBreakVariables(ByRef numBreaksObj As Integer, ByRef break1Obj As Integer, ByRef break2Obj As Integer, ByRef break3Obj As Integer, _
                                  ByRef break4Obj As Integer, ByRef break5Obj As Integer, ByRef break6Obj As Integer, ByRef break7Obj As Integer, _
                                  ByRef break8Obj As Integer, ByRef breakParms As Reporting2.BreakParmType, _
                                  ByRef factorList() As Factors.FactorType, ByRef missingCount As Integer, ByRef missingValues() As Object, _
                                  ByRef panelObjects() As Reporting2.PanelObjType)

        ' Same as the first overload, except that a separate panel object limits how many of the
        ' eight slots are used.
        Dim breakVarNos(), numBreaks, breakIndex, factorIndex As Integer
        Dim missingIndex As Integer

        '   Setup
        breakParms.MaxBreaks = 8
        ReDim breakVarNos(breakParms.MaxBreaks)
        ' numBreaksObj is indexed without a > 0 check, so it must point at a valid panel object;
        ' its V(0) is assigned to an Integer.
        numBreaks = panelObjects(numBreaksObj).V(0)
        ' A slot is read only when its control exists and its position is within numBreaks. With
        ' numBreaks 2, slots 3 to 8 stay 0 even if their controls hold variables.
        If break1Obj > 0 And numBreaks >= 1 Then breakVarNos(1) = SpecParser.ParseSingleIndex(0, panelObjects(break1Obj).V(0))
        If break2Obj > 0 And numBreaks >= 2 Then breakVarNos(2) = SpecParser.ParseSingleIndex(0, panelObjects(break2Obj).V(0))
        If break3Obj > 0 And numBreaks >= 3 Then breakVarNos(3) = SpecParser.ParseSingleIndex(0, panelObjects(break3Obj).V(0))
        If break4Obj > 0 And numBreaks >= 4 Then breakVarNos(4) = SpecParser.ParseSingleIndex(0, panelObjects(break4Obj).V(0))
        If break5Obj > 0 And numBreaks >= 5 Then breakVarNos(5) = SpecParser.ParseSingleIndex(0, panelObjects(break5Obj).V(0))
        If break6Obj > 0 And numBreaks >= 6 Then breakVarNos(6) = SpecParser.ParseSingleIndex(0, panelObjects(break6Obj).V(0))
        If break7Obj > 0 And numBreaks >= 7 Then breakVarNos(7) = SpecParser.ParseSingleIndex(0, panelObjects(break7Obj).V(0))
        If break8Obj > 0 And numBreaks >= 8 Then breakVarNos(8) = SpecParser.ParseSingleIndex(0, panelObjects(break8Obj).V(0))

        '   Fill the break variables into the panel
        breakParms.NumBreakVars = 0
        ' The loop stops at numBreaks rather than MaxBreaks; slots past numBreaks are 0 anyway, so
        ' packing gives the same entries as a full scan.
        For breakIndex = 1 To numBreaks
            If breakVarNos(breakIndex) > 0 Then
                breakParms.NumBreakVars = breakParms.NumBreakVars + 1
                factorIndex = breakParms.NumBreakVars
                ' Packing and the finishing steps below match the first overload entry for entry.
                factorList(factorIndex).Var.VarNo = breakVarNos(breakIndex)
                factorList(factorIndex).Var.Format = ProcDataHelpers.GetValueLabelText(breakVarNos(breakIndex))
                factorList(factorIndex).Var.InternalType = _InternalType.Text
                If missingCount > 0 Then
                    factorList(factorIndex).Var.NumMissing = missingCount
                    ReDim factorList(factorIndex).Var.Missing(missingCount)
                    For missingIndex = 1 To missingCount
                        factorList(factorIndex).Var.Missing(missingIndex) = missingValues(missingIndex)
                    Next missingIndex
                End If
                ProcDataHelpers.ParseValueOrder(factorList(breakParms.NumBreakVars).Var)
                ProcDataHelpers.ResetVariable(factorList(breakParms.NumBreakVars))
                factorList(breakParms.NumBreakVars).VarName = ProcDataHelpers.FormatValueLabel(breakParms.VariableNames, 0.0, 0, factorList(factorIndex).Var.VarNo)
                factorList(breakParms.NumBreakVars).VarLabel = ProcDataHelpers.GetLabelText(factorList(factorIndex).Var.VarNo)
            End If
        Next breakIndex
    End Sub

    '***************************************************************************************************************************
    '   Get the breaks from the dialog
    '***************************************************************************************************************************
    Public Sub BuildBreaksFromFactor(ByVal factorObj As Integer, ByRef breakParms As Reporting2.BreakParmType, _
                                     ByRef factorList() As Factors.FactorType, ByRef missingCount As Integer, ByRef missingValues() As Object, _
                                     ByRef panelObjects() As Reporting2.PanelObjType)

        Dim breakVarNos() As Integer
        ' sourceFactors starts with upper bound 0 and is handed to InitializeFactors together with
        ' numFactors, which receives the factor count.
        Dim sourceFactors(0) As Factors.FactorType
        Dim numFactors As Integer
        Dim factorIndex, breakIndex, missingIndex As Integer

        With panelObjects(factorObj)
            ' The factor specification is the V(0) entry of the panel object at factorObj.
            ProcDataHelpers.InitializeFactors(.V(0), 0, 0, numFactors, sourceFactors)
        End With
        ' MaxBreaks is not fixed at 8 here; it comes from SpecialFunctions.CountCombinations(8,
        ' numFactors) and bounds both loops and the sourceFactors entries that are read.
        breakParms.MaxBreaks = SpecialFunctions.CountCombinations(8, numFactors)
        ReDim breakVarNos(breakParms.MaxBreaks)
        For factorIndex = 1 To breakParms.MaxBreaks
            ' Each source factor's VarNo is turned back into text and reparsed; a result of 0 or
            ' less is dropped by the next loop.
            breakVarNos(factorIndex) = SpecParser.ParseSingleIndex(0, sourceFactors(factorIndex).Var.VarNo.ToString)
        Next factorIndex
        breakParms.NumBreakVars = 0
        For breakIndex = 1 To breakParms.MaxBreaks
            If breakVarNos(breakIndex) > 0 Then
                breakParms.NumBreakVars = breakParms.NumBreakVars + 1
                ' factorList is not resized here, so the caller must supply an array with at least
                ' NumBreakVars entries past index 0.
                With factorList(breakParms.NumBreakVars)
                    .Var.VarNo = breakVarNos(breakIndex)
                    .Var.Format = ProcDataHelpers.GetValueLabelText(breakVarNos(breakIndex))
                    .Var.InternalType = _InternalType.Text
                    If missingCount > 0 Then
                        .Var.NumMissing = missingCount
                        ReDim .Var.Missing(missingCount)
                        For missingIndex = 1 To missingCount
                            .Var.Missing(missingIndex) = missingValues(missingIndex)
                        Next missingIndex
                    End If
                End With
                ' Same finishing order as the other break builders: ParseValueOrder,
                ' ResetVariable, then name and label. VarNameLabel is not set by this method.
                ProcDataHelpers.ParseValueOrder(factorList(breakParms.NumBreakVars).Var)
                ProcDataHelpers.ResetVariable(factorList(breakParms.NumBreakVars))
                factorList(breakParms.NumBreakVars).VarName = ProcDataHelpers.FormatValueLabel(breakParms.VariableNames, 0.0, 0, factorList(breakParms.NumBreakVars).Var.VarNo)
                factorList(breakParms.NumBreakVars).VarLabel = ProcDataHelpers.GetLabelText(factorList(breakParms.NumBreakVars).Var.VarNo)
            End If
        Next
    End Sub

    '***************************************************************************************************************************
    '* Get the Y variables for an MxY plot panel
    '***************************************************************************************************************************
    Public Sub LoadFactorVariables(ByRef upperLimitsObj As Integer, ByRef intervalMinObj As Integer, ByRef intervalWidthObj As Integer, _
                                   ByRef numIntervalsObj As Integer, ByRef textVarsObj As Integer, ByRef numericVarsObj As Integer, ByRef intervalVarsObj As Integer, _
                                   ByRef decimalPlacesObj As Integer, ByRef breakParms As Reporting2.BreakParmType, _
                                   ByRef factorList() As Factors.FactorType, ByRef numIntervalVars As Integer, ByRef numNonIntervalVars As Integer, _
                                   ByRef missingCount As Integer, ByRef missingValues() As Object, ByRef panelObjects() As Reporting2.PanelObjType)

        Dim textVarNos(), decimals, factorIndex, varIndex As Integer
        Dim intervalStart, intervalSize As Double
        Dim numericVarNos(), intervalVarNos() As Integer
        Dim numTextVars, intervalCount, numNumericVars As Integer
        Dim upperLimitSpec As String
        ' upperLimitSpec stays Nothing when there is no upper-limits object; it is copied only
        ' into numeric entries.
        If upperLimitsObj > 0 Then
            upperLimitSpec = panelObjects(upperLimitsObj).V(0)
        End If
        If numIntervalsObj > 0 Then
            ' intervalCount stays 0 without an object. CInt rounds to the nearest integer with
            ' halves to even, so 4.6 gives 5 and 2.5 gives 2.
            intervalCount = CInt(SpecialFunctions.ToDouble2(panelObjects(numIntervalsObj).V(0)))
        End If
        If intervalMinObj > 0 Then
            ' A non-numeric minimum and an absent minimum object both fall back to -1.7E+308.
            If IsNumeric(panelObjects(intervalMinObj).V(0)) Then intervalStart = SpecialFunctions.ToDouble2(panelObjects(intervalMinObj).V(0)) Else intervalStart = -1.7E+308
        Else
            intervalStart = -1.7E+308
        End If
        If intervalWidthObj > 0 Then
            If IsNumeric(panelObjects(intervalWidthObj).V(0)) Then
                intervalSize = SpecialFunctions.ToDouble(panelObjects(intervalWidthObj).V(0))
                ' A zero width is also replaced by -1.7E+308, so width 0, non-numeric text and a
                ' missing object all put the same value in IntervalWidth.
                If intervalSize = 0 Then intervalSize = -1.7E+308
            Else
                intervalSize = -1.7E+308
            End If
        Else
            intervalSize = -1.7E+308
        End If
        If decimalPlacesObj > 0 Then
            ' decimals defaults to 0 and is applied to every Y entry below.
            decimals = CInt(SpecialFunctions.ToDouble2(panelObjects(decimalPlacesObj).V(0)))
        End If
        ' Each list is parsed with GlobalSettings.FirstRowIndex into a count and an array of
        ' variable numbers. An absent object leaves the local count at 0 and its loop below runs
        ' zero times, while numIntervalVars, being ByRef, keeps the caller's value if its object
        ' is absent.
        If textVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(textVarsObj).V(0), GlobalSettings.FirstRowIndex, numTextVars, textVarNos, False, "")
        If numericVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(numericVarsObj).V(0), GlobalSettings.FirstRowIndex, numNumericVars, numericVarNos, False, "")
        If intervalVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(intervalVarsObj).V(0), GlobalSettings.FirstRowIndex, numIntervalVars, intervalVarNos, False, "")

        ' Example: 2 text, 1 numeric and 3 interval variables give NumYVars 6.
        breakParms.NumYVars = numTextVars + numNumericVars + numIntervalVars
        ' With no Y variables the method returns before touching factorList, so the caller's array
        ' and numNonIntervalVars are left unchanged.
        If breakParms.NumYVars = 0 Then Exit Sub
        ' factorList is ByRef, so this ReDim without Preserve replaces the caller's array with
        ' NumYVars+1 fresh entries and discards earlier contents.
        ReDim factorList(breakParms.NumYVars)

        factorIndex = 0
        ' Entries are laid out in a fixed order: text, then numeric, then interval, tagged
        ' inputtype 0, 1 and 2. In the example above, text fills 1 to 2, numeric 3, and interval 4
        ' to 6.
        For varIndex = 1 To numTextVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = textVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(textVarNos(varIndex))
                .inputtype = 0
                .DecimalPlaces = decimals
                .Var.InternalType = _InternalType.Text
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
            ' Only text entries go through ResetVariable in this method.
            ProcDataHelpers.ResetVariable(factorList(factorIndex))
        Next varIndex

        For varIndex = 1 To numNumericVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = numericVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(numericVarNos(varIndex))
                .inputtype = 1
                .DecimalPlaces = decimals
                ' Every numeric entry gets the same upper-limit spec text.
                .UpperLimits = upperLimitSpec
                .Var.InternalType = _InternalType.Numeric
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
        Next varIndex
        ' numNonIntervalVars marks the boundary: interval entries occupy numNonIntervalVars+1
        ' through NumYVars, which is 4 to 6 in the example.
        numNonIntervalVars = numNumericVars + numTextVars

        For varIndex = 1 To numIntervalVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = intervalVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(intervalVarNos(varIndex))
                .inputtype = 2
                .DecimalPlaces = decimals
                ' All interval entries share one count, width and minimum.
                .NumIntervals = intervalCount
                .IntervalWidth = intervalSize
                .IntervalMin = intervalStart
                .Var.InternalType = _InternalType.Numeric
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
        Next varIndex

        ' Finishing pass over every entry. Format is recomputed from VarNo, overwriting the value
        ' set in the loops above.
        For factorIndex = 1 To breakParms.NumYVars
            With factorList(factorIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(.Var.VarNo)
                .VarName = ProcDataHelpers.FormatValueLabel(0, 0.0, 0, .Var.VarNo)
                .VarLabel = ProcDataHelpers.GetLabelText(.Var.VarNo)
                ' GetVarDisplayName receives the whole entry after VarName and VarLabel are
                ' filled.
                .VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(factorIndex), GlobalSettings.PrimaryFontInfo, 0)
                If missingCount > 0 Then
                    .Var.NumMissing = missingCount
                    ' Each entry gets its own Missing array holding the same missingCount values.
                    ReDim factorList(factorIndex).Var.Missing(missingCount)
                    For varIndex = 1 To missingCount
                        .Var.Missing(varIndex) = missingValues(varIndex)
                    Next varIndex
                End If
                ' ParseValueOrder runs a second time on each entry, now with the missing values in
                ' place.
                ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
            End With
        Next factorIndex

    End Sub

    '***************************************************************************************************************************
    ' Get the Y variables for a Box Plot.
    '***************************************************************************************************************************
    Public Sub BuildYVariablesSimple(ByRef inputTypeObj As Integer, ByRef subTypeObj As Integer, ByRef upperLimitsObj As Integer, ByRef intervalMinObj As Integer, _
                                     ByRef intervalWidthObj As Integer, ByRef numIntervalsObj As Integer, ByRef textVarsObj As Integer, ByRef numericVarsObj As Integer, _
                                     ByRef intervalVarsObj As Integer, ByRef decimalPlacesObj As Integer, ByRef breakParms As Reporting2.BreakParmType, _
                                     ByRef factorList() As Factors.FactorType, ByRef numIntervalVars As Integer, ByRef numNonIntervalVars As Integer, _
                                     ByRef missingCount As Integer, ByRef missingValues() As Object, ByRef panelObjects() As Reporting2.PanelObjType)
        Dim useUpperLimits As Boolean
        Dim useIntervals As Boolean
        Dim extraCount As Integer
        Dim varIndex As Integer
        Dim factorIndex As Integer
        Dim intervalStart As Double
        Dim intervalSize As Double
        Dim textVarNos() As Integer
        Dim decimals As Integer
        Dim numNumericVars As Integer
        Dim numTextVars As Integer
        Dim useTextVars As Boolean
        '   Setup
        extraCount = 0
        varIndex = 0
        ' Interval minimum and width are fixed at -1.7E+308 here, and the interval, count and
        ' upper-limit objects are not read.
        intervalStart = -1.7E+308
        intervalSize = -1.7E+308
        If decimalPlacesObj > 0 Then decimals = CInt(SpecialFunctions.ToDouble2(panelObjects(decimalPlacesObj).V(0)))
        useTextVars = False
        useUpperLimits = False
        useIntervals = False
        ' useTextVars ends True, so the text list is parsed whenever textVarsObj is above 0.
        useTextVars = True
        If useTextVars And textVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(textVarsObj).V(0), GlobalSettings.FirstRowIndex, numTextVars, textVarNos, False, "")

        '   Make the variables object
        breakParms.NumYVars = numTextVars + numNumericVars + numIntervalVars
        ' Only the text list is parsed here. numNumericVars is a local that stays 0, and
        ' numIntervalVars keeps whatever value the caller passed in; both feed NumYVars.
        If breakParms.NumYVars = 0 Then Exit Sub
        ' As in LoadFactorVariables, this replaces the caller's factorList outright.
        ReDim factorList(breakParms.NumYVars)

        '   Add the variables
        factorIndex = 0
        For varIndex = 1 To numTextVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = textVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(textVarNos(varIndex))
                .inputtype = 0
                .DecimalPlaces = decimals
                .Var.InternalType = _InternalType.Text
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
            ProcDataHelpers.ResetVariable(factorList(factorIndex))
        Next varIndex
        ' With numNumericVars at 0, this equals numTextVars.
        numNonIntervalVars = numNumericVars + numTextVars

        '   Fill missing values
        For varIndex = 1 To breakParms.NumYVars
            ' Same finishing pass as LoadFactorVariables: format, name, label and display name,
            ' then missing values, then ParseValueOrder again.
            With factorList(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(.Var.VarNo)
                .VarName = ProcDataHelpers.FormatValueLabel(0, 0.0, 0, .Var.VarNo)
                .VarLabel = ProcDataHelpers.GetLabelText(.Var.VarNo)
                .VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(varIndex), GlobalSettings.PrimaryFontInfo, 0)
                If missingCount > 0 Then
                    .Var.NumMissing = missingCount
                    ReDim factorList(varIndex).Var.Missing(missingCount)
                    ' factorIndex is reused here as the missing-value counter, since the entry
                    ' fill loop no longer needs it.
                    For factorIndex = 1 To missingCount
                        .Var.Missing(factorIndex) = missingValues(factorIndex)
                    Next factorIndex
                End If
                ProcDataHelpers.ParseValueOrder(factorList(varIndex).Var)
            End With
        Next varIndex
    End Sub

    '***************************************************************************************************************************
    '   Get the Y variables for contour plots.
    '***************************************************************************************************************************
    Public Sub LoadPanelVariables(ByRef inputTypeObj As Integer, ByRef subTypeObj As Integer, ByRef upperLimitsObj As Integer, _
                                  ByRef intervalMinObj As Integer, ByRef intervalWidthObj As Integer, ByRef numIntervalsObj As Integer, ByRef textVarsObj As Integer, _
                                  ByRef numericVarsObj As Integer, ByRef intervalVarsObj As Integer, ByRef decimalPlacesObj As Integer, ByRef breakParms As Reporting2.BreakParmType, _
                                  ByRef factorList() As Factors.FactorType, ByRef numIntervalVars As Integer, ByRef numNonIntervalVars As Integer, ByRef missingCount As Integer, ByRef missingValues() As Object, _
                                  ByRef panelObjects() As Reporting2.PanelObjType)
        Dim useIntervals As Boolean
        Dim useUpperLimits As Boolean
        Dim inputType As Integer
        Dim subType As Integer
        Dim factorIndex As Integer
        Dim varIndex As Integer
        Dim missingIndex As Integer
        Dim intervalStart As Double
        Dim intervalSize As Double
        Dim textVarNos() As Integer
        Dim valueVarNos() As Integer
        Dim numNumericVars As Integer
        Dim decimals As Integer
        Dim numTextVars As Integer
        Dim intervalCount As Integer
        Dim upperLimitSpec As String
        Dim useTextVars As Boolean
        ' Setup
        inputType = -1
        ' inputType and subType start at -1, so an absent control matches no case in the Select
        ' below.
        subType = -1
        ' V(0) is assigned straight to an Integer, relying on implicit conversion.
        If inputTypeObj > 0 Then inputType = panelObjects(inputTypeObj).V(0)
        If subTypeObj > 0 Then subType = panelObjects(subTypeObj).V(0)
        If upperLimitsObj > 0 Then upperLimitSpec = panelObjects(upperLimitsObj).V(0)
        If numIntervalsObj > 0 Then intervalCount = CInt(SpecialFunctions.ToDouble2(panelObjects(numIntervalsObj).V(0)))
        If intervalMinObj > 0 Then
            If IsNumeric(panelObjects(intervalMinObj).V(0)) Then intervalStart = SpecialFunctions.ToDouble2(panelObjects(intervalMinObj).V(0)) Else intervalStart = -1.7E+308
        Else
            intervalStart = -1.7E+308
        End If
        If intervalWidthObj > 0 Then
            If IsNumeric(panelObjects(intervalWidthObj).V(0)) Then
                intervalSize = SpecialFunctions.ToDouble(panelObjects(intervalWidthObj).V(0))
                If intervalSize = 0 Then intervalSize = -1.7E+308
            Else
                intervalSize = -1.7E+308
            End If
        Else
            intervalSize = -1.7E+308
        End If
        If decimalPlacesObj > 0 Then decimals = CInt(SpecialFunctions.ToDouble2(panelObjects(decimalPlacesObj).V(0)))
        useTextVars = False
        useIntervals = False
        useUpperLimits = False
        ' inputType 0 uses text variables only. inputType 1 uses text plus, by subType, interval
        ' variables (0) or upper-limit numeric variables (1). Any other value, including -1,
        ' leaves every flag False, so no list is parsed.
        Select Case inputType
            Case 0
                useTextVars = True
            Case 1
                useTextVars = True
                Select Case subType
                    Case 0
                        useIntervals = True
                    Case 1
                        useUpperLimits = True
                End Select
        End Select
        If useTextVars And textVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(textVarsObj).V(0), GlobalSettings.FirstRowIndex, numTextVars, textVarNos, False, "")
        If useUpperLimits Then
            ' The numeric and interval lists both parse into valueVarNos; the If/ElseIf reads only
            ' one of them, so the array is never filled twice.
            If numericVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(numericVarsObj).V(0), GlobalSettings.FirstRowIndex, numNumericVars, valueVarNos, False, "")
        ElseIf useIntervals Then
            If intervalVarsObj > 0 Then SpecParser.ParseIndexList(0, panelObjects(intervalVarsObj).V(0), GlobalSettings.FirstRowIndex, numIntervalVars, valueVarNos, False, "")
        End If

        '   Make the variables object
        breakParms.NumYVars = numTextVars + numNumericVars + numIntervalVars
        ' When no list is parsed, the count still includes numIntervalVars as the caller passed
        ' it.
        If breakParms.NumYVars = 0 Then Exit Sub
        ReDim factorList(breakParms.NumYVars)

        '   Add the variables
        factorIndex = 0
        For varIndex = 1 To numTextVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = textVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(textVarNos(varIndex))
                .inputtype = 0
                .DecimalPlaces = decimals
                .Var.InternalType = _InternalType.Text
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
            ProcDataHelpers.ResetVariable(factorList(factorIndex))
        Next varIndex
        ' Example: inputType 1, subType 1, two text and three numeric variables give text entries
        ' 1 to 2, numeric entries 3 to 5 sharing the upper-limit spec, and numNonIntervalVars 5.
        For varIndex = 1 To numNumericVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = valueVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(valueVarNos(varIndex))
                .inputtype = 1
                .DecimalPlaces = decimals
                .UpperLimits = upperLimitSpec
                .Var.InternalType = _InternalType.Numeric
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
        Next varIndex
        numNonIntervalVars = numNumericVars + numTextVars
        ' Runs only when subType 0 parsed the interval list into valueVarNos. In that case
        ' numNumericVars is 0, so the interval entries follow directly after the text ones.
        For varIndex = 1 To numIntervalVars
            factorIndex = factorIndex + 1
            With factorList(factorIndex)
                .Var.VarNo = valueVarNos(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(valueVarNos(varIndex))
                .inputtype = 2
                .DecimalPlaces = decimals
                .NumIntervals = intervalCount
                .IntervalWidth = intervalSize
                .IntervalMin = intervalStart
                .Var.InternalType = _InternalType.Numeric
            End With
            ProcDataHelpers.ParseValueOrder(factorList(factorIndex).Var)
        Next varIndex

        '   Fill missing values
        For varIndex = 1 To breakParms.NumYVars
            ' Same finishing pass as the other Y builders, ending with a second ParseValueOrder.
            With factorList(varIndex)
                .Var.Format = ProcDataHelpers.GetValueLabelText(.Var.VarNo)
                .VarName = ProcDataHelpers.FormatValueLabel(0, 0.0, 0, .Var.VarNo)
                .VarLabel = ProcDataHelpers.GetLabelText(.Var.VarNo)
                .VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(varIndex), GlobalSettings.PrimaryFontInfo, 0)
                If missingCount > 0 Then
                    .Var.NumMissing = missingCount
                    ReDim factorList(varIndex).Var.Missing(missingCount)
                    For missingIndex = 1 To missingCount
                        .Var.Missing(missingIndex) = missingValues(missingIndex)
                    Next missingIndex
                End If
                ProcDataHelpers.ParseValueOrder(factorList(varIndex).Var)
            End With
        Next varIndex
    End Sub

    '***************************************************************************************************************************
    '* Get the breaks from the dialog
    '***************************************************************************************************************************
    Public Sub BuildBreaksFromString(ByVal factorSpec As String, ByRef breakParms As Reporting2.BreakParmType, _
                                     ByRef factorList() As Factors.FactorType, ByRef missingCount As Integer, ByRef missingValues() As Object)

        Dim breakVarNos() As Integer
        Dim sourceFactors(0) As Factors.FactorType
        Dim numFactors, factorIndex, breakIndex, missingIndex As Integer

        ' Same as BuildBreaksFromFactor, but the specification string is passed in directly
        ' instead of being read from a panel object.
        ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, numFactors, sourceFactors)
        breakParms.MaxBreaks = SpecialFunctions.CountCombinations(8, numFactors)
        ' Here factorList is replaced with MaxBreaks+1 fresh entries, so the caller does not need
        ' to size it.
        ReDim factorList(breakParms.MaxBreaks)
        ReDim breakVarNos(breakParms.MaxBreaks)
        For factorIndex = 1 To breakParms.MaxBreaks
            breakVarNos(factorIndex) = SpecParser.ParseSingleIndex(0, sourceFactors(factorIndex).Var.VarNo.ToString)
        Next factorIndex
        breakParms.NumBreakVars = 0
        For breakIndex = 1 To breakParms.MaxBreaks
            If breakVarNos(breakIndex) > 0 Then
                breakParms.NumBreakVars = breakParms.NumBreakVars + 1
                With factorList(breakParms.NumBreakVars)
                    .Var.VarNo = breakVarNos(breakIndex)
                    .Var.Format = ProcDataHelpers.GetValueLabelText(breakVarNos(breakIndex))
                    .Var.InternalType = _InternalType.Text
                    If missingCount > 0 Then
                        .Var.NumMissing = missingCount
                        ReDim .Var.Missing(missingCount)
                        For missingIndex = 1 To missingCount
                            .Var.Missing(missingIndex) = missingValues(missingIndex)
                        Next missingIndex
                    End If
                End With
                ProcDataHelpers.ParseValueOrder(factorList(breakParms.NumBreakVars).Var)
                ProcDataHelpers.ResetVariable(factorList(breakParms.NumBreakVars))
                factorList(breakParms.NumBreakVars).VarName = ProcDataHelpers.FormatValueLabel(breakParms.VariableNames, 0.0, 0, factorList(breakParms.NumBreakVars).Var.VarNo)
                factorList(breakParms.NumBreakVars).VarLabel = ProcDataHelpers.GetLabelText(factorList(breakParms.NumBreakVars).Var.VarNo)
                ' Unlike the other break builders, this one also fills VarNameLabel, after VarName
                ' and VarLabel are set.
                factorList(breakParms.NumBreakVars).VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(breakParms.NumBreakVars), GlobalSettings.PrimaryFontInfo, 0)
            End If
        Next breakIndex
    End Sub

    '*******************************************************************************
    '*  Compute the minimum and maximum of each variable.
    '*******************************************************************************
    Public Sub ComputeVariableRanges(ByRef numVars As Integer, ByRef firstFactor As Integer, ByRef factorList() As Factors.FactorType, _
                                     ByRef panelForm As ZENDEZO.PanelFrm)
        Dim varIndex As Integer
        Dim numRows As Integer
        Dim rowIndex As Integer
        Dim minValues() As Double
        Dim maxValues() As Double
        Dim varNos() As Integer
        Dim cellRef As Values.ValueType
        Dim cellValue As Object

        ' minValues and maxValues are 1-based per variable. Min starts at +1.7E+308 (Math.Abs
        ' flips the sign) and max at -1.7E+308, so the first non-missing value replaces both.
        ReDim minValues(numVars)
        ReDim maxValues(numVars)
        For varIndex = 1 To numVars
            minValues(varIndex) = Math.Abs(-1.7E+308)
            maxValues(varIndex) = -1.7E+308
        Next

        ' Rows 1 through GetNonEmptyRowCount are scanned.
        numRows = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim varNos(numVars)
        For varIndex = 1 To numVars
            ' Variable i maps to factorList(firstFactor + i). With firstFactor 2 and numVars 3,
            ' entries 3, 4 and 5 are read here and updated at the end.
            varNos(varIndex) = factorList(firstFactor + varIndex).Var.VarNo
        Next varIndex
        For rowIndex = 1 To numRows
            'Diplay a status message in the notes window
            If rowIndex Mod 1000 = 0 Then
                ' On every thousandth row the scan checks for cancellation and appends a status
                ' line ending in the row number to panelForm's notes box.
                ChartHelpers.PollForCancel()
                With panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & rowIndex)
                End With
            End If
            ' Rows rejected by CanShowRow are skipped entirely.
            If FilterEvaluator.CanShowRow(rowIndex, True) = True Then
                cellRef.Row = rowIndex
                For varIndex = 1 To numVars
                    cellRef.VarNo = varNos(varIndex)
                    cellValue = ProcDataHelpers.GetSheetValue(cellRef)
                    ' Values are compared only when cellRef does not report IsMissing after the
                    ' fetch. cellValue is an Object, so the comparisons are resolved at run time.
                    If Not cellRef.IsMissing Then
                        ' Example: shown values 3, 7 and 5 give min 3 and max 7.
                        If cellValue < minValues(varIndex) Then minValues(varIndex) = cellValue
                        If cellValue > maxValues(varIndex) Then maxValues(varIndex) = cellValue
                    End If
                Next
            End If
        Next rowIndex
        ' A variable with no shown, non-missing value is stored with minimum 1.7E+308 and maximum
        ' -1.7E+308, so its minimum lies above its maximum.
        For varIndex = 1 To numVars
            factorList(firstFactor + varIndex).Var.ValueSelect.minimum = minValues(varIndex)
            factorList(firstFactor + varIndex).Var.ValueSelect.maximum = maxValues(varIndex)
        Next
    End Sub
    ''' <summary>
    ''' Returns zeroValue only when selector is exactly 0; any other selector, negatives included,
    ''' gives nonZeroValue. SelectInt(0, 10, 20) is 20 and SelectInt(-3, 10, 20) is 10.
    ''' </summary>
    Public Function SelectInt(ByVal selector As Integer, ByVal nonZeroValue As Integer, ByVal zeroValue As Integer) As Integer
        If selector = 0 Then Return zeroValue
        Return nonZeroValue
    End Function
    ''' <summary>
    ''' Same rule for Doubles; the selector is still an Integer, so SelectDouble(0, 1.5, 2.5) is
    ''' 2.5.
    ''' </summary>
    Public Function SelectDouble(ByVal selector As Integer, ByVal nonZeroValue As Double, ByVal zeroValue As Double) As Double
        If selector = 0 Then Return zeroValue
        Return nonZeroValue
    End Function
End Module
End Namespace
