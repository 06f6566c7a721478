' Turns the values of a settings panel into a two-means group sequential design and passes the
' result to the report builder. The method reads numbered panel controls into class fields and
' into look 0 of the _looks array, and sets up a spending function for each boundary the chosen
' design uses. It then gathers per-stage data and copies look 0's settings to every later look. A
' nine-way branch on the design number runs the spending tables on working copies of the looks and
' writes the resulting z boundaries and nominal levels back. Power, final-stage, simulation and
' report steps run only after that, because they read those boundaries.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

#Region " Local Procedures "

    ''' <summary>
    ''' Fills the class state from panelObjects and panel, then computes and reports the design.
    ''' There are three exits. ExitCompute restores the output view and the cursor after success.
    ''' BndErr catches runtime errors raised once the handler is armed, shows a generic error and
    ''' resumes at ExitCompute. ErrMsgExit shows the text left in _captionText and ends the method.
    ''' Every panel value is read through V(0) of a fixed control slot, so moving a control on the
    ''' panel means changing the index here.
    ''' </summary>
    Friend Sub BuildGroupSequentialDesign(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As PanelFrm)

        Dim numStages As Integer
        Dim maxN, n1Count As Double
        Dim fixedLooks As Integer
        Dim valueCount, count1, count2 As Integer
        Dim delIndex As Integer
        Dim errText1, errText2 As String
        Dim spec1, spec2 As String
        Dim readError As Integer
        Dim factorSpec As Object
        Dim factorCount As Integer
        Dim lastStage As Integer

        ' The panel array and form are kept in fields. Every other member of the class then reads
        ' the same controls and writes notes to the same panel this method was given.
        _panelObjects = panelObjects
        PlotPanel = panel

        Call AutoReportModule.InitRuler(Report.TitleRuler)
        ReDim _labelsList(4)
        ' Control 54 gives the number of stages. _looks gets upper bound numStages + 1, so 3
        ' stages give looks 0 to 4. Look 0 carries the master settings; the later looks are filled
        ' from it further down.
        numStages = CInt(_panelObjects(54).V(0))

        ReDim _looks(numStages + 1)

        ' MissingValue works as a marker in the overlap checks of designs 6 and 9. A bound whose
        ' magnitude equals it ends the adjustment loop there.
        MissingValue = 10
        ReDim _factorsPrimary(5)
        ReDim _resultGrid(1, 1)

        ReDim _sectionLists(1)

        ' Each format pattern is built from a control value and from _pageHeight as it stands when
        ' the method starts, because _pageHeight is only reassigned further down.
        MeanFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _pageHeight)
        _dateText = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _pageHeight)
        _versionText = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _pageHeight)
        StdDevFormat = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _pageHeight)

        CountFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _pageHeight)
        MaxValFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _pageHeight)
        PropsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _pageHeight)
        TotalFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _pageHeight)

        _markerStyle = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _pageHeight)
        _fillPattern = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _pageHeight)
        CIFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _pageHeight)
        _gridFormat = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _pageHeight)

        ' ReportMode decides whether design 3 negates its mirrored bounds, and it also gates the
        ' simulation section near the end.
        ReportMode = _panelObjects(315).V(0)

        _meanParams.RemainLookProps = _panelObjects(10).V(0)

        'Design
        _looks(0).GSDesign = _panelObjects(41).V(0) + 1

        ' Control 41 is zero-based, and one has just been added to it. Panel choices 0, 1 and 2
        ' therefore become design numbers 1, 4 and 7. Any other value passes through unchanged.
        ' The design number, 1 to 9, drives every later branch on GSDesign.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).GSDesign = 1
            Case 2
                _looks(0).GSDesign = 4
            Case 3
                _looks(0).GSDesign = 7
        End Select

        maxN = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        n1Count = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        _beta = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        ' _maxValue is treated as a percentage. Further down, CIAlpha becomes 1 - _maxValue / 100.
        _maxValue = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        TestLabel = ListSamples.FormatNumberValue(_maxValue, StringTable.ReadString(119942))

        _enableSectionOne = _panelObjects(171).V(0)
        _enableSectionTwo = _panelObjects(172).V(0)
        _simulationFlag = _panelObjects(173).V(0)
        _enableSectionFour = _panelObjects(174).V(0)
        _enableSectionFive = _panelObjects(175).V(0)
        _enableSectionSix = _panelObjects(176).V(0)
        _enableSectionSeven = _panelObjects(177).V(0)
        ' These section switches are read only when at least one of controls 17, 18 or 19 is
        ' non-zero. Otherwise the fields keep whatever value they held before the call. The same
        ' gate is used for block seven and loop blocks nine and ten below.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _enableSectionEight = _panelObjects(178).V(0)
            _enableSectionNine = _panelObjects(312).V(0)
        End If
        _simulationCount = _panelObjects(320).V(0)
        ' A simulation count below 2, such as 0 or 1, is replaced by 1000, so the count used later
        ' is at least 2.
        If _simulationCount < 2 Then
            _simulationCount = 1000
        End If
        _tailMode = _panelObjects(321).V(0)
        _topBlockOne = _panelObjects(302).V(0)
        _topBlockTwo = _panelObjects(303).V(0)
        _topBlockThree = _panelObjects(304).V(0)
        _topBlockFour = _panelObjects(305).V(0)
        _topBlockFive = _panelObjects(306).V(0)
        _topBlockSix = _panelObjects(307).V(0)
        ' Same gate as the sections above: without any of controls 17 to 19 switched on,
        ' _topBlockSeven is left unchanged.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _topBlockSeven = _panelObjects(313).V(0)
        End If
        _loopBlockOne = _panelObjects(181).V(0)
        _loopBlockTwo = _panelObjects(236).V(0)
        _loopBlockThree = _panelObjects(182).V(0)
        _loopBlockFour = _panelObjects(183).V(0)
        _loopBlockFive = _panelObjects(184).V(0)
        _loopBlockSix = _panelObjects(185).V(0)
        _borderWidth = _panelObjects(206).V(0)
        _loopBlockSeven = _panelObjects(186).V(0)
        _loopBlockEight = _panelObjects(187).V(0)
        ' Same gate again for loop blocks nine and ten, which also feed the seed check further
        ' down.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _loopBlockNine = _panelObjects(188).V(0)
            _loopBlockTen = _panelObjects(314).V(0)
        End If
        _marginRight = _panelObjects(127).V(0)
        _heightUnits = _panelObjects(128).V(0)
        _lineWidth = _panelObjects(155).V(0)
        _markerSize = _panelObjects(156).V(0)

        ' Designs fall into three groups with the same hypothesis handling. Designs 1, 4 and 7
        ' take the direction from control 64 and set _selectedIndex to 1. Designs 2, 5 and 8 force
        ' AlternativeHypo to 0 with index 2. Designs 3, 6 and 9 take the direction from control 65
        ' with index 2. Adding one turns the zero-based control choice into 1 or 2. A design
        ' outside 1 to 9 leaves both fields unset.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _selectedIndex = 1
            Case 2
                _looks(0).AlternativeHypo = 0
                _selectedIndex = 2
            Case 3
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                _selectedIndex = 2
            Case 4
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _selectedIndex = 1
            Case 5
                _looks(0).AlternativeHypo = 0
                _selectedIndex = 2
            Case 6
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                _selectedIndex = 2
            Case 7
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _selectedIndex = 1
            Case 8
                _looks(0).AlternativeHypo = 0
                _selectedIndex = 2
            Case 9
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                _selectedIndex = 2
        End Select

        ' The held copy lets each design branch restore AlternativeHypo after _looks is replaced
        ' by clones of the working copies.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

        ' AlternativeHypo 0 gives two sides. Values 1 and 2 are one-sided, each with its own
        ' caption string. Any other value leaves Sides and AltHypoStr as they were.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = StringTable.ReadString(1126355)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1135133)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1135164)
        End Select

        ' Designs 3, 6 and 9 replace the caption chosen above, whatever AlternativeHypo was.
        ' Design 3 reuses the two-sided caption.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1126355)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1126484)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1126484)
        End Select

        _marginTop = _panelObjects(129).V(0)
        _labelSize = _panelObjects(137).V(0)
        _dataColumn = _panelObjects(130).V(0)
        _tickCount = _panelObjects(138).V(0)
        _dataRow = _panelObjects(139).V(0)
        _fontSize = _panelObjects(132).V(0)
        _sectionIndex = _panelObjects(131).V(0)

        ' Look 0 receives the design means and the list of effects to evaluate. DeltaData starts
        ' equal to DeltaDesign, so Del(1) and Del(2) begin identical here. SM is stored as a
        ' magnitude, so an entry of -1.5 becomes 1.5.
        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            .SM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(323).V(0)))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign
            valueCount = 0
            count1 = 0
            count2 = 0
            Dim values1() As Double = {0, 0}
            Dim values2() As Double = {0, 0}
            errText1 = ""
            errText2 = ""
            spec1 = CStr(_panelObjects(20).V(0))
            spec2 = CStr(_panelObjects(21).V(0))
            ' Each spec string is parsed into a value list and a count, with no range limit beyond
            ' the Double range. The loop below reads the lists from index 1.
            SeriesModule.ResolveValueSpec(spec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, count1, values1, errText1)
            SeriesModule.ResolveValueSpec(spec2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, count2, values2, errText2)
            .iDelRptId = 1
            ' Custom effects are every pairing of the two lists. With 2 values in the first list
            ' and 3 in the second, valueCount is 6 and NumDels is 8. Slots 3 to 8 then hold the
            ' pairs, while slots 1 and 2 hold the design and data effects. The Del array has upper
            ' bound NumDels, so slot 0 also exists but is not filled here.
            valueCount = count1 * count2
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + valueCount
            Else
                .NumDels = 2
            End If
            .Del = New GroupSequentialModule.PowerSpendType(.NumDels) {}
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design
            If _panelObjects(19).V(0) <> 0 Then
                delIndex = 0
                ' Pairs fill in row order: the first value of list one with each value of list
                ' two, then the second value, and so on. For list one {5, 6} and list two {2},
                ' Del(3) gets M1 5, M2 2, Delta 3, and Del(4) gets M1 6, M2 2, Delta 4.
                For i1 As Integer = 1 To count1
                    For i2 As Integer = 1 To count2
                        delIndex = delIndex + 1
                        .Del(delIndex + 2).Delta = values1(i1) - values2(i2)
                        .Del(delIndex + 2).M1 = values1(i1)
                        .Del(delIndex + 2).M2 = values2(i2)
                    Next i2
                Next i1
            End If
            ' Each flag records that one of the three effect sources (design, data, custom) was
            ' switched on by controls 17, 18 or 19. A flag whose control is off is not reset here.
            If _panelObjects(17).V(0) <> 0 Then
                .DelDesignFlag = 1
            End If
            If _panelObjects(18).V(0) <> 0 Then
                .DelDataFlag = 1
            End If
            If _panelObjects(19).V(0) <> 0 Then
                .DelCustomFlag = 1
            End If
        End With

        _looks(0).Delta = _looks(0).DeltaDesign

        _sectionCount2 = _panelObjects(43).V(0)
        _marginBottom = _panelObjects(76).V(0)
        ListSamples.LoadDefaultSizes(VariableLabelIndex, _runIndex)
        _tickLength = _panelObjects(77).V(0)
        _widthUnits = _panelObjects(78).V(0)
        _titleSize = _panelObjects(75).V(0)
        _gridWidth = _panelObjects(103).V(0)
        _inputMode = CType(_panelObjects(122).V(0), Enums._InputType)
        fixedLooks = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))

        _stdDeviation = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

        _pageHeight = 0
        If _pageHeight = 1 Then _pageHeight = 0 Else _pageHeight = 2

        ' For a _maxValue of 95, CIAlpha is 1 - 0.95 = 0.05.
        _looks(0).CIAlpha = 1 - _maxValue / 100
        TestLabel = ListSamples.FormatNumberValue(_maxValue, StringTable.ReadString(119942))

        _looks(0).NumStages = numStages
        ' Each BuildSpendingFunction call configures one boundary record of look 0 from a block of
        ' spending controls. The argument pairs map as follows: (1, 0) fills BE, (1, 1) fills BH,
        ' (2, 2) fills BFE and (2, 3) fills BFH. The BE and BH calls take control 70, which later
        ' also supplies TestAlpha; the BFE and BFH calls take control 71, which later supplies
        ' TestBeta. Designs 1 and 2 build BE only. Designs 4, 5, 7 and 8 add BFE, design 3 adds
        ' BH, and designs 6 and 9 build all four. Any problem is reported as text in _captionText.
        Select Case _looks(0).GSDesign
            Case 1
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)

            Case 2
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)

            Case 3
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _selectedIndex, _captionText)

            Case 4
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectedIndex, _captionText)

            Case 5
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectedIndex, _captionText)

            Case 6
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _selectedIndex, _captionText)

            Case 7
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectedIndex, _captionText)

            Case 8
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectedIndex, _captionText)

            Case 9
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectedIndex, _captionText)
                Call PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319),
                    _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _selectedIndex, _captionText)

        End Select
        ' Any non-empty string compares greater than the empty string, so this jumps to the
        ' message exit when one of the calls above left text. All calls in the chosen case have
        ' already run by the time this check is made.
        If _captionText > "" Then
            GoTo ErrMsgExit
        End If

        ' After the spending setup, BE's function id and parameter are read again from controls 85
        ' to 87 to build its display name. Only ids 0 and 6 carry a parameter, taken from control
        ' 86 and control 87 respectively. Every other id keeps FuncParm at 0.
        _looks(0).BE.FuncID = _panelObjects(85).V(0)
        _looks(0).BE.FuncParm = 0

        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select
        ' Ids 0 and 6 put the parameter between a prefix string and a suffix string. For id 6 with
        ' control 87 holding 2, the name is the prefix, then "2", then the suffix. Id 7 and any
        ' unlisted id leave Name as it was.
        Select Case _looks(0).BE.FuncID
            Case 3
                _looks(0).BE.Name = StringTable.ReadString(1116142)
            Case 4
                _looks(0).BE.Name = StringTable.ReadString(1116167)
            Case 5
                _looks(0).BE.Name = StringTable.ReadString(1116202)
            Case 6
                _looks(0).BE.Name = StringTable.ReadString(1116233) & _looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
            Case 0
                _looks(0).BE.Name = StringTable.ReadString(1116260) & _looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
            Case 1
                _looks(0).BE.Name = StringTable.ReadString(1116307)
            Case 2
                _looks(0).BE.Name = StringTable.ReadString(1116352)
            Case 7
        End Select
        ' Runtime errors raised before this point are not handled by this method and reach the
        ' caller. From here on they go to BndErr.
        On Error GoTo BndErr

        ' The wait cursor is reset to the default on all three exit paths.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        ' The Or is bitwise on the three values. The seed is read and validated only if at
        ' least one of the three is non-zero.
        If (_enableSectionNine Or _topBlockSeven Or _loopBlockTen) <> 0 Then

            _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            Call TextBuilder.ValidateProportion(_randomSeed, _seedWasGenerated, _captionText)
            If _captionText <> "" Then GoTo ErrMsgExit

        End If

        Call ClearMessage()

        ReDim _sectionTitles(95)

        ' The trimmed axis labels are passed to the break computation in the stage loop and then
        ' written into the first row of the result grid.
        _xLabel = Trim(CStr(_panelObjects(7).V(0)))
        _yLabel = Trim(CStr(_panelObjects(8).V(0)))

        StyleMapper.AppendLine(PlotPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

        Call AutoReportModule.ResetDocumentState(Report)

        Report.Ptt.Title = StringTable.ReadString(1135193)

        ' CInt rounds to the nearest integer, sending halves to the even neighbour, so an entry of
        ' 2.5 gives a k0 of 2.
        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' Alpha and beta come from controls 70 and 71, the same controls handed to the spending
        ' setup. The Hold copies keep them so each design branch can restore them after cloning.
        RunningTotal = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        _targetDifference = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))

        _looks(0).TestAlpha = RunningTotal
        _looks(0).TestAlphaHold = RunningTotal
        _looks(0).TestBeta = _targetDifference
        _looks(0).TestBetaHold = _targetDifference

        ' The per-stage arrays have upper bound numStages. Index 0 holds the entered value and
        ' indexes 1 to numStages the stages. The final-stage sample sizes start equal to the
        ' entered totals.
        ReDim _looks(0).Sig1K(numStages)
        ReDim _looks(0).Sig2K(numStages)
        ReDim _looks(0).Sig1Stg(numStages)
        ReDim _looks(0).Sig2Stg(numStages)

        ReDim _looks(0).Sig1KIn(numStages)
        ReDim _looks(0).Sig2KIn(numStages)
        ReDim _looks(0).Sig1StgIn(numStages)
        ReDim _looks(0).Sig2StgIn(numStages)

        ReDim _looks(0).N1(numStages)
        ReDim _looks(0).N2(numStages)
        ReDim _looks(0).N1In(numStages)
        ReDim _looks(0).N2In(numStages)

        ' Abs means a negative entry such as -40 is taken as 40. The same applies to both standard
        ' deviations below.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))

        _looks(0).N1(numStages) = _looks(0).N1(0)
        _looks(0).N2(numStages) = _looks(0).N2(0)

        _meanParams.AllocateArrays()

        ' Both standard deviations are stored twice. The _meanParams copies are the ones the stage
        ' loop passes to CollectTwoMeansStage.
        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
        _meanParams.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        _meanParams.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

        ReDim _looks(0).InfoVal(numStages)
        ReDim _looks(0).InfoPropsAct(numStages)

        ' Control 6 selects how the information fractions are set. Choice 0 spaces them evenly, so
        ' 4 stages give 0.25, 0.5, 0.75 and exactly 1 at the last stage. Choice 1 reads them from
        ' the text in control 5, and error codes 1, 2 and 3 each end the method with their own
        ' message. Any other choice leaves the fractions at the zeros ReDim gave them.
        Select Case _panelObjects(6).V(0)

            Case 0
                For k As Integer = 1 To numStages - 1
                    _looks(0).InfoPropsAct(k) = k / numStages
                Next k
                _looks(0).InfoPropsAct(numStages) = 1

            Case 1
                readError = 0
                SeriesModule.ReadNormalizedCoefficients(numStages, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, readError)
                If readError = 1 Then
                    _captionText = StringTable.ReadString(1116454)
                    GoTo ErrMsgExit
                ElseIf readError = 2 Then
                    _captionText = StringTable.ReadString(1116555)
                    GoTo ErrMsgExit
                ElseIf readError = 3 Then
                    _captionText = StringTable.ReadString(1116636)
                    GoTo ErrMsgExit
                End If

        End Select

        ' The stage loop uses the field _seedValue as its counter, so after the loop that field
        ' holds NumStages + 1. Each pass resolves the factors, computes breaks and collects data
        ' for each grid column and break pair.
        For _seedValue = 1 To _looks(0).NumStages
            ' A row count below 1 is raised to 1 before it is passed on.
            _repeatIndex = ProcDataHelpers.GetNonEmptyRowCount()
            If _repeatIndex < 1 Then
                _repeatIndex = 1
            End If
            ' Control 63 lists the grid columns, and their count lands in _gridColumns. The check
            ' below requires at least one column, or the method stops with a message.
            ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _gridColumns, _factorsQuaternary)
            _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            ' The parsed variable number is turned back into text so it can go through
            ' InitializeFactors like the panel specs. That call reports the number of factors
            ' found in factorCount, which must be exactly one.
            factorSpec = _factorVarNo.ToString()
            factorCount = 1
            ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, factorCount, _factorsTertiary)
            If factorCount <> 1 Then
                _captionText = StringTable.ReadString(1116741)
                GoTo ErrMsgExit
            End If
            If _gridColumns <= 0 Then
                _captionText = StringTable.ReadString(1116824)
                GoTo ErrMsgExit
            End If
            ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, _groupCount, _factorsSecondary)
            ' MaxBreaks comes from CountCombinations(5, _groupCount). The loop converts each
            ' secondary factor's variable number into _factorsPrimary, which was sized with slots
            ' 0 to 5 at the start.
            _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, _groupCount)
            For _countA = 1 To _breakParms.MaxBreaks
                _factorsPrimary(_countA).Varin = SpecParser.ParseSingleIndex(0, _factorsSecondary(_countA).Var.VarNo.ToString())
            Next
            ' MLBreaks fills _resultGrid and _breakParms from the labels and primary factors. The
            ' first row's two cells are then overwritten with the axis labels.
            CellClassifier.MLBreaks(_xLabel, _yLabel, _breakParms, _factorsPrimary, _resultGrid, False, False, 0)
            _resultGrid(1, 1) = _xLabel
            _resultGrid(1, 2) = _yLabel
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()
            ' For each grid column, the inner loops visit each unordered pair of breaks once,
            ' lower index first. With NumBreaks 3 the pairs are (1,2), (1,3) and (2,3), so each
            ' column makes three calls. With NumBreaks below 2, no call is made.
            For _countA = 1 To _gridColumns
                For _columnCount = 1 To _breakParms.NumBreaks
                    For _decimalPlaces = _columnCount + 1 To _breakParms.NumBreaks
                        CollectTwoMeansStage(_looks, _seedValue, _repeatIndex, _factorsTertiary(1).Var.VarNo, _factorsQuaternary(_countA).Var.VarNo, _columnCount, _decimalPlaces, _breakParms, _factorsPrimary, _resultGrid, _meanParams.Sigma1(0), _meanParams.Sigma2(0), _meanParams.tType)
                    Next
                Next
            Next
        Next

        ' GroupCount is the planned number of stages and sizes the working copies below, each with
        ' indexes 0 to GroupCount + 1. CurrentIndex and _firstStage take NumStagesData after
        ' ComputeCumulativeStages has run. Boundaries are later written for looks 0 to
        ' _firstStage.
        GroupCount = _looks(0).NumStages
        ComputeCumulativeStages(_looks, _meanParams)
        CurrentIndex = _looks(0).NumStagesData
        _firstStage = CurrentIndex
        ComputeInformation()
        ' When every stage has data, the last stage is left out of the check; otherwise all stages
        ' with data are checked. With 4 planned stages and data for all 4, stages 1 to 3 are
        ' checked; with data for 2, stages 1 and 2 are checked. A fraction of 1 or more stops the
        ' method with a message built from the stage number and the total number of stages.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            lastStage = _looks(0).NumStagesData - 1
        Else
            lastStage = _looks(0).NumStagesData
        End If
        For co As Integer = 1 To lastStage
            If _looks(co).InfoPropsAct(co) >= 1 Then
                _captionText = StringTable.ReadString(1116899) & co.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo ErrMsgExit
            End If
        Next co
        ' Every look from 1 to NumStages starts the design branch with look 0's settings.
        For cp As Integer = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(cp))
        Next cp
        ' ReDim clears and sizes NominalLevel and LoBndZ of all four boundary records for looks 0
        ' to _firstStage. HiBndZ is not resized here, so the writes into it below rely on the
        ' length it already has.
        For _currentStage = 0 To _firstStage
            ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
        Next

        ' Each design branch copies the looks into working arrays, runs the spending tables on
        ' those copies, and writes the boundaries back for looks 0 to _firstStage. Boundary values
        ' are always taken from Del(1), the design effect.
        Select Case _looks(0).GSDesign
            Case 1
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(GroupCount + 1, 1, _looks, effLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, PlotPanel)
                ' The results are copied back into _looks. BE then takes the efficacy bounds and
                ' nominal alpha for stages 1 to NumStages.
                CopyLooks(GroupCount + 1, 1, effLooks, _looks)
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(idx) = _looks(_currentStage).Del(1).EffBndLow(idx)
                        _looks(_currentStage).BE.HiBndZ(idx) = _looks(_currentStage).Del(1).EffBndUp(idx)
                        _looks(_currentStage).BE.NominalLevel(idx) = _looks(_currentStage).Del(1).AlphaNom(idx)
                    Next idx
                Next

            Case 2
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(GroupCount + 1, 1, _looks, effLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, PlotPanel)
                ' Unlike design 1, this branch includes stage 0, and BH's lower bound takes the
                ' same value as the efficacy lower bound. The nominal alpha is halved for each
                ' side, so an AlphaNom of 0.02 is stored as 0.01. DoubleLoIntoTotal then runs with
                ' BE as both source and target.
                CopyLooks(GroupCount + 1, 1, effLooks, _looks)
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 0 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(idx) = _looks(_currentStage).Del(1).EffBndLow(idx)
                        _looks(_currentStage).BH.LoBndZ(idx) = _looks(_currentStage).Del(1).EffBndLow(idx)
                        _looks(_currentStage).BE.HiBndZ(idx) = _looks(_currentStage).Del(1).EffBndUp(idx)
                        _looks(_currentStage).BE.NominalLevel(idx) = _looks(_currentStage).Del(1).AlphaNom(idx) / 2
                        PowerBoundaryTools.DoubleLoIntoTotal(idx, _looks(_currentStage).BE, _looks(_currentStage).BE)
                    Next idx
                Next

            Case 3
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim harmLooks(GroupCount + 1) As GroupSequentialModule.LookType
                ' The efficacy and harm copies are run separately, both with mode 2.
                CopyLooks(GroupCount + 1, 2, _looks, effLooks)
                CopyHarmLooks(GroupCount + 1, 2, _looks, harmLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, PlotPanel)
                PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, PlotPanel)
                ' The loop covers the whole _looks array, since GroupCount equals numStages. Each
                ' look is replaced by a clone of the efficacy copy, so AlternativeHypo, TestAlpha
                ' and TestBeta are restored from their Hold fields, and Sides is set to 2.
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 2
                Next idx
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        ' TestDirection decides which side each boundary sits on. For direction 1,
                        ' efficacy is the upper bound and harm the lower; for direction 0 the
                        ' roles swap. With ReportMode 0 the lower bound is the negated upper bound
                        ' of its copy, so 2.5 becomes -2.5; other modes keep the sign.
                        ' CombineSpendingBounds then merges the two records into BE, upper record
                        ' first.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                                If ReportMode = 0 Then
                                    _looks(_currentStage).BH.LoBndZ(idx) = -harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(idx) = harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(idx, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                            Case 0
                                If ReportMode = 0 Then
                                    _looks(_currentStage).BE.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                                End If
                                _looks(_currentStage).BH.HiBndZ(idx) = harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                PowerBoundaryTools.CopyLoSpending(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(idx, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        End Select
                        ' The nominal levels come straight from each copy's AlphaNom, whatever the
                        ' direction.
                        _looks(_currentStage).BE.NominalLevel(idx) = effLooks(_currentStage).Del(1).AlphaNom(idx)
                        _looks(_currentStage).BH.NominalLevel(idx) = harmLooks(_currentStage).Del(1).AlphaNom(idx)
                    Next idx
                Next

            Case 4
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futLooks(GroupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(GroupCount + 1, 1, _looks, effLooks)
                CopyFutilityLooks(GroupCount + 1, 1, _looks, futLooks)
                ' _groupIndexes has one slot per stage, including 0. All slots start at zero, so
                ' the dual tables first run without any adjustment.
                ReDim _groupIndexes(_looks(0).NumStages)
                For _replicateCount = 0 To _looks(0).NumStages
                    _groupIndexes(_replicateCount) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 1
                Next idx
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        ' Nominal levels are one-tailed normal probabilities of the final z
                        ' values. For an upper bound the level is 1 - NormalCdf(z), so z = 1.96
                        ' gives about 0.025. For a lower bound it is NormalCdf(z), so z = -1.96
                        ' also gives about 0.025. Direction 0 negates both bounds to mirror them
                        ' below zero.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.AssignHiFromLo(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(idx))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.HiBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.CopyLoSpending(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(idx))
                        End Select
                    Next idx
                Next

            Case 5
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futLooks(GroupCount + 1) As GroupSequentialModule.LookType
                ' This two-sided futility design runs the efficacy and futility copies with mode 2
                ' and sets Sides to 2 afterwards.
                CopyLooks(GroupCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(GroupCount + 1, 2, _looks, futLooks)
                ReDim _groupIndexes(_looks(0).NumStages)
                For _replicateCount = 0 To _looks(0).NumStages
                    _groupIndexes(_replicateCount) = 0
                Next
                ' With KeepOverlapped 0, the tables are rerun while a look's interim futility
                ' lower bound is below zero. Each such stage adds one to that look's group index
                ' and recomputes. The first stage with a non-negative bound ends that look's loop.
                ' If stages 1 and 2 still read below zero after each rerun and stage 3 does not,
                ' the index ends at 2. Otherwise the tables run once.
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                    For _currentStage = 0 To _firstStage
                        For _replicateCount = 1 To _looks(0).NumStages - 1
                            If effLooks(_currentStage).Del(1).EffBndLow(_replicateCount) < 0 Then
                                _groupIndexes(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                End If
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 2
                Next idx
                ' The harm bounds mirror efficacy and futility. For example, an efficacy upper
                ' bound of 2.4 and a futility lower bound of 0.5 give BH.LoBndZ -2.4 and
                ' BFH.HiBndZ -0.5. The futility nominal level is the upper tail above its lower
                ' bound.
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                        _looks(_currentStage).BFE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndLow(idx)
                        _looks(_currentStage).BH.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                        _looks(_currentStage).BFH.HiBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndLow(idx)
                        PowerBoundaryTools.DoubleLoIntoTotal(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(idx) = effLooks(_currentStage).Del(1).AlphaNom(idx)
                        _looks(_currentStage).BFE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(effLooks(_currentStage).Del(1).EffBndLow(idx))
                    Next idx
                Next

            Case 6
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim harmLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futHarmLooks(GroupCount + 1) As GroupSequentialModule.LookType
                ' Efficacy and futility are run as pair 1, and harm and harm-futility as pair 2.
                ' Both pairs share _groupIndexes, so an adjustment moves all four boundaries
                ' together.
                CopyLooks(GroupCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(GroupCount + 1, 2, _looks, futLooks)
                CopyHarmLooks(GroupCount + 1, 2, _looks, harmLooks)
                CopyHarmFutilityLooks(GroupCount + 1, 2, _looks, futHarmLooks)
                ReDim _groupIndexes(_looks(0).NumStages)
                For _replicateCount = 0 To _looks(0).NumStages
                    _groupIndexes(_replicateCount) = 0
                Next
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                    For _currentStage = 0 To _firstStage
                        For _replicateCount = 1 To _looks(0).NumStages - 1
                            ' The overlap loop advances while both lower bounds are usable and
                            ' would cross. Usable means neither magnitude equals MissingValue. For
                            ' direction 1, crossing means the efficacy-side lower bound lies below
                            ' the negated harm-side one; for example -0.4 against a harm bound of
                            ' 0.2 gives -0.4 < -0.2. Direction 0 checks the mirrored inequality.
                            ' VB And evaluates all three tests every time.
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And effLooks(_currentStage).Del(1).EffBndLow(_replicateCount) < -harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount) Then
                                        _groupIndexes(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And -effLooks(_currentStage).Del(1).EffBndLow(_replicateCount) > harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount) Then
                                        _groupIndexes(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                End If
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 1
                Next idx
                ' Each direction sets four z bounds and four nominal levels. Upper bounds use 1 -
                ' NormalCdf and lower bounds use NormalCdf. CombineSpendingBounds merges harm into
                ' efficacy and harm-futility into futility, taking the record that sits above as
                ' its first argument.
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndLow(idx)
                                _looks(_currentStage).BH.LoBndZ(idx) = -harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFH.HiBndZ(idx) = -harmLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.AssignHiFromLo(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(idx, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(idx, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(idx))
                                _looks(_currentStage).BH.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(idx))
                                _looks(_currentStage).BFH.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(idx))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.HiBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndLow(idx)
                                _looks(_currentStage).BH.HiBndZ(idx) = harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFH.LoBndZ(idx) = harmLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.CopyLoSpending(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(idx, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(idx, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(idx))
                                _looks(_currentStage).BH.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(idx))
                                _looks(_currentStage).BFH.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(idx))
                        End Select
                    Next idx
                Next

            ' Designs 7 to 9 repeat designs 4 to 6 step for step, but call
            ' ApplyDualSpendingTablesStage in place of ApplyDualSpendingTables.
            Case 7
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futLooks(GroupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(GroupCount + 1, 1, _looks, effLooks)
                CopyFutilityLooks(GroupCount + 1, 1, _looks, futLooks)
                ReDim _groupIndexes(_looks(0).NumStages)
                For _replicateCount = 0 To _looks(0).NumStages
                    _groupIndexes(_replicateCount) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 1
                Next idx
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.AssignHiFromLo(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(idx))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.HiBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.CopyLoSpending(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(idx))
                        End Select
                    Next idx
                Next

            Case 8
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futLooks(GroupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(GroupCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(GroupCount + 1, 2, _looks, futLooks)
                ReDim _groupIndexes(_looks(0).NumStages)
                For _replicateCount = 0 To _looks(0).NumStages
                    _groupIndexes(_replicateCount) = 0
                Next
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                    For _currentStage = 0 To _firstStage
                        For _replicateCount = 1 To _looks(0).NumStages - 1
                            If effLooks(_currentStage).Del(1).EffBndLow(_replicateCount) < 0 Then
                                _groupIndexes(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                End If
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 2
                Next idx
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                        _looks(_currentStage).BFE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndLow(idx)
                        _looks(_currentStage).BH.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                        _looks(_currentStage).BFH.HiBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndLow(idx)
                        PowerBoundaryTools.DoubleLoIntoTotal(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(idx) = effLooks(_currentStage).Del(1).AlphaNom(idx)
                        ' Design 8 takes the magnitude of the futility bound before the upper
                        ' tail, so -0.5 and 0.5 both give 1 - NormalCdf(0.5), about 0.31.
                        _looks(_currentStage).BFE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(idx)))
                    Next idx
                Next

            Case 9
                Dim effLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim harmLooks(GroupCount + 1) As GroupSequentialModule.LookType
                Dim futHarmLooks(GroupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(GroupCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(GroupCount + 1, 2, _looks, futLooks)
                CopyHarmLooks(GroupCount + 1, 2, _looks, harmLooks)
                CopyHarmFutilityLooks(GroupCount + 1, 2, _looks, futHarmLooks)
                ReDim _groupIndexes(_looks(0).NumStages)
                For _replicateCount = 0 To _looks(0).NumStages
                    _groupIndexes(_replicateCount) = 0
                Next
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                    For _currentStage = 0 To _firstStage
                        For _replicateCount = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And effLooks(_currentStage).Del(1).EffBndLow(_replicateCount) < -harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount) Then
                                        _groupIndexes(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount)) = MissingValue) And -effLooks(_currentStage).Del(1).EffBndLow(_replicateCount) > harmLooks(_currentStage).Del(1).EffBndLow(_replicateCount) Then
                                        _groupIndexes(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, _groupIndexes, PlotPanel)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndexes, PlotPanel)
                End If
                For idx As Integer = 0 To GroupCount + 1
                    _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                    _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                    _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                    _looks(idx).TestBeta = _looks(idx).TestBetaHold
                    _looks(idx).Sides = 1
                Next idx
                For _currentStage = 0 To _firstStage
                    For idx As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(idx) = effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.LoBndZ(idx) = effLooks(_currentStage).Del(1).EffBndLow(idx)
                                _looks(_currentStage).BH.LoBndZ(idx) = -harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFH.HiBndZ(idx) = -harmLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.AssignHiFromLo(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(idx, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(idx, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(idx))
                                _looks(_currentStage).BH.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(idx))
                                _looks(_currentStage).BFH.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(idx))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFE.HiBndZ(idx) = -effLooks(_currentStage).Del(1).EffBndLow(idx)
                                _looks(_currentStage).BH.HiBndZ(idx) = harmLooks(_currentStage).Del(1).EffBndUp(idx)
                                _looks(_currentStage).BFH.LoBndZ(idx) = harmLooks(_currentStage).Del(1).EffBndLow(idx)
                                PowerBoundaryTools.CopyLoSpending(idx, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(idx, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(idx, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(idx, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(idx, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(idx))
                                _looks(_currentStage).BFE.NominalLevel(idx) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(idx))
                                _looks(_currentStage).BH.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(idx))
                                _looks(_currentStage).BFH.NominalLevel(idx) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(idx))
                        End Select
                    Next idx
                Next

        End Select

        ' Power and final-stage steps read every boundary written above. The simulation section
        ' runs only when its flag is on and ReportMode is 0.
        ComputeCrossingPowers()
        ApplyFinalStages()
        If _simulationFlag <> 0 Then
            If ReportMode = 0 Then
                ComputeSectionThree()
            End If
        End If

        BuildSections(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
        ' The alpha and decision captions wrap Design.Alpha and Design.AlphaAssumptions between
        ' the same kind of prefix and suffix strings, using one number pattern for both.
        Design.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(Design.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        Design.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(Design.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        Report.Ptt.Title = StringTable.ReadString(1117394)
        Report.FirstTopTitle = 1
        PlotPanel.BuildProcSettingsReport(1, Report)

' This is the normal exit. BndErr also resumes here, so the output view is restored after a
' runtime error too.
ExitCompute:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

BndErr:
        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        ' Resume clears the error state and continues at ExitCompute.
        Resume ExitCompute

' This exit is reached only by GoTo from the input and spending checks. It shows _captionText and
' then ends without calling RestoreOutputView, unlike ExitCompute.
ErrMsgExit:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_captionText)

    End Sub

#End Region

End Class
End Namespace
