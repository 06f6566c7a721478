' Reads the analysis settings from the panel value array into class fields and builds the template
' look, _lookTypes(0), with its design type, sidedness, deltas, spending functions, sample sizes
' and information fractions. It then collects data stage by stage, turns it into cumulative stages
' and information, and copies the template into each look. Next it derives efficacy, futility and
' harm boundaries and their nominal levels for the chosen design. It does this by running the
' spending-table routines on temporary copies of the looks and mapping their bounds back into the
' BE, BH, BFE and BFH records. Critical powers, final stages, the optional conditional table and
' the report are produced last. Any validation message stored in _investigatorName diverts control
' to FatalErr, which shows the message and stops the run.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' Nothing before the On Error statement further down has a local handler, so a failure while
    ''' reading panel values propagates to the caller. After that statement, a run-time error shows
    ''' a generic message and resumes at NormalReturn. Validation problems take a different path:
    ''' they put text in _investigatorName and jump to FatalErr. The panel array and form are kept
    ''' in fields and read through those fields from here on.
    ''' </summary>
    Friend Sub BuildGroupSequentialDesign(ByRef stage As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panelForm As PanelFrm)
        Dim fixedStages As Integer
        Dim dataStages As Integer
        ' dataStages is filled only after the data pass, from the count of looks that hold data.
        Dim HEADING1 As Integer = 533

        _panelObjects = panelObjects
        _panelForm = panelForm
        ' The ruler is reset on the report before any settings are read, so each run starts from a
        ' clean title ruler.
        AutoReportModule.InitRuler(_heReport.TitleRuler)
        ' ReDim without Preserve discards earlier contents, so series names from a previous run
        ' never carry over; indices 0 to 4 give five slots.
        ReDim _seriesNames(4)

        Dim numNuis As Integer
        ' CInt rounds half to even, so a stored 2.5 gives 2 stages and 3.5 gives 4. This count
        ' sizes most of the per-stage arrays below.
        Dim numStages As Integer = CInt(_panelObjects(54).V(0))
        ' _lookTypes spans indices 0 to numStages + 1. Element 0 is the template filled in by this
        ' method, elements 1 to numStages receive copies of it, and the boundary steps copy and
        ' clone up to index LookCount + 1, which equals numStages + 1.
        ReDim _lookTypes(numStages + 1)
        ' Any bound whose absolute value equals this number is treated as not set by the overlap
        ' checks of designs 6 and 9. Those checks only widen the group size when neither compared
        ' bound is at this value.
        _missingValue = 10.0
        ReDim _designFactors(5)
        ReDim _resultGrid(1, 1)
        ' _secondDesignFactors gets slots 0 to 5. The factor loop inside the stage loop writes
        ' slots 1 to MaxBreaks of it.
        ReDim _secondDesignFactors(5)
        ReDim _secondResultGrid(1, 1)
        ReDim _sectionLists(1)

        Dim OmegaSlope, OmegaSlope1 As Double

        ' Each pattern call receives the value _minIterations holds on entry to this method,
        ' because _minIterations is reassigned only further down.
        _numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _minIterations)
        _languageCode = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _minIterations)
        _colorScheme = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _minIterations)
        _fontName = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _minIterations)
        _n1Text = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _minIterations)
        _deltaFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _minIterations)
        _propsActText = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _minIterations)
        _powerFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _minIterations)
        _errorMessage = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _minIterations)
        _warningMessage = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _minIterations)
        _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _minIterations)
        _userName = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _minIterations)

        ' The variance estimate type is fixed at 1 here and is not taken from the panel.
        _meanType.VarEstType = 1

        'Retrieve the input and get it set up.
        _meanType.CCType = CInt(_panelObjects(331).V(0))
        _meanType.ZeroMethod = CInt(_panelObjects(333).V(0))
        _meanType.ZeroValue = SpecialFunctions.ToNumber(_panelObjects(334).V(0))
        _exportMode = CInt(_panelObjects(315).V(0))

        _meanType.RemainLookProps = CInt(_panelObjects(10).V(0))

        ' The 0-based panel selector is shifted to 1-based, and values 1 to 3 are then remapped to
        ' designs 1, 4 and 7. Any other value passes through unchanged. For example, a raw 2
        ' becomes 3 and then 7, while a raw 4 becomes 5 and stays 5.
        _lookTypes(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
        Select Case _lookTypes(0).GSDesign
            Case 1
                _lookTypes(0).GSDesign = 1
            Case 2
                _lookTypes(0).GSDesign = 4
            Case 3
                _lookTypes(0).GSDesign = 7
        End Select

        OmegaSlope = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))  'Slope parameter for Wang-Tsiatis boundary shape
        OmegaSlope1 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))  'First phase Slope parameter for Wang-Tsiatis boundary shape
        ' _upperLimit is read as a percentage; further down it becomes CIAlpha as 1 - _upperLimit
        ' / 100.
        _powerValue = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        _upperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        _stageLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))

        fixedStages = CInt(_panelObjects(146).V(0))
        _showFirstBreakMarker = CInt(_panelObjects(171).V(0))
        _showSecondBreakMarker = CInt(_panelObjects(172).V(0))
        _simulationFlag = CInt(_panelObjects(173).V(0))
        _showFourthMarker = CInt(_panelObjects(174).V(0))
        _showFifthMarker = CInt(_panelObjects(175).V(0))
        _showSixthMarker = CInt(_panelObjects(176).V(0))
        _showSeventhMarker = CInt(_panelObjects(177).V(0))
        ' Slots 17, 18 and 19 are the design, data and custom delta switches, which later set
        ' DelDesignFlag, DelDataFlag and DelCustomFlag. The eighth and ninth marker options are
        ' read only when at least one switch is on; otherwise they keep whatever value the fields
        ' already held.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _showEighthMarker = CInt(_panelObjects(178).V(0))
            _showNinthMarker = CInt(_panelObjects(312).V(0))
        End If
        ' A count below 2, such as 0 or 1, is replaced with 1000 simulations.
        _simulationCount = CInt(_panelObjects(320).V(0))
        If _simulationCount < 2 Then _simulationCount = 1000
        _seedValue = CInt(_panelObjects(321).V(0))
        _showTopGroupA = CInt(_panelObjects(302).V(0))
        _showTopGroupB = CInt(_panelObjects(303).V(0))
        _showTopGroupC = CInt(_panelObjects(304).V(0))
        _showTopGroupD = CInt(_panelObjects(305).V(0))
        _showTopGroupE = CInt(_panelObjects(306).V(0))
        _showTopGroupF = CInt(_panelObjects(307).V(0))

        ' As with the markers above, top group G is read only when one of the three delta switches
        ' is on.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _showTopGroupG = CInt(_panelObjects(313).V(0))
        End If

        _showSectionGroupA = CInt(_panelObjects(181).V(0))
        _showSectionGroupB = CInt(_panelObjects(236).V(0))
        _showSectionGroupC = CInt(_panelObjects(182).V(0))
        _showSectionGroupD = CInt(_panelObjects(183).V(0))
        _showSectionGroupE = CInt(_panelObjects(184).V(0))
        _showSectionGroupF = CInt(_panelObjects(185).V(0))
        _thinningInterval = CInt(_panelObjects(206).V(0))
        _showSectionGroupG = CInt(_panelObjects(186).V(0))
        _showSectionGroupH = CInt(_panelObjects(187).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _showSectionGroupI = CInt(_panelObjects(188).V(0))
            _showSectionGroupJ = CInt(_panelObjects(314).V(0))
        End If

        _marginRight = CInt(_panelObjects(127).V(0))
        _pageCount = CInt(_panelObjects(128).V(0))
        _yAxisMin = CInt(_panelObjects(155).V(0))
        _yAxisMax = CInt(_panelObjects(156).V(0))

        ' Each design sets three things. B designs (1, 4, 7) take the alternative from slot 64
        ' plus one and count one event type. F designs (2, 5, 8) force a two-sided alternative of
        ' 0. U designs (3, 6, 9) take the alternative from slot 65 plus one. F and U designs count
        ' two event types, and only B designs copy the alternative into AltHypoBasic.
        Select Case _lookTypes(0).GSDesign
            Case 1 'GSB One sided GSB power family
                _lookTypes(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                _totalEvents = 1
                _meanType.AltHypoBasic = _lookTypes(0).AlternativeHypo

            Case 2 'GSF
                _lookTypes(0).AlternativeHypo = 0
                _totalEvents = 2
                _meanType.AltHypoBasic = 0

            Case 3 'GSU One sided GSU
                _lookTypes(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                _totalEvents = 2
                _meanType.AltHypoBasic = 0

            Case 4 'BS 2-sided symmetric
                _lookTypes(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                _totalEvents = 1
                _meanType.AltHypoBasic = _lookTypes(0).AlternativeHypo

            Case 5 'FS 2-sided symmetric
                _lookTypes(0).AlternativeHypo = 0
                _totalEvents = 2
                _meanType.AltHypoBasic = 0

            Case 6 'US 2-sided symmetric
                _lookTypes(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                _totalEvents = 2
                _meanType.AltHypoBasic = 0

            Case 7 ' GSB 2-sided asymmetric
                _lookTypes(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                _totalEvents = 1
                _meanType.AltHypoBasic = _lookTypes(0).AlternativeHypo

            Case 8 'GSF
                _lookTypes(0).AlternativeHypo = 0
                _totalEvents = 2
                _meanType.AltHypoBasic = 0

            Case 9 'GSU 2-sided asymmetric
                _lookTypes(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                _totalEvents = 2
                _meanType.AltHypoBasic = 0

        End Select
        ' This hold copy survives the boundary step. There, each look is replaced by a clone of a
        ' temporary copy, and AlternativeHypo, TestAlpha and TestBeta are restored from their Hold
        ' fields.
        _lookTypes(0).AlternativeHypoHold = _lookTypes(0).AlternativeHypo
        ' An alternative of 0 means two sides, and 1 or 2 means one side. Any other value leaves
        ' Sides and the label as they were.
        Select Case _lookTypes(0).AlternativeHypo
            Case 0
                _lookTypes(0).Sides = 2
                _lookTypes(0).AltHypoStr = StringTable.ReadString(1127955)
            Case 1
                _lookTypes(0).Sides = 1
                _lookTypes(0).AltHypoStr = StringTable.ReadString(1128678)
            Case 2
                _lookTypes(0).Sides = 1
                _lookTypes(0).AltHypoStr = StringTable.ReadString(1128707)
        End Select
        ' The U designs override the label chosen just above, so their report text does not depend
        ' on the direction read from slot 65.
        Select Case _lookTypes(0).GSDesign
            Case 3
                _lookTypes(0).AltHypoStr = StringTable.ReadString(1127955)
            Case 6
                _lookTypes(0).AltHypoStr = StringTable.ReadString(1128112)
            Case 9
                _lookTypes(0).AltHypoStr = StringTable.ReadString(1128112)
        End Select

        _marginTop = CInt(_panelObjects(129).V(0))
        _tickCount = CInt(_panelObjects(137).V(0))
        _legendColumns = CInt(_panelObjects(130).V(0))
        _gridLines = CInt(_panelObjects(138).V(0))
        _markerSize = CInt(_panelObjects(139).V(0))
        _fontSize = CInt(_panelObjects(132).V(0))
        _rulerCount = CInt(_panelObjects(131).V(0))

        ' All fields set in this block belong to the template look. They reach looks 1 and up only
        ' through CopyLookSettings after the data pass.
        With _lookTypes(0)

            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            ' The margin is stored as a magnitude, so an entered -0.4 and 0.4 give the same value.
            .NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(336).V(0)))

            ' The difference is Mean1 minus Mean2; for example, means of 5 and 3 give a delta of
            ' 2. The data delta starts equal to the design delta.
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            'Get the delta values used in obs power analysis or post-hoc power analysis
            Dim NumDeltas As Integer = 0
            ' These counters and arrays receive the parsed custom value lists. Delta12Data holds
            ' candidate M1 values and Int12Data holds candidate M2 values, both read from index 1
            ' up.
            Dim NDel1Data As Integer = 0
            Dim NDel2Data As Integer = 0
            Dim DeltaBase() As Double = {0, 0}
            Dim Delta12Data() As Double = {0, 0}
            Dim Int12Data() As Double = {0, 0}
            Dim ErrDelta1 As String = ""
            Dim ErrDelta2 As String = ""
            Dim StrDelta1 As String = CStr(_panelObjects(20).V(0))
            Dim StrInt1 As String = .Mean2Design.ToString

            ' The custom list text from slot 20 and the design Mean2 value are each parsed into a
            ' count and an array of values. The limits Double.MinValue and Double.MaxValue accept
            ' any finite number.
            SeriesModule.ResolveValueSpec(StrDelta1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NDel1Data, Delta12Data, ErrDelta1)
            SeriesModule.ResolveValueSpec(StrInt1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NDel2Data, Int12Data, ErrDelta2)
            ' The report delta starts at entry 1, the design delta.
            .iDelRptId = 1
            ' Every M1 value is paired with every M2 value. For example, 3 parsed M1 values and 2
            ' parsed M2 values give 6 custom deltas, so NumDels becomes 8 when the custom switch
            ' is on.
            NumDeltas = NDel1Data * NDel2Data
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + NumDeltas
            Else
                .NumDels = 2
            End If

            ' Del runs from 0 to NumDels. Entry 1 holds the design delta, entry 2 the data delta,
            ' and custom pairs start at entry 3.
            ReDim .Del(.NumDels)

            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design

            ' At this point the data delta equals the design delta, so entries 1 and 2 start out
            ' identical.
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design

            If _panelObjects(19).V(0) <> 0 Then
                Dim MMD As Integer = 0
                ' Pairs are laid out with M1 in the outer loop. With M1 values {4, 6} and the M2
                ' value {3}, Del(3) is 4 - 3 = 1 and Del(4) is 6 - 3 = 3.
                For iAd As Integer = 1 To NDel1Data
                    For iIt As Integer = 1 To NDel2Data
                        MMD = MMD + 1
                        .Del(MMD + 2).Delta = Delta12Data(iAd) - Int12Data(iIt)
                        .Del(MMD + 2).M1 = Delta12Data(iAd)
                        .Del(MMD + 2).M2 = Int12Data(iIt)
                    Next iIt
                Next iAd
            End If

            ' Each nonzero switch sets its flag to 1. A zero switch leaves the flag unchanged
            ' rather than clearing it.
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

        ' The working delta for the template look is the design delta, not a custom entry.
        _lookTypes(0).Delta = _lookTypes(0).DeltaDesign

        _currentPage = CInt(_panelObjects(43).V(0))
        _marginBottom = CInt(_panelObjects(76).V(0))
        ' Default sizes are loaded into _variableLabels and _stageFactor before the remaining
        ' layout values are read.
        ListSamples.LoadDefaultSizes(_variableLabels, _stageFactor)

        _xAxisMin = CInt(_panelObjects(77).V(0))
        _maxPages = CInt(_panelObjects(78).V(0))
        _lineSpacing = CInt(_panelObjects(75).V(0))
        _xAxisMax = CInt(_panelObjects(103).V(0))

        ' The panel number is converted to Integer first and then cast to the input-type enum.
        _inputKind = CType(CInt(_panelObjects(122).V(0)), Enums._InputType)
        numNuis = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        _meanEffect = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

        ' With the value just set to 0, the test below fails, so _minIterations leaves this block
        ' as 2.
        _minIterations = 0
        If _minIterations = 1 Then
            _minIterations = 0
        Else
            _minIterations = 2
        End If

        ' A 95 percent setting gives CIAlpha = 1 - 0.95 = 0.05.
        _lookTypes(0).CIAlpha = 1 - (_upperLimit / 100)
        _stageLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))

        ' NumStages on the template must be set before the spending functions are built, because
        ' each BuildSpendingFunction call receives it.
        _lookTypes(0).NumStages = numStages

        ' Each call builds one boundary record on the template look from its own group of panel
        ' slots: BE from (1, 0), BH from (1, 1), BFE from (2, 2) and BFH from (2, 3). Designs 1
        ' and 2 build only BE. Designs 4, 5, 7 and 8 add BFE, design 3 adds BH, and designs 6 and
        ' 9 build all four. A problem is reported through _investigatorName.
        Select Case _lookTypes(0).GSDesign
            Case 1 'GSB One sided GSB power family
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)

            Case 2 'GSF
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)

            Case 3 'GSU One sided GSU
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                ' The second record for design 3 uses the harm panel group and fills BH. Later
                ' this feeds the mirrored lower bound.
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BH, _totalEvents, _investigatorName)

            Case 4 'BS 2-sided symmetric
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                ' For design 4, the futility record BFE comes from its own panel group and adds
                ' slots 102 and 101, which the efficacy call passes as slot 0.
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFE, _totalEvents, _investigatorName)

            Case 5 'FS 2-sided symmetric
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFE, _totalEvents, _investigatorName)

            Case 6 'US 2-sided symmetric
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BH, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFH, _totalEvents, _investigatorName)

            Case 7 ' GSB 2-sided asymmetric
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFE, _totalEvents, _investigatorName)

            Case 8 'GSF
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFE, _totalEvents, _investigatorName)

            Case 9 'GSU 2-sided asymmetric
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BH, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFE, _totalEvents, _investigatorName)
                PowerBoundaryTools.BuildSpendingFunction(_exportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _lookTypes(0).AlternativeHypo, _lookTypes(0).NumStages, _lookTypes(0).BFH, _totalEvents, _investigatorName)

        End Select

        ' A non-empty _investigatorName here means building a spending function failed. The empty
        ' Then branch runs to the matching End If near the end, which falls straight into
        ' FatalErr, so none of the analysis below runs.
        If _investigatorName > "" Then
        Else
            ' The efficacy function ID and parameter are read again straight from the panel. The
            ' parameter stays 0 unless the ID is 0 or 6.
            _lookTypes(0).BE.FuncID = CInt(_panelObjects(85).V(0))
            _lookTypes(0).BE.FuncParm = 0
            Select Case _lookTypes(0).BE.FuncID
                Case 0
                    _lookTypes(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))

                Case 6 'alpha(t)=[t/(t+K)]^p
                    _lookTypes(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))

            End Select

            ' Only IDs 0 and 6 put the parameter into the name. ID 7, and any ID not listed, leave
            ' BE.Name as the spending function builder left it.
            Select Case _lookTypes(0).BE.FuncID
                Case 3
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116142)

                Case 4
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116167)

                Case 5
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116202)

                Case 6
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116233) &
                        _lookTypes(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
                Case 0
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116260) &
                        _lookTypes(0).BE.FuncParm.ToString & StringTable.ReadString(37224)

                Case 1 ' Pocock
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116307)
                Case 2 ' O'Brien Fleming
                    _lookTypes(0).BE.Name = StringTable.ReadString(1116352)

                Case 7

            End Select

            ' From here on, any run-time error branches to RunErr. The GoTo FatalErr jumps below
            ' are separate and are used for input that fails validation.
            On Error GoTo RunErr
            ' The wait cursor set here is put back to the default on every exit path: normal
            ' return, run-time error and fatal message.
            Cursor.Current = Cursors.WaitCursor

            ' The update error code is cleared before the run, so an earlier code is not read as
            ' belonging to this one.
            GlobalSettings.UpdateErrorCode = 0

            ' Or on these Integer fields is a bitwise Or, and any nonzero result counts as true.
            ' The seed is therefore validated only when at least one of the ninth marker, top
            ' group G or section group J options is on. A message from the validator stops the
            ' run.
            If _showNinthMarker Or _showTopGroupG Or _showSectionGroupJ Then
                _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                TextBuilder.ValidateValue(_randomSeed, _seedWasGenerated, _investigatorName)
                If _investigatorName <> "" Then
                    GoTo FatalErr
                End If
            End If

            ' Output state is reset, and 96 page title slots (0 to 95) are allocated before any
            ' report text is written.
            InitializeOutput()
            ReDim _pageTitles(95)
            ' The text settings are trimmed, so values that contain only spaces come through as
            ' empty strings.
            _pathPrefix = Trim(CStr(_panelObjects(7).V(0)))
            _outputFolder = Trim(CStr(_panelObjects(8).V(0)))
            _imagePath = Trim(CStr(_panelObjects(327).V(0)))
            _templateName = Trim(CStr(_panelObjects(328).V(0)))
            ' A status line is appended to the notes box before the report document is reset and
            ' titled.
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
            AutoReportModule.ResetDocumentState(_heReport)
            _heReport.Ptt.Title = StringTable.ReadString(1128734)

            ' The panel value is converted through Double before CInt, so a text entry such as "2"
            ' is accepted.
            _lookTypes(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
            ' TestAlpha and TestBeta each get a Hold twin. The boundary step clones temporary
            ' looks whose values may differ and then restores both from these twins.
            _cumulativeValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            _exposureTime = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            _lookTypes(0).TestAlpha = _cumulativeValue
            _lookTypes(0).TestAlphaHold = _cumulativeValue
            _lookTypes(0).TestBeta = _exposureTime
            _lookTypes(0).TestBetaHold = _exposureTime

            ' Each per-stage array spans 0 to numStages. Index 0 holds the entered or overall
            ' value, and stage values use 1 to numStages.
            ReDim _lookTypes(0).Sig1K(numStages)
            ReDim _lookTypes(0).Sig2K(numStages)
            ReDim _lookTypes(0).Sig1Stg(numStages)
            ReDim _lookTypes(0).Sig2Stg(numStages)
            ReDim _lookTypes(0).Sig1KIn(numStages)
            ReDim _lookTypes(0).Sig2KIn(numStages)
            ReDim _lookTypes(0).Sig1StgIn(numStages)
            ReDim _lookTypes(0).Sig2StgIn(numStages)
            ReDim _lookTypes(0).N1(numStages)
            ReDim _lookTypes(0).N2(numStages)
            ReDim _lookTypes(0).N1In(numStages)
            ReDim _lookTypes(0).N2In(numStages)
            ' Group sizes are stored as magnitudes. The overall size in index 0 is also placed at
            ' the final stage, so the last look starts from the planned total.
            _lookTypes(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
            _lookTypes(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
            _lookTypes(0).N1(numStages) = _lookTypes(0).N1(0)
            _lookTypes(0).N2(numStages) = _lookTypes(0).N2(0)
            ' The mean-type arrays must be allocated before Sigma1 and Sigma2 are written on the
            ' next lines.
            _meanType.AllocateArrays()
            ' Sig1K(0) and Sig2K(0) take the magnitudes of the values in slots 69 and 74. The
            ' square root of Sig2K(0) is passed to every stage's data collection below.
            _lookTypes(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _lookTypes(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
            _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            ' InfoPropsAct holds the planned cumulative information fraction for each stage, from
            ' index 1 to numStages.
            ReDim _lookTypes(0).InfoVal(numStages)
            ReDim _lookTypes(0).InfoPropsAct(numStages)
            ' This panel option chooses between equal spacing and a user-entered list. Any other
            ' value leaves every fraction at zero.
            Select Case _panelObjects(6).V(0) 'Info Props table
                Case 0
                    ' Equal spacing uses K / numStages. For example, 4 stages give 0.25, 0.5 and
                    ' 0.75. The last stage is then set to exactly 1, so rounding cannot leave it
                    ' short.
                    For K As Integer = 1 To numStages - 1
                        _lookTypes(0).InfoPropsAct(K) = K / numStages
                    Next K
                    _lookTypes(0).InfoPropsAct(numStages) = 1

                Case 1
                    Dim Flag As Integer = 0
                    ' The text from slot 5 is parsed into numStages fractions. A returned Flag of
                    ' 1, 2 or 3 selects the matching message and stops the run; 0 means the list
                    ' was accepted.
                    SeriesModule.ReadNormalizedCoefficients(numStages, Trim(CStr(_panelObjects(5).V(0))), _lookTypes(0).InfoPropsAct, Flag)
                    If Flag = 1 Then
                        _investigatorName = StringTable.ReadString(1116454)
                        GoTo FatalErr
                    End If
                    If Flag = 2 Then
                        _investigatorName = StringTable.ReadString(1116555)
                        GoTo FatalErr
                    End If
                    If Flag = 3 Then
                        _investigatorName = StringTable.ReadString(1116636)
                        GoTo FatalErr
                    End If

            End Select

            ' The loop counter is the field _sampleSize, so it runs from 1 to NumStages and is
            ' passed to CollectOneMeanStage as the stage number.
            For _sampleSize = 1 To _lookTypes(0).NumStages

                ' A sheet with no non-empty rows still gets a batch size of 1.
                _batchSize = ProcDataHelpers.GetNonEmptyRowCount()
                If _batchSize < 1 Then _batchSize = 1

                ' This parses the factor specification from slot 63 into _randomFactors and writes
                ' the factor count to _pageHeight.
                ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _pageHeight, _randomFactors)
                ' The break count comes from CountCombinations of 5 and the factor count, and it
                ' bounds the loop that follows.
                _secondBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, _pageHeight)

                'Get variable indices
                For _weightIndex = 1 To _secondBreakParameter.MaxBreaks
                    ' Each factor's variable number is turned back into a column index through the
                    ' parser and stored in the matching design factor slot.
                    _secondDesignFactors(_weightIndex).Varin = SpecParser.ParseSingleIndex(0, _randomFactors(_weightIndex).Var.VarNo.ToString)
                Next

                ' The variable from slot 121 is parsed into an index and parsed again as a
                ' one-factor list. methodFlag starts at 1, and any other value on return stops the
                ' run.
                _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
                Dim methodText As Object = _factorVarNo.ToString
                Dim methodFlag As Integer = 1
                ProcDataHelpers.InitializeFactors(methodText, 0, 0, methodFlag, _interactionFactors)
                If methodFlag <> 1 Then
                    _investigatorName = StringTable.ReadString(1128272)
                    GoTo FatalErr
                End If

                ' A factor count of zero or less means no usable factors were given, and the run
                ' stops with a message.
                If _pageHeight <= 0 Then
                    _investigatorName = StringTable.ReadString(1116824)
                    GoTo FatalErr
                End If

                ' The variable from slot 323 is optional. When it parses, with sideFlag still 1,
                ' _groupCount is 1 and its variable number is passed to each stage. Otherwise 0 is
                ' passed in its place.
                _tableRowCount = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
                Dim sideText As Object = _tableRowCount.ToString
                Dim sideFlag As Integer = 1
                ProcDataHelpers.InitializeFactors(sideText, 0, 0, sideFlag, _factorList)
                If sideFlag = 1 Then
                    _groupCount = 1
                Else
                    _groupCount = 0
                End If

                ' A hundred extra rows are reserved on the sheet format, and a cancel check runs
                ' before each stage's data pass.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ChartHelpers.PollForCancel()

                ' Data is collected once per factor for the current stage. The same interaction
                ' variable, standard deviation and optional group variable are used each time.
                For _weightIndex = 1 To _pageHeight
                    CollectOneMeanStage(_lookTypes, _sampleSize, _batchSize, _interactionFactors(1).Var.VarNo, _randomFactors(_weightIndex).Var.VarNo, Math.Sqrt(_lookTypes(0).Sig2K(0)), If(_groupCount = 1, _factorList(1).Var.VarNo, 0))
                Next

            Next

            ' LookCount is the planned number of looks. It sizes every temporary look array below
            ' as LookCount + 2 elements (indices 0 to LookCount + 1).
            LookCount = _lookTypes(0).NumStages
            ' NumStagesData, read on the next line, is taken after this cumulative step.
            ComputeCumulativeStages(_lookTypes, _meanType)

            ' _minEnrollment caps every later loop over looks at the number of looks that have
            ' data, and look 0 is always included.
            _currentStage = _lookTypes(0).NumStagesData
            _minEnrollment = _currentStage
            ComputeInformation()

            ' When every planned stage has data, the final stage is excluded from the check. For
            ' example, 4 of 4 stages checks 1 to 3, while 2 of 4 checks 1 and 2.
            If _lookTypes(0).NumStagesData = _lookTypes(0).NumStages Then
                dataStages = _lookTypes(0).NumStagesData - 1
            Else
                dataStages = _lookTypes(0).NumStagesData
            End If

            For StageNo As Integer = 1 To dataStages
                ' An interim look whose information fraction has already reached 1 stops the run.
                ' The message names the stage and the total number of stages.
                If _lookTypes(StageNo).InfoPropsAct(StageNo) >= 1 Then
                    _investigatorName = StringTable.ReadString(1116899) & StageNo.ToString & StringTable.ReadString(1116980) & _lookTypes(0).NumStages.ToString & StringTable.ReadString(1117232)
                    GoTo FatalErr
                End If
            Next StageNo

            ' Each planned look receives the template settings, so all looks share the design,
            ' deltas and spending records built above.
            For LookNo As Integer = 1 To _lookTypes(0).NumStages
                CopyLookSettings(_lookTypes(0), _lookTypes(LookNo))
            Next LookNo

            ' For every look with data, the nominal level and lower bound arrays of all four
            ' boundary records are sized 0 to that look's NumStages. This happens before any
            ' design case writes into them.
            For _currentStage2 = 0 To _minEnrollment
                _lookTypes(_currentStage2).BE.NominalLevel = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BE.LoBndZ = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BH.NominalLevel = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BH.LoBndZ = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BFE.NominalLevel = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BFE.LoBndZ = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BFH.NominalLevel = New Double(_lookTypes(_currentStage2).NumStages) {}
                _lookTypes(_currentStage2).BFH.LoBndZ = New Double(_lookTypes(_currentStage2).NumStages) {}
            Next

            ' Only designs 1 to 9 fill bounds. Any other design value skips this step and goes
            ' straight on to the critical powers.
            Select Case _lookTypes(0).GSDesign
                ' Design 1 runs only the efficacy tables on a copy and copies the result back. Its
                ' BE bounds and nominal levels are then taken from delta entry 1.
                Case 1 'GSB One sided GSB power family
                    ' GSRptLook is sized to match _lookTypes, so CopyLooks can pass every index
                    ' from 0 to LookCount + 1 in both directions.
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 1.0, _lookTypes, GSRptLook)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(GSRptLook, _panelForm)
                    CopyLooks(LookCount + 1, 1.0, GSRptLook, _lookTypes)
                    ' Bounds are copied for stages 1 to NumStages of each look with data; index 0
                    ' of each array stays as allocated.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            _lookTypes(_currentStage2).BE.LoBndZ(J) = _lookTypes(_currentStage2).Del(1).EffBndLow(J)
                            _lookTypes(_currentStage2).BE.HiBndZ(J) = _lookTypes(_currentStage2).Del(1).EffBndUp(J)
                            _lookTypes(_currentStage2).BE.NominalLevel(J) = _lookTypes(_currentStage2).Del(1).AlphaNom(J)
                        Next J
                    Next

                ' Design 2 starts like design 1, but the loop also covers index 0, and the lower
                ' bound is written to both BE and BH.
                Case 2 'GSF
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 1.0, _lookTypes, GSRptLook)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(GSRptLook, _panelForm)
                    CopyLooks(LookCount + 1, 1.0, GSRptLook, _lookTypes)
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 0 To _lookTypes(_currentStage2).NumStages
                            _lookTypes(_currentStage2).BE.LoBndZ(J) = _lookTypes(_currentStage2).Del(1).EffBndLow(J)
                            _lookTypes(_currentStage2).BH.LoBndZ(J) = _lookTypes(_currentStage2).Del(1).EffBndLow(J)
                            _lookTypes(_currentStage2).BE.HiBndZ(J) = _lookTypes(_currentStage2).Del(1).EffBndUp(J)
                            ' The nominal level is split over two tails; for example, an AlphaNom
                            ' of 0.01 becomes 0.005.
                            _lookTypes(_currentStage2).BE.NominalLevel(J) = _lookTypes(_currentStage2).Del(1).AlphaNom(J) / 2
                            ' BE is passed as both source and target, so the doubling step works
                            ' on the values just written for stage J.
                            PowerBoundaryTools.DoubleLoIntoTotal(J, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                        Next J
                    Next

                ' Design 3 runs efficacy and harm tables separately on two copies. Both use factor
                ' 2.0, the efficacy copy via CopyLooks and the harm copy via CopyHarmLooks.
                Case 3 'GSU One sided GSU
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    ' The harm copy is made from the same looks as the efficacy copy, before
                    ' either spending run, so neither run sees the other's results.
                    CopyLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook)
                    CopyHarmLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook2)
                    ' The two runs are independent. The harm results in GSRptLook2 are read only
                    ' for the BH record, never cloned back.
                    PowerBoundaryTools.ApplySpendingTablesRepeat(GSRptLook, _panelForm)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(GSRptLook2, _panelForm)

                    ' The efficacy copy replaces every look, including the spare index LookCount +
                    ' 1. The hold values restore the caller's alternative and error rates, and
                    ' Sides is set to 2 for reporting.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        'Reset the old look back to the main class object
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        ' Restoring TestAlpha and TestBeta from their Hold twins undoes whatever
                        ' the copy carried for the spending run.
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 2
                    Next BndIndex

                    ' In this case the loop reads GSRptLook and GSRptLook2, not _lookTypes,
                    ' because the clones above hold only the efficacy results.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            ' With direction 1, efficacy is the upper bound and harm the lower.
                            ' With direction 0 the roles swap. Any other direction writes no
                            ' bounds but still sets the nominal levels.
                            Select Case _lookTypes(_currentStage2).BE.TestDirection
                                Case 1
                                    _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    ' When _exportMode is 0, the harm run's upper bound is negated
                                    ' to serve as the lower bound; otherwise it is copied
                                    ' unchanged. For example, 2.5 becomes -2.5 in mode 0.
                                    If _exportMode = 0 Then
                                        _lookTypes(_currentStage2).BH.LoBndZ(J) = -GSRptLook2(_currentStage2).Del(1).EffBndUp(J)
                                    Else
                                        _lookTypes(_currentStage2).BH.LoBndZ(J) = GSRptLook2(_currentStage2).Del(1).EffBndUp(J)
                                    End If
                                    ' After both records hold their stage J spending,
                                    ' CombineSpendingBounds merges BE and BH into BE. The order of
                                    ' the two arguments differs between the directions.
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BH, _lookTypes(_currentStage2).BE)

                                Case 0
                                    If _exportMode = 0 Then
                                        _lookTypes(_currentStage2).BE.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    Else
                                        _lookTypes(_currentStage2).BE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    End If
                                    _lookTypes(_currentStage2).BH.HiBndZ(J) = GSRptLook2(_currentStage2).Del(1).EffBndUp(J)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BH, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BE)

                            End Select
                            ' Both records take their nominal levels straight from their own run's
                            ' AlphaNom, with no halving.
                            _lookTypes(_currentStage2).BE.NominalLevel(J) = GSRptLook(_currentStage2).Del(1).AlphaNom(J)
                            _lookTypes(_currentStage2).BH.NominalLevel(J) = GSRptLook2(_currentStage2).Del(1).AlphaNom(J)
                        Next J
                    Next

                ' Design 4 computes efficacy and futility together in one dual run with all group
                ' sizes at zero. Nominal levels are then derived from the bounds instead of being
                ' copied.
                Case 4 'BS 2-sided symmetric
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    ' Factor 1.0 is passed to both copy routines here. The two-sided designs 5, 6,
                    ' 8 and 9 pass 2.0.
                    CopyLooks(LookCount + 1, 1.0, _lookTypes, GSRptLook)
                    CopyFutilityLooks(LookCount + 1, 1.0, _lookTypes, GSRptLook2)
                    ' _groupSizes has one counter per look index, from 0 to NumStages. The dual
                    ' spending run reads it, and designs 5, 6, 8 and 9 raise it to widen
                    ' overlapping bounds.
                    ReDim _groupSizes(_lookTypes(0).NumStages)
                    For _precisionDigits = 0 To _lookTypes(0).NumStages
                        _groupSizes(_precisionDigits) = 0
                    Next
                    ' Mode 1 is the efficacy and futility pair. Designs 6 and 9 also run mode 2
                    ' for the harm pair.
                    PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)

                    ' Only the efficacy copy is cloned back. The futility copy contributes through
                    ' the spending record copied into BFE below, and Sides is set to 1.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 1
                    Next BndIndex

                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            ' Direction 1 keeps the efficacy and futility bounds as computed.
                            ' Direction 0 negates both, so the efficacy bound moves to the lower
                            ' side.
                            Select Case _lookTypes(_currentStage2).BE.TestDirection
                                Case 1
                                    _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    ' Nominal levels are upper tail areas of the standard normal
                                    ' for direction 1. For example, an upper bound of 1.96 gives 1
                                    ' - 0.975 = 0.025.
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.HiBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.LoBndZ(J))

                                ' Direction 0 uses lower tail areas instead. For example, a lower
                                ' bound of -1.96 gives 0.025.
                                Case 0
                                    _lookTypes(_currentStage2).BE.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.HiBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.LoBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.HiBndZ(J))
                            End Select
                        Next J
                    Next

                ' Design 5 is design 4 with factor 2.0 and mirrored harm bounds, and it can widen
                ' group sizes when the futility bound crosses zero.
                Case 5 'FS 2-sided symmetric
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    ' Factor 2.0 is passed to both copies, unlike the 1.0 of designs 4 and 7.
                    CopyLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook)
                    CopyFutilityLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook2)
                    ReDim _groupSizes(_lookTypes(0).NumStages)
                    For _precisionDigits = 0 To _lookTypes(0).NumStages
                        _groupSizes(_precisionDigits) = 0
                    Next
                    ' KeepOverlapped from the futility record decides the path. When it is 0, the
                    ' bounds are recomputed until the futility bound at the early interim stages
                    ' is no longer negative. Otherwise a single run is used.
                    If GSRptLook2(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                        ' For each look with data, interim stages are scanned from 1 up. Each
                        ' negative lower bound adds one to that look's counter and reruns all
                        ' tables, and the first nonnegative bound ends the scan for that look.
                        For _currentStage2 = 0 To _minEnrollment
                            For _precisionDigits = 1 To _lookTypes(0).NumStages - 1
                                ' Each rerun can move the bounds checked at later stages. If stage
                                ' 1 is at -0.2 and, after one rerun, stage 2 is at 0.1, the
                                ' counter ends at 1.
                                If GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits) < 0 Then
                                    _groupSizes(_currentStage2) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        ' With overlapping bounds kept, one dual run with all counters at zero is
                        ' used.
                        PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                    End If

                    ' The efficacy copy is cloned back with the holds restored, and Sides is set
                    ' to 2.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 2
                    Next BndIndex

                    ' The harm side is the mirror image of the efficacy side: BH's lower bound is
                    ' the negated efficacy upper bound, and BFH's upper bound is the negated
                    ' futility lower bound.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                            _lookTypes(_currentStage2).BFE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                            _lookTypes(_currentStage2).BH.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                            _lookTypes(_currentStage2).BFH.HiBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                            ' Each doubling step turns the copy's spending into the target record
                            ' for stage J, once for efficacy and once for futility.
                            PowerBoundaryTools.DoubleLoIntoTotal(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                            _lookTypes(_currentStage2).BE.NominalLevel(J) = GSRptLook(_currentStage2).Del(1).AlphaNom(J)
                            ' The futility level is the upper tail area beyond the futility bound.
                            ' For example, a bound of 0.5 gives about 0.31.
                            _lookTypes(_currentStage2).BFE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(GSRptLook(_currentStage2).Del(1).EffBndLow(J))
                        Next J
                    Next

                ' Design 6 runs four tables: efficacy and futility in mode 1, and harm and harm
                ' futility in mode 2. All four share one set of group size counters.
                Case 6 'US 2-sided symmetric
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook3(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook4(LookCount + 1) As GroupSequentialModule.LookType
                    ' All four copies come from the same looks with factor 2.0, before any run, so
                    ' every pair starts from identical settings.
                    CopyLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook)
                    CopyFutilityLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook2)
                    CopyHarmLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook3)
                    CopyHarmFutilityLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook4)
                    ReDim _groupSizes(_lookTypes(0).NumStages)
                    For _precisionDigits = 0 To _lookTypes(0).NumStages
                        _groupSizes(_precisionDigits) = 0
                    Next
                    ' As in design 5, KeepOverlapped from the efficacy futility record decides
                    ' between widening and a single pass.
                    If GSRptLook2(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                        ' Both pairs are rerun after each increment, so the efficacy and harm
                        ' bounds stay computed with the same counters.
                        For _currentStage2 = 0 To _minEnrollment
                            For _precisionDigits = 1 To _lookTypes(0).NumStages - 1
                                ' Both direction branches test the same relation: the efficacy
                                ' lower bound below the negated harm lower bound. For example,
                                ' -0.8 against a harm bound of 0.5 widens, because -0.8 < -0.5.
                                ' Direction values other than 0 and 1 neither widen nor end the
                                ' scan.
                                Select Case _lookTypes(_currentStage2).BE.TestDirection
                                    Case 1
                                        ' VB And does not short-circuit, so all three comparisons
                                        ' are evaluated. Any bound at the missing sentinel blocks
                                        ' the increment and ends the scan for this look.
                                        If Not (Math.Abs(GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And Not (Math.Abs(GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits) < -GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits) Then
                                            _groupSizes(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        ' This is the direction 0 form of the same test, written
                                        ' as the negated efficacy bound being greater than the
                                        ' harm bound.
                                        If Not (Math.Abs(GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And Not (Math.Abs(GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And -GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits) > GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits) Then
                                            _groupSizes(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        ' With overlap kept, each pair runs once with zero counters.
                        PowerBoundaryTools.ApplyDualSpendingTables(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                    End If

                    ' Only the efficacy copy is cloned back, with Sides set to 1. The other three
                    ' copies are read directly in the mapping below.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 1
                    Next BndIndex

                    ' Each record takes its bound from the matching copy. The harm bounds are
                    ' negated for direction 1 and the efficacy bounds are negated for direction 0,
                    ' so the two sides always sit on opposite sides of zero.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            Select Case _lookTypes(_currentStage2).BE.TestDirection
                                Case 1
                                    _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    ' For direction 1, harm bounds from the third copy are negated
                                    ' onto the lower side.
                                    _lookTypes(_currentStage2).BH.LoBndZ(J) = -GSRptLook3(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFH.HiBndZ(J) = -GSRptLook3(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook3(_currentStage2).BE, _lookTypes(_currentStage2).BH)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook4(_currentStage2).BE, _lookTypes(_currentStage2).BFH)
                                    ' The combine steps merge efficacy with harm and futility with
                                    ' harm futility. Each pair is combined into the efficacy-side
                                    ' record.
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BH, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BFH, _lookTypes(_currentStage2).BFE, _lookTypes(_currentStage2).BFE)
                                    ' Upper bounds get upper tail levels and lower bounds get
                                    ' lower tail levels. For example, a BH lower bound of -2.0
                                    ' gives about 0.023.
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.HiBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.LoBndZ(J))
                                    _lookTypes(_currentStage2).BH.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BH.LoBndZ(J))
                                    _lookTypes(_currentStage2).BFH.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFH.HiBndZ(J))

                                ' Direction 0 mirrors direction 1. The efficacy bounds are
                                ' negated, the harm bounds are kept, and the tails are swapped in
                                ' the level calculations.
                                Case 0
                                    _lookTypes(_currentStage2).BE.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.HiBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    _lookTypes(_currentStage2).BH.HiBndZ(J) = GSRptLook3(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFH.LoBndZ(J) = GSRptLook3(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook3(_currentStage2).BE, _lookTypes(_currentStage2).BH)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook4(_currentStage2).BE, _lookTypes(_currentStage2).BFH)
                                    ' The argument order differs from direction 1, matching the
                                    ' swap of which record holds the lower bound.
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BH, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BFE, _lookTypes(_currentStage2).BFH, _lookTypes(_currentStage2).BFE)
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.LoBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.HiBndZ(J))
                                    _lookTypes(_currentStage2).BH.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BH.HiBndZ(J))
                                    _lookTypes(_currentStage2).BFH.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFH.LoBndZ(J))

                            End Select
                        Next J
                    Next

                ' Design 7 follows design 4, with the stage-wise dual spending routine in place of
                ' the plain one.
                Case 7 ' GSB 2-sided asymmetric
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 1.0, _lookTypes, GSRptLook)
                    CopyFutilityLooks(LookCount + 1, 1.0, _lookTypes, GSRptLook2)
                    ReDim _groupSizes(_lookTypes(0).NumStages)
                    For _precisionDigits = 0 To _lookTypes(0).NumStages
                        _groupSizes(_precisionDigits) = 0
                    Next
                    ' A single stage-wise run with all counters at zero is used; this design has
                    ' no widening loop.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)

                    ' The efficacy copy is cloned back with the holds restored, and Sides is set
                    ' to 1, as in design 4.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 1
                    Next BndIndex

                    ' Bounds and normal tail levels are mapped exactly as in design 4.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            Select Case _lookTypes(_currentStage2).BE.TestDirection
                                Case 1
                                    _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.HiBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.LoBndZ(J))

                                Case 0
                                    _lookTypes(_currentStage2).BE.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.HiBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.LoBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.HiBndZ(J))

                            End Select
                        Next J
                    Next

                ' Design 8 follows design 5, using the stage-wise routine for both the widening
                ' loop and the single pass.
                Case 8 'GSF
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook)
                    CopyFutilityLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook2)
                    ReDim _groupSizes(_lookTypes(0).NumStages)
                    For _precisionDigits = 0 To _lookTypes(0).NumStages
                        _groupSizes(_precisionDigits) = 0
                    Next
                    ' When KeepOverlapped is 0, each negative interim futility bound adds one to
                    ' that look's counter and reruns the stage-wise tables, until a nonnegative
                    ' bound ends the scan.
                    If GSRptLook2(0).BFE.KeepOverlapped = 0 Then
                        ' The first stage-wise run uses zero counters, and its bounds drive the
                        ' checks in the loop below.
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                        For _currentStage2 = 0 To _minEnrollment
                            For _precisionDigits = 1 To _lookTypes(0).NumStages - 1
                                ' A lower bound of exactly 0 counts as not negative and ends the
                                ' scan.
                                If GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits) < 0 Then
                                    _groupSizes(_currentStage2) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        ' With overlap kept, one stage-wise run is used.
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                    End If

                    ' The efficacy copy is cloned back with the holds restored, and Sides is set
                    ' to 2.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 2
                    Next BndIndex

                    ' The harm bounds mirror the efficacy and futility bounds, as in design 5.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                            _lookTypes(_currentStage2).BFE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                            _lookTypes(_currentStage2).BH.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                            _lookTypes(_currentStage2).BFH.HiBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                            PowerBoundaryTools.DoubleLoIntoTotal(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                            _lookTypes(_currentStage2).BE.NominalLevel(J) = GSRptLook(_currentStage2).Del(1).AlphaNom(J)
                            ' Here the futility level uses the magnitude of the bound. A bound of
                            ' -0.5 and one of 0.5 both give about 0.31.
                            _lookTypes(_currentStage2).BFE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(Math.Abs(GSRptLook(_currentStage2).Del(1).EffBndLow(J)))
                        Next J
                    Next

                ' Design 9 follows design 6, running the stage-wise routine for both pairs in mode
                ' 1 and mode 2.
                Case 9 'GSU 2-sided asymmetric
                    Dim GSRptLook(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook2(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook3(LookCount + 1) As GroupSequentialModule.LookType
                    Dim GSRptLook4(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook)
                    CopyFutilityLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook2)
                    CopyHarmLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook3)
                    CopyHarmFutilityLooks(LookCount + 1, 2.0, _lookTypes, GSRptLook4)
                    ReDim _groupSizes(_lookTypes(0).NumStages)
                    For _precisionDigits = 0 To _lookTypes(0).NumStages
                        _groupSizes(_precisionDigits) = 0
                    Next
                    If GSRptLook2(0).BFE.KeepOverlapped = 0 Then
                        ' Both stage-wise pairs run first with zero counters and then again after
                        ' every increment.
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                        For _currentStage2 = 0 To _minEnrollment
                            For _precisionDigits = 1 To _lookTypes(0).NumStages - 1
                                Select Case _lookTypes(_currentStage2).BE.TestDirection
                                    Case 1
                                        ' This is the same overlap test as design 6: neither bound
                                        ' may be at the sentinel, and the efficacy lower bound
                                        ' must be below the negated harm lower bound.
                                        If Not (Math.Abs(GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And Not (Math.Abs(GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits) < -GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits) Then
                                            _groupSizes(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        ' Direction 0 tests the same relation in negated form. A
                                        ' failed test ends the scan for this look.
                                        If Not (Math.Abs(GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And Not (Math.Abs(GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits)) = _missingValue) And -GSRptLook(_currentStage2).Del(1).EffBndLow(_precisionDigits) > GSRptLook3(_currentStage2).Del(1).EffBndLow(_precisionDigits) Then
                                            _groupSizes(_currentStage2) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        ' With overlap kept, each stage-wise pair runs once.
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSRptLook, GSRptLook2, _groupSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSRptLook3, GSRptLook4, _groupSizes, _panelForm)
                    End If

                    ' The efficacy copy is cloned back with the holds restored, and Sides is set
                    ' to 1.
                    For BndIndex As Integer = 0 To LookCount + 1
                        _lookTypes(BndIndex) = CType(GSRptLook(BndIndex).Clone(), GroupSequentialModule.LookType)
                        _lookTypes(BndIndex).AlternativeHypo = _lookTypes(BndIndex).AlternativeHypoHold
                        _lookTypes(BndIndex).TestAlpha = _lookTypes(BndIndex).TestAlphaHold
                        _lookTypes(BndIndex).TestBeta = _lookTypes(BndIndex).TestBetaHold
                        _lookTypes(BndIndex).Sides = 1
                    Next BndIndex

                    ' The four records are mapped as in design 6, with harm bounds taken from the
                    ' third and fourth copies.
                    For _currentStage2 = 0 To _minEnrollment
                        For J As Integer = 1 To _lookTypes(_currentStage2).NumStages
                            Select Case _lookTypes(_currentStage2).BE.TestDirection
                                Case 1
                                    _lookTypes(_currentStage2).BE.HiBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.LoBndZ(J) = GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    _lookTypes(_currentStage2).BH.LoBndZ(J) = -GSRptLook3(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFH.HiBndZ(J) = -GSRptLook3(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook3(_currentStage2).BE, _lookTypes(_currentStage2).BH)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook4(_currentStage2).BE, _lookTypes(_currentStage2).BFH)
                                    ' Efficacy is combined with harm, and futility with harm
                                    ' futility. For direction 0 the argument order is swapped, as
                                    ' in design 6.
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BH, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BFH, _lookTypes(_currentStage2).BFE, _lookTypes(_currentStage2).BFE)
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.HiBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.LoBndZ(J))
                                    _lookTypes(_currentStage2).BH.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BH.LoBndZ(J))
                                    _lookTypes(_currentStage2).BFH.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFH.HiBndZ(J))

                                Case 0
                                    _lookTypes(_currentStage2).BE.LoBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFE.HiBndZ(J) = -GSRptLook(_currentStage2).Del(1).EffBndLow(J)
                                    _lookTypes(_currentStage2).BH.HiBndZ(J) = GSRptLook3(_currentStage2).Del(1).EffBndUp(J)
                                    _lookTypes(_currentStage2).BFH.LoBndZ(J) = GSRptLook3(_currentStage2).Del(1).EffBndLow(J)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook2(_currentStage2).BE, _lookTypes(_currentStage2).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(J, GSRptLook3(_currentStage2).BE, _lookTypes(_currentStage2).BH)
                                    PowerBoundaryTools.CopyLoSpending(J, GSRptLook4(_currentStage2).BE, _lookTypes(_currentStage2).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BH, _lookTypes(_currentStage2).BE, _lookTypes(_currentStage2).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(J, _lookTypes(_currentStage2).BFE, _lookTypes(_currentStage2).BFH, _lookTypes(_currentStage2).BFE)
                                    _lookTypes(_currentStage2).BE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BE.LoBndZ(J))
                                    _lookTypes(_currentStage2).BFE.NominalLevel(J) = DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFE.HiBndZ(J))
                                    _lookTypes(_currentStage2).BH.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BH.HiBndZ(J))
                                    _lookTypes(_currentStage2).BFH.NominalLevel(J) = 1 - DistributionFunctions.NormalCdf(_lookTypes(_currentStage2).BFH.LoBndZ(J))

                            End Select
                        Next J
                    Next

            End Select

            ' Critical powers and final stages run only after every design case has filled the
            ' bounds and levels. The conditional table needs both _simulationFlag set and
            ' _exportMode 0.
            ComputeCriticalPowers()

            ' SetFinalStages runs after the critical powers, as the comment above requires, and
            ' before the optional conditional table.
            SetFinalStages()

            ' The conditional table needs both conditions. A nonzero simulation flag with
            ' _exportMode 1 skips it.
            If _simulationFlag <> 0 Then
                If _exportMode = 0 Then
                    ComputeConditionalTable()
                End If
            End If

            ' The second argument is the test alpha rounded by CInt, so an alpha of 0.05 is passed
            ' as 0 and any alpha below 0.5 gives 0.
            RenderReport(_lookTypes(0).TestAlpha, CInt(_lookTypes(0).TestAlpha))
            ' The alpha and decision strings are built after rendering, from _groupSequential
            ' values, and each is wrapped in its fixed prefix and suffix text.
            _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The report title is replaced after rendering, and the first top title flag is set
            ' before the settings report is built.
            _heReport.Ptt.Title = StringTable.ReadString(1117394)
            _heReport.FirstTopTitle = 1

            ' The settings report is written to the same report document through the form, with
            ' mode 1.
            _panelForm.BuildProcSettingsReport(1, _heReport)

' Normal completion and recovery from a run-time error both end here. Exit Sub keeps control from
' falling into the error labels below.
NormalReturn:
            ' The output view is restored before the cursor is reset.
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

            'Come here if we encountered a run time error in executing this procedure
RunErr:
            ' The cursor is reset first, so the error message is not shown under a wait cursor.
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resume clears the pending error and continues at NormalReturn, so the output view is
            ' still restored after a run-time error.
            Resume NormalReturn
        End If
        'Come here if there was an associated error message in defining the look
        'functions
FatalErr:
        ' FatalErr is reached by a GoTo after a failed check, or by falling through when building
        ' a spending function left a message. It resets the cursor and shows the stored message,
        ' then the method returns without running NormalReturn.
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_investigatorName)

    End Sub

End Class
End Namespace
