' Reads every option of a group-sequential design from the shared panel-object array and fills
' look 0 of _looks as the template. It then collects each stage's data and derives efficacy, harm
' and futility boundaries for the design code held in GSDesign. The steps run in a fixed order:
' formats and display flags, hypotheses and deltas, spending-function records, per-stage data,
' information checks, boundaries, and finally power, final stages and report output. Results stay
' in class fields such as _looks, MeanSpec and _outputBuffer for the class's other members.
' Validation failures jump to a fatal-message exit; runtime errors after the handler is armed show
' a generic message and still restore the output view.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

    ''' <summary>
    ''' Each setting is read from V(0) of a PanelObjDum entry chosen by a fixed index. Arrays are
    ''' reference types, so storing PanelObjDum in _panelObjects makes the class read the caller's
    ''' array, not a snapshot. PanelFrmDum becomes _hostPanel, which receives notes text, is passed
    ''' to the spending-table routines and builds the closing settings report.
    ''' </summary>
    Friend Sub PowerDesignGSOnePropSM(ByRef KReq As Integer, ByRef PanelObjDum() As Reporting.Reporting2.PanelObjType, ByRef PanelFrmDum As PanelFrm)

        Dim k As Integer
        Dim lookIndex As Integer
        Dim lastCheckLook As Integer
        ' sortSpec and sideSpec carry a variable number as text into InitializeFactors. sortFound
        ' and sideFound are set to 1 just before each call, and the code treats their value after
        ' the call as the success indicator.
        Dim sortSpec As Object
        Dim sortFound As Integer
        Dim sideSpec As Object
        Dim sideFound As Integer
        ' readError starts at 0 before ReadNormalizedCoefficients. Afterwards, codes 1, 2 and 3
        ' each choose a different fatal message, and any other value lets the run continue.
        Dim readError As Integer

        _panelObjects = PanelObjDum
        _hostPanel = PanelFrmDum
        ' Prepares the title ruler of _outputBuffer before any report text is produced in this
        ' method.
        Reporting.AutoReportModule.InitRuler(_outputBuffer.TitleRuler)

        ' ReDim without Preserve discards whatever a previous run left in these class arrays, so
        ' each call starts from freshly sized storage. Later steps that fill FactorList and
        ' OutputGrid work within the sizes set here.
        ReDim LabelArrayOne(4)

        ' r is the planned number of looks and sizes every per-stage array below. _looks gets
        ' indices 0 to r + 1. Index 0 is the template filled in this method, 1 to r receive copies
        ' of it later, and the top slot matches the _lookCount + 1 bound used when looks are
        ' copied into the scratch arrays of the design branches.
        Dim r As Integer = _panelObjects(54).V(0)
        ReDim _looks(r + 1)
        ' _missingValue is the magnitude that the overlap loops of designs 6 and 9 compare bounds
        ' against. A stage where either bound has exactly this absolute value fails the crossing
        ' test and ends that look's scan.
        _missingValue = 10.0#
        ReDim Factors(5)
        ReDim ResultGrid(1, 1)
        ReDim FactorList(5)
        ReDim OutputGrid(1, 1)
        ReDim _sectionList(1)

        ' Each format pattern is built from one panel entry plus FontSize. FontSize is only
        ' assigned further down in this method, so these calls use whatever value it holds on
        ' entry: its default on the first run, or the value left by an earlier run.
        _numberFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), FontSize)
        FooterText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), FontSize)
        NoteText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), FontSize)
        HeaderText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), FontSize)
        _n1Format = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), FontSize)
        _infoFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), FontSize)
        _propsActFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), FontSize)
        _displayFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), FontSize)
        SubtitleText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), FontSize)
        LegendText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), FontSize)
        _percentFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), FontSize)
        GridLabel = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), FontSize)

        ' The variance estimation type is fixed at 1 here; unlike the neighbouring MeanSpec
        ' settings, it is not read from the panel.
        MeanSpec.VarEstType = 1

        ' The CC type, zero-handling method and zero value are copied into MeanSpec as entered.
        ' MeanSpec is later handed to CollectOnePropStage and ComputeCumulativeStages, so these
        ' settings take effect during data collection.
        MeanSpec.CCType = _panelObjects(331).V(0)

        MeanSpec.ZeroMethod = _panelObjects(333).V(0)
        MeanSpec.ZeroValue = Reporting.SpecialFunctions.ParseNumber(_panelObjects(334).V(0))

        ' for code with describe output
        _displayMode = _panelObjects(315).V(0)

        MeanSpec.RemainLookProps = _panelObjects(10).V(0)

        ' The panel value is zero-based, so one is added. The Select then maps 1 to 1, 2 to 4 and
        ' 3 to 7. Worked example: a panel value of 1 becomes 2 and then 4, which selects the
        ' branches that build both BE and BFE records below. Values outside 0 to 2 keep the value
        ' plus one, e.g. 4 stays 5.
        _looks(0).GSDesign = _panelObjects(41).V(0) + 1
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).GSDesign = 1
            Case 2
                _looks(0).GSDesign = 4
            Case 3
                _looks(0).GSDesign = 7
        End Select

        Dim lowerValue As Double = Reporting.SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        Dim upperValue As Double = Reporting.SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        Alpha = Reporting.SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        UpperLimit = Reporting.SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        _studyLabel = Reporting.ListSamples.FormatNumberValue(UpperLimit, Reporting.StringTable.ReadString(119942))

        Dim designOption As Integer = _panelObjects(146).V(0)

        _showStageLabels = _panelObjects(171).V(0)
        _showBoundaries = _panelObjects(172).V(0)
        _simulationFlag = _panelObjects(173).V(0)
        _showPower = _panelObjects(174).V(0)
        _showSampleSize = _panelObjects(175).V(0)
        _showRejection = _panelObjects(176).V(0)
        _showFutility = _panelObjects(177).V(0)
        ' The alpha and time display flags are read only when at least one of entries 17, 18 or 19
        ' is nonzero. These are the same three entries that later set DelDesignFlag, DelDataFlag
        ' and DelCustomFlag. Otherwise _showAlpha and _showTimes keep whatever they held before
        ' this call.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _showAlpha = _panelObjects(178).V(0)
            _showTimes = _panelObjects(312).V(0)
        End If
        ' Any count below 2, including 0 and negative entries, is replaced by 1000. For example,
        ' an entry of 1 runs 1000, so SimulationCount is at least 2 after this check.
        SimulationCount = _panelObjects(320).V(0)
        If SimulationCount < 2 Then
            SimulationCount = 1000
        End If
        Precision = _panelObjects(321).V(0)
        _topStageFlag = _panelObjects(302).V(0)
        _topPanelFlag = _panelObjects(303).V(0)
        _topBoundaryFlag = _panelObjects(304).V(0)
        _topSampleFlag = _panelObjects(305).V(0)
        _topRejectFlag = _panelObjects(306).V(0)
        _topFutilityFlag = _panelObjects(307).V(0)
        ' The same entries 17 to 19 gate the top time flag, and below the bottom alpha and time
        ' flags. With all three off, those flags keep their earlier values.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _topTimeFlag = _panelObjects(313).V(0)
        End If
        ' parameters for final group
        _bottomStageFlag = _panelObjects(181).V(0)
        ' These are the final-group counterparts of the top flags read just above, plus the
        ' spending and power flags that only the final group has.
        _bottomPanelFlag = _panelObjects(236).V(0)
        _bottomBoundaryFlag = _panelObjects(182).V(0)
        _bottomSpendingFlag = _panelObjects(183).V(0)
        _bottomPowerFlag = _panelObjects(184).V(0)
        _bottomSampleFlag = _panelObjects(185).V(0)
        Status = _panelObjects(206).V(0)
        _bottomRejectFlag = _panelObjects(186).V(0)
        _bottomFutilityFlag = _panelObjects(187).V(0)
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _bottomAlphaFlag = _panelObjects(188).V(0)
            _bottomTimeFlag = _panelObjects(314).V(0)
        End If

        ' parameters for graph control display
        ViewY = _panelObjects(127).V(0)
        ZoomLevel = _panelObjects(128).V(0)
        Index = _panelObjects(155).V(0)
        Height = _panelObjects(156).V(0)

        ' The nine codes form three families. Designs 1, 4 and 7 take AlternativeHypo from entry
        ' 64 plus one, use Selection 1 and copy the hypothesis into MeanSpec.AltHypoBasic. Designs
        ' 2, 5 and 8 fix AlternativeHypo at 0 with Selection 2. Designs 3, 6 and 9 take it from
        ' entry 65 plus one with Selection 2, while AltHypoBasic stays 0. Example: design 7 with
        ' entry 64 equal to 1 gives AlternativeHypo 2.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                Selection = 1
                MeanSpec.AltHypoBasic = _looks(0).AlternativeHypo
            Case 2
                _looks(0).AlternativeHypo = 0
                Selection = 2
                MeanSpec.AltHypoBasic = 0
            Case 3
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                Selection = 2
                MeanSpec.AltHypoBasic = 0
            Case 4
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                Selection = 1
                MeanSpec.AltHypoBasic = _looks(0).AlternativeHypo
            Case 5
                _looks(0).AlternativeHypo = 0
                Selection = 2
                MeanSpec.AltHypoBasic = 0
            Case 6
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                Selection = 2
                MeanSpec.AltHypoBasic = 0
            Case 7
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                Selection = 1
                MeanSpec.AltHypoBasic = _looks(0).AlternativeHypo
            Case 8
                _looks(0).AlternativeHypo = 0
                Selection = 2
                MeanSpec.AltHypoBasic = 0
            Case 9
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                Selection = 2
                MeanSpec.AltHypoBasic = 0
        End Select
        ' The Hold copy outlives the spending-table steps. After a design branch replaces _looks
        ' with clones of its efficacy copies, AlternativeHypo is restored from it for every look.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

        ' Hypothesis 0 gives two sides and 1 or 2 give one side, each with its own label from the
        ' string table. Any other value leaves Sides and AltHypoStr unchanged.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1128946)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1129442)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1129471)
        End Select

        ' For designs 3, 6 and 9, the label chosen above is replaced with a fixed string.
        ' AltHypoStr then no longer depends on the value read from entry 65.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1128946)
            Case 6
                _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1129103)
            Case 9
                _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1129103)
        End Select

        OffsetX = _panelObjects(129).V(0)
        Level = _panelObjects(137).V(0)
        Width = _panelObjects(130).V(0)
        Row = _panelObjects(138).V(0)
        ColumnSpan = _panelObjects(139).V(0)
        Rotation = _panelObjects(132).V(0)
        SectionIndex = _panelObjects(131).V(0)

        ' Mean1Design and Mean2Design come from entries 69 and 74, and DeltaDesign is their
        ' difference; e.g. 12.5 and 10 give 2.5. DeltaData starts equal to it, so Del(1) and
        ' Del(2) describe the same difference when they are filled below.
        With _looks(0)
            .Mean1Design = Reporting.SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = Reporting.SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            .NIM = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(336).V(0)))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign
            Dim comboCount As Integer = 0
            Dim mean1Count As Integer = 0
            Dim mean2Count As Integer = 0
            Dim mean1Values() As Double = {0, 0}
            Dim mean2Values() As Double = {0, 0}
            Dim mean1Error As String = ""
            Dim mean2Error As String = ""
            Dim mean1Spec As String = _panelObjects(20).V(0)
            Dim mean2Spec As String = .Mean2Design.ToString()
            ' The text of entry 20 is resolved into a count and an array of mean-1 values;
            ' mean2Spec is just the design mean rendered as text. The loops below read values from
            ' index 1 up to each count.
            Reporting.SeriesModule.ResolveValueSpec(mean1Spec, Reporting.StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, mean1Count, mean1Values, mean1Error)
            Reporting.SeriesModule.ResolveValueSpec(mean2Spec, Reporting.StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, mean2Count, mean2Values, mean2Error)
            .iDelRptId = 1
            ' Each pairing of a mean-1 value with a mean-2 value becomes its own delta entry, so
            ' the product of the counts gives the number of extra entries. Worked example: values
            ' 10 and 12 against the single value 9 give comboCount 2, and with entry 19 set,
            ' NumDels 4.
            comboCount = mean1Count * mean2Count
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + comboCount
            Else
                .NumDels = 2
            End If
            ' Del is sized 0 to NumDels. Slot 0 is not filled here, slot 1 holds the design delta,
            ' slot 2 the data delta, and custom pairs start at slot 3.
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design
            If _panelObjects(19).V(0) <> 0 Then
                Dim delIndex As Integer = 0
                ' delIndex walks the pairs row by row, and adding 2 skips the design and data
                ' slots. With the example above, Del(3) is 10 - 9 = 1 and Del(4) is 12 - 9 = 3.
                For i1 As Integer = 1 To mean1Count
                    For i2 As Integer = 1 To mean2Count
                        delIndex = delIndex + 1
                        .Del(delIndex + 2).Delta = mean1Values(i1) - mean2Values(i2)
                        .Del(delIndex + 2).M1 = mean1Values(i1)
                        .Del(delIndex + 2).M2 = mean2Values(i2)
                    Next
                Next
            End If
            ' Each of entries 17, 18 and 19 switches on one delta flag. A flag whose entry is zero
            ' is not written here and keeps its earlier value.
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
        ' The working Delta of the template look starts at the design difference.
        _looks(0).Delta = _looks(0).DeltaDesign

        PageWidth = _panelObjects(43).V(0)
        OffsetY = _panelObjects(76).V(0)
        Reporting.ListSamples.LoadDefaultSizes(_variableLabelCount, TotalCount)
        Column = _panelObjects(77).V(0)
        PageHeight = _panelObjects(78).V(0)
        Depth = _panelObjects(75).V(0)
        Count = _panelObjects(103).V(0)
        InputMode = CType(_panelObjects(122).V(0), Enums._InputType)
        Dim absValue As Integer = CInt(Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        StandardDeviation = Reporting.SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
        ' FontSize is set to 0 on the line before, so the test fails and FontSize ends as 2 for
        ' the rest of the run.
        FontSize = 0
        If FontSize = 1 Then
            FontSize = 0
        Else
            FontSize = 2
        End If
        ' UpperLimit is treated as a percentage: 95 gives CIAlpha 0.05, and 90 gives 0.10.
        _looks(0).CIAlpha = 1 - UpperLimit / 100
        _studyLabel = Reporting.ListSamples.FormatNumberValue(UpperLimit, Reporting.StringTable.ReadString(119942))

        ' NumStages must be set before the spending-function records are built, because every
        ' BuildSpendingFunction call receives it.
        _looks(0).NumStages = r
        ' Each BuildSpendingFunction call fills one boundary record of the template look from a
        ' group of panel entries. The pairs of leading numbers are 1,0 for BE, 1,1 for BH, 2,2 for
        ' BFE and 2,3 for BFH. Designs 1 and 2 build BE only, 3 adds BH, 4, 5, 7 and 8 add BFE,
        ' and 6 and 9 build all four. Any problem is reported through MarkerStyle.
        Select Case _looks(0).GSDesign
            Case 1
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
            Case 2
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
            Case 3
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Selection, MarkerStyle)
            Case 4
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Selection, MarkerStyle)
            Case 5
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Selection, MarkerStyle)
            Case 6
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Selection, MarkerStyle)
            Case 7
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Selection, MarkerStyle)
            Case 8
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Selection, MarkerStyle)
            Case 9
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Selection, MarkerStyle)
                Reporting.PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Selection, MarkerStyle)
        End Select

        ' A non-empty MarkerStyle ends the run at the fatal-message exit. This happens before the
        ' error handler is armed and before the wait cursor is shown.
        If MarkerStyle > "" Then
            GoTo L4
        End If

        ' FuncID is read again from entry 85, the first entry passed for BE above. Only IDs 0 and
        ' 6 carry a numeric parameter, taken from entries 86 and 87; for every other ID, FuncParm
        ' stays 0.
        _looks(0).BE.FuncID = _panelObjects(85).V(0)
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = Reporting.SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = Reporting.SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select
        ' For IDs 0 and 6, the display name joins fixed string-table text with FuncParm. For
        ' example, ID 6 with parameter 2 places "2" between the two pieces. ID 7 and any unlisted
        ' ID leave Name as it was.
        Select Case _looks(0).BE.FuncID
            Case 3
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116142)
            Case 4
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116167)
            Case 5
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116202)
            Case 6
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116233) & _looks(0).BE.FuncParm.ToString() & Reporting.StringTable.ReadString(37224)
            Case 0
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116260) & _looks(0).BE.FuncParm.ToString() & Reporting.StringTable.ReadString(37224)
            Case 1
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116307)
            Case 2
                _looks(0).BE.Name = Reporting.StringTable.ReadString(1116352)
            Case 7
        End Select

        ' From here on, any runtime error jumps to L3, which shows a generic message and resumes
        ' at L2, so the cursor and output view are still restored. Errors raised before this point
        ' are not handled in this method and pass to the caller. UpdateErrorCode is cleared so
        ' later code starts from 0.
        On Error GoTo L3
        Cursor.Current = Cursors.WaitCursor
        Reporting.GlobalSettings.UpdateErrorCode = 0
        ' The flags are combined bitwise, so the seed is checked when any time display is on.
        If (_showTimes Or _topTimeFlag Or _bottomTimeFlag) <> 0 Then
            ' The seed comes from entry 39 and is checked by CheckScaleValue, which also receives
            ' SeedWasGenerated. A non-empty MarkerStyle afterwards ends the run at the fatal exit.
            RandomSeed = Reporting.SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            Reporting.TextBuilder.CheckScaleValue(RandomSeed, SeedWasGenerated, MarkerStyle)
            If MarkerStyle <> "" Then
                GoTo L4
            End If
        End If
        InitializeReport()
        ' _plotLabels is sized 0 to 95 afresh after the report is initialized, discarding labels
        ' from any earlier run.
        ReDim _plotLabels(95)
        InputUnits = Trim(_panelObjects(7).V(0))
        OutputUnits = Trim(_panelObjects(8).V(0))
        CaptionText = Trim(_panelObjects(327).V(0))
        DescriptionText = Trim(_panelObjects(328).V(0))
        ' A progress message from UpdateMessages is appended to the host panel's notes box. The
        ' output buffer's document state is then reset before the run title is assigned.
        Reporting.StyleMapper.AppendLine(_hostPanel.RichTextBox_Notes, Reporting.GlobalSettings.UpdateMessages(65))
        Reporting.AutoReportModule.ResetDocumentState(_outputBuffer)
        _outputBuffer.Ptt.Title = Reporting.StringTable.ReadString(1128734)
        _looks(0).k0 = CInt(Reporting.SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' Entry 70 becomes the test alpha and entry 71 the test beta. Both are also kept in the
        ' Hold fields, which the design branches use to restore every look after the spending
        ' routines have worked on the scratch copies.
        _runningTotal = Reporting.SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        Delta = Reporting.SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        _looks(0).TestAlpha = _runningTotal
        _looks(0).TestAlphaHold = _runningTotal
        _looks(0).TestBeta = Delta
        _looks(0).TestBetaHold = Delta
        ' Every per-stage array is sized 0 to r, discarding earlier contents. Index 0 holds the
        ' entered totals, and index r, the final stage, is set to the same totals below.
        ' Intermediate indices are not set in this method before data collection.
        ReDim _looks(0).Sig1K(r)
        ReDim _looks(0).Sig2K(r)
        ReDim _looks(0).Sig1Stg(r)
        ReDim _looks(0).Sig2Stg(r)
        ReDim _looks(0).Sig1KIn(r)
        ReDim _looks(0).Sig2KIn(r)
        ReDim _looks(0).Sig1StgIn(r)
        ReDim _looks(0).Sig2StgIn(r)
        ReDim _looks(0).N1(r)
        ReDim _looks(0).N2(r)
        ReDim _looks(0).N1In(r)
        ReDim _looks(0).N2In(r)
        ' Negative entries are made positive, so an entry of -120 gives N1(0) = N1(r) = 120.
        _looks(0).N1(0) = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
        _looks(0).N1(r) = _looks(0).N1(0)
        _looks(0).N2(r) = _looks(0).N2(0)
        ' MeanSpec's arrays must exist before Sigma1(0) and Sigma2(0) are written, which is why
        ' AllocateArrays comes first.
        MeanSpec.AllocateArrays()
        _looks(0).Sig1K(0) = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        MeanSpec.Sigma1(0) = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
        MeanSpec.Sigma2(0) = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        ReDim _looks(0).InfoVal(r)
        ReDim _looks(0).InfoPropsAct(r)
        ' Mode 0 spaces the looks evenly. With r = 4, looks 1 to 3 get 0.25, 0.5 and 0.75, and the
        ' final look is set to 1. Mode 1 reads r fractions from the trimmed text of entry 5. Any
        ' other mode leaves the freshly sized array at its default values.
        Select Case _panelObjects(6).V(0)
            Case 0
                For k = 1 To r - 1
                    _looks(0).InfoPropsAct(k) = k / r
                Next
                _looks(0).InfoPropsAct(r) = 1
            Case 1
                readError = 0
                ' ReadNormalizedCoefficients fills InfoPropsAct from the text and reports through
                ' readError. Each nonzero code checked below has its own message from the string
                ' table.
                Reporting.SeriesModule.ReadNormalizedCoefficients(r, Trim(_panelObjects(5).V(0)), _looks(0).InfoPropsAct, readError)
                If readError = 1 Then
                    MarkerStyle = Reporting.StringTable.ReadString(1116454)
                    GoTo L4
                End If
                If readError = 2 Then
                    MarkerStyle = Reporting.StringTable.ReadString(1116555)
                    GoTo L4
                End If
                If readError = 3 Then
                    MarkerStyle = Reporting.StringTable.ReadString(1116636)
                    GoTo L4
                End If
        End Select

        ' This loop makes one pass per planned stage, and ColumnWidth is the stage number passed
        ' to CollectOnePropStage. Each pass rebuilds the factor lists from the panel, checks the
        ' outcome and grouping variables, builds the break grid, and then collects that stage's
        ' data into _looks.
        For ColumnWidth = 1 To _looks(0).NumStages
            ' The row count is clamped to at least 1, so an empty data set still passes a MaxItems
            ' of 1 to the collection call.
            MaxItems = Reporting.ProcDataHelpers.GetNonEmptyRowCount()
            If MaxItems < 1 Then
                MaxItems = 1
            End If
            ' The value InitializeFactors leaves in EndIndex bounds both the break count and the
            ' collection loop below.
            Reporting.ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, EndIndex, ResponseFactors)
            ' MaxBreaks comes from CountCombinations(5, EndIndex). FactorList was sized 0 to 5 at
            ' entry, so the loop below relies on MaxBreaks staying within that bound.
            BreakParameterList.MaxBreaks = Reporting.SpecialFunctions.CountCombinations(5, EndIndex)
            For Priority = 1 To BreakParameterList.MaxBreaks
                FactorList(Priority).Varin = Reporting.SpecParser.ParseSingleIndex(0, ResponseFactors(Priority).Var.VarNo.ToString())
            Next
            ' The variable number parsed from entry 121 is turned back into text so that
            ' InitializeFactors can resolve it into OutcomeFactors. Any result other than 1 ends
            ' the run.
            FactorVarNo = Reporting.SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            sortSpec = FactorVarNo.ToString()
            sortFound = 1
            Reporting.ProcDataHelpers.InitializeFactors(sortSpec, 0, 0, sortFound, OutcomeFactors)
            If sortFound <> 1 Then
                MarkerStyle = Reporting.StringTable.ReadString(1128272)
                GoTo L4
            End If
            ' A zero or negative EndIndex ends the run with its own message.
            If EndIndex <= 0 Then
                MarkerStyle = Reporting.StringTable.ReadString(1116824)
                GoTo L4
            End If
            ' The variable from entry 323 is resolved the same way, but failure here is not fatal.
            ' SymbolCount records whether it was found, and the collection call receives its
            ' variable number only in that case; otherwise it receives 0.
            TickCount = Reporting.SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
            sideSpec = TickCount.ToString()
            sideFound = 1
            Reporting.ProcDataHelpers.InitializeFactors(sideSpec, 0, 0, sideFound, TreatmentFactors)
            If sideFound = 1 Then
                SymbolCount = 1
            Else
                SymbolCount = 0
            End If
            ' MLBreaks fills OutputGrid from the caption, description and break lists. Cells (1,
            ' 1) and (1, 2) are then overwritten with the caption and description, whatever
            ' MLBreaks left there.
            Reporting.CellClassifier.MLBreaks(CaptionText, DescriptionText, BreakParameterList, FactorList, OutputGrid, False, False, 0)
            OutputGrid(1, 1) = CaptionText
            OutputGrid(1, 2) = DescriptionText
            ' ExtraRows is set to 100 on the current sheet format, and PollForCancel is called
            ' once per stage, before that stage's collection calls.
            Reporting.GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            Reporting.ChartHelpers.PollForCancel()
            ' Priority is a class field that the break loop above also used as its counter.
            ' LineCount and PrintWidth are reset before every call, so no pass depends on values
            ' left by an earlier call. The call is repeated EndIndex times for the same stage.
            For Priority = 1 To EndIndex
                LineCount = 1
                PrintWidth = 2
                CollectOnePropStage(_looks, ColumnWidth, MaxItems, OutcomeFactors(1).Var.VarNo, BreakParameterList, FactorList, OutputGrid, LineCount, PrintWidth, If(SymbolCount = 1, TreatmentFactors(1).Var.VarNo, 0), MeanSpec)
            Next
        Next

        ' _lookCount records the planned stage count before ComputeCumulativeStages runs. The
        ' value that step leaves in NumStagesData becomes both InterimLook and _lastLook, the last
        ' look whose boundaries are filled below.
        _lookCount = _looks(0).NumStages
        ComputeCumulativeStages(_looks, MeanSpec)
        InterimLook = _looks(0).NumStagesData
        _lastLook = InterimLook
        ComputeInformationLevels()
        ' When data exist for every planned stage, the final stage is excluded from the check,
        ' since its information fraction may reach 1. Example: with 4 planned stages, data for all
        ' 4 checks looks 1 to 3, while data for 2 checks looks 1 and 2.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            lastCheckLook = _looks(0).NumStagesData - 1
        Else
            lastCheckLook = _looks(0).NumStagesData
        End If
        For lookIndex = 1 To lastCheckLook
            ' An interim look whose information fraction is already 1 or more stops the run. The
            ' message embeds the look number and the planned stage count, e.g. "2" and "4".
            If _looks(lookIndex).InfoPropsAct(lookIndex) >= 1 Then
                MarkerStyle = Reporting.StringTable.ReadString(1116899) & lookIndex.ToString() & Reporting.StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & Reporting.StringTable.ReadString(1117232)
                GoTo L4
            End If
        Next
        ' The template look 0 is copied into each planned look only after the information check
        ' has passed, so every look starts the boundary work from the same design settings.
        For lookIndex = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(lookIndex))
        Next
        ' Boundary arrays are sized for looks 0 to _lastLook, each by its own NumStages; looks
        ' beyond _lastLook are not sized here. _currentStage is a class field, so after this loop
        ' it holds _lastLook + 1 until the next loop reuses it.
        For _currentStage = 0 To _lastLook
            ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
        Next

        ' Each design copies the looks into scratch arrays, runs a spending-table routine on them,
        ' and writes the results into the BE, BH, BFE and BFH records of _looks. The copy helpers
        ' receive 1 or 2 as their second argument depending on the design.
        Select Case _looks(0).GSDesign
            Case 1
                ' With efficacy only, the looks go through a scratch copy, and
                ' ApplySpendingTablesRepeat fills the Del(1) bounds. The copy is written back, and
                ' BE is then filled from Del(1) for stages 1 to NumStages of each look.
                Dim tempLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 1, _looks, tempLooks)
                Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(tempLooks, _hostPanel)
                CopyLooks(_lookCount + 1, 1, tempLooks, _looks)
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k)
                    Next
                Next
            Case 2
                Dim tempLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 1, _looks, tempLooks)
                Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(tempLooks, _hostPanel)
                CopyLooks(_lookCount + 1, 1, tempLooks, _looks)
                For _currentStage = 0 To _lastLook
                    ' Unlike design 1, this loop starts at index 0. The nominal level is halved
                    ' for each side, e.g. an AlphaNom of 0.05 gives 0.025. DoubleLoIntoTotal then
                    ' works from BE into itself, and the BE and BH lower bounds both take
                    ' EffBndLow as computed.
                    For k = 0 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k) / 2
                        Reporting.PowerBoundaryTools.DoubleLoIntoTotal(k, _looks(_currentStage).BE, _looks(_currentStage).BE)
                    Next
                Next
            Case 3
                ' Efficacy and harm are solved as two separate spending problems on their own
                ' scratch copies; neither result feeds into the other.
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim harmLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 2, _looks, effLooks)
                CopyHarmLooks(_lookCount + 1, 2, _looks, harmLooks)
                Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, _hostPanel)
                Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, _hostPanel)
                ' The looks are replaced by clones of the efficacy copies, so harm results are
                ' read back from harmLooks in the loop below. Hypothesis, alpha and beta come back
                ' from the Hold fields, and Sides is set to 2 for every look up to _lookCount + 1.
                For lookIndex = 0 To _lookCount + 1
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 2
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        ' TestDirection decides which side each record sits on. With 1, efficacy
                        ' sets an upper bound and harm a lower one; with 0, they swap. The helper
                        ' follows the side: AssignHiFromLo for a record whose bound is upper,
                        ' CopyLoSpending for one whose bound is lower.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                                ' With _displayMode 0, the harm bound is stored negated, e.g. 2.24
                                ' becomes -2.24; other modes keep the sign as computed.
                                If _displayMode = 0 Then
                                    _looks(_currentStage).BH.LoBndZ(k) = -harmLooks(_currentStage).Del(1).EffBndUp(k)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(k) = harmLooks(_currentStage).Del(1).EffBndUp(k)
                                End If
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                ' CombineSpendingBounds receives the record on the upper side
                                ' first and writes the combined result into BE. For TestDirection
                                ' 0, the argument order is swapped to keep that order.
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                            Case 0
                                If _displayMode = 0 Then
                                    _looks(_currentStage).BE.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                                End If
                                _looks(_currentStage).BH.HiBndZ(k) = harmLooks(_currentStage).Del(1).EffBndUp(k)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        End Select
                        ' Nominal levels are copied directly from each copy's AlphaNom, whereas
                        ' the designs with futility recompute them from the z bounds.
                        _looks(_currentStage).BE.NominalLevel(k) = effLooks(_currentStage).Del(1).AlphaNom(k)
                        _looks(_currentStage).BH.NominalLevel(k) = harmLooks(_currentStage).Del(1).AlphaNom(k)
                    Next
                Next
            Case 4
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim futLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 1, _looks, effLooks)
                CopyFutilityLooks(_lookCount + 1, 1, _looks, futLooks)
                ' GroupSizes holds one counter per index that the dual spending routine receives.
                ' All counters start at 0 before the first pass.
                ReDim GroupSizes(_looks(0).NumStages)
                For MaxIterations = 0 To _looks(0).NumStages
                    GroupSizes(MaxIterations) = 0
                Next
                ' Mode 1 of ApplyDualSpendingTables solves efficacy and futility together on the
                ' two scratch copies.
                Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                For lookIndex = 0 To _lookCount + 1
                    ' As in design 3, the efficacy clones replace _looks and the Hold values are
                    ' restored, but Sides becomes 1 here.
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 1
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                ' Nominal levels are upper-tail normal probabilities of the z
                                ' bounds. An efficacy bound of 1.96 gives 1 - NormalCdf(1.96),
                                ' about 0.025.
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -effLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                ' For TestDirection 0, the bounds are negated copies and the
                                ' levels use the lower tail. A bound of -1.96 gives
                                ' NormalCdf(-1.96), about 0.025, matching direction 1.
                                _looks(_currentStage).BE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                        End Select
                    Next
                Next
            Case 5
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim futLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(_lookCount + 1, 2, _looks, futLooks)
                ReDim GroupSizes(_looks(0).NumStages)
                For MaxIterations = 0 To _looks(0).NumStages
                    GroupSizes(MaxIterations) = 0
                Next
                ' When KeepOverlapped is 0, each look's stages 1 to NumStages - 1 are scanned in
                ' order. While a futility bound is still below zero, that look's counter is raised
                ' and the tables are recomputed; the scan stops at the first stage at or above
                ' zero. Example: a stage-1 bound of -0.3 raises the counter to 1, and a stage-2
                ' bound of 0.2 then stops the scan.
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                    For _currentStage = 0 To _lastLook
                        For MaxIterations = 1 To _looks(0).NumStages - 1
                            If effLooks(_currentStage).Del(1).EffBndLow(MaxIterations) < 0 Then
                                GroupSizes(_currentStage) += 1
                                Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                End If
                For lookIndex = 0 To _lookCount + 1
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 2
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        ' The two-sided design is kept symmetric. Harm bounds mirror the efficacy
                        ' bounds, e.g. an upper bound of 2.5 gives a harm lower bound of -2.5, and
                        ' the BFH upper bound mirrors the BFE lower bound the same way.
                        _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.HiBndZ(k) = -effLooks(_currentStage).Del(1).EffBndLow(k)
                        ' DoubleLoIntoTotal fills BE from the efficacy copy's record and BFE from
                        ' the futility copy's record, at the same stage k.
                        Reporting.PowerBoundaryTools.DoubleLoIntoTotal(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                        Reporting.PowerBoundaryTools.DoubleLoIntoTotal(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(k) = effLooks(_currentStage).Del(1).AlphaNom(k)
                        ' The futility level is the upper-tail probability above the lower bound:
                        ' a bound of 0.5 gives about 0.309, and -0.5 gives about 0.691.
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(effLooks(_currentStage).Del(1).EffBndLow(k))
                    Next
                Next
            Case 6
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim futLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim harmLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim harmFutLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(_lookCount + 1, 2, _looks, futLooks)
                CopyHarmLooks(_lookCount + 1, 2, _looks, harmLooks)
                CopyHarmFutilityLooks(_lookCount + 1, 2, _looks, harmFutLooks)
                ReDim GroupSizes(_looks(0).NumStages)
                For MaxIterations = 0 To _looks(0).NumStages
                    GroupSizes(MaxIterations) = 0
                Next
                ' Both dual tables are solved with the same GroupSizes, so raising a counter in
                ' the loop below always recomputes efficacy and harm together.
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                    For _currentStage = 0 To _lastLook
                        For MaxIterations = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    ' For TestDirection 1, a stage counts as crossing when the
                                    ' efficacy lower bound lies below the negated harm lower
                                    ' bound. Example: -0.6 against a harm bound of 0.4 crosses,
                                    ' since -0.6 < -0.4. A stage where either bound has magnitude
                                    ' _missingValue fails the test and stops the scan.
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And effLooks(_currentStage).Del(1).EffBndLow(MaxIterations) < -harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations) Then
                                        GroupSizes(_currentStage) += 1
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And -effLooks(_currentStage).Del(1).EffBndLow(MaxIterations) > harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations) Then
                                        GroupSizes(_currentStage) += 1
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, GroupSizes, _hostPanel)
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                End If
                ' After restoring the Hold values, Sides is 1 for this design, although four
                ' records are filled.
                For lookIndex = 0 To _lookCount + 1
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 1
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.LoBndZ(k) = -harmLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.HiBndZ(k) = -harmLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, harmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                ' Efficacy is merged with harm into BE, and the two futility
                                ' records are merged into BFE, in each case with the upper-side
                                ' record first.
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                ' Each level uses the tail beyond its own bound: upper tail for
                                ' the upper bounds BE and BFE's mirror, lower tail for the harm
                                ' records. Example: a harm lower bound of -1.96 gives about 0.025.
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -effLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.HiBndZ(k) = harmLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.LoBndZ(k) = harmLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, harmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))
                        End Select
                    Next
                Next
            Case 7
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim futLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 1, _looks, effLooks)
                CopyFutilityLooks(_lookCount + 1, 1, _looks, futLooks)
                ReDim GroupSizes(_looks(0).NumStages)
                For MaxIterations = 0 To _looks(0).NumStages
                    GroupSizes(MaxIterations) = 0
                Next
                ' Designs 7 to 9 use the Stage variant of the dual routine; apart from that, this
                ' branch matches design 4 step for step.
                Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                For lookIndex = 0 To _lookCount + 1
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 1
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -effLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                        End Select
                    Next
                Next
            Case 8
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim futLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(_lookCount + 1, 2, _looks, futLooks)
                ReDim GroupSizes(_looks(0).NumStages)
                For MaxIterations = 0 To _looks(0).NumStages
                    GroupSizes(MaxIterations) = 0
                Next
                ' This uses the same overlap search as design 5, with the Stage variant for the
                ' first pass and for every recomputation.
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                    For _currentStage = 0 To _lastLook
                        For MaxIterations = 1 To _looks(0).NumStages - 1
                            If effLooks(_currentStage).Del(1).EffBndLow(MaxIterations) < 0 Then
                                GroupSizes(_currentStage) += 1
                                Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                End If
                For lookIndex = 0 To _lookCount + 1
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 2
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.HiBndZ(k) = -effLooks(_currentStage).Del(1).EffBndLow(k)
                        Reporting.PowerBoundaryTools.DoubleLoIntoTotal(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                        Reporting.PowerBoundaryTools.DoubleLoIntoTotal(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(k) = effLooks(_currentStage).Del(1).AlphaNom(k)
                        ' Taking the absolute value first gives the same upper-tail level whether
                        ' the stored lower bound is positive or negative; e.g. 0.5 and -0.5 both
                        ' give about 0.309.
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(k)))
                    Next
                Next
            Case 9
                Dim effLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim futLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim harmLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                Dim harmFutLooks(_lookCount + 1) As Reporting.GroupSequentialModule.LookType
                CopyLooks(_lookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(_lookCount + 1, 2, _looks, futLooks)
                CopyHarmLooks(_lookCount + 1, 2, _looks, harmLooks)
                CopyHarmFutilityLooks(_lookCount + 1, 2, _looks, harmFutLooks)
                ReDim GroupSizes(_looks(0).NumStages)
                For MaxIterations = 0 To _looks(0).NumStages
                    GroupSizes(MaxIterations) = 0
                Next
                ' This uses the same crossing search as design 6, with the Stage variant for both
                ' the efficacy and the harm tables.
                If futLooks(0).BFE.KeepOverlapped = 0 Then
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                    For _currentStage = 0 To _lastLook
                        For MaxIterations = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And effLooks(_currentStage).Del(1).EffBndLow(MaxIterations) < -harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations) Then
                                        GroupSizes(_currentStage) += 1
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations)) = _missingValue) And -effLooks(_currentStage).Del(1).EffBndLow(MaxIterations) > harmLooks(_currentStage).Del(1).EffBndLow(MaxIterations) Then
                                        GroupSizes(_currentStage) += 1
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                                        Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, GroupSizes, _hostPanel)
                    Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, GroupSizes, _hostPanel)
                End If
                For lookIndex = 0 To _lookCount + 1
                    _looks(lookIndex) = CType(effLooks(lookIndex).Clone(), Reporting.GroupSequentialModule.LookType)
                    _looks(lookIndex).AlternativeHypo = _looks(lookIndex).AlternativeHypoHold
                    _looks(lookIndex).TestAlpha = _looks(lookIndex).TestAlphaHold
                    _looks(lookIndex).TestBeta = _looks(lookIndex).TestBetaHold
                    _looks(lookIndex).Sides = 1
                Next
                For _currentStage = 0 To _lastLook
                    For k = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = effLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.LoBndZ(k) = -harmLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.HiBndZ(k) = -harmLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, harmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -effLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -effLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.HiBndZ(k) = harmLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.LoBndZ(k) = harmLooks(_currentStage).Del(1).EffBndLow(k)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, futLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                Reporting.PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                Reporting.PowerBoundaryTools.CopyLoSpending(k, harmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                Reporting.PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = 1 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))
                        End Select
                    Next
                Next
        End Select

        ' Power and the final stages are computed from the boundaries now held for looks up to
        ' _lastLook. The spending report is written only when the simulation flag is set and
        ' _displayMode is 0.
        ComputePowerBoundaries()
        SetFinalStages()
        If _simulationFlag <> 0 Then
            If _displayMode = 0 Then
                WriteSpendingReport()
            End If
        End If
        ' The second argument is TestAlpha rounded to an integer by CInt; e.g. 0.05 gives 0.
        BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
        ' Both strings are built after BuildReport from the values then held in _groupSequential.
        ' Each is formatted with one shared pattern between fixed string-table pieces.
        _groupSequential.AlphaStr = Reporting.StringTable.ReadString(37525) & Reporting.ListSamples.FormatNumberValue(_groupSequential.Alpha, Reporting.StringTable.ReadString(293613)) & Reporting.StringTable.ReadString(37224)
        _groupSequential.DecisionStr = Reporting.StringTable.ReadString(939328) & Reporting.ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, Reporting.StringTable.ReadString(293613)) & Reporting.StringTable.ReadString(37224)
        ' The title set at the start is replaced and FirstTopTitle is set to 1. The host panel
        ' then builds its settings report from _outputBuffer.
        _outputBuffer.Ptt.Title = Reporting.StringTable.ReadString(1117394)
        _outputBuffer.FirstTopTitle = 1
        _hostPanel.BuildProcSettingsReport(1, _outputBuffer)
' This is the normal exit, also reached from the error handler. It restores the output view and
' the default cursor.
L2:
        Reporting.AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' Resume L2 clears the error state and continues at the normal exit, so RestoreOutputView still
' runs after a runtime error.
L3:
        Cursor.Current = Cursors.Default
        Reporting.SeriesModule.ShowErrorMessage()
        Resume L2
' This is the exit for validation failures, with the message in MarkerStyle. It resets the cursor
' and falls through to End Sub without calling RestoreOutputView.
L4:
        Cursor.Current = Cursors.Default
        Reporting.SeriesModule.ShowFatalMessage(MarkerStyle)

    End Sub

End Class
End Namespace
