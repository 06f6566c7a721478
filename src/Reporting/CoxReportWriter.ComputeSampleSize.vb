' Reads the options held in the panel objects into the shared _parameters record and related
' fields, checks the requested test and the chosen variables, then fits a Cox regression model and
' writes the report sections and plots that were selected. Control runs straight down the method.
' Settings are copied first. Next the model variable list is built, the formula is parsed,
' PrepareCoxRegression and RunSearch are run, and the optional writers follow, each gated by a
' panel flag. A check that fails puts a message in _parameters.Comment and jumps to L2, which
' shows it as fatal. A runtime error goes to L1, which shows an error and resumes at L0 to restore
' the output view. Later writers read fields filled earlier, so the order of these steps matters.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

    ''' <summary>
    ''' The three arguments are copied into fields so that the other methods of this partial class
    ''' can reach the procedure number, the panel values and the panel.
    ''' </summary>
    Friend Sub ComputeSampleSize(ByRef procedureNumber As Integer, _
            ByRef panelObjects As Reporting2.PanelObjType(), _
            ByRef panel As ZENDEZO.PanelFrm)

        ' i receives a percentage from ToProbability and is later scaled to a fraction. j collects
        ' the factor text for the first ParseFactors call. m collects the plot names that the plot
        ' writers fill. n, o and r are loop counters.
        Dim i As Double
        Dim j As String
        Dim m As RegressionModule.WmfNameType
        Dim n, o, r As Integer

        _defaultCount = procedureNumber
        _panelObjects = panelObjects
        _panel = panel
        Call AutoReportModule.InitRuler(_heResult.TitleRuler)

        ReDim _sections(1)
        ' The wait cursor set here is reset to the default on every exit path: L0, L1 and L2.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        ReDim _valueLabels(4)
        ReDim _valueUnits(4)


        ' Only code from here on is covered by the L1 handler. The ruler setup and the ReDims
        ' above run without it.
        On Error GoTo L1

        Call StringTables2.LoadStringTable(_defaultCount, _footnotes)

        _parameters.Buffer = _panelObjects(252).V(0)
        _parameters.Notes = _panelObjects(253).V(0)

        _parameters.PageLength = 1
        _parameters.Lag = _panelObjects(7).V(0)
        _parameters.ThreadCount = _panelObjects(17).V(0)
        _parameters.TimeColumn = _panelObjects(20).V(0)
        _parameters.Mark = _panelObjects(3).V(0)

        _parameters.ModelKind.Intercept = 0
        _parameters.ModelKind.NoInt = 1


        _parameters.Depth = SpecialFunctions.ToDouble2(_panelObjects(212).V(0))
        _parameters.Bandwidth = SpecialFunctions.ToDouble2(_panelObjects(188).V(0))

        ' Checkpoint adds the absolute values of two panel options, and panel 173 is added later.
        ' It stays 0 only when all three are 0, which is the case that sets Priority to 1.
        _parameters.Checkpoint = Abs(_panelObjects(32).V(0)) + Abs(_panelObjects(29).V(0))

        ' Retention is left at its existing value unless a flag sets it. The test for 2 comes
        ' after the test for 1, so 2 wins when both groups are set.
        If Abs(_panelObjects(27).V(0)) = 1 _
                Or Abs(_panelObjects(33).V(0)) = 1 _
                Then
            _parameters.Retention = 1
        End If


        If Abs(_panelObjects(34).V(0)) = 1 _
                Or Abs(_panelObjects(35).V(0)) = 1 _
                Then
            _parameters.Retention = 2
        End If


        ' ResidualsNeeded sums every option that produces residual or diagnostic output, and any nonzero
        ' total is normalized to 1 further down.
        _parameters.ResidualsNeeded = _panelObjects(26).V(0) _
             + _panelObjects(27).V(0) + _panelObjects(28).V(0) + _panelObjects(29).V(0)

        _parameters.ResidualsNeeded += _panelObjects(32).V(0) + _panelObjects(33).V(0) _
             + _panelObjects(34).V(0) + _panelObjects(35).V(0)

        _parameters.ResidualsNeeded += _panelObjects(36).V(0) _
              + _panelObjects(37).V(0) _
             + _panelObjects(16).V(0) + _panelObjects(48).V(0)

        _parameters.ResidualsNeeded += _panelObjects(171).V(0) _
            + _panelObjects(172).V(0) _
             + _panelObjects(173).V(0) _
            + _panelObjects(174).V(0)

        _parameters.ResidualsNeeded += _panelObjects(176).V(0) _
            + _panelObjects(175).V(0)

        _parameters.Checkpoint = Abs(_panelObjects(173).V(0)) + _parameters.Checkpoint


        ' Panel 175 can raise Retention to 1 only if nothing else set it. Panel 176 forces it to 2
        ' whatever was set before.
        If _parameters.Retention = 0 Then
            If Abs(_panelObjects(175).V(0)) = 1 Then
                _parameters.Retention = 1
            End If
        End If

        If Abs(_panelObjects(176).V(0)) = 1 Then
            _parameters.Retention = 2
        End If


        ' Once the sum is nonzero it is replaced by 1. For example, two flags that are both 1 give
        ' a sum of 2, which becomes 1.
        If _parameters.ResidualsNeeded <> 0 Then _
             _parameters.ResidualsNeeded = 1


        If _parameters.Checkpoint = 0 Then
            _parameters.Priority = 1
        Else
            _parameters.Priority = 0
        End If


        ' Values 1 to 4 map as follows: 1 gives Timeout 1 and StrataCount 1, 2 gives 2 and 1, 3
        ' gives 1 and 0, 4 gives 2 and 0. Any other value clears both, and Timeout 0 later allows
        ' the BuildReport and WriteTermTable sections.
        Select Case _panelObjects(211).V(0)

            Case 1
                _parameters.Timeout = 1
                _parameters.StrataCount = 1
            Case 2
                _parameters.Timeout = 2
                _parameters.StrataCount = 1
            Case 3
                _parameters.Timeout = 1
                _parameters.StrataCount = 0
            Case 4
                _parameters.Timeout = 2
                _parameters.StrataCount = 0
            Case Else
                _parameters.Timeout = 0
                _parameters.StrataCount = 0
        End Select

        ValuePrecision = _panelObjects(15).V(0)

        ' A panel value of 1 gives precision 0. Every other value gives 2, and precision 2 also
        ' selects the zero-setting format in the loop below.
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If

        ' _strataCount is reused here only as the loop bound of 13. _formats has slots 0 to 13,
        ' and slot 0 is never filled.
        _strataCount = 13
        ReDim _formats(_strataCount)
        For _activeIndex = 1 To _strataCount
            ' Field k of the string table entry is three characters long and starts at character
            ' 1+(k-1)*3, so slot 2 reads characters 4 to 6. Val turns that field into a panel
            ' index, and a result of 0 leaves the slot empty.
            _symbolIndex = Val(Mid(StringTable.ReadString(988760), 1 + (_activeIndex - 1) * 3, 3))
            If _symbolIndex > 0 Then
                ' A panel level of 0 picks one of two fixed formats, depending on the precision
                ' set above. Any other level builds a mask from level minus 1, so level 3 gives
                ' BuildNumberMask(2, 20, True).
                _maxLevel = _panelObjects(_symbolIndex).V(0)
                Select Case _maxLevel
                    Case 0
                        If ValuePrecision = 2 Then
                            _formats(_activeIndex) = StringTable.ReadString(181898)
                        Else
                            _formats(_activeIndex) = StringTable.ReadString(978404)
                        End If

                    Case Else
                        _formats(_activeIndex) = CurveFitting.BuildNumberMask(_maxLevel - 1, 20, True)
                End Select
            End If
        Next _activeIndex

        Call SpecialFunctions.ToProbability(_panelObjects(205).V(0), _parameters.Tolerance, _marginTop)
        Call SpecialFunctions.ToProbability(_panelObjects(209).V(0), _parameters.Confidence, _marginTop)

        ' Tolerance is treated as one tail, so the two-sided level is twice it. For example,
        ' Tolerance 0.025 gives _minimumEffect 0.05. The standard normal quantile at 0.025 is
        ' about -1.96, so _maximumEffect is 1.96, and the name is formatted from 100*(1-0.05),
        ' which is 95.
        _minimumEffect = _parameters.Tolerance * 2

        _maximumEffect = Abs(DistributionFunctions.NormalQuantile(_minimumEffect / 2))
        _hypothesisName = ListSamples.FormatNumberValue(100 * (1 - _minimumEffect), StringTable.ReadString(181898))

        ' i comes back on a 0 to 100 scale. It is formatted as text before being divided by 100.
        ' For example, i = 90 becomes 0.9, the quantile is taken at 0.05, and Slope is about
        ' 1.645.
        Call SpecialFunctions.ToProbability(_panelObjects(206).V(0), i, _marginTop)
        _parameters.ProjectName = ListSamples.FormatNumberValue(i, StringTable.ReadString(181898))
        i /= 100
        _parameters.Slope = Abs(DistributionFunctions.NormalQuantile((1 - i) / 2))

        _parameters.Step = SpecialFunctions.ToDouble2(_panelObjects(210).V(0))

        ' A step below 1 becomes 10, not 1. A step above 1000 is capped at 1000. So 0 gives 10 and
        ' 5000 gives 1000.
        If _parameters.Step < 1 Then
            _parameters.Step = 10
        End If
        If _parameters.Step > 1000 Then
            _parameters.Step = 1000
        End If


        ' Procedures 421 and 422 check that the reference value lies on the correct side of 1 for
        ' the chosen direction. 421 stops on LessThan with a value below 1, or on GreaterThan with
        ' a value above 1, and 422 applies the opposite tests. 423 requires _epsilon to be
        ' strictly greater than _significance.
        Select Case _defaultCount
            Case 421
                ' A panel value other than 0 or 1 leaves _alternativeHypothesis at whatever value
                ' the field already held.
                Select Case _panelObjects(94).V(0)
                    Case 0
                        _alternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.GreaterThan
                    Case 1
                        _alternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.LessThan
                End Select
                _logReference = SpecialFunctions.ToDouble2(_panelObjects(95).V(0))

                Select Case _alternativeHypothesis
                    Case ZENDEZO.Enums._AlternativeHypo.LessThan
                        If _logReference < 1 Then
                            _parameters.Comment = StringTable.ReadString(991527)
                            GoTo L2
                        End If
                    Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        If _logReference > 1 Then
                            _parameters.Comment = StringTable.ReadString(991657)
                            GoTo L2
                        End If
                End Select

            Case 422
                Select Case _panelObjects(94).V(0)
                    Case 0
                        _alternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.GreaterThan
                    Case 1
                        _alternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.LessThan
                End Select
                _logReference = SpecialFunctions.ToDouble2(_panelObjects(95).V(0))
                Select Case _alternativeHypothesis
                    Case ZENDEZO.Enums._AlternativeHypo.LessThan
                        If _logReference > 1 Then
                            _parameters.Comment = StringTable.ReadString(991780)
                            GoTo L2
                        End If
                    Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        If _logReference < 1 Then
                            _parameters.Comment = StringTable.ReadString(991895)
                            GoTo L2
                        End If
                End Select

            Case 423
                _epsilon = SpecialFunctions.ToDouble2(_panelObjects(94).V(0))
                _significance = SpecialFunctions.ToDouble2(_panelObjects(95).V(0))
                If _epsilon <= _significance Then
                    _parameters.Comment = StringTable.ReadString(992016)
                    GoTo L2
                End If
        End Select
        ListSamples.LoadDefaultSizes(_summaryCount, 0)
        _defaultIndex = _panelObjects(91).V(0)

        ' The factor text is built only when panel 90 is not blank. Otherwise j stays unassigned
        ' when it is passed to ParseFactors.
        If Trim(_panelObjects(90).V(0)) <> "" Then
            j = _panelObjects(90).V(0) & StringTable.ReadString(992236)
            j = j & Trim(_panelObjects(99).V(0)) & StringTable.ReadString(37224)
        End If

        ' ParseFactors fills _interactions and returns its count in MaxRetries. A count of zero
        ' stops the run with a message.
        Call ModelBuilder2.ParseFactors(j, 0, 0, _parameters.MaxRetries, _interactions, False, "")

        If _parameters.MaxRetries = 0 Then
            _parameters.Comment = StringTable.ReadString(992243)
            GoTo L2
        End If

        ReDim _factors(1)

        'TAKE CARE OF LAGGED VARIABLES
        If _defaultIndex Then
            ReDim _summaryFactors(1)

            Call ProcDataHelpers.InitializeFactors(_panelObjects(9).V(0), 0, 0, _parameters.Version, _defaultFactors)

            For n = 1 To _parameters.Version
                If _notes <> "" Then _notes = _notes & StringTable.ReadString(193492)
                _notes = _notes & ProcDataHelpers.GetVarDisplayName(_defaultFactors(n), _summaryCount, 0)
            Next n

            _pageSize = _panelObjects(225).V(0)
            _pageIndex = _panelObjects(226).V(0)


            Call ModelBuilder2.ParseFactors(_panelObjects(10).V(0), _pageSize, _pageIndex, _parameters.MaxRetries, _factors, False, "")

            For o = 1 To _parameters.MaxRetries
                If _description <> "" Then _description = _description & StringTable.ReadString(193492)
                _description = _description & ProcDataHelpers.GetVarDisplayName(_factors(o), _summaryCount, 0)
            Next o

            ' One is added to the count to make room for the dependent term, which must sit in
            ' slot 1.
            _parameters.MaxRetries = _parameters.MaxRetries + 1

            ReDim Preserve _factors(_parameters.MaxRetries)

            'SHIFT TOWARD BOTTOM
            For r = _parameters.MaxRetries To 2 Step -1
                _factors(r) = _factors(r - 1).Clone()
            Next r
        End If

        _factors(1) = _interactions(1).Clone() 'the dependent variable
        ' NumXVars counts the fixed factors plus the parsed factors, including the dependent term
        ' in slot 1.
        _parameters.ModelKind.NumXVars = _parameters.Version + _parameters.MaxRetries

        If _parameters.ModelKind.NumXVars = 0 Then
            _parameters.Comment = StringTable.ReadString(857393)
            GoTo L2
        End If

        ' Vars leaves room for up to four more variables, from panels 1, 2, 4 and 11, after the
        ' first NumXVars slots. Filling starts at index 1.
        ReDim _parameters.ModelKind.Vars(_parameters.ModelKind.NumXVars + 4)
        _symbolIndex = 0

        ' _symbolIndex is the running position in Vars. Fixed factors get Fixed 1 and parsed
        ' factors get Fixed 2. Each parsed factor is also set to TextOrNumeric and reset.
        For _activeIndex = 1 To _parameters.Version
            _symbolIndex = _symbolIndex + 1
            _parameters.ModelKind.Vars(_symbolIndex) = _defaultFactors(_activeIndex).Clone()
            _parameters.ModelKind.Vars(_symbolIndex).Fixed = 1

        Next _activeIndex
        For _activeIndex = 1 To _parameters.MaxRetries
            _symbolIndex = _symbolIndex + 1


            _parameters.ModelKind.Vars(_symbolIndex) = _factors(_activeIndex).Clone()
            _parameters.ModelKind.Vars(_symbolIndex).Fixed = 2
            _parameters.ModelKind.Vars(_symbolIndex).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

            Call ProcDataHelpers.ResetVariable(_parameters.ModelKind.Vars(_symbolIndex))
        Next _activeIndex

        ' Only the first variable from panel 1 is kept when several are given. None at all stops
        ' the run.
        Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _edgeCount, _factors)
        If _edgeCount > 1 Then
            _edgeCount = 1
        ElseIf _edgeCount = 0 Then
            _parameters.Comment = StringTable.ReadString(978475)
            GoTo L2
        End If


        _symbolIndex = _symbolIndex + 1
        _parameters.ModelKind.Vars(_symbolIndex) = _factors(1).Clone()
        _parameters.ModelKind.Vars(_symbolIndex).Fixed = 1
        ' Rank records where the panel 1 variable sits in Vars, and Order2 records its column
        ' number. BuildDesignLabels later receives Rank.
        _parameters.Rank = _symbolIndex
        _parameters.Order2 = _factors(1).Var.VarNo
        _parameters.Caption = ProcDataHelpers.GetVarDisplayName(_factors(1), _summaryCount, 0)

        Call ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _edgeCount, _factors)

        ' The variables from panels 2, 4 and 11 are optional. Each one records its Vars position
        ' in Precision, MaxIterations or RowCount, and 0 in those fields means the variable is
        ' absent.
        If _edgeCount > 0 Then
            _symbolIndex = _symbolIndex + 1
            _parameters.ModelKind.Vars(_symbolIndex) = _factors(1).Clone()
            _parameters.ModelKind.Vars(_symbolIndex).Fixed = 4
            _parameters.Precision = _symbolIndex
            _parameters.LineWidth = _factors(1).Var.VarNo
            _parameters.Description = ProcDataHelpers.GetVarDisplayName(_factors(1), _summaryCount, 0)
        Else
            _parameters.Precision = 0
            _parameters.LineWidth = 0

        End If

        Call ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, _edgeCount, _factors)
        If _edgeCount > 0 Then
            _symbolIndex = _symbolIndex + 1
            _parameters.ModelKind.Vars(_symbolIndex) = _factors(1).Clone()
            _parameters.ModelKind.Vars(_symbolIndex).Fixed = 1
            _parameters.MaxIterations = _symbolIndex
            _parameters.MinSampleSize = _factors(1).Var.VarNo
            _parameters.OutputFile = ProcDataHelpers.GetVarDisplayName(_factors(1), _summaryCount, 0)
            Call ProcDataHelpers.ResetVariable(_parameters.ModelKind.Vars(_symbolIndex))

            ' The two text options from panels 5 and 6 are read only when a panel 4 variable is
            ' present.
            _parameters.InputFile = Trim(_panelObjects(5).V(0))
            _parameters.DelimiterText = Trim(_panelObjects(6).V(0))
        Else
            _parameters.MaxIterations = 0
            _parameters.MinSampleSize = 0

        End If

        Call ProcDataHelpers.InitializeFactors(_panelObjects(11).V(0), 0, 0, _edgeCount, _factors)

        If _edgeCount > 0 Then
            _symbolIndex = _symbolIndex + 1
            _parameters.ModelKind.Vars(_symbolIndex) = _factors(1).Clone()
            _parameters.ModelKind.Vars(_symbolIndex).Fixed = 4
            _parameters.RowCount = _symbolIndex
            _parameters.ColumnCount = _factors(1).Var.VarNo
            _parameters.Footer = ProcDataHelpers.GetVarDisplayName(_factors(1), _summaryCount, 0)
        Else
            _parameters.RowCount = 0
            _parameters.ColumnCount = 0
            _valueScale = 0
        End If

        ' Mode now equals the total number of model variables, and it sizes the label and type
        ' arrays below.
        _parameters.Mode = _symbolIndex

        'Create the variable labels

        ReDim _parameters.ModelKind.VLab(_parameters.Mode)
        ' Label 0 is a fixed text. Labels 1 to Mode hold the variable display names.
        _parameters.ModelKind.VLab(0) = StringTable.ReadString(341265)
        ReDim _valueTypes(_parameters.Mode)


        _sortOrder = 0
        For _activeIndex = 1 To _parameters.Mode
            _parameters.ModelKind.VLab(_activeIndex) = ProcDataHelpers.GetVarDisplayName(_parameters.ModelKind.Vars(_activeIndex), _summaryCount, 0)
            _valueTypes(_activeIndex) = _parameters.ModelKind.Vars(_activeIndex).Var.Clone()
            ' _sortOrder ends as the largest column number among all model variables.
            If _sortOrder < _parameters.ModelKind.Vars(_activeIndex).Var.VarNo Then
                _sortOrder = _parameters.ModelKind.Vars(_activeIndex).Var.VarNo
            End If
        Next _activeIndex

        'Set Order of Model

        Select Case _panelObjects(110).V(0)
            Case 0
                _parameters.ModelKind.MaxOrder = 1
            Case 1
                _parameters.ModelKind.MaxOrder = 2
            Case 2
                _parameters.ModelKind.MaxOrder = 3
            Case 3
                _parameters.ModelKind.MaxOrder = 4
            Case 4
                _parameters.ModelKind.MaxOrder = 0
            Case 5
                _parameters.ModelKind.MaxOrder = 5
        End Select

        ' Orders 0 to 4 build InModel through BuildInModelPlain. Otherwise the formula text comes
        ' from panel 148, and MaxOrder is reread from panel 128.
        Select Case _parameters.ModelKind.MaxOrder
            Case 0, 1, 2, 3, 4
                Call SolverRoutines.BuildInModelPlain(_parameters.ModelKind)

            Case Else

                _parameters.ModelKind.InModel = _panelObjects(148).V(0)
                _parameters.ModelKind.MaxOrder = SpecialFunctions.ToDouble2(_panelObjects(128).V(0))
        End Select

        'Convert InModel to upcase
        _parameters.ModelKind.InModel = UCase(_parameters.ModelKind.InModel)
        ' The uppercased formula goes through two substitutions taken from string table entries
        ' before it is parsed.
        _parameters.ModelKind.InModel = ListSamples.ReplaceUntilStable(_parameters.ModelKind.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))

        _parameters.ModelKind.InModel = ListSamples.ReplaceUntilStable(_parameters.ModelKind.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))
        ' ParseModelFormula reports problems through FormError. Any text there stops the run and
        ' is shown as the message.
        Call ModelFitting.ParseModelFormula(_parameters.ModelKind)
        If Len(_parameters.ModelKind.FormError) > 0 Then
            _parameters.Comment = _parameters.ModelKind.FormError
            GoTo L2
        End If

        ' _nodeCount ends as the highest last filled row over all model variables. If even the
        ' longest variable fills fewer than 2 rows, the run stops.
        _permutations = ProcDataHelpers.GetNonEmptyRowCount()
        _nodeCount = 0
        For _activeIndex = 1 To _parameters.Mode
            _rowCount = ProcDataHelpers.FindLastFilledRow(_parameters.ModelKind.Vars(_activeIndex).Var.VarNo, _permutations)
            If _rowCount > _nodeCount Then _nodeCount = _rowCount
        Next _activeIndex
        If _nodeCount < 2 Then
            _parameters.Comment = StringTable.ReadString(969142)
            GoTo L2
        End If

        ChartHelpers.PollForCancel()

        Call AutoReportModule.ResetDocumentState(_heResult)

        ' _plotColumns is 1 only when Timeout is 0 and panel 197 or 198 is 1. The same condition
        ' gates BuildReport and WriteTermTable below.
        If _parameters.Timeout = 0 And (_panelObjects(197).V(0) = 1 Or _panelObjects(198).V(0) = 1) Then
            _plotColumns = 1
        Else
            _plotColumns = 0
        End If

        InitRulers()

        Call ChartHelpers.PollForCancel()

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(878049))

        ' PrepareCoxRegression reports failure through _parameters.Comment, so the comment is
        ' checked right after the call.
        Call PrepareCoxRegression()

        If Len(_parameters.Comment) > 0 Then
            GoTo L2
        End If

        ' The first category count must be exactly 2. Fewer and more give different messages.
        If _parameters.ModelKind.Cat(1).NumC < 2 Then
            _parameters.Comment = StringTable.ReadString(992300)
            GoTo L2
        End If
        If _parameters.ModelKind.Cat(1).NumC > 2 Then
            _parameters.Comment = StringTable.ReadString(992506)
            GoTo L2
        End If

        Call ModelBuilder2.BuildDesignLabels(_parameters.ModelKind.NoInt, _parameters.Rank, _parameters.Version, _parameters.ModelKind)

        Call SetPageHeader()

        ' _seed is cleared before RunSearch, which reports failure through the comment just as
        ' PrepareCoxRegression does.
        _seed = 0

        Call RunSearch()
        If Len(_parameters.Comment) > 0 Then
            GoTo L2
        End If

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(835070))

        ' Each optional section runs only if its panel flag is nonzero. The sections run in this
        ' fixed order.
        If _panelObjects(196).V(0) <> 0 Then
            WriteModelSummary()
        End If

        If _panelObjects(101).V(0) <> 0 Then
            BuildPowerReport()
        End If

        If _panelObjects(23).V(0) <> 0 Then
            BuildReport2()
        End If

        If _panelObjects(25).V(0) <> 0 Then
            WriteLabelLine()
        End If


        If _panelObjects(24).V(0) <> 0 Then
            GenerateReport()
        End If

        If _parameters.Timeout = 0 Then
            If _panelObjects(197).V(0) = 1 Then
                BuildReport()
            End If


            If _panelObjects(198).V(0) = 1 Then
                WriteTermTable()
            End If
        End If


        Call WriteResidualRows()


        If _panelObjects(19).V(0) <> 0 Then
            WriteRegressionRows()
        End If
        If _panelObjects(26).V(0) <> 0 Then
            WriteReportHeaderAndRows()
        End If
        If _panelObjects(29).V(0) <> 0 Then
            WriteRecordTable()
        End If
        ' WritePages reads _sectionCount, so the field is set to 1 or 3 just before each call.
        If _panelObjects(27).V(0) <> 0 Then
            _sectionCount = 1
            WritePages()
        End If
        If _panelObjects(34).V(0) <> 0 Then
            _sectionCount = 3
            WritePages()
        End If
        If _panelObjects(28).V(0) <> 0 Then
            WriteHazardRows()
        End If

        ' m holds seven plot name groups. Each plot writer below takes m along with its numeric
        ' arguments.
        _statusIndex = 0
        m.AllocateWmfNames(7)
        If _panelObjects(32).V(0) <> 0 Then
            WriteRegressionRows(1, 68, 69, 14, m)
        End If
        If _panelObjects(33).V(0) <> 0 Then
            WriteRegressionRows(2, 84, 85, 14, m)
        End If
        If _panelObjects(35).V(0) <> 0 Then
            WriteRegressionRows(3, 88, 89, 14, m)
        End If
        If _panelObjects(36).V(0) <> 0 Then
            BuildResidualPlot(0, 4, 249, 250, 14, m)
        End If
        If _panelObjects(37).V(0) <> 0 Then
            BuildResidualPlot(0, 5, 243, 244, 14, m)
        End If
        If _panelObjects(16).V(0) <> 0 Then
            BuildResidualPlot(0, 6, 114, 115, 14, m)
        End If
        If _panelObjects(48).V(0) <> 0 Then
            BuildResidualPlot(0, 7, 64, 65, 14, m)
        End If

        ' Each group that has plots gets a section through SyncState. Groups are taken in the
        ' order 2, 3, 5, 7, 1, 4, 6, not in index order, and FirstSectionTitle is set to 1 before
        ' each.
        If m.Wmf(2).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(2).NumPlots, StringTable.ReadString(988839), 13, 13, 3, m.Wmf(2).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If
        If m.Wmf(3).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(3).NumPlots, StringTable.ReadString(988912), 13, 13, 3, m.Wmf(3).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If
        If m.Wmf(5).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(5).NumPlots, StringTable.ReadString(988999), 13, 13, 3, m.Wmf(5).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If
        If m.Wmf(7).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(7).NumPlots, StringTable.ReadString(989060), 13, 13, 3, m.Wmf(7).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If
        If m.Wmf(1).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(1).NumPlots, StringTable.ReadString(989123), 13, 13, 3, m.Wmf(1).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If
        If m.Wmf(4).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(4).NumPlots, StringTable.ReadString(989200), 13, 13, 3, m.Wmf(4).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If
        If m.Wmf(6).NumPlots > 0 Then
            _heResult.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(m.Wmf(6).NumPlots, StringTable.ReadString(989265), 13, 13, 3, m.Wmf(6).WmfName, _sectionCount2, _footnotes, _rulers, _sections, _heResult)
        End If

        ' Write Report
        Call ProcDataHelpers.WriteReportHeader(_panel, _heResult, "")


        ' The procedure settings report is built after the report header has been written.
        _panel.BuildProcSettingsReport(1, _heResult)


' Normal completion reaches this label. So does L1 through Resume, and both restore the output
' view and the default cursor.
L0:
        Call AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Exit Sub
' Resume L0 clears the error state, so the method ends through the same cleanup as a normal run.
L1: 'Handle errors
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L0
' Validation failures end here. The stored comment is shown as a fatal message, and unlike L0 this
' path does not call RestoreOutputView.
L2:
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(_parameters.Comment)
    End Sub

End Class
End Namespace
