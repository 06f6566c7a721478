' Reads a fixed table of indexed dialog panels into a mixed-model state: report switches,
' estimation and iteration settings, covariates, class factors, the subject, response, weight,
' frequency and time variables, the fixed and random effect formulas, and one repeated-measures
' covariance pattern. The model variable list is built in a set order: covariates first, then
' class factors with the subject last among them, then the response. That order matters, because
' later steps find variables by position and by their Fixed marker (1 for covariates, 2 for class
' entries). Any failure stores a message in state.ErrorMessage and leaves at once, so state may be
' only partly filled.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class LinearModelReport

  ''' <summary>
  ''' Fills state from panels, where each setting is read from element 0 of the panel's V.
  ''' repeatedName is an output: it receives the trimmed name of the class flagged as repeated, and
  ''' stays empty if none is flagged. Callers should check state.ErrorMessage after the call.
  ''' </summary>
  Public Sub PopulateModel(ByRef state As MixedModelData.ModelState, ByRef repeatedName As String, ByRef panels As Reporting2.PanelObjType())

    state.ModelOption = CInt(panels(259).V(0))
    Dim nestFactors() As Factors.FactorType, classFactors() As Factors.FactorType
    Dim varNo As Integer
    Dim groupIndices() As Integer
    Dim col As Integer
    Dim covCols() As Integer, termCols() As Integer
    Dim termCount As Integer, pos As Integer
    Dim formula As String
    Dim factorCount As Integer, groupCount As Integer, randomCount As Integer
    Dim subjectFactors() As Factors.FactorType
    Dim scaleText As String, covText As String
    Dim factors() As Factors.FactorType
    Dim xList As String
    Dim maxFactors As Integer, startFlag As Integer
    Dim classList As String
    Dim xColumns() As Integer, covColumns() As Integer, classColumns() As Integer, typeColumns() As Integer
    Dim baseColumns() As Integer, cust1Columns() As Integer, cust2Columns() As Integer, repeatColumns() As Integer
    Dim hasNest As Integer, classCount As Integer, subjectCount As Integer
    Dim text As String, baseText As String, cust1Text As String, cust2Text As String
    Dim subjName As String, factorName As String, termText As String
    Dim pattern As Integer, found As Integer, matched As Integer

    ListSamples.LoadDefaultSizes(state.LabelFormat, 0)
    state.ShowRunSummary = CInt(panels(77).V(0))
    state.ShowDescriptives = CInt(panels(78).V(0))
    state.ShowModelInfo = CInt(panels(251).V(0))
    state.ShowFixedTests = CInt(panels(23).V(0))
    state.ShowFixedEffects = CInt(panels(24).V(0))
    state.ShowCovParams = CInt(panels(25).V(0))
    state.ShowIterations = CInt(panels(135).V(0))
    state.ShowLikelihood = CInt(panels(136).V(0))
    state.ShowMeans = CInt(panels(18).V(0))
    state.ShowComparisons = CInt(panels(21).V(0))
    state.ShowDifferences = CInt(panels(75).V(0))
    state.ShowDiffTests = CInt(panels(76).V(0))
    state.ShowSummary = CInt(panels(252).V(0))
    ' Each Need flag is only ever set to 1 here and is never cleared, so it keeps any value it had
    ' on entry.
    If state.ShowDifferences > 0 Or state.ShowDiffTests > 0 Then
      state.NeedComparisons = 1
    End If
    state.ShowPlots = CInt(panels(26).V(0))
    state.ShowResiduals = CInt(panels(88).V(0))
    If state.ShowResiduals > 0 Or state.ShowPlots > 0 Or state.ShowDifferences > 0 Then
      state.NeedPlots = 1
    End If
    state.ShowRandomEffects = CInt(panels(128).V(0))
    state.ShowResidualPlot = CInt(panels(86).V(0))
    state.ShowNormality = CInt(panels(57).V(0))
    If state.ShowNormality > 0 Or state.ShowResidualPlot > 0 Then
      state.NeedResiduals = 1
    End If
    state.ConfidenceLevel = SpecialFunctions.ToDouble2(panels(73).V(0))
    state.ComparisonMode = CInt(panels(74).V(0))
    ' The panel value is mapped to two modes: 1 becomes 0, and any other value, including 0,
    ' becomes 2.
    If state.ComparisonMode = 1 Then
      state.ComparisonMode = 0
    Else
      state.ComparisonMode = 2
    End If
    ' Slots 1 to 11 are read from panels that are not in order (slots 9 and 10 come from panels 90
    ' and 89). Slot 0 is fixed at -1, and the label loop skips it.
    state.NumMultipleTests = 11
    ReDim state.MultipleTestFlags(state.NumMultipleTests)
    state.MultipleTestFlags(0) = -1
    state.MultipleTestFlags(1) = CInt(panels(80).V(0))
    state.MultipleTestFlags(2) = CInt(panels(81).V(0))
    state.MultipleTestFlags(3) = CInt(panels(82).V(0))
    state.MultipleTestFlags(4) = CInt(panels(83).V(0))
    state.MultipleTestFlags(5) = CInt(panels(84).V(0))
    state.MultipleTestFlags(6) = CInt(panels(85).V(0))
    state.MultipleTestFlags(7) = CInt(panels(87).V(0))
    state.MultipleTestFlags(8) = CInt(panels(72).V(0))
    state.MultipleTestFlags(10) = CInt(panels(89).V(0))
    state.MultipleTestFlags(9) = CInt(panels(90).V(0))
    state.MultipleTestFlags(11) = CInt(panels(91).V(0))
    ReDim state.MultipleTestLabels(state.NumMultipleTests)
    For idx As Integer = 1 To state.NumMultipleTests
      state.MultipleTestLabels(idx) = ListSamples.BuildDigitPattern(state.MultipleTestFlags(idx), state.ComparisonMode)
    Next
    ' The assignment above is only a fallback. The Select then reverses the panel's 0 to 3 range
    ' into 3 to 0 and keeps 4, so a panel value of 3 yields method 0. Values outside 0 to 4 keep
    ' the raw number.
    state.EstimationMethod = CInt(panels(13).V(0))
    Select Case panels(13).V(0)
      Case 0
        state.EstimationMethod = 3
      Case 1
        state.EstimationMethod = 2
      Case 2
        state.EstimationMethod = 1
      Case 3
        state.EstimationMethod = 0
      Case 4
        state.EstimationMethod = 4
    End Select
    ' CDbl uses the current culture and throws on text that is not numeric. The same scale is also
    ' pushed into the global chart setting and the solver.
    scaleText = CStr(panels(201).V(0))
    state.Scale = CDbl(scaleText)
    GlobalSettings.ChartScale = state.Scale
    ' Panels 200 and 198 feed both the solver and the fitting settings, so the halving limit and
    ' the tolerance always match between the two.
    state.Solver.MaxIterations = CInt(SpecialFunctions.ToDouble2(panels(49).V(0)))
    state.Solver.MaxHalvings = CInt(SpecialFunctions.ToDouble2(panels(200).V(0)))
    state.Solver.Tolerance = SpecialFunctions.ToDouble2(panels(198).V(0))
    state.Solver.Scale = state.Scale
    state.ZeroTolerance = SpecialFunctions.ToDouble2(panels(253).V(0))
    state.SingularTolerance = SpecialFunctions.ToDouble2(panels(254).V(0))
    state.Fitting.InitialValue = 0#
    state.Fitting.MinIterations = 1
    state.Fitting.MaxFisherSteps = CInt(SpecialFunctions.ToDouble2(panels(46).V(0)))
    state.Fitting.MaxStepCount = 100
    state.Fitting.HalvingLimit = CInt(SpecialFunctions.ToDouble2(panels(200).V(0)))
    state.Fitting.ConvergenceTol = SpecialFunctions.ToDouble2(panels(198).V(0))
    state.Fitting.MaxEmIterations = CInt(SpecialFunctions.ToDouble2(panels(45).V(0)))
    state.Fitting.LikelihoodTol = SpecialFunctions.ToDouble2(panels(47).V(0))
    ' Only method 0 uses a random seed. If initializing the random state reports an error, the
    ' method stops before any variables are parsed.
    If state.EstimationMethod = 0 Then
      state.Fitting.RandomSeed = SpecialFunctions.ToDouble2(panels(110).V(0))
      TextBuilder.InitializeRandom(state.Fitting.RandomSeed, state.Fitting.RandomState, state.ErrorMessage)
      If state.ErrorMessage <> "" Then
        Exit Sub
      End If
    End If
    state.Fitting.ParameterTol = SpecialFunctions.ToDouble2(panels(48).V(0))
    If state.EstimationMethod = 0 Then
      state.Fitting.Criterion = SpecialFunctions.ToDouble2(panels(53).V(0))
    Else
      state.Fitting.Criterion = SpecialFunctions.ToDouble2(panels(228).V(0))
    End If
    state.MaxRetries = CInt(SpecialFunctions.ToDouble2(panels(199).V(0)))
    state.Formatter.Prec = 0.000006#
    ' Calls, late-bound, a member of Math whose name comes from the string table, on the panel 225
    ' value, then converts the result to an integer. The same pattern is used later for the fixed
    ' and random term indices.
    state.IterationLimit = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {panels(225).V(0)}, Nothing, Nothing, Nothing))
    state.ComparisonLevel = CDbl(panels(21).V(0))
    ReDim state.SubjectIndex(2)
    ReDim state.SubjectFlags(2)

    ' Slot k of xColumns names the panel holding covariate k's variable, and slot k of covColumns
    ' holds that covariate's covariance text. Slot 0 of each is unused.
    xColumns = New Integer() {0, 148, 203, 205, 211, 216, 220}
    covColumns = New Integer() {0, 180, 204, 206, 212, 217, 221}
    xList = ""
    ' The panel 28 value is treated as a count minus one, so a value of 1 joins slots 1 and 2.
    ' Each entry is followed by the separator string.
    For xIdx As Integer = 0 To CInt(panels(28).V(0))
      xList &= panels(xColumns(xIdx + 1)).V(0) & StringTable.ReadString(50523)
    Next
    ProcDataHelpers.InitializeFactors(xList, 0, 0, state.Design.NumNXVars, state.Design.XVars)
    If state.Design.NumNXVars > 0 Then
      For xVar As Integer = 1 To state.Design.NumNXVars
        covText = ""
        ' Matches each parsed covariate to the slot that names the same column number, and takes
        ' that slot's covariance text. If no slot matches, an empty string is passed on.
        For pos = 1 To 6
          varNo = SpecParser.ParseSingleIndex(0, panels(xColumns(pos)).V(0))
          If varNo = state.Design.XVars(xVar).Var.VarNo Then
            covText = panels(covColumns(pos)).V(0)
            Exit For
          End If
        Next pos
        MixedModelBuilder.ParseCovItems(covText, state.Design.XVars(xVar).MxM.COV)
      Next xVar
    End If

    ' The factors array is reused by each InitializeFactors call. Weight and frequency take only
    ' the first parsed factor and ignore any extras.
    ProcDataHelpers.InitializeFactors(panels(6).V(0), 0, 0, factorCount, factors)
    If factorCount > 0 Then
      state.WeightVar = factors(1).Clone()
    End If

    ProcDataHelpers.InitializeFactors(panels(5).V(0), 0, 0, factorCount, factors)
    If factorCount > 0 Then
      state.FrequencyVar = factors(1).Clone()
    End If

    ' The response, subject and time variables must each name at most one variable. More than one
    ' stores a distinct message and stops, while none leaves the field untouched.
    ProcDataHelpers.InitializeFactors(panels(1).V(0), 0, 0, factorCount, factors)
    Select Case factorCount
      Case 1
        state.ResponseVar = factors(1).Clone()
      Case 0
        ' none specified
      Case Else
        state.ErrorMessage = StringTable.ReadString(1233498)
        Exit Sub
    End Select

    ProcDataHelpers.InitializeFactors(panels(11).V(0), 0, 0, factorCount, factors)
    Select Case factorCount
      Case 1
        state.SubjectVar = factors(1).Clone()
      Case 0
        ' none specified
      Case Else
        state.ErrorMessage = StringTable.ReadString(1251191)
        Exit Sub
    End Select

    ProcDataHelpers.InitializeFactors(panels(148).V(0), 0, 0, factorCount, factors)
    Select Case factorCount
      Case 1
        state.TimeVar = factors(1).Clone()
      Case 0
        ' none specified
      Case Else
        state.ErrorMessage = StringTable.ReadString(1245779)
        Exit Sub
    End Select
    ' Covariates take positions 1 to NumNXVars in the model list and are marked Fixed = 1.
    state.Design.NumVars = state.Design.NumNXVars
    ReDim state.Design.Mdl.Vars(state.Design.NumVars)
    For vIdx As Integer = 1 To state.Design.NumNXVars
      state.Design.XVars(vIdx).Fixed = 1
      state.Design.Mdl.Vars(vIdx) = state.Design.XVars(vIdx).Clone()
    Next

    ' Each array is indexed by class slot 1 to 6, with slot 0 unused. An entry names the panel
    ' holding that slot's variable, coding type, base level, two custom lists, or repeated flag.
    classColumns = New Integer() {0, 130, 60, 149, 150, 151, 152}
    typeColumns = New Integer() {0, 4, 7, 10, 16, 19, 22}
    baseColumns = New Integer() {0, 144, 36, 40, 44, 52, 56}
    cust1Columns = New Integer() {0, 34, 38, 42, 50, 54, 58}
    cust2Columns = New Integer() {0, 35, 39, 43, 51, 55, 59}
    repeatColumns = New Integer() {0, 161, 162, 163, 164, 165, 166}
    repeatedName = ""
    classList = ""
    For classIdx As Integer = 1 To CInt(panels(27).V(0))
      classList &= panels(classColumns(classIdx)).V(0) & StringTable.ReadString(50523)
      ' If several slots are flagged as repeated and non-empty, the last one wins both
      ' repeatedName and RepeatedIndex.
      If panels(repeatColumns(classIdx)).V(0) <> 0 Then
        text = Trim(panels(classColumns(classIdx)).V(0))
        If Len(text) > 0 Then
          repeatedName = text
          state.RepeatedIndex = classIdx
        End If
      End If
    Next
    startFlag = -1
    maxFactors = 5
    SpecParser.BuildFactors(classList, startFlag, maxFactors, classCount, classFactors)
    If classCount > 0 Then
      For factorIdx As Integer = 1 To classCount
        ' Every class factor first gets the default coding type from panel 145 and the base from
        ' panel 14. The slot whose variable column matches then overrides the type, and overrides
        ' the base only when its base text is non-empty.
        With classFactors(factorIdx)
          .MxM.Class_Item.C_Type = CInt(panels(145).V(0))
          .MxM.Class_Item.Base = Trim(panels(14).V(0))
          For pos = 1 To 6
            varNo = SpecParser.ParseSingleIndex(0, panels(classColumns(pos)).V(0))
            If varNo = classFactors(factorIdx).Var.VarNo Then
              .MxM.Class_Item.C_Type = CInt(panels(typeColumns(pos)).V(0))
              baseText = Trim(panels(baseColumns(pos)).V(0))
              If Len(baseText) > 0 Then
                .MxM.Class_Item.Base = baseText
              End If
              ' Custom lists are read only for coding type 7. When just one list box has text,
              ' that text is parsed into Cust1.
              If .MxM.Class_Item.C_Type = 7 Then
                cust1Text = Trim(panels(cust1Columns(pos)).V(0))
                cust2Text = Trim(panels(cust2Columns(pos)).V(0))
                If Len(cust1Text) > 0 And Len(cust2Text) > 0 Then
                  .MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, cust1Text, .MxM.Class_Item.Cust1)
                  .MxM.Class_Item.NCust2 = SeriesModule.ParseNumericList(0, cust2Text, .MxM.Class_Item.Cust2)
                ElseIf Len(cust1Text) > 0 Then
                  .MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, cust1Text, .MxM.Class_Item.Cust1)
                ElseIf Len(cust2Text) > 0 Then
                  .MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, cust2Text, .MxM.Class_Item.Cust1)
                End If
              End If
              Exit For
            End If
          Next pos
        End With
      Next factorIdx
    End If
    subjectCount = 0
    ' The subject panel is parsed again with BuildFactors. Exactly one subject is required, and
    ' zero and many each store their own message.
    SpecParser.BuildFactors(panels(11).V(0), startFlag, maxFactors, subjectCount, subjectFactors)

    Select Case subjectCount
      Case 1
        ' normal situation
      Case 0
        state.ErrorMessage = StringTable.ReadString(1246105)
        Exit Sub
      Case Else
        state.ErrorMessage = StringTable.ReadString(1246180)
        Exit Sub
    End Select
    ' hasNest is fixed at 0, so the nested branch below is never taken. NumCXVars is classCount
    ' plus one, and the subject fills the last slot: with 2 class factors, CVars(1..2) are the
    ' classes and CVars(3) is the subject.
    hasNest = 0
    state.Design.NumCXVars = classCount + hasNest + 1
    ReDim state.Design.CVars(state.Design.NumCXVars)
    If classCount > 0 Then
      For cIdx As Integer = 1 To classCount
        state.Design.CVars(cIdx) = classFactors(cIdx).Clone()
      Next
    End If
    If hasNest = 1 Then
      state.SubjectPos = state.Design.NumCXVars - 1
      state.SubjectIndex(1) = state.Design.NumCXVars
      state.SubjectFlags(0) = 1
      subjectFactors(1).SubjectType = 1
      state.Design.CVars(state.SubjectPos) = subjectFactors(1).Clone()
      nestFactors(1).SubjectType = 2
      state.Design.CVars(state.SubjectIndex(1)) = nestFactors(1).Clone()
    Else
      state.SubjectPos = state.Design.NumCXVars
      state.SubjectFlags(0) = 0
      subjectFactors(1).SubjectType = 1
      state.Design.CVars(state.SubjectPos) = subjectFactors(1).Clone()
    End If
    state.Design.NumVars = state.Design.NumVars + state.Design.NumCXVars
    ReDim Preserve state.Design.Mdl.Vars(state.Design.NumVars)
    ' Class entries are reset, marked Fixed = 2 and typed TextOrNumeric, then placed after the
    ' covariates. For example, with 2 covariates they occupy Mdl.Vars(3..5). Fixed = 2 is what the
    ' group-variable search below relies on.
    For cvIdx As Integer = 1 To state.Design.NumCXVars
      ProcDataHelpers.ResetVariable(state.Design.CVars(cvIdx))
      state.Design.CVars(cvIdx).Fixed = 2
      state.Design.CVars(cvIdx).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

      state.Design.Mdl.Vars(cvIdx + state.Design.NumNXVars) = state.Design.CVars(cvIdx).Clone()
    Next
    state.Design.Mdl.NumXVars = state.Design.NumVars
    If state.Design.NumVars <= 0 Then
      state.ErrorMessage = StringTable.ReadString(1233587)
      Exit Sub
    End If

    ' Panel 1 is parsed again as Y variables. Since more than one response was already rejected
    ' above, forcing the count to 1 keeps one variable, which is appended last and recorded as
    ' YPos.
    ProcDataHelpers.InitializeFactors(panels(1).V(0), 0, 0, state.Design.NumYVars, state.Design.YVars)
    If state.Design.NumYVars > 0 Then
      state.Design.NumYVars = 1
      state.Design.NumVars = state.Design.NumVars + 1
      ReDim Preserve state.Design.Mdl.Vars(state.Design.NumVars)
      state.Design.Mdl.Vars(state.Design.NumVars) = state.Design.YVars(1).Clone()
      state.Design.YPos = state.Design.NumVars
    Else
      state.ErrorMessage = StringTable.ReadString(1233706)
      Exit Sub
    End If
    ' VLab(0) gets a fixed string-table label. MaxColUsed ends as the largest source column number
    ' among all model variables.
    ReDim state.Design.Vt(state.Design.NumVars)
    ReDim state.Design.Mdl.VLab(state.Design.NumVars)
    state.Design.Mdl.VLab(0) = StringTable.ReadString(341265)
    state.Design.MaxColUsed = 0
    For vi As Integer = 1 To state.Design.NumVars
      state.Design.Mdl.VLab(vi) = ProcDataHelpers.GetVarDisplayName(state.Design.Mdl.Vars(vi), state.LabelFormat, 0)
      state.Design.Vt(vi) = state.Design.Mdl.Vars(vi).Var.Clone()

      If state.Design.MaxColUsed < state.Design.Vt(vi).VarNo Then
        state.Design.MaxColUsed = state.Design.Vt(vi).VarNo
      End If
    Next

    ' Compares only the last entry, the response, against every other variable. If the response
    ' column is also used as a covariate or class variable, a message naming it is stored.
    For vj As Integer = 1 To state.Design.NumVars - 1

      pos = state.Design.NumVars
      If state.Design.Vt(pos).VarNo = state.Design.Vt(vj).VarNo Then
        state.ErrorMessage = StringTable.ReadString(1233795) & state.Design.Mdl.Vars(pos).VarName & StringTable.ReadString(1233840)
        Exit Sub
      End If
    Next
    ProcDataHelpers.InitializeFactors(panels(9).V(0), 0, 0, state.NumFilterVars, state.FilterVars)

    state.FixedTerm.TermIndex = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {panels(17).V(0)}, Nothing, Nothing, Nothing))
    formula = ""
    ' Parallel column tables passed to the model builder together with fixed panel numbers. Any
    ' exception while building or aliasing the fixed formula becomes a single stored error
    ' message.
    termCols = New Integer() {27, 130, 60, 149, 150, 151, 152}
    covCols = New Integer() {-28, 148, 203, 205, 211, 216, 220}
    Try
      ModelBuilder2.SetupModelWithIndices(panels, 1, 1, termCols, covCols, 167, 8, 169, 100, formula, state.FixedTerm.TermOrder)
      formula = SpecParser.ReplaceAliases(formula)
      state.FixedTerm.TermLabel = formula
    Catch ex As Exception
      state.ErrorMessage = StringTable.ReadString(1233947)
      Exit Sub
    End Try
    formula = ""
    termCount = 0
    randomCount = 1
    ' Builds exactly one random term. The panel 2 value picks how many subject-by-factor pieces
    ' follow the subject, from 0 to 3, joined with string-table separators. factors here still
    ' holds the result of the time-variable parse.
    For termNo As Integer = 1 To 1
      termText = ""
      subjName = subjectFactors(1).VarName
      factorName = factors(1).VarName

      Select Case panels(2).V(0)
        Case 1
          termText = subjName & StringTable.ReadString(50523) & subjName & StringTable.ReadString(195739) & factorName
        Case 2
          termText = subjName & StringTable.ReadString(50523) & subjName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(50523) & subjName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(195739) & factorName
        Case 3
          termText = subjName & StringTable.ReadString(50523) & subjName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(50523) & subjName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(50523) & subjName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(195739) & factorName & StringTable.ReadString(195739) & factorName
        Case Else
          termText = subjName
      End Select
      If Len(termText) > 0 Then
        termCount = termCount + 1
        ' Writes slot 1 of RandomTerms before it is resized, so RandomTerms must already have at
        ' least index 1. TermEnd holds the subject's column and is checked against every parsed
        ' item below.
        With state.RandomTerms(termCount)
          .TermLabel = termText
          .TermEnd = subjectFactors(1).Var.VarNo
          .Variable.Id = 0
          .TermStart = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {panels(176).V(0)}, Nothing, Nothing, Nothing))
          .TermOrder = 99
        End With
      End If
    Next
    ' Trims the random arrays to the number of terms built, which is 1 whenever the label is
    ' non-empty.
    state.NumRandomTerms = termCount
    ReDim Preserve state.RandomModels(termCount)
    ReDim Preserve state.RandomTerms(termCount)
    ReDim state.RepeatedPatterns((6 - 1))
    termCount = 0
    For patternNo As Integer = 1 To 1
      Select Case patternNo
        Case 1
          col = 207
      End Select
      ' The panel value is shifted by one, so a stored -1 gives pattern 0. No pattern is then
      ' built, and the termCount check below reports the error.
      pattern = CInt(panels(207).V(0) + 1)
      If pattern <> 0 Then
        termCount = termCount + 1
        ' Parses the repeated class name into column indices. Only the first index is used, as the
        ' grouping variable.
        SpecParser.ParseIndexList(0, repeatedName, GlobalSettings.FirstRowIndex, groupCount, groupIndices, False, "")

        With state.RepeatedPatterns(termCount)
          Select Case pattern
            Case 1, 15
              .PatternName = StringTable.ReadString(888635)
            Case 2, 16
              .PatternName = StringTable.ReadString(1246336)
            Case 3, 17
              .PatternName = StringTable.ReadString(1251278)
            Case 4, 18
              .PatternName = StringTable.ReadString(1251289)
            Case 5, 19
              .PatternName = StringTable.ReadString(1246409)
            Case 6, 20
              .PatternName = StringTable.ReadString(1246436)
            Case 7, 21
              .PatternName = StringTable.ReadString(1246459)
            Case 8, 22
              .PatternName = StringTable.ReadString(1246482)
            Case 9, 23
              .PatternName = StringTable.ReadString(1246505)
            Case 10, 24
              .PatternName = StringTable.ReadString(1246528)
            Case 11, 25
              .PatternName = StringTable.ReadString(1246547)
            Case 12, 26
              .PatternName = StringTable.ReadString(1246566)
            Case 13, 27
              .PatternName = StringTable.ReadString(1246585)
            Case 14, 28
              .PatternName = StringTable.ReadString(1246604)
            Case Else
              .PatternName = StringTable.ReadString(43632)
          End Select
          ' Values 15 to 28 are the heterogeneous forms of 1 to 14. For example, 19 takes the name
          ' of case 5 plus a suffix, with Heterogeneous = 1 and Pattern = 5.
          Select Case pattern
            Case 15 To 28
              .Heterogeneous = 1
              .PatternName = .PatternName & StringTable.ReadString(1251316)
              .Pattern = pattern - 14
            Case Else
              .Heterogeneous = 0
              .Pattern = pattern
          End Select
          ' Turns the source column number into a position in Mdl.Vars, looking only at Fixed = 2
          ' (class) entries. For example, column 12 found at Vars(4) makes Id equal to 4. With no
          ' match the method stops with a message naming the repeated variable.
          If groupCount >= 1 Then
            .GroupVar.Id = groupIndices(1)
            found = 0
            For col = 1 To state.Design.NumVars
              If .GroupVar.Id = state.Design.Mdl.Vars(col).Var.VarNo AndAlso state.Design.Mdl.Vars(col).Fixed = 2 Then
                .GroupVar.Id = col
                .GroupVar.Var = state.Design.Mdl.Vars(col)
                found = 1
                Exit For
              End If
            Next col
            If found = 0 Then
              state.ErrorMessage = StringTable.ReadString(534079) & repeatedName
              Exit Sub
            End If
          Else
            .GroupVar.Id = 0
          End If
        End With
      End If
    Next
    If termCount = 0 Then
      state.ErrorMessage = StringTable.ReadString(1233986)
      Exit Sub
    End If
    state.NumRepeated = termCount
    ReDim Preserve state.RepeatedPatterns(termCount)

    ' ParseEffectsFormula reports problems through TermName, so a non-empty TermName is treated as
    ' the error text.
    MixedModelBuilder.ParseEffectsFormula(state.FixedTerm, state.Design.NumVars, state.Design.Mdl.Vars)
    If Len(state.FixedTerm.TermName) > 0 Then
      state.ErrorMessage = state.FixedTerm.TermName
      Exit Sub
    End If
    For termIdx As Integer = 1 To state.NumRandomTerms
      MixedModelBuilder.ParseEffectsFormula(state.RandomTerms(termIdx), state.Design.NumVars, state.Design.Mdl.Vars)
      ' Every item of a random term must contain the subject column (TermEnd) among its levels.
      ' The first item without it stops with a message giving the item number and the term label.
      For itemIdx As Integer = 1 To state.RandomTerms(termIdx).TermCount
        matched = 0
        For partIdx As Integer = 1 To state.RandomTerms(termIdx).TermItems(itemIdx).LevelCount
          If state.RandomTerms(termIdx).TermItems(itemIdx).Items(partIdx).ItemIndex = state.RandomTerms(termIdx).TermEnd Then
            matched = itemIdx
            Exit For
          End If
        Next partIdx
        If matched = 0 Then
          state.ErrorMessage = StringTable.ReadString(1114174) & CStr(itemIdx) & StringTable.ReadString(1234085) & state.RandomTerms(termIdx).TermLabel & StringTable.ReadString(1234130)
          Exit Sub
        End If
      Next itemIdx

      If Len(state.RandomTerms(termIdx).TermName) > 0 Then
        state.ErrorMessage = state.RandomTerms(termIdx).TermName
        Exit Sub
      End If
    Next
    ' Report format 0 selects one title, and any other value selects the alternative.
    state.ReportFormat = CInt(panels(12).V(0))
    If state.ReportFormat = 0 Then
      state.ReportTitle = StringTable.ReadString(739484)
    Else
      state.ReportTitle = StringTable.ReadString(1234211)
    End If
  End Sub
End Class
End Namespace
