' Turns the values of a numbered panel into a group sequential analysis. Panel values go into
' class fields and Looks(0); stage times and per-stage data come from the sheet into Looks(1..)
' through CollectOneSurvivalStage, ComputeCumulativeStages and ComputeInformation. For the design
' code, one, two or four spending setups are built and run on working copies of Looks through
' PowerBoundaryTools. The resulting z bounds and nominal levels go back into the BE, BH, BFE and
' BFH sets of each look before power bounds, optional futility bounds and the report. Input checks
' put a message in _separatorText and jump to ShowErr.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

    ''' <summary>
    ''' Stores the panel array and form in fields and runs the whole analysis in one pass. Control
    ''' leaves in one of three ways. A normal finish goes through FINISh2. A runtime error goes
    ''' through ErrHandler, but only after On Error is set further down. A failed input check goes
    ''' through ShowErr, which shows _separatorText as a fatal message.
    ''' </summary>
    Friend Sub SMBtn(ByRef BtnNum As Integer, ByRef PType() As Reporting2.PanelObjType, ByRef PFrm As PanelFrm)

        Dim studyDur As Integer
        Dim lastStage As Integer
        Dim timeCount As Integer
        Dim genStr As Integer
        Dim varSpec As Object
        Dim numVars As Integer
        Dim sig1In As Double
        Dim sig2In As Double
        Dim FErr As Integer
        Dim axisSpec As Object
        Dim orderSpec As Object
        Dim TStbo As Integer
        Dim TJLmq As Integer
        Dim cnt As Integer
        Dim WhichL As Integer
        ' Working copies of Looks handed to the PowerBoundaryTools routines. Designs 1 and 2 use
        ' only PassLook1, designs 3, 4, 5, 7 and 8 use two, and designs 6 and 9 use all four. Each
        ' is sized NumLooks + 1 so its indices line up with Looks.
        Dim PassLook1() As GroupSequentialModule.LookType
        Dim PassLook2() As GroupSequentialModule.LookType
        Dim PassLook3() As GroupSequentialModule.LookType
        Dim PassLook4() As GroupSequentialModule.LookType

        ' Kept in fields because every later read, here and in the helpers this method calls, goes
        ' through the form _panelObjects(n).V(0), where n picks the panel object.
        _panelObjects = PType
        _panelForm = PFrm

        ' The title ruler is prepared first, and the report state is reset again by
        ' ResetDocumentState before its title is set.
        AutoReportModule.InitRuler(_reportState.TitleRuler)

        ' ReDim with upper bound 4 gives five label slots, indices 0 to 4, and discards any
        ' previous contents.
        ReDim _labelLines(4)

        ' SmtL1 fixes the number of planned stages. Every per-stage array below is sized from it,
        ' and Looks(0).NumStages later takes the same value.
        Dim SmtL1 As Integer = CInt(_panelObjects(54).V(0)) 'max number of stages

        ' Looks gets indices 0 to SmtL1 + 1. Looks(0) holds the settings read from the panel and
        ' Looks(1) onward receive per-stage data. The extra top slot keeps the copy loops that run
        ' to NumLooks + 1 in range.
        ReDim Looks(SmtL1 + 1)

        ' The number of stages with data must lie in 1..SmtL1. Example: with SmtL1 = 5, a value of
        ' 0 or 6 takes the If branch, which only sets the message. Control then drops past End If
        ' straight to ShowErr, and the whole analysis is skipped.
        DataStageCount = CInt(_panelObjects(337).V(0))
        If DataStageCount < 1 Or DataStageCount > SmtL1 Then
            _separatorText = StringTable.ReadString(1129572)
        Else

            ' The Else branch holds the whole analysis. Its normal exit is Exit Sub after FINISh2,
            ' so ShowErr below End If is reached only by the invalid-count branch and by the GoTo
            ' ShowErr jumps.
            _currentStage = 0
            ' MissingValue is compared later, by magnitude, with lower bounds in the overlap loops
            ' of designs 6 and 9. A bound whose absolute value equals it ends the adjustment walk
            ' at that stage.
            MissingValue = 10.0#
            ReDim _factorList(5) 'Flexible slots allowed in grid control (e.g. multiple covariates)
            ReDim _cellGrid(1, 1)
            ReDim _secondFactorList(5) 'Flexible slots allowed in grid control (e.g. multiple covariates)
            ReDim _secondCellGrid(1, 1)
            ReDim _sectionLists(1)

            'gets the dialog box values into their variables
            DecimalFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _precisionDigits)
            ' Each text setting goes through BuildPatternForLevel with the current
            ' _precisionDigits. Objects 155 and 156 are read here as text and read again further
            ' down with CInt for _timeIndex and _dayCount.
            _outputFilePath = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _precisionDigits)
            _errorMessage = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _precisionDigits)
            _sig2Suffix = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _precisionDigits)
            _n1Suffix = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _precisionDigits)
            _maxValSuffix = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _precisionDigits)
            _propsActSuffix = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _precisionDigits)
            _defaultText = ListSamples.BuildPatternForLevel(_panelObjects(370).V(0), _precisionDigits)
            _powerKey = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _precisionDigits)
            _unitText = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _precisionDigits)
            _dateText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _precisionDigits)
            PercentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _precisionDigits)
            _authorText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _precisionDigits)

            'get all the options into their variables
            MeanModel.VarEstType = 1
            ' VarEstType is fixed at 1 just above, and the other model options come from objects
            ' 331, 333 and 334. Object 334 is read again inside the stage loop as the axis column.
            MeanModel.CCType = CInt(_panelObjects(331).V(0))
            MeanModel.ZeroMethod = CInt(_panelObjects(333).V(0))
            MeanModel.ZeroValue = SpecialFunctions.ToDoubleValue(_panelObjects(334).V(0))
            ' ReportMode steers several later choices: whether the BH lower bound in design 3 is
            ' negated, and whether ComputeFutilityBounds runs at the end.
            ReportMode = CInt(_panelObjects(315).V(0))
            MeanModel.RemainLookProps = CInt(_panelObjects(10).V(0))

            ' The panel value is zero-based, so 1 is added before mapping. 1 stays 1, 2 becomes 4
            ' and 3 becomes 7. Any value matching none of the three cases is kept unchanged and
            ' used as the design code in the Select blocks below.
            Looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
            Select Case Looks(0).GSDesign
                Case 1
                    Looks(0).GSDesign = 1
                Case 2
                    Looks(0).GSDesign = 4
                Case 3
                    Looks(0).GSDesign = 7
            End Select

            sig1In = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
            sig2In = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
            _accrualRate = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
            ' _maxValue feeds both ScenarioLabel here and Looks(0).CIAlpha further down.
            _maxValue = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
            ScenarioLabel = ListSamples.FormatNumberValue(_maxValue, StringTable.ReadString(119942))
            studyDur = CInt(_panelObjects(146).V(0))
            ' Plot switches are stored as integers. Later code tests _simulationFlag with <> 0 and
            ' folds _enableSampleSizePlot into the seed test, so any nonzero value counts as on.
            _enableBoundaryPlot = CInt(_panelObjects(171).V(0))
            _enableSpendingPlot = CInt(_panelObjects(172).V(0))
            _simulationFlag = CInt(_panelObjects(173).V(0))
            _enableEfficacyPlot = CInt(_panelObjects(174).V(0))
            _enableAlphaPlot = CInt(_panelObjects(175).V(0))
            _enableBetaPlot = CInt(_panelObjects(176).V(0))
            _enableTimePlot = CInt(_panelObjects(177).V(0))
            ' Objects 17, 18 and 19 are the same switches that set DelDesignFlag, DelDataFlag and
            ' DelCustomFlag below. The hazard and sample-size plot settings are read only when at
            ' least one of them is nonzero; otherwise those fields keep the values they already
            ' held.
            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _enableHazardPlot = CInt(_panelObjects(178).V(0))
                _enableSampleSizePlot = CInt(_panelObjects(312).V(0))
            End If

            ' A _simulationCount below 2 falls back to 1000, so a panel value of 0 or 1 both yield
            ' 1000, while 2 is kept.
            _simulationCount = CInt(_panelObjects(320).V(0))
            If _simulationCount < 2 Then _simulationCount = 1000
            _columnIndex = CInt(_panelObjects(321).V(0))
            ' The _top counts come from objects 302 to 307, and _topBetaCount comes from 313 only
            ' under the same condition on objects 17 to 19. _topBetaCount later helps decide
            ' whether the random seed is read.
            _topBoundaryCount = CInt(_panelObjects(302).V(0))
            _topRulerCount = CInt(_panelObjects(303).V(0))
            _topSpendingCount = CInt(_panelObjects(304).V(0))
            _topFutilityCount = CInt(_panelObjects(305).V(0))
            _topEfficacyCount = CInt(_panelObjects(306).V(0))
            _topAlphaCount = CInt(_panelObjects(307).V(0))
            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _topBetaCount = CInt(_panelObjects(313).V(0))
            End If

            ' The _loop counts come from a second block of objects (181 to 188, 236 and 314). As
            ' with the top counts, the hazard and sample-size entries are read only when one of
            ' objects 17 to 19 is nonzero.
            _loopBoundaryCount = CInt(_panelObjects(181).V(0))
            _loopRulerCount = CInt(_panelObjects(236).V(0))
            _loopSpendingCount = CInt(_panelObjects(182).V(0))

            _loopFutilityCount = CInt(_panelObjects(183).V(0))
            _loopEfficacyCount = CInt(_panelObjects(184).V(0))
            _loopAlphaCount = CInt(_panelObjects(185).V(0))

            _cursorIndex = CInt(_panelObjects(206).V(0))
            _loopBetaCount = CInt(_panelObjects(186).V(0))
            _loopTimeCount = CInt(_panelObjects(187).V(0))

            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _loopHazardCount = CInt(_panelObjects(188).V(0))
                _loopSampleSizeCount = CInt(_panelObjects(314).V(0))
            End If

            _repeatCount = CInt(_panelObjects(127).V(0))
            _stopCount = CInt(_panelObjects(128).V(0))
            _timeIndex = CInt(_panelObjects(155).V(0))
            _dayCount = CInt(_panelObjects(156).V(0))

            ' The design code sets the direction in three groups. Designs 1, 4 and 7 read the
            ' alternative from object 64 plus one, use _colorIndex 1 and pass the same value to
            ' MeanModel.AltHypoBasic. Designs 2, 5 and 8 force AlternativeHypo and AltHypoBasic to
            ' 0 with _colorIndex 2. Designs 3, 6 and 9 read object 65 plus one, use _colorIndex 2
            ' and set AltHypoBasic to 0.
            Select Case Looks(0).GSDesign
                Case 1
                    Looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                    _colorIndex = 1
                    MeanModel.AltHypoBasic = Looks(0).AlternativeHypo
                Case 2
                    Looks(0).AlternativeHypo = 0
                    _colorIndex = 2
                    MeanModel.AltHypoBasic = 0
                Case 3
                    Looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                    _colorIndex = 2
                    MeanModel.AltHypoBasic = 0
                Case 4
                    Looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                    _colorIndex = 1
                    MeanModel.AltHypoBasic = Looks(0).AlternativeHypo
                Case 5
                    Looks(0).AlternativeHypo = 0
                    _colorIndex = 2
                    MeanModel.AltHypoBasic = 0
                Case 6
                    Looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                    _colorIndex = 2
                    MeanModel.AltHypoBasic = 0
                Case 7
                    Looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                    _colorIndex = 1
                    MeanModel.AltHypoBasic = Looks(0).AlternativeHypo
                Case 8
                    Looks(0).AlternativeHypo = 0
                    _colorIndex = 2
                    MeanModel.AltHypoBasic = 0
                Case 9
                    Looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                    _colorIndex = 2
                    MeanModel.AltHypoBasic = 0
            End Select
            ' AlternativeHypoHold keeps this value. After the boundary passes replace each look
            ' with a clone, the Hold value is written back into AlternativeHypo.
            Looks(0).AlternativeHypoHold = Looks(0).AlternativeHypo

            ' The alternative code sets Sides: 0 gives 2.0, and 1 or 2 give 1.0, each with its own
            ' label. Any other code leaves Sides and AltHypoStr as they were. Example: design 1
            ' with object 64 at 1 gives AlternativeHypo 2 and Sides 1.0.
            Select Case Looks(0).AlternativeHypo
                Case 0 'Two sided
                    Looks(0).Sides = 2.0#
                    Looks(0).AltHypoStr = StringTable.ReadString(1129756)
                Case 1 'One sided lower
                    Looks(0).Sides = 1.0#
                    Looks(0).AltHypoStr = StringTable.ReadString(1134007)
                Case 2 'One sided upper
                    Looks(0).Sides = 1.0#
                    Looks(0).AltHypoStr = StringTable.ReadString(1134036)
            End Select

            ' Designs 3, 6 and 9 replace the label chosen just above, whatever their
            ' AlternativeHypo. Design 3 gets the same string as the two-sided case, while 6 and 9
            ' share a separate one.
            Select Case Looks(0).GSDesign
                Case 3
                    Looks(0).AltHypoStr = StringTable.ReadString(1129756)
                Case 6
                    Looks(0).AltHypoStr = StringTable.ReadString(1129913)
                Case 9
                    Looks(0).AltHypoStr = StringTable.ReadString(1129913)
            End Select

            _trialCount = CInt(_panelObjects(129).V(0))
            _censorCount = CInt(_panelObjects(137).V(0))
            _monthCount = CInt(_panelObjects(130).V(0))
            _riskCount = CInt(_panelObjects(138).V(0))
            _yearIndex = CInt(_panelObjects(139).V(0))
            _eventIndex = CInt(_panelObjects(132).V(0))
            _sectionIndex = CInt(_panelObjects(131).V(0))

            ' The design means come from objects 69 and 74. The same objects later fill Sig1K(0),
            ' Sig2K(0), MeanModel.Sigma1(0), MeanModel.Sigma2(0) and _ratioValue. NIM is stored as
            ' an absolute value, and its sign is chosen from AlternativeHypo at each call in the
            ' data loop.
            With Looks(0)
                .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
                .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
                .NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(372).V(0)))

                'Design values for the delta column
                .DeltaDesign = .Mean1Design - .Mean2Design
                ' DeltaData starts equal to DeltaDesign, so the first two Del entries hold
                ' identical values here. Example: means 5 and 3 give Delta 2 in both Del(1) and
                ' Del(2).
                .DeltaData = .DeltaDesign

                Dim M1Num As Integer = 0
                Dim M1Bks As Integer = 0
                Dim M2Bks As Integer = 0
                Dim AddArr As Integer
                Dim M1Idx As Integer
                Dim M2Num As Integer

                ' Two-element defaults passed to ResolveValueSpec together with the counts M1Bks
                ' and M2Bks. The custom loop below reads indices 1 up to those counts.
                Dim M1Brk() As Double = New Double() {0.0, 0.0}
                Dim M1Vals() As Double = New Double() {0.0, 0.0}
                Dim M2Vals() As Double = New Double() {0.0, 0.0}
                Dim M1Str As String = ""
                Dim M2Str As String = ""

                ' The first list comes as text from object 20, and the second is Mean2Design
                ' turned into text. Both are resolved over the full Double range with the same
                ' format string.
                Dim M1Bstr As String = CStr(_panelObjects(20).V(0))
                Dim M2Bstr As String = .Mean2Design.ToString()

                SeriesModule.ResolveValueSpec(M1Bstr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, M1Bks, M1Vals, M1Str)
                SeriesModule.ResolveValueSpec(M2Bstr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, M2Bks, M2Vals, M2Str)

                .iDelRptId = 1

                ' Custom entries form the cross product of the two resolved lists. Example: 3
                ' values for the first mean and 1 for the second give M1Num 3, NumDels 5 and Del
                ' sized 0..5, with custom deltas in Del(3) to Del(5). Without the object 19
                ' switch, NumDels stays 2 and only Del(1) and Del(2) are filled.
                M1Num = M1Bks * M2Bks
                If _panelObjects(19).V(0) <> 0 Then
                    .NumDels = 2 + M1Num
                Else
                    .NumDels = 2
                End If
                ReDim .Del(.NumDels)

                .Del(1).Delta = .DeltaDesign
                .Del(1).M1 = .Mean1Design
                .Del(1).M2 = .Mean2Design
                .Del(2).Delta = .DeltaData
                .Del(2).M1 = .Mean1Design
                .Del(2).M2 = .Mean2Design

                If _panelObjects(19).V(0) <> 0 Then
                    'User custom column
                    AddArr = 0
                    ' AddArr counts pairs with the first mean in the outer loop, offset by 2 past
                    ' the fixed entries. Each entry stores its two means and their difference.
                    ' Example: first values 4 and 6 with second value 3 give Del(3).Delta 1 and
                    ' Del(4).Delta 3.
                    For M1Idx = 1 To M1Bks
                        For M2Num = 1 To M2Bks
                            AddArr += 1
                            .Del(AddArr + 2).Delta = M1Vals(M1Idx) - M2Vals(M2Num)
                            .Del(AddArr + 2).M1 = M1Vals(M1Idx)
                            .Del(AddArr + 2).M2 = M2Vals(M2Num)
                        Next M2Num
                    Next M1Idx
                End If

                ' The three switches that shaped Del also set one flag each on Looks(0). Looks(0)
                ' is later passed to CopyLookSettings for every stage look.
                If _panelObjects(17).V(0) <> 0 Then
                    .DelDesignFlag = 1
                End If

                If _panelObjects(18).V(0) <> 0 Then
                    .DelDataFlag = 1
                End If

                If _panelObjects(19).V(0) <> 0 Then
                    .DelCustomFlag = 1 'custom = report column specified
                End If
            End With

            'For next section
            Looks(0).Delta = Looks(0).DeltaDesign
            _sectionCount2 = CInt(_panelObjects(43).V(0))
            _subjectIndex = CInt(_panelObjects(76).V(0))

            ListSamples.LoadDefaultSizes(VariableLabelCode, _pageNumber)

            _patientCount = CInt(_panelObjects(77).V(0))
            _passCount = CInt(_panelObjects(78).V(0))
            _eventCount = CInt(_panelObjects(75).V(0))
            _groupIndex = CInt(_panelObjects(103).V(0))
            _inputType = CType(_panelObjects(122).V(0), Enums._InputType)
            ' Math.Abs is applied first, then CInt rounds to the nearest integer with halves going
            ' to the even neighbour. So -2.5 gives 2 and 3.5 gives 4.
            genStr = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))

            _ratioValue = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

            _precisionDigits = 0
            If _precisionDigits = 1 Then
                _precisionDigits = 0
            Else
                _precisionDigits = 2
            End If

            ' CIAlpha is the complement of _maxValue read as a percentage. 95 gives 1 - 0.95 =
            ' 0.05, and 90 gives 0.10.
            Looks(0).CIAlpha = 1.0# - _maxValue / 100.0#
            ScenarioLabel = ListSamples.FormatNumberValue(_maxValue, StringTable.ReadString(119942))
            ' NumStages is the planned count from object 54. NumLooks and the copy loops further
            ' down are sized from it.
            Looks(0).NumStages = SmtL1

            'get the design variables for the chosen group sequential design
            Select Case Looks(0).GSDesign

                Case 1
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)

                Case 2
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)

                Case 3
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _colorIndex, _separatorText)

                Case 4
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    ' The BFE setup draws on object 71, which later becomes TestBeta. The BE and
                    ' BH setups use object 70, which later becomes TestAlpha.
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _colorIndex, _separatorText)

                Case 5
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _colorIndex, _separatorText)

                Case 6
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, _colorIndex, _separatorText)

                Case 7
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _colorIndex, _separatorText)

                Case 8
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _colorIndex, _separatorText)

                Case 9
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _colorIndex, _separatorText)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, _colorIndex, _separatorText)

            End Select

            ' Stops before any computation if a spending setup left a message. On Error is not yet
            ' set at this point, so an exception thrown up to here does not reach ErrHandler.
            If _separatorText > "" Then
                GoTo ShowErr
            End If

            ' BE's function id and parameter are read again from objects 85 to 87 after the setup
            ' calls. Id 0 takes its parameter from object 86, id 6 from object 87, and every other
            ' id keeps 0.
            Looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
            Looks(0).BE.FuncParm = 0.0#
            Select Case Looks(0).BE.FuncID
                Case 0
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
                Case 6
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
            End Select

            ' The display name depends on the id. Ids 0 and 6 place the parameter between two
            ' fixed strings, so id 6 with parameter 2 shows "2" in the middle. Id 7, and any id
            ' outside 0 to 7, leaves Name unchanged.
            Select Case Looks(0).BE.FuncID
                Case 3
                    Looks(0).BE.Name = StringTable.ReadString(1116142)
                Case 4
                    Looks(0).BE.Name = StringTable.ReadString(1116167)
                Case 5
                    Looks(0).BE.Name = StringTable.ReadString(1116202)
                Case 6
                    Looks(0).BE.Name = StringTable.ReadString(1116233) & Looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
                Case 0
                    Looks(0).BE.Name = StringTable.ReadString(1116260) & Looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
                Case 1
                    Looks(0).BE.Name = StringTable.ReadString(1116307)
                Case 2
                    Looks(0).BE.Name = StringTable.ReadString(1116352)
                Case 7
            End Select

            ' From here on, a runtime error jumps to ErrHandler, which shows a generic message and
            ' resumes at FINISh2 to restore the view and cursor. Input checks below still leave
            ' through GoTo ShowErr.
            On Error GoTo ErrHandler

            ' The wait cursor stays until FINISh2, ErrHandler or ShowErr puts the default back.
            ' UpdateErrorCode is cleared at the start of every run.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' The three integers are combined with a bitwise Or, so the test is true when any of
            ' them is nonzero. Example: 0, 3 and 0 give 3, so the seed from object 39 is read and
            ' checked, while all zeros skip the seed entirely.
            If (_enableSampleSizePlot Or _topBetaCount Or _loopSampleSizeCount) <> 0 Then
                _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                ' ValidateConstant receives the seed, the generated flag and the message field. A
                ' non-empty message afterwards aborts the run.
                TextBuilder.ValidateConstant(_randomSeed, _seedWasGenerated, _separatorText)
                If _separatorText <> "" Then
                    GoTo ShowErr
                End If
            End If

            PrepareOutput()

            ' _sectionTitles gets 96 slots, indices 0 to 95, and ReDim clears them on every run.
            ReDim _sectionTitles(95)
            ' File and directory names and the two labels are trimmed. The minimum and maximum
            ' labels are later passed to MLBreaks and written into the second cell grid for each
            ' data stage.
            _fileName = Trim(CStr(_panelObjects(7).V(0)))
            _directoryName = Trim(CStr(_panelObjects(8).V(0)))
            _minLabel = Trim(CStr(_panelObjects(327).V(0)))
            _maxLabel = Trim(CStr(_panelObjects(328).V(0)))

            ' A note from UpdateMessages is appended to the form's notes box before the report
            ' state is reset.
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            ' The document state is reset and given a first title. That title is replaced just
            ' before the final report is built.
            AutoReportModule.ResetDocumentState(_reportState)
            _reportState.Ptt.Title = StringTable.ReadString(1134063)

            ' k0 is read as a double and then rounded by CInt, so 2.5 becomes 2 and 3.5 becomes 4.
            Looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
            ' Object 70 becomes TestAlpha and object 71 becomes TestBeta. Each also goes into a
            ' Hold field, because the boundary passes replace Looks with clones and the Hold
            ' values are what get written back.
            _probeValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            _tolerance = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            Looks(0).TestAlpha = _probeValue
            Looks(0).TestAlphaHold = _probeValue
            Looks(0).TestBeta = _tolerance
            Looks(0).TestBetaHold = _tolerance

            ' Every per-stage array on Looks(0) is sized 0 to SmtL1, so index k belongs to stage k
            ' and index 0 takes the panel input.
            ReDim Looks(0).Sig1K(SmtL1)
            ReDim Looks(0).Sig2K(SmtL1)
            ReDim Looks(0).Sig1Stg(SmtL1)
            ReDim Looks(0).Sig2Stg(SmtL1)
            ReDim Looks(0).Sig1KIn(SmtL1)
            ReDim Looks(0).Sig2KIn(SmtL1)
            ReDim Looks(0).Sig1StgIn(SmtL1)
            ReDim Looks(0).Sig2StgIn(SmtL1)
            ReDim Looks(0).N1(SmtL1)
            ReDim Looks(0).N2(SmtL1)
            ReDim Looks(0).N1In(SmtL1)
            ReDim Looks(0).N2In(SmtL1)

            ' Sample sizes are stored as absolute values at index 0 and copied to the last stage
            ' index, while the stages in between stay 0 here. Example: SmtL1 4 and 120 from object
            ' 116 give N1(0) = N1(4) = 120.
            Looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
            Looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))

            Looks(0).N1(SmtL1) = Looks(0).N1(0)
            Looks(0).N2(SmtL1) = Looks(0).N2(0)

            ' MeanModel.AllocateArrays runs after the sample sizes are set and before
            ' MeanModel.Sigma1(0) and MeanModel.Sigma2(0) are written below.
            MeanModel.AllocateArrays()

            Looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            Looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
            MeanModel.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            MeanModel.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            ' The information arrays are sized by planned stages. InfoPropsActTime is filled next,
            ' and InfoPropsAct is checked per look once ComputeInformation has run.
            ReDim Looks(0).InfoVal(SmtL1)
            ReDim Looks(0).TimeVal(SmtL1)
            ReDim Looks(0).InfoPropsAct(SmtL1)
            ReDim Looks(0).InfoPropsActTime(SmtL1)

            'Info proportions increasing, within [0,1]
            Select Case _panelObjects(6).V(0)
                ' Object 6 chooses the spacing. With 0, stages are evenly spaced: SmtL1 4 gives
                ' 0.25, 0.5, 0.75 and 1.0. With 1, the values are parsed from the text in object
                ' 5. Any other value leaves the array at zeros.
                Case 0
                    For TStbo = 1 To SmtL1 - 1
                        Looks(0).InfoPropsActTime(TStbo) = CDbl(TStbo) / CDbl(SmtL1)
                    Next TStbo
                    ' The loop stops one short and the last stage is set to 1.0 here. With SmtL1 =
                    ' 1 the loop does not run, and only this line fills the array.
                    Looks(0).InfoPropsActTime(SmtL1) = 1.0#

                Case 1
                    FErr = 0
                    ' ReadNormalizedCoefficients fills InfoPropsActTime from the text and reports
                    ' through FErr. FErr is preset to 0 before the call, and codes 1, 2 and 3 each
                    ' map to their own message and abort.
                    SeriesModule.ReadNormalizedCoefficients(SmtL1, Trim(CStr(_panelObjects(5).V(0))), Looks(0).InfoPropsActTime, FErr)

                    If FErr = 1 Then
                        _separatorText = StringTable.ReadString(1130071)
                        GoTo ShowErr
                    End If
                    If FErr = 2 Then
                        _separatorText = StringTable.ReadString(1130182)
                        GoTo ShowErr
                    End If
                    If FErr = 3 Then
                        _separatorText = StringTable.ReadString(1130249)
                        GoTo ShowErr
                    End If
            End Select

            ' _yValues scales each stage's proportion by TimeScale from object 349, and index 0
            ' stays 0. Example: 4 even stages with TimeScale 24 give 6, 12, 18 and 24.
            ReDim _yValues(SmtL1)
            TimeScale = SpecialFunctions.ToDoubleValue(_panelObjects(349).V(0))
            For TStbo = 1 To SmtL1
                _yValues(TStbo) = Looks(0).InfoPropsActTime(TStbo) * TimeScale
            Next TStbo

            ' The time column is parsed from object 121 and must resolve to exactly one variable.
            ' numVars is preset to 1, and any other count afterwards aborts with a message.
            _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            varSpec = _factorVarNo.ToString()
            numVars = 1
            ProcDataHelpers.InitializeFactors(varSpec, 0, 0, numVars, _factorChoices)
            If numVars <> 1 Then
                _separatorText = StringTable.ReadString(1128272)
                GoTo ShowErr
            End If

            ' ActualTimes holds one time per data stage. Index 0 stays 0 and serves as the
            ' previous value in the first comparison, so the first time must be above 0.
            ReDim ActualTimes(DataStageCount)
            _upperLimitValue.VarNo = _factorChoices(1).Var.VarNo
            _upperLimitValue.InternalType = Enums._InternalType.Numeric

            timeCount = 0
            ' Rows 1 to DataStageCount are read in order, with the field _currentIndex as the
            ' counter. Each row must pass the display filter, must not equal -1.7E+308, and must
            ' be strictly greater than the previous time. Example: 3, 6, 6 fails at the third row,
            ' and a first value of 0 fails at once.
            For _currentIndex = 1 To DataStageCount
                If FilterEvaluator.CanShowRow(_currentIndex, True) And Not _upperLimitValue.IsMissing Then
                    _upperLimitValue.Row = _currentIndex
                    ' A failing row aborts, so timeCount always equals _currentIndex at this
                    ' point.
                    timeCount += 1
                    ActualTimes(timeCount) = CDbl(ProcDataHelpers.GetSheetValue(_upperLimitValue))
                    If ActualTimes(timeCount) = -1.7E+308 Or ActualTimes(timeCount) <= ActualTimes(timeCount - 1) Then
                        _separatorText = StringTable.ReadString(1130340)
                        GoTo ShowErr
                    End If
                Else
                    _separatorText = StringTable.ReadString(1130644)
                    GoTo ShowErr
                End If
            Next

            ' Variance, _scaleFactor and MeanDesign come from objects 347, 348 and 342. A
            ' MeanDesign of 0 is rejected before any stage data is collected.
            Variance = SpecialFunctions.ToDoubleValue(_panelObjects(347).V(0))
            _scaleFactor = SpecialFunctions.ToDoubleValue(_panelObjects(348).V(0))
            MeanDesign = SpecialFunctions.ToDoubleValue(_panelObjects(342).V(0))

            If MeanDesign = 0 Then
                _separatorText = StringTable.ReadString(1130745)
                GoTo ShowErr
            End If

            ' Tolerance uses Val, which reads leading numeric characters and gives 0 for text that
            ' does not start with a number.
            SimulationSeed = CInt(_panelObjects(343).V(0))
            Precision = SpecialFunctions.ToDoubleValue(_panelObjects(344).V(0))
            Tolerance = Val(_panelObjects(345).V(0))

            ' One observed slot and one expected slot per data stage. CollectOneSurvivalStage
            ' receives the slots for the current stage.
            ReDim _observedValues(DataStageCount)
            ReDim _expectedValues(DataStageCount)

            ' The outer loop runs once per data stage, with the field _maxStages as its counter.
            ' Each pass recounts non-empty rows, parses the column choices from objects 334, 335
            ' and 63 again, rebuilds the breaks, and then collects the stage.
            For _maxStages = 1 To DataStageCount
                ' A count of 0 is raised to 1, so the value passed to CollectOneSurvivalStage is
                ' never below 1.
                _fontSize = ProcDataHelpers.GetNonEmptyRowCount()
                If _fontSize < 1 Then _fontSize = 1

                ' The axis column comes from object 334 and must resolve to at least one variable.
                ' _barCount is preset to 1, and a result of 0 aborts.
                _axisIndex = SpecParser.ParseSingleIndex(0, _panelObjects(334).V(0))
                axisSpec = _axisIndex.ToString()
                _barCount = 1
                ProcDataHelpers.InitializeFactors(axisSpec, 0, 0, _barCount, _factorColumns)
                If _barCount = 0 Then
                    _separatorText = StringTable.ReadString(1131071)
                    GoTo ShowErr
                End If

                ' The order column from object 335 follows the same pattern, with _legendCount as
                ' the count.
                _orderIndex = SpecParser.ParseSingleIndex(0, _panelObjects(335).V(0))
                orderSpec = _orderIndex.ToString()
                _legendCount = 1
                ProcDataHelpers.InitializeFactors(orderSpec, 0, 0, _legendCount, _factorLevels)
                If _legendCount = 0 Then
                    _separatorText = StringTable.ReadString(1131166)
                    GoTo ShowErr
                End If

                ' The row factors from object 63 set _tickCount. MaxBreaks is derived from it by
                ' CountCombinations(5, _tickCount), and that many entries of _secondFactorList,
                ' starting at index 1, receive the parsed variable numbers of _factorRows.
                ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _tickCount, _factorRows)
                _secondBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, _tickCount)
                For _dataIndex = 1 To _secondBreakParameter.MaxBreaks
                    _secondFactorList(_dataIndex).Varin = SpecParser.ParseSingleIndex(0, _factorRows(_dataIndex).Var.VarNo.ToString())
                Next

                If _tickCount <= 0 Then
                    _separatorText = StringTable.ReadString(1131257)
                    GoTo ShowErr
                End If

                ' MLBreaks works on the second break parameter, factor list and cell grid using
                ' the trimmed labels. A result below 2 breaks is raised to 2, and cells (1, 1) and
                ' (1, 2) of the grid then hold the minimum and maximum labels.
                CellClassifier.MLBreaks(_minLabel, _maxLabel, _secondBreakParameter, _secondFactorList, _secondCellGrid, False, False, 0)
                If _secondBreakParameter.NumBreaks < 2 Then
                    _secondBreakParameter.NumBreaks = 2
                End If
                _secondCellGrid(1, 1) = _minLabel
                _secondCellGrid(1, 2) = _maxLabel

                ' ExtraRows on the shared sheet format is set to 100, and PollForCancel is called
                ' once per data stage before collection.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ChartHelpers.PollForCancel()

                ' CollectOneSurvivalStage runs once per factor row for the same stage, always with
                ' levels 1 and 2 and that stage's time, observed and expected slots. NIM is
                ' negated when AlternativeHypo is 1 and passed as is otherwise, so 0.2 becomes
                ' -0.2 for alternative 1.
                For _dataIndex = 1 To _tickCount
                    _censoredLevel = 1
                    _eventLevel = 2
                    CollectOneSurvivalStage(Looks, _maxStages, _fontSize, _factorColumns(1).Var.VarNo, _factorLevels(1).Var.VarNo, _secondBreakParameter, _secondFactorList, _secondCellGrid, _censoredLevel, _eventLevel, ActualTimes(_maxStages), _observedValues(_maxStages), _expectedValues(_maxStages), If(Looks(0).AlternativeHypo = 1, -Looks(0).NIM, Looks(0).NIM))
                    ' A stage whose M1.N is below 1 aborts, and the message ends with the stage
                    ' number, so stage 3 appends "3".
                    If Looks(_maxStages).M1.N < 1 Then
                        _separatorText = StringTable.ReadString(1131348) & _maxStages.ToString()
                        GoTo ShowErr
                    End If
                Next
            Next

            ' Once all stages are collected, any look from 1 to DataStageCount whose Z equals
            ' -1.7E+308 aborts the run.
            For TStbo = 1 To DataStageCount
                If Looks(TStbo).Z = -1.7E+308 Then
                    _separatorText = StringTable.ReadString(1131403)
                    GoTo ShowErr
                End If
            Next TStbo

            ' Order matters here. NumLooks takes the planned count, then ComputeCumulativeStages
            ' runs, then NumStagesData becomes both InterimStageCount and _startIndex before
            ' ComputeInformation. The checks below read InfoPropsAct after that call, and
            ' _startIndex bounds every later loop that writes bounds.
            NumLooks = Looks(0).NumStages
            ComputeCumulativeStages(Looks, MeanModel)
            InterimStageCount = Looks(0).NumStagesData
            _startIndex = InterimStageCount
            ComputeInformation()

            ' Each look from 0 to DataStageCount must have strictly increasing InfoPropsAct from
            ' stage 2 to NumStages. Example: 0.30, 0.55, 0.55 fails at stage 3, and the message
            ' names 3.
            For TStbo = 0 To DataStageCount
                For TJLmq = 2 To Looks(0).NumStages
                    If Looks(TStbo).InfoPropsAct(TJLmq) <= Looks(TStbo).InfoPropsAct(TJLmq - 1) Then
                        _separatorText = StringTable.ReadString(1131707) & TJLmq.ToString() & StringTable.ReadString(1131953)
                        GoTo ShowErr
                    End If
                Next TJLmq
            Next TStbo

            ' When data covers every planned stage, the last stage is left out of the next check.
            ' Otherwise all data stages are checked. Example: 4 planned and 4 with data give
            ' lastStage 3, while 2 with data give 2.
            If Looks(0).NumStagesData = Looks(0).NumStages Then
                lastStage = Looks(0).NumStagesData - 1
            Else
                lastStage = Looks(0).NumStagesData
            End If

            ' Look cnt's own stage proportion InfoPropsAct(cnt) must stay below 1. A value of 1 or
            ' more aborts with a message naming cnt and the planned count.
            For cnt = 1 To lastStage
                If Looks(cnt).InfoPropsAct(cnt) >= 1 Then
                    _separatorText = StringTable.ReadString(1116899) & cnt.ToString() & StringTable.ReadString(1116980) & Looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo ShowErr
                End If
            Next cnt

            ' Looks(0) is passed to CopyLookSettings for each planned stage, only after every data
            ' check has passed and before the bound arrays are sized.
            For TJLmq = 1 To Looks(0).NumStages
                CopyLookSettings(Looks(0), Looks(TJLmq))
            Next TJLmq

            ' NominalLevel and LoBndZ of all four bound sets are sized 0..NumStages for looks
            ' 0.._startIndex, the same range the design branches write. ReDim clears them on every
            ' run.
            For _currentStage2 = 0 To _startIndex
                ReDim Looks(_currentStage2).BE.NominalLevel(Looks(_currentStage2).NumStages)
                ReDim Looks(_currentStage2).BE.LoBndZ(Looks(_currentStage2).NumStages)

                ReDim Looks(_currentStage2).BH.NominalLevel(Looks(_currentStage2).NumStages)
                ReDim Looks(_currentStage2).BH.LoBndZ(Looks(_currentStage2).NumStages)

                ReDim Looks(_currentStage2).BFE.NominalLevel(Looks(_currentStage2).NumStages)
                ReDim Looks(_currentStage2).BFE.LoBndZ(Looks(_currentStage2).NumStages)

                ReDim Looks(_currentStage2).BFH.NominalLevel(Looks(_currentStage2).NumStages)
                ReDim Looks(_currentStage2).BFH.LoBndZ(Looks(_currentStage2).NumStages)
            Next

            ' Each design code runs its own boundary pass in the same general shape. Looks is
            ' copied into working arrays and the PowerBoundaryTools routine runs on them. Looks is
            ' then rebuilt from PassLook1, and the z bounds and nominal levels of Del(1) move into
            ' the BE, BH, BFE and BFH sets for looks 0.._startIndex.
            Select Case Looks(0).GSDesign

                Case 1
                    ReDim PassLook1(NumLooks + 1)
                    ' Design 1 copies with factor 1.0 and back again with CopyLooks, so Looks
                    ' receives the whole result of ApplySpendingTablesRepeat before Del(1) is
                    ' read.
                    CopyLooks(NumLooks + 1, 1.0#, Looks, PassLook1)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(PassLook1, _panelForm)
                    CopyLooks(NumLooks + 1, 1.0#, PassLook1, Looks)

                    ' The lower bound, upper bound and nominal alpha of Del(1) go straight into BE
                    ' for stages 1 to NumStages of each look.
                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            Looks(_currentStage2).BE.LoBndZ(WhichL) = Looks(_currentStage2).Del(1).EffBndLow(WhichL)
                            Looks(_currentStage2).BE.HiBndZ(WhichL) = Looks(_currentStage2).Del(1).EffBndUp(WhichL)
                            Looks(_currentStage2).BE.NominalLevel(WhichL) = Looks(_currentStage2).Del(1).AlphaNom(WhichL)
                        Next WhichL
                    Next

                Case 2
                    ReDim PassLook1(NumLooks + 1)
                    CopyLooks(NumLooks + 1, 1.0#, Looks, PassLook1)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(PassLook1, _panelForm)
                    CopyLooks(NumLooks + 1, 1.0#, PassLook1, Looks)

                    For _currentStage2 = 0 To _startIndex
                        ' Design 2 starts at stage 0 and gives BE and BH the same lower bound. The
                        ' nominal level is halved before DoubleLoIntoTotal, which takes BE as both
                        ' source and target. Example: AlphaNom 0.02 stores 0.01.
                        For WhichL = 0 To Looks(_currentStage2).NumStages
                            Looks(_currentStage2).BE.LoBndZ(WhichL) = Looks(_currentStage2).Del(1).EffBndLow(WhichL)
                            Looks(_currentStage2).BH.LoBndZ(WhichL) = Looks(_currentStage2).Del(1).EffBndLow(WhichL)
                            Looks(_currentStage2).BE.HiBndZ(WhichL) = Looks(_currentStage2).Del(1).EffBndUp(WhichL)
                            Looks(_currentStage2).BE.NominalLevel(WhichL) = Looks(_currentStage2).Del(1).AlphaNom(WhichL) / 2
                            PowerBoundaryTools.DoubleLoIntoTotal(WhichL, Looks(_currentStage2).BE, Looks(_currentStage2).BE)
                        Next WhichL
                    Next

                Case 3
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)

                    ' Design 3 runs two passes at factor 2.0: PassLook1 from CopyLooks and
                    ' PassLook2 from CopyHarmLooks. Each goes through ApplySpendingTablesRepeat on
                    ' its own.
                    CopyLooks(NumLooks + 1, 2.0#, Looks, PassLook1)
                    CopyHarmLooks(NumLooks + 1, 2.0#, Looks, PassLook2)

                    PowerBoundaryTools.ApplySpendingTablesRepeat(PassLook1, _panelForm)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(PassLook2, _panelForm)

                    ' Looks is rebuilt from clones of PassLook1 for indices 0 to NumLooks + 1. The
                    ' alternative, alpha and beta are restored from the Hold fields, and Sides is
                    ' set to 2.0.
                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 2.0#
                    Next TStbo

                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            ' TestDirection picks which side each pass fills. With 1, BE gets
                            ' PassLook1's upper bound, and BH gets a lower bound from PassLook2's
                            ' upper bound, negated only when ReportMode is 0. With 0 the roles
                            ' mirror. Spending is copied in first, and CombineSpendingBounds
                            ' merges the two sets into BE only once both are filled.
                            Select Case Looks(_currentStage2).BE.TestDirection
                                Case 1
                                    Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    If ReportMode = 0 Then
                                        Looks(_currentStage2).BH.LoBndZ(WhichL) = -PassLook2(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Else
                                        Looks(_currentStage2).BH.LoBndZ(WhichL) = PassLook2(_currentStage2).Del(1).EffBndUp(WhichL)
                                    End If
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BE, Looks(_currentStage2).BH, Looks(_currentStage2).BE)
                                Case 0
                                    If ReportMode = 0 Then
                                        Looks(_currentStage2).BE.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Else
                                        Looks(_currentStage2).BE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    End If
                                    Looks(_currentStage2).BH.HiBndZ(WhichL) = PassLook2(_currentStage2).Del(1).EffBndUp(WhichL)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BH, Looks(_currentStage2).BE, Looks(_currentStage2).BE)
                            End Select
                            ' Nominal levels are copied for every direction value, including a
                            ' value that matches neither case above.
                            Looks(_currentStage2).BE.NominalLevel(WhichL) = PassLook1(_currentStage2).Del(1).AlphaNom(WhichL)
                            Looks(_currentStage2).BH.NominalLevel(WhichL) = PassLook2(_currentStage2).Del(1).AlphaNom(WhichL)
                        Next WhichL
                    Next

                Case 4
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)

                    ' Design 4 pairs a CopyLooks copy with a CopyFutilityLooks copy, both at
                    ' factor 1.0, and solves them together in one ApplyDualSpendingTables call
                    ' with set number 1.
                    CopyLooks(NumLooks + 1, 1.0#, Looks, PassLook1)
                    CopyFutilityLooks(NumLooks + 1, 1.0#, Looks, PassLook2)

                    ' _subjectCounts has one zeroed slot per index 0 to NumStages and goes to
                    ' every dual-table call. Designs 5, 6, 8 and 9 increment a look's slot while
                    ' reducing overlap.
                    ReDim _subjectCounts(Looks(0).NumStages)
                    For _seedValue = 0 To Looks(0).NumStages
                        _subjectCounts(_seedValue) = 0
                    Next

                    PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)

                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 1.0#
                    Next TStbo

                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            ' With direction 1, BE takes PassLook1's upper bound and BFE its lower
                            ' bound. With 0, both are negated and moved to the other side, so an
                            ' upper bound of 2.1 becomes a BE lower bound of -2.1.
                            Select Case Looks(_currentStage2).BE.TestDirection
                                Case 1
                                    Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    ' Each nominal level is the normal tail beyond its bound. For
                                    ' direction 1 this is 1 - NormalCdf(z), so z = 1.96 gives
                                    ' about 0.025.
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.HiBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.LoBndZ(WhichL))
                                Case 0
                                    Looks(_currentStage2).BE.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.HiBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    ' For direction 0 the tail is NormalCdf(z), so z = -1.96 gives
                                    ' the same 0.025 as the upper case.
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.LoBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.HiBndZ(WhichL))
                            End Select
                        Next WhichL
                    Next

                Case 5
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)

                    CopyLooks(NumLooks + 1, 2.0#, Looks, PassLook1)
                    CopyFutilityLooks(NumLooks + 1, 2.0#, Looks, PassLook2)

                    ReDim _subjectCounts(Looks(0).NumStages)
                    For _seedValue = 0 To Looks(0).NumStages
                        _subjectCounts(_seedValue) = 0
                    Next

                    ' When KeepOverlapped on PassLook2(0).BFE is 0, overlap is reduced step by
                    ' step. Each look walks stages 1 to NumStages - 1. A negative PassLook1 lower
                    ' bound increments that look's slot in _subjectCounts and reruns the dual
                    ' tables for all looks, and the first stage with a bound of 0 or more ends
                    ' that look's walk. Otherwise the tables run once.
                    If PassLook2(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                        For _currentStage2 = 0 To _startIndex
                            For _seedValue = 1 To Looks(0).NumStages - 1
                                ' Example: a lower bound of -0.4 at stage 1, then 0.3 at stage 2
                                ' after the rerun, gives one increment and stops at stage 2.
                                If PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue) < 0 Then
                                    _subjectCounts(_currentStage2) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                    End If

                    ' Looks is rebuilt from clones of PassLook1 with the Hold values restored and
                    ' Sides set to 2.0.
                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 2.0#
                    Next TStbo

                    ' Two-sided design 5 mirrors PassLook1: BH and BFH receive the negated upper
                    ' and lower bounds of BE and BFE. BFE's nominal level is the upper tail at the
                    ' lower bound, so a bound of 0.5 gives about 0.31.
                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                            Looks(_currentStage2).BFE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                            Looks(_currentStage2).BH.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                            Looks(_currentStage2).BFH.HiBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                            ' DoubleLoIntoTotal takes spending from PassLook1 for BE and from
                            ' PassLook2 for BFE.
                            PowerBoundaryTools.DoubleLoIntoTotal(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                            Looks(_currentStage2).BE.NominalLevel(WhichL) = PassLook1(_currentStage2).Del(1).AlphaNom(WhichL)
                            Looks(_currentStage2).BFE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(PassLook1(_currentStage2).Del(1).EffBndLow(WhichL))
                        Next WhichL
                    Next

                Case 6
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)
                    ReDim PassLook3(NumLooks + 1)
                    ReDim PassLook4(NumLooks + 1)

                    ' Design 6 runs four copies. PassLook1 and PassLook2 come from CopyLooks and
                    ' CopyFutilityLooks and are solved as set 1. PassLook3 and PassLook4 come from
                    ' CopyHarmLooks and CopyHarmFutilityLooks and are solved as set 2. Both sets
                    ' share _subjectCounts.
                    CopyLooks(NumLooks + 1, 2.0#, Looks, PassLook1)
                    CopyFutilityLooks(NumLooks + 1, 2.0#, Looks, PassLook2)
                    CopyHarmLooks(NumLooks + 1, 2.0#, Looks, PassLook3)
                    CopyHarmFutilityLooks(NumLooks + 1, 2.0#, Looks, PassLook4)

                    ReDim _subjectCounts(Looks(0).NumStages)
                    For _seedValue = 0 To Looks(0).NumStages
                        _subjectCounts(_seedValue) = 0
                    Next

                    If PassLook2(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                        For _currentStage2 = 0 To _startIndex
                            For _seedValue = 1 To Looks(0).NumStages - 1
                                ' Overlap is judged between PassLook1's and PassLook3's lower
                                ' bounds at each stage. With direction 1, a step is taken when
                                ' PassLook1's bound is below the negated PassLook3 bound; with 0,
                                ' when its negation is above PassLook3's bound. Either bound with
                                ' magnitude MissingValue ends the walk. Example for direction 1:
                                ' -0.5 and 0.2 give -0.5 < -0.2, so the count rises and both sets
                                ' rerun.
                                Select Case Looks(_currentStage2).BE.TestDirection
                                    Case 1  'Upper Bounds
                                        If Math.Abs(PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And Math.Abs(PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue) < -PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue) Then
                                            _subjectCounts(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0 'Lower Bounds
                                        If Math.Abs(PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And Math.Abs(PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And -PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue) > PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue) Then
                                            _subjectCounts(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                    End If

                    ' Clones of PassLook1 again replace Looks, but Sides becomes 1.0 here, unlike
                    ' in design 5.
                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 1.0#
                    Next TStbo

                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            ' With direction 1, BE upper and BFE lower come from PassLook1, and BH
                            ' lower and BFH upper come from the negated PassLook3 bounds. Once
                            ' spending is copied in, BE is combined with BH and BFE with BFH.
                            ' Direction 0 mirrors every sign and side. Each nominal level is the
                            ' tail beyond its own bound, taken after combining.
                            Select Case Looks(_currentStage2).BE.TestDirection
                                Case 1  'Upper Bounds
                                    Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    Looks(_currentStage2).BH.LoBndZ(WhichL) = -PassLook3(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFH.HiBndZ(WhichL) = -PassLook3(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook3(_currentStage2).BE, Looks(_currentStage2).BH)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook4(_currentStage2).BE, Looks(_currentStage2).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BE, Looks(_currentStage2).BH, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BFH, Looks(_currentStage2).BFE, Looks(_currentStage2).BFE)
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.HiBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.LoBndZ(WhichL))
                                    ' Example: a BH lower bound of -2.0 gives NormalCdf(-2.0),
                                    ' about 0.023.
                                    Looks(_currentStage2).BH.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BH.LoBndZ(WhichL))
                                    Looks(_currentStage2).BFH.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BFH.HiBndZ(WhichL))
                                Case 0 'Lower Bounds
                                    Looks(_currentStage2).BE.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.HiBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    Looks(_currentStage2).BH.HiBndZ(WhichL) = PassLook3(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFH.LoBndZ(WhichL) = PassLook3(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook3(_currentStage2).BE, Looks(_currentStage2).BH)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook4(_currentStage2).BE, Looks(_currentStage2).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BH, Looks(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BFE, Looks(_currentStage2).BFH, Looks(_currentStage2).BFE)
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.LoBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.HiBndZ(WhichL))
                                    Looks(_currentStage2).BH.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BH.HiBndZ(WhichL))
                                    Looks(_currentStage2).BFH.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BFH.LoBndZ(WhichL))
                            End Select
                        Next WhichL
                    Next

                Case 7
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)

                    ' Design 7 matches design 4, except that ApplyDualSpendingTablesStage solves
                    ' the pair.
                    CopyLooks(NumLooks + 1, 1.0#, Looks, PassLook1)
                    CopyFutilityLooks(NumLooks + 1, 1.0#, Looks, PassLook2)

                    ReDim _subjectCounts(Looks(0).NumStages)
                    For _seedValue = 0 To Looks(0).NumStages
                        _subjectCounts(_seedValue) = 0
                    Next

                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)

                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 1.0#
                    Next TStbo

                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            Select Case Looks(_currentStage2).BE.TestDirection
                                Case 1  'Upper Bounds
                                    Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.HiBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.LoBndZ(WhichL))
                                Case 0 'Lower Bounds
                                    Looks(_currentStage2).BE.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.HiBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.LoBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.HiBndZ(WhichL))
                            End Select
                        Next WhichL
                    Next

                Case 8
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)

                    ' Design 8 matches design 5, with ApplyDualSpendingTablesStage used for the
                    ' first solve and for every rerun.
                    CopyLooks(NumLooks + 1, 2.0#, Looks, PassLook1)
                    CopyFutilityLooks(NumLooks + 1, 2.0#, Looks, PassLook2)

                    ReDim _subjectCounts(Looks(0).NumStages)
                    For _seedValue = 0 To Looks(0).NumStages
                        _subjectCounts(_seedValue) = 0
                    Next

                    If PassLook2(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                        For _currentStage2 = 0 To _startIndex
                            For _seedValue = 1 To Looks(0).NumStages - 1
                                If PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue) < 0 Then
                                    _subjectCounts(_currentStage2) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                    End If

                    ' Looks is rebuilt from clones of PassLook1 with the Hold values restored and
                    ' Sides set to 2.0.
                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 2.0#
                    Next TStbo

                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                            Looks(_currentStage2).BFE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                            Looks(_currentStage2).BH.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                            Looks(_currentStage2).BFH.HiBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                            PowerBoundaryTools.DoubleLoIntoTotal(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                            Looks(_currentStage2).BE.NominalLevel(WhichL) = PassLook1(_currentStage2).Del(1).AlphaNom(WhichL)
                            ' BFE's nominal level uses the absolute value of the lower bound, so
                            ' -0.5 and 0.5 both give about 0.31.
                            Looks(_currentStage2).BFE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)))
                        Next WhichL
                    Next

                Case 9
                    ReDim PassLook1(NumLooks + 1)
                    ReDim PassLook2(NumLooks + 1)
                    ReDim PassLook3(NumLooks + 1)
                    ReDim PassLook4(NumLooks + 1)

                    ' Design 9 matches design 6, using the Stage variant of the dual-table routine
                    ' for both sets and every rerun. The overlap test, restoration and bound
                    ' assignment follow design 6.
                    CopyLooks(NumLooks + 1, 2.0#, Looks, PassLook1)
                    CopyFutilityLooks(NumLooks + 1, 2.0#, Looks, PassLook2)
                    CopyHarmLooks(NumLooks + 1, 2.0#, Looks, PassLook3)
                    CopyHarmFutilityLooks(NumLooks + 1, 2.0#, Looks, PassLook4)

                    ReDim _subjectCounts(Looks(0).NumStages)
                    For _seedValue = 0 To Looks(0).NumStages
                        _subjectCounts(_seedValue) = 0
                    Next

                    If PassLook2(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                        For _currentStage2 = 0 To _startIndex
                            For _seedValue = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage2).BE.TestDirection
                                    Case 1  'Upper Bounds
                                        If Math.Abs(PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And Math.Abs(PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue) < -PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue) Then
                                            _subjectCounts(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0 'Lower Bounds
                                        If Math.Abs(PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And Math.Abs(PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue)) <> MissingValue And -PassLook1(_currentStage2).Del(1).EffBndLow(_seedValue) > PassLook3(_currentStage2).Del(1).EffBndLow(_seedValue) Then
                                            _subjectCounts(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, PassLook1, PassLook2, _subjectCounts, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, PassLook3, PassLook4, _subjectCounts, _panelForm)
                    End If

                    For TStbo = 0 To NumLooks + 1
                        Looks(TStbo) = CType(PassLook1(TStbo).Clone(), GroupSequentialModule.LookType)
                        Looks(TStbo).AlternativeHypo = Looks(TStbo).AlternativeHypoHold
                        Looks(TStbo).TestAlpha = Looks(TStbo).TestAlphaHold
                        Looks(TStbo).TestBeta = Looks(TStbo).TestBetaHold
                        Looks(TStbo).Sides = 1.0#
                    Next TStbo

                    For _currentStage2 = 0 To _startIndex
                        For WhichL = 1 To Looks(_currentStage2).NumStages
                            Select Case Looks(_currentStage2).BE.TestDirection
                                Case 1  'Upper Bounds
                                    Looks(_currentStage2).BE.HiBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.LoBndZ(WhichL) = PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    Looks(_currentStage2).BH.LoBndZ(WhichL) = -PassLook3(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFH.HiBndZ(WhichL) = -PassLook3(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook3(_currentStage2).BE, Looks(_currentStage2).BH)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook4(_currentStage2).BE, Looks(_currentStage2).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BE, Looks(_currentStage2).BH, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BFH, Looks(_currentStage2).BFE, Looks(_currentStage2).BFE)
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.HiBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.LoBndZ(WhichL))
                                    Looks(_currentStage2).BH.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BH.LoBndZ(WhichL))
                                    Looks(_currentStage2).BFH.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BFH.HiBndZ(WhichL))
                                Case 0 'Lower Bounds
                                    Looks(_currentStage2).BE.LoBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFE.HiBndZ(WhichL) = -PassLook1(_currentStage2).Del(1).EffBndLow(WhichL)
                                    Looks(_currentStage2).BH.HiBndZ(WhichL) = PassLook3(_currentStage2).Del(1).EffBndUp(WhichL)
                                    Looks(_currentStage2).BFH.LoBndZ(WhichL) = PassLook3(_currentStage2).Del(1).EffBndLow(WhichL)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook1(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook2(_currentStage2).BE, Looks(_currentStage2).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(WhichL, PassLook3(_currentStage2).BE, Looks(_currentStage2).BH)
                                    PowerBoundaryTools.CopyLoSpending(WhichL, PassLook4(_currentStage2).BE, Looks(_currentStage2).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BH, Looks(_currentStage2).BE, Looks(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(WhichL, Looks(_currentStage2).BFE, Looks(_currentStage2).BFH, Looks(_currentStage2).BFE)
                                    Looks(_currentStage2).BE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BE.LoBndZ(WhichL))
                                    Looks(_currentStage2).BFE.NominalLevel(WhichL) = DistributionFunctions.NormalCdf(Looks(_currentStage2).BFE.HiBndZ(WhichL))
                                    Looks(_currentStage2).BH.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BH.HiBndZ(WhichL))
                                    Looks(_currentStage2).BFH.NominalLevel(WhichL) = 1.0# - DistributionFunctions.NormalCdf(Looks(_currentStage2).BFH.LoBndZ(WhichL))
                            End Select
                        Next WhichL
                    Next

            End Select

            ' These run only after every bound array above is filled. Futility bounds are computed
            ' only when the simulation flag is on and ReportMode is 0.
            ComputePowerBounds()
            SetFinalStageCounts()

            If _simulationFlag <> 0 Then
                If ReportMode = 0 Then
                    ComputeFutilityBounds()
                End If
            End If

            DrawReport(Looks(0).TestAlpha, CInt(Looks(0).TestAlpha))

            ' Both strings wrap a formatted number between a prefix and the same closing string
            ' used in the BE names. They are built after DrawReport, from Analysis.Alpha and
            ' Analysis.AlphaAssumptions.
            Analysis.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(Analysis.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            Analysis.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(Analysis.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The final title is swapped in and FirstTopTitle set to 1 before
            ' BuildProcSettingsReport reads the shared report state.
            _reportState.Ptt.Title = StringTable.ReadString(1117394)
            _reportState.FirstTopTitle = 1

            _panelForm.BuildProcSettingsReport(1, _reportState)

' The normal end and ErrHandler both arrive here. The output view is restored, the cursor reset,
' and the Sub exits so that ShowErr is skipped.
FINISh2:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' Reached only after On Error has been set. The generic error message is shown, and Resume FINISh2
' clears the error state and continues with the restore steps.
ErrHandler:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume FINISh2
        End If

' Reached by every input check and by the invalid stage count. The cursor is reset and
' _separatorText is shown as a fatal message, but RestoreOutputView is not called on this path.
ShowErr:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_separatorText)
    End Sub

End Class
End Namespace
