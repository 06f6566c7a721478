' Turns the values of a numbered panel form into a group sequential design for comparing two
' means, runs the stage-by-stage data collection, computes stopping boundaries and builds the
' report. BuildGroupSequentialDesign reads each setting by index from _panelObjects into class
' fields and into _looks(0), the template look, then copies that template to each planned look
' before the boundary routines run. The design number held in GSDesign, from 1 to 9, decides which
' spending functions are built, which PowerBoundaryTools routine computes the bounds and how
' results are mirrored into the BE, BH, BFE and BFH sets. Validation failures put a message in
' DisplayName and jump to L4, runtime errors after the handler is installed go to L3, and both the
' normal path and L3 finish at L2.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    ''' <summary>
    ''' The panel array and form are stored in _panelObjects and _panel first, because every later
    ''' read and the spending-table and report calls use those fields. The steps must run in the
    ''' order shown: settings, delta list, spending functions, information fractions, stage
    ''' collection, cumulative stages, template copy, boundaries, report. Checks that fail set
    ''' DisplayName and jump to L4, so the method gives no result value and works only through
    ''' shared fields and the report.
    ''' </summary>
    Friend Sub BuildGroupSequentialDesign(ByRef Prt As Integer, ByRef Frml() As Reporting2.PanelObjType, ByRef APanel As PanelFrm)

        Dim Mean1L As Double
        Dim Mean2L As Double
        Dim ReportOption As Integer
        ' Last look whose information fraction is checked; it depends on whether every planned
        ' stage has data.
        Dim RMax As Integer
        Dim MaxIterations As Integer
        Dim NumLooks As Integer
        ' Running count of custom deltas written so far; delta number n goes to Del(n + 2) because
        ' slots 1 and 2 hold the design and data deltas.
        Dim DeltaNumber As Integer
        Dim M1Index As Integer
        Dim M2Index As Integer
        Dim DelMinC As String
        Dim DelMaxC As String
        Dim NumDelRows As Integer
        Dim NumMean1 As Integer
        Dim NumMean2 As Integer
        Dim Mean1Values() As Double
        Dim Mean2Values() As Double
        Dim Mean1ListStr As String
        Dim Mean2ListStr As String
        ' Status returned by ReadNormalizedCoefficients; 1, 2 and 3 each select a different
        ' message and abort through L4, and any other value lets the run continue.
        Dim LastVal As Integer
        ' Holds the single factor number as text so it can be passed to InitializeFactors in the
        ' same form as the panel specs.
        Dim MethodSpec As Object
        ' Receives the count of factors parsed from MethodSpec; anything other than exactly 1
        ' aborts the run.
        Dim NumMethods As Integer

        ' Arrays are reference types, so _panelObjects refers to the same array as Frml; V(0) of
        ' entry n is read as setting n throughout the method.
        _panelObjects = Frml
        _panel = APanel
        ' The title ruler is initialised before any report text is produced.
        AutoReportModule.InitRuler(Report.TitleRuler)
        ReDim TextValues02(4)
        ' Number of planned looks. Every per-look array below is sized from it and the
        ' equal-spacing branch divides by it; with 1 look the only fraction set is InfoPropsAct(1)
        ' = 1.
        NumLooks = CInt(_panelObjects(54).V(0))
        ' ReDim without Preserve discards looks from an earlier run. Slots run 0 to NumLooks + 1:
        ' slot 0 is the template filled here, slots 1 to NumStages receive its settings later, and
        ' the boundary copies use all _groupCount + 2 slots.
        ReDim _looks(NumLooks + 1)
        ' Boundary values whose magnitude equals this value are left out of the overlap test in
        ' designs 6 and 9, and such a value ends widening for that stage.
        _missingValue = 10
        ' FactorsPrimary has slots 0 to 5 and is filled from slot 1 by the break loop; ResultGrid
        ' starts as a 2 by 2 grid before MLBreaks receives it, and _sectionLists gets two slots.
        ReDim FactorsPrimary(5)
        ReDim ResultGrid(1, 1)
        ReDim _sectionLists(1)

        'Output formats
        DiffFormatString = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), MaximumSubjects)
        TertiaryLabel = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), MaximumSubjects)
        FileName = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), MaximumSubjects)
        _stdDevFormat = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), MaximumSubjects)
        _nFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), MaximumSubjects)
        _decimalFormatA = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), MaximumSubjects)
        _decimalFormatB = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), MaximumSubjects)
        _accumulatorFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), MaximumSubjects)
        UnitsLabel = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), MaximumSubjects)
        NoteText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), MaximumSubjects)
        CILevelFormatString = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), MaximumSubjects)
        CommentText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), MaximumSubjects)

        ' OutputMode is passed to every BuildSpendingFunction call, decides in design 3 whether
        ' copied upper bounds are negated, and together with the simulation flag decides whether
        ' repeated analyses are dropped.
        OutputMode = CInt(_panelObjects(315).V(0))
        MeanType.RemainLookProps = CInt(_panelObjects(10).V(0))
        ' Panel 41 holds a zero-based choice, so adding 1 gives design numbers 1 to 9; a value
        ' outside that range matches none of the Select Case blocks below, leaving the hypothesis,
        ' spending functions and boundaries unset. Example: a panel value of 5 gives design 6,
        ' which builds all four boundary sets.
        _looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)

        Mean1L = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        Mean2L = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        Sigma = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        ' UpperLimit is a percentage; it is formatted into StudyLabel here and turned into CIAlpha
        ' further down, e.g. 95 gives 1 - 95 / 100 = 0.05.
        UpperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        StudyLabel = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))
        ReportOption = CInt(_panelObjects(146).V(0))

        'Report sections
        _printPrimaryRuler = CInt(_panelObjects(171).V(0))
        _printSecondaryRuler = CInt(_panelObjects(172).V(0))
        _simulationFlag = CInt(_panelObjects(173).V(0))
        _printStageLabels = CInt(_panelObjects(174).V(0))
        _printStageTotals = CInt(_panelObjects(175).V(0))
        _printPlotCounts = CInt(_panelObjects(176).V(0))
        _printRatios = CInt(_panelObjects(177).V(0))
        ' Panels 17, 18 and 19 are the same switches that set DelDesignFlag, DelDataFlag and
        ' DelCustomFlag; when all three are zero, _printBoundaries and _printTimes are not
        ' assigned and keep their values from before this call. The two later identical tests
        ' behave the same way.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _printBoundaries = CInt(_panelObjects(178).V(0))
            _printTimes = CInt(_panelObjects(312).V(0))
        End If
        SimulationCount = CInt(_panelObjects(320).V(0))
        ' Any count below 2, including zero and negatives, falls back to 1000 simulations; a count
        ' of exactly 2 is kept.
        If SimulationCount < 2 Then
            SimulationCount = 1000
        End If
        IntSetting08 = CInt(_panelObjects(321).V(0))
        _topSectionA = CInt(_panelObjects(302).V(0))
        _topSectionB = CInt(_panelObjects(303).V(0))
        _topSectionC = CInt(_panelObjects(304).V(0))
        _topSectionD = CInt(_panelObjects(305).V(0))
        _topSectionE = CInt(_panelObjects(306).V(0))
        _topSectionF = CInt(_panelObjects(307).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _topSectionG = CInt(_panelObjects(313).V(0))
        End If
        _bodySectionA = CInt(_panelObjects(181).V(0))
        _bodySectionB = CInt(_panelObjects(236).V(0))
        _bodySectionC = CInt(_panelObjects(182).V(0))
        _bodySectionD = CInt(_panelObjects(183).V(0))
        _bodySectionE = CInt(_panelObjects(184).V(0))
        _bodySectionF = CInt(_panelObjects(185).V(0))
        IntSetting62 = CInt(_panelObjects(206).V(0))
        _bodySectionG = CInt(_panelObjects(186).V(0))
        _bodySectionH = CInt(_panelObjects(187).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _bodySectionI = CInt(_panelObjects(188).V(0))
            _bodySectionJ = CInt(_panelObjects(314).V(0))
        End If
        IntSetting26 = CInt(_panelObjects(127).V(0))
        IntSetting24 = CInt(_panelObjects(128).V(0))
        IntSetting35 = CInt(_panelObjects(155).V(0))
        IntSetting36 = CInt(_panelObjects(156).V(0))

        ' Designs fall into three groups: 1, 4 and 7 take the hypothesis from panel 64 with
        ' IntSetting16 1; 2, 5 and 8 fix AlternativeHypo at 0 with IntSetting16 2; 3, 6 and 9 take
        ' it from panel 65 with IntSetting16 2. Panel values are zero-based, so a panel value of 0
        ' gives AlternativeHypo 1.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                IntSetting16 = 1
            Case 2
                _looks(0).AlternativeHypo = 0
                IntSetting16 = 2
            Case 3
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                IntSetting16 = 2
            Case 4
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                IntSetting16 = 1
            Case 5
                _looks(0).AlternativeHypo = 0
                IntSetting16 = 2
            Case 6
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                IntSetting16 = 2
            Case 7
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                IntSetting16 = 1
            Case 8
                _looks(0).AlternativeHypo = 0
                IntSetting16 = 2
            Case 9
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                IntSetting16 = 2
        End Select

        ' The hold copy survives the boundary step, where each look is replaced by a clone of a
        ' working copy and AlternativeHypo is restored from this field.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

        ' AlternativeHypo 0 gives two sides, 1 or 2 give one side, each with its own label text;
        ' any other value leaves Sides and AltHypoStr as they were.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = StringTable.ReadString(1126355)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1134247)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1134294)
        End Select
        ' Runs after the mapping above, so designs 3, 6 and 9 end with their own label whatever
        ' the hypothesis choice was.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1126355)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1126484)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1126484)
        End Select

        ' These integer options are copied straight from their panel entries without range checks.
        IntSetting27 = CInt(_panelObjects(129).V(0))
        IntSetting31 = CInt(_panelObjects(137).V(0))
        IntSetting37 = CInt(_panelObjects(130).V(0))
        IntSetting32 = CInt(_panelObjects(138).V(0))
        IntSetting38 = CInt(_panelObjects(139).V(0))
        IntSetting29 = CInt(_panelObjects(132).V(0))
        IntSetting21 = CInt(_panelObjects(131).V(0))

        With _looks(0)
            ' Example: design means 10 and 7 give DeltaDesign 3; DeltaData starts equal to it, and
            ' both are stored as Del(1) and Del(2).
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign
            NumDelRows = 0
            NumMean1 = 0
            NumMean2 = 0
            ' Default two-element arrays; ResolveValueSpec supplies the parsed values and counts,
            ' and the loops read values from index 1, so index 0 is never used as a mean.
            Mean1Values = New Double() {0, 0}
            Mean2Values = New Double() {0, 0}
            DelMinC = ""
            DelMaxC = ""
            Mean1ListStr = CStr(_panelObjects(20).V(0))
            Mean2ListStr = CStr(_panelObjects(21).V(0))
            ' Both lists are parsed with the same string-table argument and the full Double range
            ' as limits; NumMean1 and NumMean2 come back as the number of values found.
            SeriesModule.ResolveValueSpec(Mean1ListStr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumMean1, Mean1Values, DelMinC)
            SeriesModule.ResolveValueSpec(Mean2ListStr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumMean2, Mean2Values, DelMaxC)
            .iDelRptId = 1

            'Count number of Deltas that are specified
            NumDelRows = NumMean1 * NumMean2

            ' Custom deltas are stored only when panel 19 is nonzero; otherwise the count just
            ' made is ignored and only the design and data slots exist. Example: 6 pairs give
            ' NumDels 8 and Del indices 0 to 8, with slot 0 unused.
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + NumDelRows
            Else
                .NumDels = 2
            End If
            ' ReDim without Preserve clears any earlier entries before slots 1 and 2 are filled;
            ' both start with the design means and the design delta.
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design

            If _panelObjects(19).V(0) <> 0 Then
                DeltaNumber = 0 'One delta is entered per pass through the inner loop
                ' The first-mean index is the outer loop, so deltas are stored in row order: with
                ' first means 10 and 12 and second means 7 and 8, slots 3 to 6 hold 3, 2, 5 and 4.
                For M1Index = 1 To NumMean1
                    For M2Index = 1 To NumMean2
                        DeltaNumber = DeltaNumber + 1
                        .Del(DeltaNumber + 2).Delta = Mean1Values(M1Index) - Mean2Values(M2Index)
                        .Del(DeltaNumber + 2).M1 = Mean1Values(M1Index)
                        .Del(DeltaNumber + 2).M2 = Mean2Values(M2Index)
                    Next M2Index
                Next M1Index
            End If

            ' Flags are only ever set to 1 here; since _looks was freshly recreated, an unset flag
            ' keeps its default value.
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
        ' The working Delta starts from the design difference computed above, e.g. 3 in the
        ' earlier example.
        _looks(0).Delta = _looks(0).DeltaDesign

        IntSetting22 = CInt(_panelObjects(43).V(0))
        IntSetting28 = CInt(_panelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(_labelSetId, IntSetting69)
        IntSetting33 = CInt(_panelObjects(77).V(0))
        IntSetting23 = CInt(_panelObjects(78).V(0))
        IntSetting30 = CInt(_panelObjects(75).V(0))
        IntSetting34 = CInt(_panelObjects(103).V(0))
        InputKind = CType(_panelObjects(122).V(0), Enums._InputType)
        ' Absolute value turns a negative entry into a positive limit, and CInt rounds to the
        ' nearest integer with halves going to the even neighbour, so 2.5 becomes 2.
        MaxIterations = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        ' Threshold reads panel 69, the same entry that supplied Mean1Design.
        Threshold = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
        ' After these lines MaximumSubjects is 2; the format patterns built at the start of the
        ' method used the value it held before.
        MaximumSubjects = 0
        If MaximumSubjects = 1 Then
            MaximumSubjects = 0
        Else
            MaximumSubjects = 2
        End If
        ' Converts the percentage into a tail fraction, e.g. 95 becomes 0.05; StudyLabel is then
        ' formatted again from the same inputs.
        _looks(0).CIAlpha = 1 - UpperLimit / 100
        StudyLabel = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))

        ' The template's stage count is the planned number of looks; NumStagesData, read after the
        ' cumulative stage step, is compared with it.
        _looks(0).NumStages = NumLooks
        ' Each call builds one boundary set's spending function, chosen by the third argument: 0
        ' writes BE, 1 writes BH, 2 writes BFE and 3 writes BFH, each from its own panel entries.
        ' Designs 1 and 2 build only BE, design 3 adds BH, designs 4, 5, 7 and 8 add BFE, and
        ' designs 6 and 9 build all four. DisplayName is checked right after for a message.
        Select Case _looks(0).GSDesign
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, IntSetting16, DisplayName)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, IntSetting16, DisplayName)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, IntSetting16, DisplayName)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, IntSetting16, DisplayName)
            Case 7
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, IntSetting16, DisplayName)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, IntSetting16, DisplayName)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, IntSetting16, DisplayName)
                PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, IntSetting16, DisplayName)
        End Select
        ' Any text left in DisplayName by the spending-function calls ends the run at L4; at this
        ' point the error handler is not yet installed and the wait cursor not yet shown.
        If DisplayName > "" Then GoTo L4

        ' The BE function ID and parameter are set again from panels 85 to 87 after the calls
        ' above: ID 0 takes its parameter from panel 86, ID 6 from panel 87, and every other ID
        ' gets parameter 0.
        _looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select
        ' IDs 0 and 6 put the parameter into the name with ToString, which uses the current
        ' culture's number format; ID 7 and any ID not listed leave the name unchanged.
        Select Case _looks(0).BE.FuncID
            Case 3 : _looks(0).BE.Name = StringTable.ReadString(1116142)
            Case 4 : _looks(0).BE.Name = StringTable.ReadString(1116167)
            Case 5 : _looks(0).BE.Name = StringTable.ReadString(1116202)
            Case 6 : _looks(0).BE.Name = StringTable.ReadString(1116233) & _looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
            Case 0 : _looks(0).BE.Name = StringTable.ReadString(1116260) & _looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
            Case 1 : _looks(0).BE.Name = StringTable.ReadString(1116307)
            Case 2 : _looks(0).BE.Name = StringTable.ReadString(1116352)
            Case 7
        End Select

        ' From here on a runtime error jumps to L3, which shows a message and resumes at L2 so the
        ' output view is restored; errors raised earlier in the method reach the caller instead.
        On Error GoTo L3
        ' The wait cursor stays on until L2, L3 or L4 resets it.
        Cursor.Current = Cursors.WaitCursor

        ' The update error code is cleared before the timer design and report steps run.
        GlobalSettings.UpdateErrorCode = 0

        ' With integer operands Or is bitwise, so the test passes when any of the three switches
        ' is nonzero, e.g. 0 Or 2 Or 0 gives 2. The timer design then uses the probability from
        ' panel 39 and a message it leaves in DisplayName aborts at L4.
        If _printTimes Or _topSectionG Or _bodySectionJ Then
            Probability = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            TextBuilder.Timer_Design(Probability, IsEnabled, DisplayName)
            If DisplayName <> "" Then GoTo L4
        End If

        ' Output tables are cleared and 96 label slots allocated before any report content is
        ' produced.
        ResetOutputTables()
        ReDim _labelTexts(95)
        ' Both paths are trimmed; they go to MLBreaks for every stage and are then written into
        ' ResultGrid.
        InputFilePath = Trim(CStr(_panelObjects(7).V(0)))
        OutputFilePath = Trim(CStr(_panelObjects(8).V(0)))
        ' Message 65 of GlobalSettings.UpdateMessages is appended to the notes box before the
        ' document state is reset.
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(Report)
        ' The title set here is replaced after the report is built.
        Report.Ptt.Title = StringTable.ReadString(1134341)

        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' Panels 70 and 71 are the same entries handed to the spending functions; their values
        ' become TestAlpha and TestBeta, with copies in the Hold fields so they can be restored
        ' after each look is replaced during the boundary step.
        _accumulator = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        Power = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        _looks(0).TestAlpha = _accumulator
        _looks(0).TestAlphaHold = _accumulator
        _looks(0).TestBeta = Power
        _looks(0).TestBetaHold = Power
        ' Per-look arrays run from 0 to NumLooks; slot 0 gets the entered values, and the sample
        ' sizes are also copied to slot NumLooks.
        ReDim _looks(0).Sig1K(NumLooks)
        ReDim _looks(0).Sig2K(NumLooks)
        ReDim _looks(0).Sig1Stg(NumLooks)
        ReDim _looks(0).Sig2Stg(NumLooks)
        ReDim _looks(0).Sig1KIn(NumLooks)
        ReDim _looks(0).Sig2KIn(NumLooks)
        ReDim _looks(0).Sig1StgIn(NumLooks)
        ReDim _looks(0).Sig2StgIn(NumLooks)
        ReDim _looks(0).N1(NumLooks)
        ReDim _looks(0).N2(NumLooks)
        ReDim _looks(0).N1In(NumLooks)
        ReDim _looks(0).N2In(NumLooks)
        ' Abs makes a negative entry count as its positive size, e.g. -50 becomes 50.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
        _looks(0).N1(NumLooks) = _looks(0).N1(0)
        _looks(0).N2(NumLooks) = _looks(0).N2(0)
        ' MeanType.AllocateArrays is called before Sigma1(0) and Sigma2(0) are written.
        MeanType.AllocateArrays()
        ' Panels 114 and 115 are read twice: into the template's Sig1K(0) and Sig2K(0), and into
        ' MeanType's Sigma1(0) and Sigma2(0), which are the values passed to CollectTwoMeansStage.
        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
        MeanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        MeanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
        ' InfoVal and InfoPropsAct are recreated with NumLooks + 1 zero entries.
        ReDim _looks(0).InfoVal(NumLooks)
        ReDim _looks(0).InfoPropsAct(NumLooks)

        ' Panel 6 chooses how information fractions are set; any value other than 0 or 1 leaves
        ' them all at zero.
        Select Case _panelObjects(6).V(0)
            Case 0 'Info is equal length intervals scaled 0 to 1
                ' Example: 4 looks give 0.25, 0.5 and 0.75, and the last look is set to exactly 1
                ' separately so division rounding cannot leave it short.
                For Look As Integer = 1 To NumLooks - 1
                    _looks(0).InfoPropsAct(Look) = Look / NumLooks
                Next Look
                _looks(0).InfoPropsAct(NumLooks) = 1
            Case 1 'User specified list
                LastVal = 0
                ' The list from panel 5 is parsed into InfoPropsAct for NumLooks looks; LastVal is
                ' reset to 0 first so only a code set by the call can abort.
                SeriesModule.ReadNormalizedCoefficients(NumLooks, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, LastVal)
                If LastVal = 1 Then
                    DisplayName = StringTable.ReadString(1116454)
                    GoTo L4
                ElseIf LastVal = 2 Then
                    DisplayName = StringTable.ReadString(1116555)
                    GoTo L4
                ElseIf LastVal = 3 Then
                    DisplayName = StringTable.ReadString(1116636)
                    GoTo L4
                End If
        End Select

        ' The whole factor setup, break computation and collection repeat for each planned stage,
        ' with IntSetting01 carrying the stage number into CollectTwoMeansStage.
        For IntSetting01 = 1 To _looks(0).NumStages
            ' At least one row is assumed even when no non-empty rows are found.
            IntSetting13 = ProcDataHelpers.GetNonEmptyRowCount()
            If IntSetting13 < 1 Then
                IntSetting13 = 1
            End If
            ' The factor list from panel 63 gives IntSetting15 factors in FactorsQuaternary; a
            ' count of zero or less aborts below.
            ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, IntSetting15, FactorsQuaternary)
            ' The single variable from panel 121 is turned back into a text spec so
            ' InitializeFactors can fill FactorsTertiary; NumMethods is set to 1 before the call.
            FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            MethodSpec = FactorVarNo.ToString()
            NumMethods = 1
            ProcDataHelpers.InitializeFactors(MethodSpec, 0, 0, NumMethods, FactorsTertiary)
            ' More or fewer than one parsed factor stops the run with its own message.
            If NumMethods <> 1 Then
                DisplayName = StringTable.ReadString(1116741)
                GoTo L4
            End If
            If IntSetting15 <= 0 Then
                DisplayName = StringTable.ReadString(1116824)
                GoTo L4
            End If
            ' Panel 126 gives IntSetting11 factors in FactorsSecondary, and the number of break
            ' slots is then taken from CountCombinations with 5 and that count.
            ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, IntSetting11, FactorsSecondary)
            _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, IntSetting11)
            For IntSetting67 = 1 To _breakParms.MaxBreaks
                ' Each break slot's variable number is formatted as text and parsed back with mode
                ' 0 into FactorsPrimary.
                FactorsPrimary(IntSetting67).Varin = SpecParser.ParseSingleIndex(0, FactorsSecondary(IntSetting67).Var.VarNo.ToString())
            Next
            ' MLBreaks receives the trimmed paths, the break parameters and FactorsPrimary;
            ' _breakParms.NumBreaks, which bounds the loop below, is read after this call.
            CellClassifier.MLBreaks(InputFilePath, OutputFilePath, _breakParms, FactorsPrimary, ResultGrid, False, False, 0)
            ' Row 1 of ResultGrid is overwritten with the two paths after MLBreaks returns,
            ' replacing whatever it held there.
            ResultGrid(1, 1) = InputFilePath
            ResultGrid(1, 2) = OutputFilePath
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ' A cancel check runs once per stage, before that stage's collection calls.
            ChartHelpers.PollForCancel()
            ' One call per factor and per pair of breaks with ColumnCount below PageIndex.
            ' Example: 3 breaks give the pairs (1,2), (1,3) and (2,3), so 2 factors mean 6 calls
            ' for the stage; fewer than 2 breaks produce no calls.
            For IntSetting67 = 1 To IntSetting15
                For ColumnCount = 1 To _breakParms.NumBreaks
                    For PageIndex = ColumnCount + 1 To _breakParms.NumBreaks
                        CollectTwoMeansStage(_looks, IntSetting01, IntSetting13, FactorsTertiary(1).Var.VarNo, FactorsQuaternary(IntSetting67).Var.VarNo, ColumnCount, PageIndex, _breakParms, FactorsPrimary, ResultGrid, MeanType.Sigma1(0), MeanType.Sigma2(0), MeanType.tType)
                    Next
                Next
            Next
        Next

        ' _groupCount sizes the working copies below at _groupCount + 2 slots, matching the _looks
        ' array.
        _groupCount = _looks(0).NumStages
        ' ComputeCumulativeStages works on the whole _looks array with MeanType; NumStagesData
        ' read from the template afterwards bounds every later stage loop through IntSetting05.
        ComputeCumulativeStages(_looks, MeanType)
        _lastIndex = _looks(0).NumStagesData
        IntSetting05 = _lastIndex
        ComputeStages()

        ' When all planned stages have data the last look may reach fraction 1, so it is left out
        ' of the check. Example: 4 planned and 4 with data checks looks 1 to 3; 4 planned and 2
        ' with data checks looks 1 and 2.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            RMax = _looks(0).NumStagesData - 1
        Else
            RMax = _looks(0).NumStagesData
        End If
        For CL As Integer = 1 To RMax
            ' Reads look CL's own InfoPropsAct as left by the stage computations, because
            ' CopyLookSettings runs only after this check; an interim fraction of 1 or more aborts
            ' with a message naming the look and the planned count.
            If _looks(CL).InfoPropsAct(CL) >= 1 Then
                DisplayName = StringTable.ReadString(1116899) & CL.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo L4
            End If
        Next CL

        For Look As Integer = 1 To _looks(0).NumStages
            ' Template settings are copied into looks 1 to NumStages; slot NumStages + 1 is not
            ' part of this copy.
            CopyLookSettings(_looks(0), _looks(Look))
        Next Look

        ' For each analysed stage 0 to IntSetting05, the NominalLevel and LoBndZ arrays of all
        ' four boundary sets are recreated with that look's stage count, clearing earlier values.
        For _currentStage = 0 To IntSetting05
            ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
        Next

        ' Each design computes bounds on working copies and then writes them back into _looks. The
        ' factor passed to the copy routines is 1.0 for designs 1, 2, 4 and 7 and 2.0 for designs
        ' 3, 5, 6, 8 and 9.
        Select Case _looks(0).GSDesign
            Case 1
                ' Design 1 runs the repeated spending tables on a copy, copies the result back
                ' with the same factor, then takes the BE bounds and nominal levels straight from
                ' Del(1) for looks 1 to NumStages.
                Dim LookData(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLookArray(_groupCount + 1, 1.0, _looks, LookData)
                PowerBoundaryTools.ApplySpendingTablesRepeat(LookData, _panel)
                CopyLookArray(_groupCount + 1, 1.0, LookData, _looks)
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(K) = _looks(_currentStage).Del(1).EffBndLow(K)
                        _looks(_currentStage).BE.HiBndZ(K) = _looks(_currentStage).Del(1).EffBndUp(K)
                        _looks(_currentStage).BE.NominalLevel(K) = _looks(_currentStage).Del(1).AlphaNom(K)
                    Next K
                Next

            Case 2
                ' Design 2 also fills index 0, gives BE and BH the same lower bound, and halves
                ' the nominal level, e.g. 0.05 becomes 0.025, before DoubleLoIntoTotal updates BE
                ' in place.
                Dim LookData(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLookArray(_groupCount + 1, 1.0, _looks, LookData)
                PowerBoundaryTools.ApplySpendingTablesRepeat(LookData, _panel)
                CopyLookArray(_groupCount + 1, 1.0, LookData, _looks)
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 0 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(K) = _looks(_currentStage).Del(1).EffBndLow(K)
                        _looks(_currentStage).BH.LoBndZ(K) = _looks(_currentStage).Del(1).EffBndLow(K)
                        _looks(_currentStage).BE.HiBndZ(K) = _looks(_currentStage).Del(1).EffBndUp(K)
                        _looks(_currentStage).BE.NominalLevel(K) = _looks(_currentStage).Del(1).AlphaNom(K) / 2.0
                        PowerBoundaryTools.DoubleLoIntoTotal(K, _looks(_currentStage).BE, _looks(_currentStage).BE)
                    Next K
                Next

            Case 3
                ' Design 3 runs BE and BH on separate copies made with factor 2.0, so the two sets
                ' are computed independently.
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BHCopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2.0, _looks, BECopy)
                CopyHarmLooks(_groupCount + 1, 2.0, _looks, BHCopy)
                PowerBoundaryTools.ApplySpendingTablesRepeat(BECopy, _panel)
                PowerBoundaryTools.ApplySpendingTablesRepeat(BHCopy, _panel)
                For K As Integer = 0 To _groupCount + 1
                    ' Each look is replaced by a clone of the BE copy; AlternativeHypo, TestAlpha
                    ' and TestBeta are then restored from their Hold fields, and Sides is forced
                    ' to 2 for this design.
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 2
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        ' TestDirection 1 keeps BE's upper bound and puts BH's bound below; 0 does
                        ' the reverse. With OutputMode 0 the copied upper bound is negated, e.g.
                        ' 2.24 becomes -2.24; other modes keep the sign. Any other direction sets
                        ' only the nominal levels.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                                If OutputMode = 0 Then
                                    _looks(_currentStage).BH.LoBndZ(K) = -BHCopy(_currentStage).Del(1).EffBndUp(K)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(K) = BHCopy(_currentStage).Del(1).EffBndUp(K)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(K, BHCopy(_currentStage).BE, _looks(_currentStage).BH)
                                ' CombineSpendingBounds merges the two sets into BE; the argument
                                ' order follows the direction, with the set holding the upper
                                ' bound passed first.
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                            Case 0
                                If OutputMode = 0 Then
                                    _looks(_currentStage).BE.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                                End If
                                _looks(_currentStage).BH.HiBndZ(K) = BHCopy(_currentStage).Del(1).EffBndUp(K)
                                PowerBoundaryTools.CopyLoSpending(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(K, BHCopy(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        End Select
                        _looks(_currentStage).BE.NominalLevel(K) = BECopy(_currentStage).Del(1).AlphaNom(K)
                        _looks(_currentStage).BH.NominalLevel(K) = BHCopy(_currentStage).Del(1).AlphaNom(K)
                    Next K
                Next

            Case 4
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFECopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 1.0, _looks, BECopy)
                CopyFutilityLooks(_groupCount + 1, 1.0, _looks, BFECopy)
                ' ColumnWidths gets one zero entry per index 0 to NumStages before the dual
                ' spending tables use it; in designs 4 and 7 it stays zero.
                ReDim ColumnWidths(_looks(0).NumStages)
                For Precision = 0 To _looks(0).NumStages
                    ColumnWidths(Precision) = 0
                Next
                ' One call receives both copies, and the BFE lower bound written below comes from
                ' BECopy's EffBndLow rather than from BFECopy.
                PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                For K As Integer = 0 To _groupCount + 1
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 1
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.AssignHiFromLo(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                ' For TestDirection 1 both nominal levels are upper-tail
                                ' probabilities, e.g. 1 - NormalCdf(1.96) is about 0.025; for
                                ' TestDirection 0 the bounds are negated and NormalCdf is used
                                ' directly.
                                _looks(_currentStage).BE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(K))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.HiBndZ(K) = -BECopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.CopyLoSpending(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(K))
                        End Select
                    Next K
                Next

            Case 5
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFECopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2.0, _looks, BECopy)
                CopyFutilityLooks(_groupCount + 1, 2.0, _looks, BFECopy)
                ReDim ColumnWidths(_looks(0).NumStages)
                For Precision = 0 To _looks(0).NumStages
                    ColumnWidths(Precision) = 0
                Next
                ' When KeepOverlapped is 0, the tables are rerun with a wider ColumnWidths entry
                ' for a stage while its interim lower bound stays negative. Example: if stage 0's
                ' look 1 lower bound is -0.3, ColumnWidths(0) becomes 1 and the tables are
                ' recomputed, then look 2 is tested on the new values; the first non-negative
                ' bound ends that stage's loop. Looks 1 to NumStages - 1 are tested.
                If BFECopy(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                    For _currentStage = 0 To IntSetting05
                        For Precision = 1 To _looks(0).NumStages - 1
                            If BECopy(_currentStage).Del(1).EffBndLow(Precision) < 0 Then
                                ColumnWidths(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    ' With KeepOverlapped nonzero the tables run once with every width at zero.
                    PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                End If
                For K As Integer = 0 To _groupCount + 1
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 2
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        ' Design 5 fills BH and BFH by mirroring BE's bounds, e.g. upper 2.8 and
                        ' lower 0.4 give a BH lower bound of -2.8 and a BFH upper bound of -0.4,
                        ' so no separate BH copies are built.
                        _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                        _looks(_currentStage).BFE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndLow(K)
                        _looks(_currentStage).BH.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                        _looks(_currentStage).BFH.HiBndZ(K) = -BECopy(_currentStage).Del(1).EffBndLow(K)
                        PowerBoundaryTools.DoubleLoIntoTotal(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(K) = BECopy(_currentStage).Del(1).AlphaNom(K)
                        ' BFE's nominal level is the upper-tail probability of the lower bound,
                        ' e.g. 0.4 gives 1 - 0.655 = 0.345.
                        _looks(_currentStage).BFE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(BECopy(_currentStage).Del(1).EffBndLow(K))
                    Next K
                Next

            Case 6
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BHCopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFHCopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2.0, _looks, BECopy)
                CopyFutilityLooks(_groupCount + 1, 2.0, _looks, BFECopy)
                CopyHarmLooks(_groupCount + 1, 2.0, _looks, BHCopy)
                CopyHarmFutilityLooks(_groupCount + 1, 2.0, _looks, BFHCopy)
                ReDim ColumnWidths(_looks(0).NumStages)
                For Precision = 0 To _looks(0).NumStages
                    ColumnWidths(Precision) = 0
                Next
                ' Designs 6 and 9 widen while the two lower bounds cross: for TestDirection 1,
                ' while BE's lower bound is below the negated BH lower bound. Example: -0.8 and
                ' 0.5 cross since -0.8 < -0.5, so the width grows; -0.2 and 0.5 do not, and that
                ' stage's loop ends. A bound of magnitude _missingValue also ends the loop.
                If BFECopy(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                    For _currentStage = 0 To IntSetting05
                        For Precision = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    ' VB And evaluates all three comparisons without
                                    ' short-circuiting.
                                    If Math.Abs(BECopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Math.Abs(BHCopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And BECopy(_currentStage).Del(1).EffBndLow(Precision) < -BHCopy(_currentStage).Del(1).EffBndLow(Precision) Then
                                        ColumnWidths(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    ' For TestDirection 0 the test is mirrored: the negated BE
                                    ' lower bound must exceed BH's lower bound. Any other
                                    ' direction neither widens nor ends the loop, so the next look
                                    ' is tested.
                                    If Math.Abs(BECopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Math.Abs(BHCopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And -BECopy(_currentStage).Del(1).EffBndLow(Precision) > BHCopy(_currentStage).Del(1).EffBndLow(Precision) Then
                                        ColumnWidths(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, BECopy, BFECopy, ColumnWidths, _panel)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                End If
                For K As Integer = 0 To _groupCount + 1
                    ' After this replacement Sides is 1 in designs 4, 6, 7 and 9 and 2 in designs
                    ' 3, 5 and 8, whatever the hypothesis mapping set earlier.
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 1
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        ' Direction 1 takes BE and BFE straight and mirrors BH and BFH with
                        ' negation; direction 0 negates BE and BFE and takes BH and BFH straight.
                        ' Each pair is then combined, and nominal levels use 1 - NormalCdf for BE
                        ' and BFE and NormalCdf for BH and BFH under direction 1, the reverse
                        ' under direction 0.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndLow(K)
                                _looks(_currentStage).BH.LoBndZ(K) = -BHCopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFH.HiBndZ(K) = -BHCopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.AssignHiFromLo(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(K, BHCopy(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(K, BFHCopy(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(K))
                                _looks(_currentStage).BH.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(K))
                                _looks(_currentStage).BFH.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(K))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.HiBndZ(K) = -BECopy(_currentStage).Del(1).EffBndLow(K)
                                _looks(_currentStage).BH.HiBndZ(K) = BHCopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFH.LoBndZ(K) = BHCopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.CopyLoSpending(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(K, BHCopy(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(K, BFHCopy(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(K))
                                _looks(_currentStage).BH.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(K))
                                _looks(_currentStage).BFH.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(K))
                        End Select
                    Next K
                Next

            Case 7
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFECopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 1.0, _looks, BECopy)
                CopyFutilityLooks(_groupCount + 1, 1.0, _looks, BFECopy)
                ReDim ColumnWidths(_looks(0).NumStages)
                For Precision = 0 To _looks(0).NumStages
                    ColumnWidths(Precision) = 0
                Next
                ' Design 7 matches design 4 except that the bounds come from
                ' ApplyDualSpendingTablesStage.
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                For K As Integer = 0 To _groupCount + 1
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 1
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.AssignHiFromLo(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(K))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.HiBndZ(K) = -BECopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.CopyLoSpending(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(K))
                        End Select
                    Next K
                Next

            Case 8
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFECopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2.0, _looks, BECopy)
                CopyFutilityLooks(_groupCount + 1, 2.0, _looks, BFECopy)
                ReDim ColumnWidths(_looks(0).NumStages)
                For Precision = 0 To _looks(0).NumStages
                    ColumnWidths(Precision) = 0
                Next
                If BFECopy(0).BFE.KeepOverlapped = 0 Then
                    ' Design 8 repeats design 5's widening loop with the stage variant of the
                    ' spending tables.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                    For _currentStage = 0 To IntSetting05
                        For Precision = 1 To _looks(0).NumStages - 1
                            If BECopy(_currentStage).Del(1).EffBndLow(Precision) < 0 Then
                                ColumnWidths(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                End If
                For K As Integer = 0 To _groupCount + 1
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 2
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                        _looks(_currentStage).BFE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndLow(K)
                        _looks(_currentStage).BH.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                        _looks(_currentStage).BFH.HiBndZ(K) = -BECopy(_currentStage).Del(1).EffBndLow(K)
                        PowerBoundaryTools.DoubleLoIntoTotal(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(K) = BECopy(_currentStage).Del(1).AlphaNom(K)
                        ' Unlike design 5, the absolute value of the lower bound is used, so -0.4
                        ' and 0.4 both give about 0.345.
                        _looks(_currentStage).BFE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(Math.Abs(BECopy(_currentStage).Del(1).EffBndLow(K)))
                    Next K
                Next

            Case 9
                Dim BECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFECopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BHCopy(_groupCount + 1) As GroupSequentialModule.LookType
                Dim BFHCopy(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2.0, _looks, BECopy)
                CopyFutilityLooks(_groupCount + 1, 2.0, _looks, BFECopy)
                CopyHarmLooks(_groupCount + 1, 2.0, _looks, BHCopy)
                CopyHarmFutilityLooks(_groupCount + 1, 2.0, _looks, BFHCopy)
                ReDim ColumnWidths(_looks(0).NumStages)
                For Precision = 0 To _looks(0).NumStages
                    ColumnWidths(Precision) = 0
                Next
                If BFECopy(0).BFE.KeepOverlapped = 0 Then
                    ' Design 9 repeats design 6 with the stage variant; mode argument 1 goes with
                    ' the BE pair and 2 with the BH pair.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                    For _currentStage = 0 To IntSetting05
                        For Precision = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Math.Abs(BECopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Math.Abs(BHCopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And BECopy(_currentStage).Del(1).EffBndLow(Precision) < -BHCopy(_currentStage).Del(1).EffBndLow(Precision) Then
                                        ColumnWidths(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Math.Abs(BECopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Math.Abs(BHCopy(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And -BECopy(_currentStage).Del(1).EffBndLow(Precision) > BHCopy(_currentStage).Del(1).EffBndLow(Precision) Then
                                        ColumnWidths(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, BECopy, BFECopy, ColumnWidths, _panel)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, BHCopy, BFHCopy, ColumnWidths, _panel)
                End If
                For K As Integer = 0 To _groupCount + 1
                    _looks(K) = CType(BECopy(K).Clone(), GroupSequentialModule.LookType)
                    _looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
                    _looks(K).TestAlpha = _looks(K).TestAlphaHold
                    _looks(K).TestBeta = _looks(K).TestBetaHold
                    _looks(K).Sides = 1
                Next K
                For _currentStage = 0 To IntSetting05
                    For K As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(K) = BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.LoBndZ(K) = BECopy(_currentStage).Del(1).EffBndLow(K)
                                _looks(_currentStage).BH.LoBndZ(K) = -BHCopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFH.HiBndZ(K) = -BHCopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.AssignHiFromLo(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(K, BHCopy(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(K, BFHCopy(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(K))
                                _looks(_currentStage).BH.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(K))
                                _looks(_currentStage).BFH.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(K))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(K) = -BECopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFE.HiBndZ(K) = -BECopy(_currentStage).Del(1).EffBndLow(K)
                                _looks(_currentStage).BH.HiBndZ(K) = BHCopy(_currentStage).Del(1).EffBndUp(K)
                                _looks(_currentStage).BFH.LoBndZ(K) = BHCopy(_currentStage).Del(1).EffBndLow(K)
                                PowerBoundaryTools.CopyLoSpending(K, BECopy(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(K, BFECopy(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(K, BHCopy(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(K, BFHCopy(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(K, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(K))
                                _looks(_currentStage).BFE.NominalLevel(K) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(K))
                                _looks(_currentStage).BH.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(K))
                                _looks(_currentStage).BFH.NominalLevel(K) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(K))
                        End Select
                    Next K
                Next

        End Select

        ' Boundary post-processing runs once, after whichever design branch ran and before
        ' SetFinalStages.
        FixBoundaryFlip()

        SetFinalStages()

        ' Repeated analyses are dropped only when the simulation flag is set and OutputMode is
        ' 0.
        If _simulationFlag <> 0 Then
            If OutputMode = 0 Then
                DropRepeatAnalysesForLine()
            End If
        End If

        ' The second argument is TestAlpha rounded by CInt, so a fraction such as 0.05 gives 0.
        BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

        'Print Section for Documentation
        _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        ' The title set before the run is replaced now that the report body is built, and
        ' FirstTopTitle is set to 1.
        Report.Ptt.Title = StringTable.ReadString(1117394)
        Report.FirstTopTitle = 1

        ' The settings report is appended last, then execution falls through to L2.
        _panel.BuildProcSettingsReport(1, Report)
' Shared exit for success and for the error handler: the output view is restored and the cursor
' reset.
L2:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' Runtime errors raised after the handler was installed land here; Resume L2 clears the error
' state and continues at L2.
L3:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L2
' Validation failures land here with the reason in DisplayName; unlike L2, this path does not call
' RestoreOutputView.
L4:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(DisplayName)
    End Sub

End Class
End Namespace
