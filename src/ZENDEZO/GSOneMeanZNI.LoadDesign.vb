' Loads a group sequential design for mean data from the panel value array, derives its looks and
' spending boundaries, and produces the report. LoadDesign keeps the panel array and form in
' fields, reads display flags, number patterns and design settings, and fills Looks(0) with
' hypotheses, deltas, sample sizes and information proportions. It then collects stage data
' through CollectOneMeanStage, computes cumulative stages and look information, and copies look 0
' settings into the other looks. The boundary routine chosen by GSDesign runs on working copies,
' and the results are written back into Looks before powers and the report are built. A message in
' Description sends control to Donecalc, and a run-time error after On Error goes to C_Error and
' then Finish.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

    ''' <summary>
    ''' Runs the whole load, compute and report sequence in one pass. There are two exits: the
    ''' normal path ends at Finish, while every validation failure, seed message or
    ''' spending-function message ends at Donecalc, which reports Description as a fatal message.
    ''' </summary>
    Friend Sub LoadDesign(ByRef iExample As Integer, _
                          ByRef DataTable() As Reporting2.PanelObjType, _
                          ByRef CurrentDoc As PanelFrm)

        ' Both arguments are kept in fields so that the helpers called below, such as TitleOutput
        ' and BuildReport, reach the same panel array and form. Arrays are reference types, so the
        ' field shares the caller's array and does not copy it.
        _panelObjects = DataTable
        _panelFrm = CurrentDoc
        ' The title ruler is set up before TitleOutput or BuildProcSettingsReport write any report
        ' text.
        AutoReportModule.InitRuler(ReportSink.TitleRuler)

        ' Each ReDim here replaces any array left from an earlier load with a new, zeroed one.
        ReDim Headers(4)
        ' CInt rounds to the nearest integer, and halves go to the even neighbour, so a stored 3.5
        ' gives 4 and a stored 2.5 gives 2.
        Dim Nstages As Integer = CInt(_panelObjects(54).V(0))
        ' Looks gets indices 0 to Nstages + 1. Slot 0 holds the design settings, slots 1 to
        ' Nstages hold one entry per look, and the extra slot matches the LookCount + 1 bound used
        ' when working copies are cloned back.
        ReDim Looks(Nstages + 1)
        ' Acts as a sentinel in designs 6 and 9: a lower bound whose absolute value equals 10 is
        ' treated as unavailable, and it ends the overlap scan.
        _missingValue = 10
        ReDim Factors(5)
        ReDim GridValues(1, 1)
        ReDim _sectionLists(1)

        With Me
            ' Each display pattern is built from one panel value and the current Height. The
            ' panels run from 151 to 162 but are not assigned in panel order, so match each field
            ' to its panel index when editing.
            ._numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), Height)
            .FooterText = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), Height)
            .Caption = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), Height)
            ._sig1KFormat = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), Height)
            ._n1Format = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), Height)
            ._numberFormat2 = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), Height)
            ._propsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), Height)
            .TotalFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), Height)
            .Suffix = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), Height)
            .Legend = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), Height)
            ._percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), Height)
            .Status = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), Height)
        End With

        ' SkipSummary goes to every BuildSpendingFunction call. Later it decides whether harm
        ' bounds are negated in design 3 and whether FixOverlapping runs.
        SkipSummary = CInt(_panelObjects(315).V(0))
        ' RemainLookProps is passed to ComputeLookInformation later, together with Seed.
        _meanType.RemainLookProps = CInt(_panelObjects(10).V(0))

        ' Panel 41 holds a zero-based choice. Adding 1 and then remapping turns 1, 2 and 3 into
        ' designs 1, 4 and 7, so a stored 1 becomes 2 and then 4. Any other result is kept as it
        ' is; for example, a stored 4 stays 5.
        Looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
        Select Case Looks(0).GSDesign
            Case 1
                Looks(0).GSDesign = 1
            Case 2
                Looks(0).GSDesign = 4
            Case 3
                Looks(0).GSDesign = 7
        End Select

        Dim seriesMean1 As Double = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        Dim seriesMean2 As Double = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        Power = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        ' Margin is a percentage that is later turned into CIAlpha: a Margin of 95 gives 1 - 95 /
        ' 100 = 0.05.
        Margin = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))

        _outcomeLabel = ListSamples.FormatNumberValue(Margin, StringTable.ReadString(119942))

        Dim delCount As Integer = CInt(_panelObjects(146).V(0))

        ' Row flags are stored as integers. The probability and ratio flags are later combined
        ' with a bitwise Or and tested as a condition, so any nonzero value counts as on.
        _showSummaryRows = CInt(_panelObjects(171).V(0))
        _showStageRows = CInt(_panelObjects(172).V(0))
        _simulationFlag = CInt(_panelObjects(173).V(0))
        _showSpendingRows = CInt(_panelObjects(174).V(0))
        _showPowerRows = CInt(_panelObjects(175).V(0))
        _showSampleSizeRows = CInt(_panelObjects(176).V(0))
        _showEffectRows = CInt(_panelObjects(177).V(0))

        ' Critical-value and probability rows are read only when at least one of panels 17, 18 and
        ' 19 is nonzero; the same three panels set DelDesignFlag, DelDataFlag and DelCustomFlag
        ' below. When all three are zero, these fields keep the values they held before this call.
        ' The Or does not short-circuit, so all three panels are read.
        If _panelObjects(17).V(0) <> 0 Or _
            _panelObjects(18).V(0) <> 0 Or _
            _panelObjects(19).V(0) <> 0 Then

            _showCriticalRows = CInt(_panelObjects(178).V(0))
            _showProbabilityRows = CInt(_panelObjects(312).V(0))
        End If

        SimulationCount = CInt(_panelObjects(320).V(0))
        ' A count below 2 falls back to 1000, so 0 or 1 becomes 1000 while 2 is kept.
        If SimulationCount < 2 Then SimulationCount = 1000
        Version = CInt(_panelObjects(321).V(0))

        _showTitleSummary = CInt(_panelObjects(302).V(0))
        _showTitlePanels = CInt(_panelObjects(303).V(0))
        _showTitleStageRows = CInt(_panelObjects(304).V(0))
        _showTitlePowerRows = CInt(_panelObjects(305).V(0))
        _showTitleEffectRows = CInt(_panelObjects(306).V(0))
        _showTitleCriticalRows = CInt(_panelObjects(307).V(0))

        ' Uses the same three-panel condition as the row flags above, so title and row probability
        ' settings are either both refreshed or both left unchanged.
        If _panelObjects(17).V(0) <> 0 Or _
            _panelObjects(18).V(0) <> 0 Or _
            _panelObjects(19).V(0) <> 0 Then

            _showTitleProbabilityRows = CInt(_panelObjects(313).V(0))
        End If

        _showBodySummary = CInt(_panelObjects(181).V(0))
        _showBodyPanels = CInt(_panelObjects(236).V(0))
        _showBodyStageRows = CInt(_panelObjects(182).V(0))
        _showBodyBoundaryRows = CInt(_panelObjects(183).V(0))
        _showBodySpendingRows = CInt(_panelObjects(184).V(0))
        _showBodyPowerRows = CInt(_panelObjects(185).V(0))

        Limit = CInt(_panelObjects(206).V(0))
        _showBodyEffectRows = CInt(_panelObjects(186).V(0))
        _showBodyCriticalRows = CInt(_panelObjects(187).V(0))

        ' Body probability and ratio flags depend on the same three delta panels.
        ' _showBodyRatioRows also takes part in the seed check that runs before TitleOutput.
        If _panelObjects(17).V(0) <> 0 Or _
            _panelObjects(18).V(0) <> 0 Or _
            _panelObjects(19).V(0) <> 0 Then

            _showBodyProbabilityRows = CInt(_panelObjects(188).V(0))
            _showBodyRatioRows = CInt(_panelObjects(314).V(0))
        End If

        Weight = CInt(_panelObjects(127).V(0))
        Code = CInt(_panelObjects(128).V(0))
        Attempts = CInt(_panelObjects(155).V(0))
        Retries = CInt(_panelObjects(156).V(0))

        ' Designs come in groups of three. Designs 1, 4 and 7 read the direction from panel 64
        ' plus one and set Selection to 1. Designs 2, 5 and 8 fix AlternativeHypo at 0 and
        ' Selection at 2. Designs 3, 6 and 9 read panel 65 plus one, with Selection 2. A GSDesign
        ' outside 1 to 9 leaves both values untouched.
        Select Case Looks(0).GSDesign
            Case 1
                Looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                Selection = 1
            Case 2
                Looks(0).AlternativeHypo = 0
                Selection = 2
            Case 3
                Looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                Selection = 2
            Case 4
                Looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                Selection = 1
            Case 5
                Looks(0).AlternativeHypo = 0
                Selection = 2
            Case 6
                Looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                Selection = 2
            Case 7
                Looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                Selection = 1
            Case 8
                Looks(0).AlternativeHypo = 0
                Selection = 2
            Case 9
                Looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                Selection = 2
        End Select

        ' The held copy is what the clone steps use to restore AlternativeHypo after the boundary
        ' routines have changed the working looks.
        Looks(0).AlternativeHypoHold = Looks(0).AlternativeHypo

        ' AlternativeHypo 0 means two sides, and 1 or 2 mean one side; any other value leaves
        ' Sides and AltHypoStr as they were. For example, design 1 with panel 64 holding 1 gives
        ' AlternativeHypo 2, and so Sides is 1.
        Select Case (Looks(0).AlternativeHypo)
            Case 0
                Looks(0).Sides = 2
                Looks(0).AltHypoStr = StringTable.ReadString(1126355)
            Case 1
                Looks(0).Sides = 1
                Looks(0).AltHypoStr = StringTable.ReadString(1126424)
            Case 2
                Looks(0).Sides = 1
                Looks(0).AltHypoStr = StringTable.ReadString(1126453)
        End Select

        ' For designs 3, 6 and 9 the label chosen above is replaced. These designs therefore show
        ' a fixed label whatever direction panel 65 gave, while Sides still follows
        ' AlternativeHypo.
        Select Case (Looks(0).GSDesign)
            Case 3
                Looks(0).AltHypoStr = StringTable.ReadString(1126355)
            Case 6
                Looks(0).AltHypoStr = StringTable.ReadString(1126484)
            Case 9
                Looks(0).AltHypoStr = StringTable.ReadString(1126484)
        End Select

        ' These are plain integer settings copied from their panels with CInt rounding. None of
        ' them is range-checked here.
        Multiplier = CInt(_panelObjects(129).V(0))

        Phase = CInt(_panelObjects(137).V(0))

        Progress = CInt(_panelObjects(130).V(0))

        Slot = CInt(_panelObjects(138).V(0))

        MaxValue = CInt(_panelObjects(139).V(0))

        Section = CInt(_panelObjects(132).V(0))

        GroupCount = CInt(_panelObjects(131).V(0))

        ' Design means come from panels 69 and 74. NIM is stored as a magnitude, so -2 and 2 both
        ' give 2. With Mean1Design 5 and Mean2Design 3, DeltaDesign is 2, and DeltaData starts as
        ' the same 2.
        With Looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            .NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(323).V(0)))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign
        End With

        Dim NirrStart, NirrStop, iidel As Integer
        NirrStart = 0 : NirrStop = 0 : iidel = 0
        Dim Dels1() As Double = {0, 0}
        Dim Dels2() As Double = {0, 0}
        Dim ErrStr As String = ""
        Dim ErrStr2 As String = ""
        ' The first list of means is read as text from panel 20. The second list has no panel of
        ' its own and is built from the text form of Mean2Design.
        Dim DelsText1 As String = CStr(_panelObjects(20).V(0))
        Dim DelsText2 As String = Looks(0).Mean2Design.ToString()
        ' Each call receives the text, a label and the full Double range, so no value is rejected
        ' for its size. It returns a count and an array of values: the loops below read Dels1 from
        ' index 1 to NirrStop and Dels2 from index 1 to iidel.
        SeriesModule.ResolveValueSpec(DelsText1, StringTable.ReadString(533686), _
                     Double.MinValue, Double.MaxValue, _
                     NirrStop, Dels1, ErrStr)

        SeriesModule.ResolveValueSpec(DelsText2, StringTable.ReadString(533686), _
                     Double.MinValue, Double.MaxValue, _
                     iidel, Dels2, ErrStr2)

        Looks(0).iDelRptId = 1
        ' NirrStart is the number of custom pairs, because every value in the first list is paired
        ' with every value in the second. For example, 3 and 2 values give 6 pairs, and NumDels
        ' becomes 8 when panel 19 is set.
        NirrStart = NirrStop * iidel

        If _panelObjects(19).V(0) <> 0 Then
            Looks(0).NumDels = 2 + NirrStart
        Else
            Looks(0).NumDels = 2
        End If

        ' Del(0) is not written by this method. Del(1) holds the design delta, Del(2) the data
        ' delta, and Del(3) onward the custom pairs.
        ReDim Looks(0).Del(Looks(0).NumDels)

        Looks(0).Del(1).Delta = Looks(0).DeltaDesign
        Looks(0).Del(1).M1 = Looks(0).Mean1Design
        Looks(0).Del(1).M2 = Looks(0).Mean2Design
        Looks(0).Del(2).Delta = Looks(0).DeltaData
        Looks(0).Del(2).M1 = Looks(0).Mean1Design
        Looks(0).Del(2).M2 = Looks(0).Mean2Design

        ' Pairs are laid out with the first list as the outer loop. With Dels1 holding 10 and 12
        ' and Dels2 holding 8, Del(3) gets 10 - 8 = 2 and Del(4) gets 12 - 8 = 4, each with its M1
        ' and M2 recorded.
        If _panelObjects(19).V(0) <> 0 Then
            Dim NirrCtr As Integer = 0
            For NirrI As Integer = 1 To NirrStop
                For NirrJ As Integer = 1 To iidel
                    NirrCtr = NirrCtr + 1
                    Looks(0).Del(NirrCtr + 2).Delta = Dels1(NirrI) - Dels2(NirrJ)
                    Looks(0).Del(NirrCtr + 2).M1 = Dels1(NirrI)
                    Looks(0).Del(NirrCtr + 2).M2 = Dels2(NirrJ)
                Next
            Next
        End If

        ' Each flag is only ever set to 1 here; a zero panel leaves the flag unchanged.
        If _panelObjects(17).V(0) <> 0 Then
            Looks(0).DelDesignFlag = 1
        End If
        If _panelObjects(18).V(0) <> 0 Then
            Looks(0).DelDataFlag = 1
        End If
        If _panelObjects(19).V(0) <> 0 Then
            Looks(0).DelCustomFlag = 1
        End If

        Looks(0).Delta = Looks(0).DeltaDesign 'this is always.

        Cursor = CInt(_panelObjects(43).V(0))

        Level = CInt(_panelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(_variableLabels, ActiveIndex)
        [Variant] = CInt(_panelObjects(77).V(0))
        Order = CInt(_panelObjects(78).V(0))
        Tier = CInt(_panelObjects(75).V(0))

        Generation = CInt(_panelObjects(103).V(0))
        ' CType to an enum does not check membership, so a panel value with no matching member is
        ' still stored.
        InputMode = CType(_panelObjects(122).V(0), Enums._InputType)
        Dim PowerNum As Integer = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        Threshold = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

        Height = 0

        If Height = 1 Then
            Height = 0
        Else
            Height = 2
        End If

        Looks(0).CIAlpha = 1 - Margin / 100
        _outcomeLabel = ListSamples.FormatNumberValue(Margin, StringTable.ReadString(119942))
        ' NumStages must be set before the Select below, because every BuildSpendingFunction call
        ' receives Looks(0).NumStages.
        Looks(0).NumStages = Nstages
        Select Case Looks(0).GSDesign
            ' Designs 1 and 2 build only the efficacy function into BE, with argument pair 1, 0.
            ' BE is described by panels 85, 86, 87, 201, 70, 58 and 316; panel 70 is also the
            ' value later read as RunningTotal and TestAlpha.
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(316), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(316), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

            Case 3
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(316), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                ' Design 3 adds the harm function BH, with argument pair 1, 1, from panels 55 to
                ' 57, 202 and 59. It shares panel 70 with BE.
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 1, _
                              _panelObjects(55), _
                              _panelObjects(56), _
                              _panelObjects(57), _
                              _panelObjects(202), _
                              _panelObjects(70), _
                              _panelObjects(59), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(317), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BH, _
                              Selection, _
                              Description)

            Case 4
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(316), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                ' Designs 4 and 5 add the futility function BFE, with argument pair 2, 2, from
                ' panels 88 to 90, 203, 60, 102, 101 and 318. It also uses panel 71, the value
                ' later read as Sigma and TestBeta.
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 2, _
                              _panelObjects(88), _
                              _panelObjects(89), _
                              _panelObjects(90), _
                              _panelObjects(203), _
                              _panelObjects(71), _
                              _panelObjects(60), _
                              _panelObjects(102), _
                              _panelObjects(101), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFE, _
                              Selection, _
                              Description)

            Case 5
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(316), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 2, _
                              _panelObjects(88), _
                              _panelObjects(89), _
                              _panelObjects(90), _
                              _panelObjects(203), _
                              _panelObjects(71), _
                              _panelObjects(60), _
                              _panelObjects(102), _
                              _panelObjects(101), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFE, _
                              Selection, _
                              Description)

            Case 6
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(316), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 1, _
                              _panelObjects(55), _
                              _panelObjects(56), _
                              _panelObjects(57), _
                              _panelObjects(202), _
                              _panelObjects(70), _
                              _panelObjects(59), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(317), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BH, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 2, _
                              _panelObjects(88), _
                              _panelObjects(89), _
                              _panelObjects(90), _
                              _panelObjects(203), _
                              _panelObjects(71), _
                              _panelObjects(60), _
                              _panelObjects(102), _
                              _panelObjects(101), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFE, _
                              Selection, _
                              Description)

                ' Design 6 builds all four functions. BFH uses argument pair 2, 3 and panels 96 to
                ' 98, 204, 61, 100, 101 and 319.
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 3, _
                              _panelObjects(96), _
                              _panelObjects(97), _
                              _panelObjects(98), _
                              _panelObjects(204), _
                              _panelObjects(71), _
                              _panelObjects(61), _
                              _panelObjects(100), _
                              _panelObjects(101), _
                              _panelObjects(319), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFH, _
                              Selection, _
                              Description)

            Case 7
                ' Designs 7 to 9 build the same sets of functions as designs 4 to 6. All calls in
                ' a case run one after another even if an earlier call wrote Description, because
                ' the check comes after the Select.
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 2, _
                              _panelObjects(88), _
                              _panelObjects(89), _
                              _panelObjects(90), _
                              _panelObjects(203), _
                              _panelObjects(71), _
                              _panelObjects(60), _
                              _panelObjects(102), _
                              _panelObjects(101), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFE, _
                              Selection, _
                              Description)

            Case 8
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 2, _
                              _panelObjects(88), _
                              _panelObjects(89), _
                              _panelObjects(90), _
                              _panelObjects(203), _
                              _panelObjects(71), _
                              _panelObjects(60), _
                              _panelObjects(102), _
                              _panelObjects(101), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFE, _
                              Selection, _
                              Description)

            Case 9
                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 0, _
                              _panelObjects(85), _
                              _panelObjects(86), _
                              _panelObjects(87), _
                              _panelObjects(201), _
                              _panelObjects(70), _
                              _panelObjects(58), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BE, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 1, 1, _
                              _panelObjects(55), _
                              _panelObjects(56), _
                              _panelObjects(57), _
                              _panelObjects(202), _
                              _panelObjects(70), _
                              _panelObjects(59), _
                              _panelObjects(0), _
                              _panelObjects(0), _
                              _panelObjects(319), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BH, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 2, _
                              _panelObjects(88), _
                              _panelObjects(89), _
                              _panelObjects(90), _
                              _panelObjects(203), _
                              _panelObjects(71), _
                              _panelObjects(60), _
                              _panelObjects(102), _
                              _panelObjects(101), _
                              _panelObjects(318), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFE, _
                              Selection, _
                              Description)

                PowerBoundaryTools.BuildSpendingFunction(SkipSummary, 2, 3, _
                              _panelObjects(96), _
                              _panelObjects(97), _
                              _panelObjects(98), _
                              _panelObjects(204), _
                              _panelObjects(71), _
                              _panelObjects(61), _
                              _panelObjects(100), _
                              _panelObjects(101), _
                              _panelObjects(319), _
                              Looks(0).AlternativeHypo, _
                              Looks(0).NumStages, _
                              Looks(0).BFH, _
                              Selection, _
                              Description)

        End Select

        ' A non-empty Description from the spending calls takes the empty Then branch and falls
        ' through to Donecalc, which shows it. Nothing compares as an empty string here, so a
        ' Nothing value takes the Else path.
        If Description > "" Then
        Else

            ' BE.FuncID and BE.FuncParm are set again from panels 85 to 87, whatever
            ' BuildSpendingFunction wrote. The parameter comes from panel 86 for function 0 and
            ' from panel 87 for function 6; for every other function it is 0.
            Looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
            Looks(0).BE.FuncParm = 0
            Select Case (Looks(0).BE.FuncID)
                Case 0
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
                Case 6
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
            End Select
            ' Functions 0 and 6 put the ToString text of their parameter between two fixed
            ' strings. ID 7 and any unlisted ID leave Name unchanged.
            Select Case (Looks(0).BE.FuncID)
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

            ' From here on, a run-time error jumps to C_Error. Errors in the earlier steps are not
            ' handled by this method.
            On Error GoTo C_Error
            ' The wait cursor is set back to the default on each exit: at Finish, at C_Error and
            ' at Donecalc.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' The seed from panel 39 is checked only when one of these rows is shown. GSAuto writes
            ' any message into Description, and that ends the run.
            If (_showProbabilityRows Or _showTitleProbabilityRows Or _showBodyRatioRows) Then
                ' The three flags are integers combined with a bitwise Or, so any nonzero flag
                ' makes the condition true.
                RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                TextBuilder.GSAuto(RandomSeed, SeedWasGenerated, Description)
                If Description <> "" Then
                    GoTo Donecalc
                End If
            End If

            ' Title output is written only after the seed check has passed.
            TitleOutput()

            ' _sectionLabels is recreated empty with indices 0 to 95 on each load.
            ReDim _sectionLabels(95)
            Heading = Trim(CStr(_panelObjects(7).V(0)))
            Comment = Trim(CStr(_panelObjects(8).V(0)))
            ' The notes message is appended and the report state reset before the title is
            ' assigned, so the title belongs to the newly reset document.
            StyleMapper.AppendLine(_panelFrm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
            AutoReportModule.ResetDocumentState(ReportSink)
            ReportSink.Ptt.Title = StringTable.ReadString(1127639)

            Looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

            ' Panels 70 and 71 feed both the spending calls above and these test levels. The Hold
            ' copies let each clone step restore TestAlpha and TestBeta after the boundary
            ' routines.
            RunningTotal = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            Sigma = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))

            Looks(0).TestAlpha = RunningTotal
            Looks(0).TestAlphaHold = RunningTotal

            Looks(0).TestBeta = Sigma
            Looks(0).TestBetaHold = Sigma

            ' Each per-stage array gets indices 0 to Nstages, and the ReDim clears any earlier
            ' contents.
            ReDim Looks(0).Sig1K(Nstages)
            ReDim Looks(0).Sig2K(Nstages)
            ReDim Looks(0).Sig1Stg(Nstages)
            ReDim Looks(0).Sig2Stg(Nstages)
            ReDim Looks(0).Sig1KIn(Nstages)
            ReDim Looks(0).Sig2KIn(Nstages)
            ReDim Looks(0).Sig1StgIn(Nstages)
            ReDim Looks(0).Sig2StgIn(Nstages)
            ReDim Looks(0).N1(Nstages)
            ReDim Looks(0).N2(Nstages)
            ReDim Looks(0).N1In(Nstages)
            ReDim Looks(0).N2In(Nstages)
            ' Sample sizes are taken as magnitudes, so -50 is stored as 50. The entered value is
            ' also copied to the last stage, so N1 and N2 start from it at both index 0 and index
            ' Nstages.
            Looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))

            Looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))

            Looks(0).N1(Nstages) = Looks(0).N1(0)

            Looks(0).N2(Nstages) = Looks(0).N2(0)

            _meanType.AllocateArrays()
            ' The same absolute panel values fill both Sig1K/Sig2K and _meanType.Sigma1/Sigma2 at
            ' index 0. Sigma1(0) is the value each CollectOneMeanStage call receives.
            Looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
            Looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
            _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
            _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
            ' InfoPropsAct holds one information fraction per look. A panel 6 value other than 0
            ' or 1 leaves it all zero from the ReDim.
            ReDim Looks(0).InfoVal(Nstages)
            ReDim Looks(0).InfoPropsAct(Nstages)
            Select Case _panelObjects(6).V(0)
                Case 0
                    ' This branch spaces the looks evenly: with 4 stages the fractions are 0.25,
                    ' 0.5 and 0.75. The last one is set to exactly 1 rather than computed, so 3
                    ' stages give 1/3, 2/3 and then exactly 1.
                    For i As Integer = 1 To Nstages - 1
                        Looks(0).InfoPropsAct(i) = i / Nstages
                    Next i
                    Looks(0).InfoPropsAct(Nstages) = 1
                Case 1
                    Dim jg As Integer = 0
                    ' The text from panel 5 is parsed into InfoPropsAct, with a status returned in
                    ' jg. Statuses 1, 2 and 3 each stop the load with their own message; any other
                    ' status lets it continue.
                    SeriesModule.ReadNormalizedCoefficients(Nstages, Trim(CStr(_panelObjects(5).V(0))), Looks(0).InfoPropsAct, jg)
                    If jg = 1 Then
                        Description = StringTable.ReadString(1116454)
                        GoTo Donecalc

                    ElseIf jg = 2 Then
                        Description = StringTable.ReadString(1116555)
                        GoTo Donecalc
                    ElseIf jg = 3 Then
                        Description = StringTable.ReadString(1116636)
                        GoTo Donecalc

                    End If
            End Select

            ' The stage loop keeps its state in class-level Rows, Top, Bottom and Sequence. Top is
            ' forced to at least 1, so a sheet with no non-empty rows still counts one row.
            For Rows = 1 To Looks(0).NumStages
                Top = ProcDataHelpers.GetNonEmptyRowCount()
                If Top < 1 Then
                    Top = 1
                End If
                ' The factor list from panel 63 gives the group count in Bottom and the group
                ' variables in Groups. The variable from panel 121 is parsed to a number, passed
                ' back as text to fill Levels, and any status other than the preset 1 stops the
                ' load.
                ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, Bottom, Groups)
                FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
                Dim methodCode As Object = FactorVarNo.ToString()
                Dim factorStatus As Integer = 1
                ProcDataHelpers.InitializeFactors(methodCode, 0, 0, factorStatus, Levels)
                If factorStatus <> 1 Then
                    Description = StringTable.ReadString(1116741)
                    GoTo Donecalc
                End If
                ' A group count of zero or less stops the load before any data is collected.
                If Bottom <= 0 Then
                    Description = StringTable.ReadString(1116824)
                    GoTo Donecalc
                End If
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ' Cancellation is polled once per stage, before that stage's groups are read.
                ChartHelpers.PollForCancel()
                For Sequence = 1 To Bottom
                    ' Each group variable is collected into stage Rows using the first level
                    ' variable and the design sigma. The whole Looks array is passed, so the
                    ' routine can write into any look.
                    CollectOneMeanStage(Looks, Rows, Top, Levels(1).Var.VarNo, Groups(Sequence).Var.VarNo, _meanType.Sigma1(0))
                Next
            Next

            ' LookCount sets the size of the working copies below at LookCount + 2 entries. Seed
            ' is the number of stages with data, and the later per-look loops run over looks 0 to
            ' Seed.
            LookCount = Looks(0).NumStages
            ComputeCumulativeStages(Looks, _meanType)
            _completedStages = Looks(0).NumStagesData
            Seed = _completedStages
            ComputeLookInformation(Looks, Seed, _meanType.RemainLookProps, Looks(0).Sig1K, AddressOf RENLEVO.ComputeInformation)

            Dim checkStages As Integer
            ' No look before the last may have an information fraction of 1 or more. When every
            ' stage has data, the last look is exempt: with 4 stages, all 4 with data, looks 1 to
            ' 3 are checked; with only 2 with data, looks 1 and 2 are checked.
            If Looks(0).NumStagesData = Looks(0).NumStages Then
                checkStages = Looks(0).NumStagesData - 1
            Else
                checkStages = Looks(0).NumStagesData
            End If
            For i As Integer = 1 To checkStages
                If Looks(i).InfoPropsAct(i) >= 1 Then
                    ' The message includes the number of the failing look and the total stage
                    ' count.
                    Description = StringTable.ReadString(1116899) & i.ToString() & StringTable.ReadString(1116980) & Looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo Donecalc
                End If
            Next

            ' Looks 1 to NumStages take the settings of look 0. The extra slot, NumStages + 1, is
            ' not copied here.
            For i As Integer = 1 To Looks(0).NumStages
                CopyLookSettings(Looks(0), Looks(i))
            Next

            For _currentStage = 0 To Seed
                ' ReDim without Preserve clears these boundary arrays for looks 0 to Seed, each
                ' sized to that look's own NumStages.
                ReDim Looks(_currentStage).BE.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BE.LoBndZ(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BH.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BH.LoBndZ(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFE.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFE.LoBndZ(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFH.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFH.LoBndZ(Looks(_currentStage).NumStages)
            Next

            ' Every design follows the same pattern: copy Looks into working arrays, run the
            ' spending tables on them, and bring the results back into Looks. It then maps each
            ' working bound into BE, BH, BFE or BFH for every look and stage.
            Select Case Looks(0).GSDesign
                Case 1
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    ' With a single efficacy boundary, the working array makes a round trip
                    ' through CopyLooks with factor 1.0. BE then receives the bounds and nominal
                    ' alpha of Del(1) for stages 1 to NumStages.
                    CopyLooks(LookCount + 1, 1.0, Looks, Looka)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(Looka, _panelFrm)
                    CopyLooks(LookCount + 1, 1.0, Looka, Looks)

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.LoBndZ(jj) = Looks(_currentStage).Del(1).EffBndLow(jj)
                            Looks(_currentStage).BE.HiBndZ(jj) = Looks(_currentStage).Del(1).EffBndUp(jj)
                            Looks(_currentStage).BE.NominalLevel(jj) = Looks(_currentStage).Del(1).AlphaNom(jj)
                        Next jj
                    Next

                Case 2
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 1.0, Looks, Looka)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(Looka, _panelFrm)
                    CopyLooks(LookCount + 1, 1.0, Looka, Looks)

                    ' This two-sided case starts at stage 0 and halves the nominal alpha for each
                    ' side, so 0.01 becomes 0.005. BH.LoBndZ takes the same lower bound as BE, and
                    ' DoubleLoIntoTotal uses BE as both source and target.
                    For _currentStage = 0 To Seed
                        For jj As Integer = 0 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.LoBndZ(jj) = Looks(_currentStage).Del(1).EffBndLow(jj)
                            Looks(_currentStage).BH.LoBndZ(jj) = Looks(_currentStage).Del(1).EffBndLow(jj)
                            Looks(_currentStage).BE.HiBndZ(jj) = Looks(_currentStage).Del(1).EffBndUp(jj)
                            Looks(_currentStage).BE.NominalLevel(jj) = Looks(_currentStage).Del(1).AlphaNom(jj) / 2.0
                            PowerBoundaryTools.DoubleLoIntoTotal(jj, Looks(_currentStage).BE, Looks(_currentStage).BE)
                        Next jj
                    Next

                Case 3
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    ' Efficacy and harm bounds are computed separately, in Looka and Lookb, both
                    ' with factor 2.0. Only Looka is cloned back; Lookb is read afterwards only
                    ' for its bounds and spending.
                    CopyLooks(LookCount + 1, 2.0, Looks, Looka)
                    CopyHarmLooks(LookCount + 1, 2.0, Looks, Lookb)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(Looka, _panelFrm)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(Lookb, _panelFrm)

                    ' The clone replaces each Looks entry, so the Hold values saved at load
                    ' restore AlternativeHypo, TestAlpha and TestBeta, and Sides is forced to 2.
                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 2
                    Next

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            ' TestDirection 1 puts efficacy on the upper side and harm on the
                            ' lower; 0 mirrors them. With SkipSummary 0 the harm bound is negated,
                            ' so an upper bound of 2.5 from Lookb becomes -2.5; otherwise it is
                            ' used as returned.
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                                    If SkipSummary = 0 Then
                                        Looks(_currentStage).BH.LoBndZ(jj) = -Lookb(_currentStage).Del(1).EffBndUp(jj)
                                    Else
                                        Looks(_currentStage).BH.LoBndZ(jj) = Lookb(_currentStage).Del(1).EffBndUp(jj)
                                    End If
                                    PowerBoundaryTools.AssignHiFromLo(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookb(_currentStage).BE, Looks(_currentStage).BH)
                                    ' The argument order of CombineSpendingBounds swaps with the
                                    ' direction, so the boundary on the upper side is always
                                    ' passed first and the merged result lands in BE.
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                Case 0
                                    If SkipSummary = 0 Then
                                        Looks(_currentStage).BE.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Else
                                        Looks(_currentStage).BE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                                    End If
                                    Looks(_currentStage).BH.HiBndZ(jj) = Lookb(_currentStage).Del(1).EffBndUp(jj)
                                    PowerBoundaryTools.CopyLoSpending(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookb(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                            End Select
                            Looks(_currentStage).BE.NominalLevel(jj) = Looka(_currentStage).Del(1).AlphaNom(jj)
                            Looks(_currentStage).BH.NominalLevel(jj) = Lookb(_currentStage).Del(1).AlphaNom(jj)
                        Next jj
                    Next

                Case 4
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 1.0, Looks, Looka)
                    ' This is the one-sided efficacy and futility case. Orders starts at zero for
                    ' every look, and ApplyDualSpendingTables computes both boundary sets together
                    ' in mode 1.
                    CopyFutilityLooks(LookCount + 1, 1.0, Looks, Lookb)

                    ReDim Orders(Looks(0).NumStages)
                    For Index = 0 To Looks(0).NumStages
                        Orders(Index) = 0
                    Next
                    PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)

                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 1
                    Next

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    ' Nominal levels are the normal tail area beyond each bound.
                                    ' An upper bound of 1.96 gives 1 - NormalCdf(1.96), about
                                    ' 0.025; for direction 0, a lower bound of -1.96 gives
                                    ' NormalCdf(-1.96), also about 0.025.
                                    Looks(_currentStage).BE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(jj))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.HiBndZ(jj) = -Looka(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.CopyLoSpending(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(jj))
                            End Select
                        Next jj
                    Next

                Case 5
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 2.0, Looks, Looka)
                    CopyFutilityLooks(LookCount + 1, 2.0, Looks, Lookb)

                    ReDim Orders(Looks(0).NumStages)
                    For Index = 0 To Looks(0).NumStages
                        Orders(Index) = 0
                    Next

                    ' When overlapping bounds are not kept, each look scans its interim stages 1
                    ' to NumStages - 1. Every negative lower bound raises that look's Orders entry
                    ' and reruns the tables, and the first non-negative bound ends the scan. If
                    ' the bounds read are -0.3, then -0.1, then 0.4, there are two reruns and
                    ' Orders ends at 2.
                    If Lookb(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)

                        For _currentStage = 0 To Seed
                            For Index = 1 To Looks(0).NumStages - 1
                                If Looka(_currentStage).Del(1).EffBndLow(Index) < 0 Then
                                    Orders(_currentStage) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)
                    End If

                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 2
                    Next

                    ' The output is symmetric on both sides: harm and harm futility are the
                    ' negated efficacy and futility bounds. EffBndUp 2.8 and EffBndLow 0.5 give
                    ' BH.LoBndZ -2.8 and BFH.HiBndZ -0.5. The futility nominal level is 1 -
                    ' NormalCdf of the signed lower bound.
                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                            Looks(_currentStage).BFE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndLow(jj)
                            Looks(_currentStage).BH.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                            Looks(_currentStage).BFH.HiBndZ(jj) = -Looka(_currentStage).Del(1).EffBndLow(jj)
                            PowerBoundaryTools.DoubleLoIntoTotal(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                            Looks(_currentStage).BE.NominalLevel(jj) = Looka(_currentStage).Del(1).AlphaNom(jj)
                            Looks(_currentStage).BFE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looka(_currentStage).Del(1).EffBndLow(jj))
                        Next jj
                    Next

                Case 6
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookc(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookd(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 2.0, Looks, Looka)
                    CopyFutilityLooks(LookCount + 1, 2.0, Looks, Lookb)
                    CopyHarmLooks(LookCount + 1, 2.0, Looks, Lookc)
                    ' Four working copies are built: efficacy and futility in Looka and Lookb, run
                    ' in mode 1, and harm and harm futility in Lookc and Lookd, run in mode 2.
                    ' Both pairs share Orders, so a rerun for one look recomputes both pairs.
                    CopyHarmFutilityLooks(LookCount + 1, 2.0, Looks, Lookd)

                    ReDim Orders(Looks(0).NumStages)
                    For Index = 0 To Looks(0).NumStages
                        Orders(Index) = 0
                    Next

                    If Lookb(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, Lookc, Lookd, Orders, _panelFrm)

                        For _currentStage = 0 To Seed
                            For Index = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage).BE.TestDirection
                                    Case 1
                                        ' A stage counts as overlapping only when neither lower
                                        ' bound equals the sentinel in magnitude and the efficacy
                                        ' lower bound lies below the negated harm lower bound. For
                                        ' example, -0.6 < -0.4 when Lookc's bound is 0.4.
                                        ' Direction 0 tests the mirrored inequality.
                                        If Not (Math.Abs(Looka(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           Not (Math.Abs(Lookc(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           Looka(_currentStage).Del(1).EffBndLow(Index) < -Lookc(_currentStage).Del(1).EffBndLow(Index) Then
                                            Orders(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, Lookc, Lookd, Orders, _panelFrm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(Looka(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           Not (Math.Abs(Lookc(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           -Looka(_currentStage).Del(1).EffBndLow(Index) > Lookc(_currentStage).Del(1).EffBndLow(Index) Then
                                            Orders(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, Lookc, Lookd, Orders, _panelFrm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, Looka, Lookb, Orders, _panelFrm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, Lookc, Lookd, Orders, _panelFrm)
                    End If

                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 1
                    Next

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            ' Each target boundary takes its bound from the matching working copy,
                            ' negated where the side flips, and its spending through
                            ' AssignHiFromLo or CopyLoSpending. Efficacy is then combined with
                            ' harm, and futility with harm futility, always with the upper-side
                            ' boundary first. Nominal levels are tail areas of the final z bounds.
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndLow(jj)
                                    Looks(_currentStage).BH.LoBndZ(jj) = -Lookc(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFH.HiBndZ(jj) = -Lookc(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookc(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookd(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BFH, Looks(_currentStage).BFE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(jj))
                                    Looks(_currentStage).BH.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BH.LoBndZ(jj))
                                    Looks(_currentStage).BFH.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.HiBndZ(jj))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.HiBndZ(jj) = -Looka(_currentStage).Del(1).EffBndLow(jj)
                                    Looks(_currentStage).BH.HiBndZ(jj) = Lookc(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFH.LoBndZ(jj) = Lookc(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.CopyLoSpending(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookc(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookd(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BFE, Looks(_currentStage).BFH, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(jj))
                                    Looks(_currentStage).BH.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BH.HiBndZ(jj))
                                    Looks(_currentStage).BFH.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.LoBndZ(jj))
                            End Select
                        Next jj
                    Next

                Case 7
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 1.0, Looks, Looka)
                    CopyFutilityLooks(LookCount + 1, 1.0, Looks, Lookb)

                    ReDim Orders(Looks(0).NumStages)
                    For Index = 0 To Looks(0).NumStages
                        Orders(Index) = 0
                    Next
                    ' Designs 7 to 9 follow designs 4 to 6 step for step, but every table run uses
                    ' ApplyDualSpendingTablesStage.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)

                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 1
                    Next

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(jj))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.HiBndZ(jj) = -Looka(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.CopyLoSpending(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(jj))
                            End Select
                        Next jj
                    Next

                Case 8
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 2.0, Looks, Looka)
                    CopyFutilityLooks(LookCount + 1, 2.0, Looks, Lookb)

                    ReDim Orders(Looks(0).NumStages)
                    For Index = 0 To Looks(0).NumStages
                        Orders(Index) = 0
                    Next

                    ' This uses the same overlap scan as design 5: each negative interim lower
                    ' bound raises that look's Orders entry and reruns the stage-wise tables, and
                    ' the first non-negative bound stops the scan.
                    If Lookb(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)

                        For _currentStage = 0 To Seed
                            For Index = 1 To Looks(0).NumStages - 1
                                If Looka(_currentStage).Del(1).EffBndLow(Index) < 0 Then
                                    Orders(_currentStage) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)
                    End If

                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 2
                    Next

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                            Looks(_currentStage).BFE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndLow(jj)
                            Looks(_currentStage).BH.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                            Looks(_currentStage).BFH.HiBndZ(jj) = -Looka(_currentStage).Del(1).EffBndLow(jj)
                            PowerBoundaryTools.DoubleLoIntoTotal(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                            Looks(_currentStage).BE.NominalLevel(jj) = Looka(_currentStage).Del(1).AlphaNom(jj)
                            ' Here the futility level uses the magnitude of the lower bound, so
                            ' -1.5 and 1.5 both give 1 - NormalCdf(1.5), about 0.067.
                            Looks(_currentStage).BFE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Math.Abs(Looka(_currentStage).Del(1).EffBndLow(jj)))
                        Next jj
                    Next

                Case 9
                    Dim Looka(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookb(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookc(LookCount + 1) As GroupSequentialModule.LookType
                    Dim Lookd(LookCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(LookCount + 1, 2.0, Looks, Looka)
                    CopyFutilityLooks(LookCount + 1, 2.0, Looks, Lookb)
                    CopyHarmLooks(LookCount + 1, 2.0, Looks, Lookc)
                    CopyHarmFutilityLooks(LookCount + 1, 2.0, Looks, Lookd)

                    ReDim Orders(Looks(0).NumStages)
                    For Index = 0 To Looks(0).NumStages
                        Orders(Index) = 0
                    Next

                    ' This uses the same sentinel test and overlap inequalities as design 6, with
                    ' both table pairs rerun through the stage-wise routine.
                    If Lookb(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Lookc, Lookd, Orders, _panelFrm)

                        For _currentStage = 0 To Seed
                            For Index = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(Looka(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           Not (Math.Abs(Lookc(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           Looka(_currentStage).Del(1).EffBndLow(Index) < -Lookc(_currentStage).Del(1).EffBndLow(Index) Then
                                            Orders(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Lookc, Lookd, Orders, _panelFrm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(Looka(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           Not (Math.Abs(Lookc(_currentStage).Del(1).EffBndLow(Index)) = _missingValue) And _
                                           -Looka(_currentStage).Del(1).EffBndLow(Index) > Lookc(_currentStage).Del(1).EffBndLow(Index) Then
                                            Orders(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Lookc, Lookd, Orders, _panelFrm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Looka, Lookb, Orders, _panelFrm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Lookc, Lookd, Orders, _panelFrm)
                    End If

                    For jj As Integer = 0 To LookCount + 1
                        Looks(jj) = CType(Looka(jj).Clone(), GroupSequentialModule.LookType)
                        Looks(jj).AlternativeHypo = Looks(jj).AlternativeHypoHold
                        Looks(jj).TestAlpha = Looks(jj).TestAlphaHold
                        Looks(jj).TestBeta = Looks(jj).TestBetaHold
                        Looks(jj).Sides = 1
                    Next

                    For _currentStage = 0 To Seed
                        For jj As Integer = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(jj) = Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.LoBndZ(jj) = Looka(_currentStage).Del(1).EffBndLow(jj)
                                    Looks(_currentStage).BH.LoBndZ(jj) = -Lookc(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFH.HiBndZ(jj) = -Lookc(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookc(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookd(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BFH, Looks(_currentStage).BFE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(jj))
                                    Looks(_currentStage).BH.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BH.LoBndZ(jj))
                                    Looks(_currentStage).BFH.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.HiBndZ(jj))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(jj) = -Looka(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFE.HiBndZ(jj) = -Looka(_currentStage).Del(1).EffBndLow(jj)
                                    Looks(_currentStage).BH.HiBndZ(jj) = Lookc(_currentStage).Del(1).EffBndUp(jj)
                                    Looks(_currentStage).BFH.LoBndZ(jj) = Lookc(_currentStage).Del(1).EffBndLow(jj)
                                    PowerBoundaryTools.CopyLoSpending(jj, Looka(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookb(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(jj, Lookc(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CopyLoSpending(jj, Lookd(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(jj, Looks(_currentStage).BFE, Looks(_currentStage).BFH, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(jj))
                                    Looks(_currentStage).BFE.NominalLevel(jj) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(jj))
                                    Looks(_currentStage).BH.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BH.HiBndZ(jj))
                                    Looks(_currentStage).BFH.NominalLevel(jj) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.LoBndZ(jj))
                            End Select
                        Next jj
                    Next
            End Select

            ' Powers are computed from the bounds just written into Looks, so these calls must
            ' stay after the design Select.
            ComputePowers()
            ResetStageCounts()

            ' FixOverlapping runs only for simulated runs with SkipSummary 0.
            If _simulationFlag <> 0 Then
                If SkipSummary = 0 Then
                    FixOverlapping()
                End If
            End If

            BuildReport(Looks(0).TestAlpha, CInt(Looks(0).TestAlpha))

            With _groupSequential
                ' Both strings wrap a formatted value in fixed text, using the same number pattern
                ' for the alpha and the assumptions value.
                .AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

                .DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            End With

            ' The settings report is built last, under its own title, with FirstTopTitle set to 1
            ' for it.
            ReportSink.Ptt.Title = StringTable.ReadString(1117394)
            ReportSink.FirstTopTitle = 1
            _panelFrm.BuildProcSettingsReport(1, ReportSink)

' Finish is where both the normal path and the error path end. It restores the output view and the
' cursor, and Exit Sub keeps the normal path from running into C_Error or Donecalc.
Finish:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub

C_Error:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resume Finish clears the error and continues at Finish, so an error still restores
            ' the output view.
            Resume Finish
        End If

' Reached by GoTo from each validation failure or seed message, or by falling out of the If when a
' spending call left a message. It resets the cursor and shows Description, but does not call
' RestoreOutputView.
Donecalc:

        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(Description)

    End Sub

End Class
End Namespace
