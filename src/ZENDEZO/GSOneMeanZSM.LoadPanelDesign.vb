' Loads a one-mean group sequential design from a panel's item array into the class's shared
' fields, computes stopping boundaries for every look, then computes power and writes the report.
' LoadPanelDesign reads items by fixed index and builds the Looks array with Looks(0) as the
' template. It gathers stage data through CollectOneMeanStage and derives cumulative stages and
' information proportions. One of nine design branches then runs PowerBoundaryTools spending
' routines on scratch copies of Looks and copies bounds and nominal levels back before
' ComputePower, ResetFinalStages and WriteReport. Validation failures set CultureName and jump to
' L4; runtime errors after the On Error statement go to L3.
Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class GSOneMeanZSM

        ''' <summary>
        ''' Reads panelItems and panel into class fields and drives the whole calculation, so the
        ''' fields it sets are shared with every helper called below (CollectOneMeanStage,
        ''' ComputePower, WriteReport and others). It assumes panelItems has entries at every index
        ''' read here, up to 323. Each entry's V(0) holds the value. The method ends by jumping to
        ''' one of three labels: L2 on success, L3 on a runtime error, L4 on a validation message.
        ''' </summary>
        Friend Sub LoadPanelDesign(ByRef whichPanel As Integer, ByRef panelItems() As Reporting2.PanelObjType, ByRef panel As PanelFrm)

            Dim designChoice As Integer
            Dim lastCheckedStage As Integer
            Dim sampleSizeValue As Integer
            Dim numStages As Integer
            Dim mean1Value As Double
            Dim mean2Value As Double
            ' Running count of custom delta entries. It is offset by 2 when used as an index,
            ' because Del(1) and Del(2) hold the design and data deltas.
            Dim delIndex As Integer
            Dim mean1Error As String
            Dim mean2Error As String
            Dim totalCount As Integer
            Dim mean1Count As Integer
            Dim mean2Count As Integer
            Dim mean1Values() As Double
            Dim mean2Values() As Double
            Dim mean1Spec As String
            Dim mean2Spec As String
            Dim infoStatus As Integer
            ' Holds the factor variable number as text, because InitializeFactors takes the same
            ' kind of specification that item 63 supplies.
            Dim factorSpec As Object
            Dim factorStatus As Integer

            ' The stored reference and OwnerPanel are used by the helpers called later, so they
            ' must be assigned before anything else reads _panelItems.
            _panelItems = panelItems
            OwnerPanel = panel
            AutoReportModule.InitRuler(Cursor.TitleRuler)
            ReDim NameList(4)
            ' numStages is the planned number of looks and sizes every per-stage array below.
            ' Looks gets numStages + 2 slots (0 through numStages + 1), because the design
            ' branches copy and clone indices 0 to LastIndex + 1.
            numStages = CInt(_panelItems(54).V(0))
            ReDim Looks(numStages + 1)
            ' ConfidenceLevel is fixed at 10.0 here. Designs 6 and 9 compare the magnitude of
            ' futility bounds against it when deciding whether to keep adjusting overlapping
            ' bounds.
            ConfidenceLevel = 10.0R
            ReDim PrimaryFactors(5)
            ReDim ResultGrid(1, 1)
            ReDim _sectionLists(1)

            ' These twelve patterns are built with whatever YAxisIndex holds on entry. YAxisIndex
            ' is assigned only further down, so changing the order would change the patterns.
            DiffFormat = ListSamples.BuildPatternForLevel(_panelItems(151).V(0), YAxisIndex)
            ReportHeader = ListSamples.BuildPatternForLevel(_panelItems(153).V(0), YAxisIndex)
            ExportFileName = ListSamples.BuildPatternForLevel(_panelItems(154).V(0), YAxisIndex)
            Sig1KFormat = ListSamples.BuildPatternForLevel(_panelItems(152).V(0), YAxisIndex)
            N1Format = ListSamples.BuildPatternForLevel(_panelItems(155).V(0), YAxisIndex)
            ValueFormat = ListSamples.BuildPatternForLevel(_panelItems(156).V(0), YAxisIndex)
            PropsFormat = ListSamples.BuildPatternForLevel(_panelItems(157).V(0), YAxisIndex)
            MeanFormat = ListSamples.BuildPatternForLevel(_panelItems(158).V(0), YAxisIndex)
            OutputSummary = ListSamples.BuildPatternForLevel(_panelItems(161).V(0), YAxisIndex)
            ErrorMessage = ListSamples.BuildPatternForLevel(_panelItems(159).V(0), YAxisIndex)
            LevelFormat = ListSamples.BuildPatternForLevel(_panelItems(162).V(0), YAxisIndex)
            StatusMessage = ListSamples.BuildPatternForLevel(_panelItems(160).V(0), YAxisIndex)

            ' ReportMode is passed to every BuildSpendingFunction call. In design 3 it decides
            ' whether the harm or efficacy lower bound is negated. Stage details are written only
            ' when it is 0.
            ReportMode = CInt(_panelItems(315).V(0))
            ' RemainLookProps is later passed to ComputeLookInformation when the information at
            ' each look is computed.
            _meanType.RemainLookProps = CInt(_panelItems(10).V(0))

            ' The panel stores a zero-based choice, so 1 is added, and raw results 1, 2 and 3 are
            ' remapped to designs 1, 4 and 7. For example, a stored 1 becomes 2 and then 4. A
            ' result outside 1 to 3 passes through unchanged, which is the only way designs 2, 3,
            ' 5, 6, 8 and 9 can be reached from this item.
            Looks(0).GSDesign = CInt(_panelItems(41).V(0) + 1)
            Select Case Looks(0).GSDesign
                Case 1
                    Looks(0).GSDesign = 1
                Case 2
                    Looks(0).GSDesign = 4
                Case 3
                    Looks(0).GSDesign = 7
            End Select

            mean1Value = SpecialFunctions.ToDouble2(_panelItems(140).V(0))
            mean2Value = SpecialFunctions.ToDouble2(_panelItems(141).V(0))
            StandardDeviation = SpecialFunctions.ToDouble2(_panelItems(149).V(0))
            UpperLimit = SpecialFunctions.ToDouble2(_panelItems(142).V(0))
            ' StudyTitle is formatted from UpperLimit here and again after CIAlpha is set, with
            ' the same inputs both times.
            StudyTitle = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))

            designChoice = CInt(_panelItems(146).V(0))
            _enableFirstStage = CInt(_panelItems(171).V(0))
            _enableSecondStage = CInt(_panelItems(172).V(0))
            _simulationFlag = CInt(_panelItems(173).V(0))
            _enableFourthStage = CInt(_panelItems(174).V(0))
            _enableFifthStage = CInt(_panelItems(175).V(0))
            _enableSixthStage = CInt(_panelItems(176).V(0))
            _enableSeventhStage = CInt(_panelItems(177).V(0))

            ' Items 17, 18 and 19 are the same three switches that later set DelDesignFlag,
            ' DelDataFlag and DelCustomFlag. When all three are zero, the eighth and ninth stage
            ' flags keep whatever values the fields already held.
            If _panelItems(17).V(0) <> 0 _
               Or _panelItems(18).V(0) <> 0 _
               Or _panelItems(19).V(0) <> 0 Then
                _enableEighthStage = CInt(_panelItems(178).V(0))
                _enableNinthStage = CInt(_panelItems(312).V(0))
            End If

            SimulationCount = CInt(_panelItems(320).V(0))
            ' Counts below 2 fall back to 1000. For example, 0 and 1 both become 1000, while 2 is
            ' kept.
            If SimulationCount < 2 Then SimulationCount = 1000
            ValueTypeIndex = CInt(_panelItems(321).V(0))

            _topStageOne = CInt(_panelItems(302).V(0))
            _topStageTwo = CInt(_panelItems(303).V(0))
            _topStageThree = CInt(_panelItems(304).V(0))
            _topStageFour = CInt(_panelItems(305).V(0))
            _topStageFive = CInt(_panelItems(306).V(0))
            _topStageSix = CInt(_panelItems(307).V(0))

            ' Uses the same three-switch test as above; when it fails, _topStageSeven keeps its
            ' previous value. That value still feeds the seed check further down.
            If _panelItems(17).V(0) <> 0 _
               Or _panelItems(18).V(0) <> 0 _
               Or _panelItems(19).V(0) <> 0 Then
                _topStageSeven = CInt(_panelItems(313).V(0))
            End If

            _bottomStageOne = CInt(_panelItems(181).V(0))
            _bottomStageTwo = CInt(_panelItems(236).V(0))
            _bottomStageThree = CInt(_panelItems(182).V(0))
            _bottomStageFour = CInt(_panelItems(183).V(0))
            _bottomStageFive = CInt(_panelItems(184).V(0))
            _bottomStageSix = CInt(_panelItems(185).V(0))
            VarianceValue = CInt(_panelItems(206).V(0))
            _bottomStageSeven = CInt(_panelItems(186).V(0))
            _bottomStageEight = CInt(_panelItems(187).V(0))

            ' Same guard again: _bottomStageNine and _bottomStageTen are only refreshed when at
            ' least one of items 17 to 19 is nonzero.
            If _panelItems(17).V(0) <> 0 _
               Or _panelItems(18).V(0) <> 0 _
               Or _panelItems(19).V(0) <> 0 Then
                _bottomStageNine = CInt(_panelItems(188).V(0))
                _bottomStageTen = CInt(_panelItems(314).V(0))
            End If

            BetaSpendIndex = CInt(_panelItems(127).V(0))
            PowerValue = CInt(_panelItems(128).V(0))
            MarginBottom = CInt(_panelItems(155).V(0))
            FontSize = CInt(_panelItems(156).V(0))

            ' Designs fall into three groups by position: 1, 4 and 7 take a one-sided direction
            ' from item 64; 2, 5 and 8 force AlternativeHypo to 0; 3, 6 and 9 take it from item
            ' 65. The first group sets PanelObjectIndex to 1 and the others to 2. A design outside
            ' 1 to 9 leaves both unchanged.
            Select Case Looks(0).GSDesign
                Case 1
                    Looks(0).AlternativeHypo = CInt(_panelItems(64).V(0) + 1)
                    PanelObjectIndex = 1
                Case 2
                    Looks(0).AlternativeHypo = 0
                    PanelObjectIndex = 2
                Case 3
                    Looks(0).AlternativeHypo = CInt(_panelItems(65).V(0) + 1)
                    PanelObjectIndex = 2
                Case 4
                    Looks(0).AlternativeHypo = CInt(_panelItems(64).V(0) + 1)
                    PanelObjectIndex = 1
                Case 5
                    Looks(0).AlternativeHypo = 0
                    PanelObjectIndex = 2
                Case 6
                    Looks(0).AlternativeHypo = CInt(_panelItems(65).V(0) + 1)
                    PanelObjectIndex = 2
                Case 7
                    Looks(0).AlternativeHypo = CInt(_panelItems(64).V(0) + 1)
                    PanelObjectIndex = 1
                Case 8
                    Looks(0).AlternativeHypo = 0
                    PanelObjectIndex = 2
                Case 9
                    Looks(0).AlternativeHypo = CInt(_panelItems(65).V(0) + 1)
                    PanelObjectIndex = 2
            End Select
            'Save alternative hypo for use with interim estimate functions which can temporarily change the array Looks()
            Looks(0).AlternativeHypoHold = Looks(0).AlternativeHypo

            ' AlternativeHypo 0 gives a two-sided test (Sides 2) and 1 or 2 give one-sided tests.
            ' Any other value leaves Sides and AltHypoStr as they were.
            Select Case Looks(0).AlternativeHypo
                Case 0
                    Looks(0).Sides = 2.0R
                    Looks(0).AltHypoStr = StringTable.ReadString(1126355)
                Case 1
                    Looks(0).Sides = 1.0R
                    Looks(0).AltHypoStr = StringTable.ReadString(1126724)
                Case 2
                    Looks(0).Sides = 1.0R
                    Looks(0).AltHypoStr = StringTable.ReadString(1126753)
            End Select
            ' Designs 3, 6 and 9 replace the description chosen above. So for those designs the
            ' text depends on the design, not on the item 65 choice.
            Select Case Looks(0).GSDesign
                Case 3
                    Looks(0).AltHypoStr = StringTable.ReadString(1126355)
                Case 6
                    Looks(0).AltHypoStr = StringTable.ReadString(1126484)
                Case 9
                    Looks(0).AltHypoStr = StringTable.ReadString(1126484)
            End Select

            InformationFraction = CInt(_panelItems(129).V(0))
            ReportHeight = CInt(_panelItems(137).V(0))
            LabelFontSize = CInt(_panelItems(130).V(0))
            MarginLeft = CInt(_panelItems(138).V(0))
            TitleFontSize = CInt(_panelItems(139).V(0))
            LookTotal = CInt(_panelItems(132).V(0))
            SectionStartRow = CInt(_panelItems(131).V(0))

            ' Looks(0) is the template that is later copied into every look. All means, deltas and
            ' delta lists must be set on it before CopyLookSettings runs.
            With Looks(0)
                .Mean1Design = SpecialFunctions.ToDouble2(_panelItems(69).V(0))
                .Mean2Design = SpecialFunctions.ToDouble2(_panelItems(74).V(0))
                ' The margin is stored as a magnitude, so an entry of -0.5 and one of 0.5 both
                ' give 0.5.
                .NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(323).V(0)))
                ' The design delta is mean 1 minus mean 2. For example, 5.0 and 3.0 give 2.0.
                ' DeltaData starts equal to it.
                .DeltaDesign = .Mean1Design - .Mean2Design
                .DeltaData = .DeltaDesign

                totalCount = 0
                mean1Count = 0
                mean2Count = 0
                mean1Values = New Double() {0.0R, 0.0R}
                mean2Values = New Double() {0.0R, 0.0R}
                mean1Error = ""
                mean2Error = ""
                ' mean1Spec is the raw text of item 20, so it can describe several values.
                ' mean2Spec is only the design mean 2 formatted as text.
                mean1Spec = CStr(_panelItems(20).V(0))
                mean2Spec = .Mean2Design.ToString()
                ' Both specs are expanded over the whole Double range. The counts and value arrays
                ' come back by reference and the error texts are filled on failure. The error
                ' texts are not checked afterwards in this method.
                SeriesModule.ResolveValueSpec(mean1Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, mean1Count, mean1Values, mean1Error)
                SeriesModule.ResolveValueSpec(mean2Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, mean2Count, mean2Values, mean2Error)

                .iDelRptId = 1
                ' With the custom switch (item 19) on, one Del entry is added for every pair of
                ' mean 1 and mean 2 values. For example, 2 and 3 values give 6 pairs, NumDels 8
                ' and entries Del(3) to Del(8).
                totalCount = mean1Count * mean2Count
                If _panelItems(19).V(0) <> 0 Then
                    .NumDels = 2 + totalCount
                Else
                    .NumDels = 2
                End If
                ' Del is resized after NumDels is known. Del(1) holds the design delta and Del(2)
                ' the data delta, and both start from the design means. The boundary branches
                ' below read their bounds from Del(1).
                ReDim .Del(.NumDels)
                .Del(1).Delta = .DeltaDesign
                .Del(1).M1 = .Mean1Design
                .Del(1).M2 = .Mean2Design
                .Del(2).Delta = .DeltaData
                .Del(2).M1 = .Mean1Design
                .Del(2).M2 = .Mean2Design
                If _panelItems(19).V(0) <> 0 Then
                    delIndex = 0
                    ' Pairs are enumerated with mean 1 as the outer loop. So with mean 1 values
                    ' {a, b} and mean 2 values {x, y}, Del(3) to Del(6) hold a-x, a-y, b-x, b-y.
                    ' The value arrays are read from index 1.
                    For mean1Index As Integer = 1 To mean1Count
                        For mean2Index As Integer = 1 To mean2Count
                            delIndex += 1
                            .Del(delIndex + 2).Delta = mean1Values(mean1Index) - mean2Values(mean2Index)
                            .Del(delIndex + 2).M1 = mean1Values(mean1Index)
                            .Del(delIndex + 2).M2 = mean2Values(mean2Index)
                        Next
                    Next
                End If
                ' Each of the three switches independently raises its flag, so any combination of
                ' design, data and custom deltas can be active together.
                If _panelItems(17).V(0) <> 0 Then
                    .DelDesignFlag = 1
                End If
                If _panelItems(18).V(0) <> 0 Then
                    .DelDataFlag = 1
                End If
                If _panelItems(19).V(0) <> 0 Then
                    .DelCustomFlag = 1
                End If
            End With
            ' The working delta starts at the design value, matching Del(1).
            Looks(0).Delta = Looks(0).DeltaDesign

            SectionEndRow = CInt(_panelItems(43).V(0))
            LookIndex = CInt(_panelItems(76).V(0))
            ListSamples.LoadDefaultSizes(TargetCount, ResultCount)
            MarginRight = CInt(_panelItems(77).V(0))
            SectionIndex = CInt(_panelItems(78).V(0))
            ReportWidth = CInt(_panelItems(75).V(0))
            MarginTop = CInt(_panelItems(103).V(0))
            InputType = CType(CInt(_panelItems(122).V(0)), Enums._InputType)
            ' The absolute value is rounded by CInt to the nearest integer, halves to even. For
            ' example, -12.6 gives 13.
            sampleSizeValue = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelItems(104).V(0))))
            EffectSize = SpecialFunctions.ToDouble2(_panelItems(69).V(0))
            ' YAxisIndex is set to 0 and then tested against 1, so the Else branch runs and it
            ' always ends as 2 after this block.
            YAxisIndex = 0
            If YAxisIndex = 1 Then
                YAxisIndex = 0
            Else
                YAxisIndex = 2
            End If
            ' CIAlpha is the complement of UpperLimit read as a percentage. For example, 95 gives
            ' 1 - 0.95 = 0.05.
            Looks(0).CIAlpha = 1 - UpperLimit / 100
            StudyTitle = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))
            Looks(0).NumStages = numStages

            ' Each BuildSpendingFunction call fills one boundary record. Arguments (1,0) target
            ' BE, (1,1) BH, (2,2) BFE and (2,3) BFH. Designs 1 and 2 build BE only, 3 adds BH, 4,
            ' 5, 7 and 8 add BFE, and 6 and 9 build all four. Efficacy and harm calls pass item
            ' 70, while futility calls pass item 71 and items 100 to 102.
            Select Case Looks(0).GSDesign
                Case 1
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                Case 2
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                Case 3
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelItems(55), _panelItems(56), _panelItems(57), _panelItems(202), _panelItems(70), _panelItems(59), _panelItems(0), _panelItems(0), _panelItems(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, PanelObjectIndex, CultureName)
                Case 4
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelItems(88), _panelItems(89), _panelItems(90), _panelItems(203), _panelItems(71), _panelItems(60), _panelItems(102), _panelItems(101), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, PanelObjectIndex, CultureName)
                Case 5
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelItems(88), _panelItems(89), _panelItems(90), _panelItems(203), _panelItems(71), _panelItems(60), _panelItems(102), _panelItems(101), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, PanelObjectIndex, CultureName)
                Case 6
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelItems(55), _panelItems(56), _panelItems(57), _panelItems(202), _panelItems(70), _panelItems(59), _panelItems(0), _panelItems(0), _panelItems(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelItems(88), _panelItems(89), _panelItems(90), _panelItems(203), _panelItems(71), _panelItems(60), _panelItems(102), _panelItems(101), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 3, _panelItems(96), _panelItems(97), _panelItems(98), _panelItems(204), _panelItems(71), _panelItems(61), _panelItems(100), _panelItems(101), _panelItems(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, PanelObjectIndex, CultureName)
                Case 7
                    ' Designs 7, 8 and 9 pass item 318 (or 319) in the position where designs 1 to
                    ' 6 pass 316 and 317.
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelItems(88), _panelItems(89), _panelItems(90), _panelItems(203), _panelItems(71), _panelItems(60), _panelItems(102), _panelItems(101), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, PanelObjectIndex, CultureName)
                Case 8
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelItems(88), _panelItems(89), _panelItems(90), _panelItems(203), _panelItems(71), _panelItems(60), _panelItems(102), _panelItems(101), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, PanelObjectIndex, CultureName)
                Case 9
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 0, _panelItems(85), _panelItems(86), _panelItems(87), _panelItems(201), _panelItems(70), _panelItems(58), _panelItems(0), _panelItems(0), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 1, 1, _panelItems(55), _panelItems(56), _panelItems(57), _panelItems(202), _panelItems(70), _panelItems(59), _panelItems(0), _panelItems(0), _panelItems(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 2, _panelItems(88), _panelItems(89), _panelItems(90), _panelItems(203), _panelItems(71), _panelItems(60), _panelItems(102), _panelItems(101), _panelItems(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, PanelObjectIndex, CultureName)
                    PowerBoundaryTools.BuildSpendingFunction(ReportMode, 2, 3, _panelItems(96), _panelItems(97), _panelItems(98), _panelItems(204), _panelItems(71), _panelItems(61), _panelItems(100), _panelItems(101), _panelItems(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, PanelObjectIndex, CultureName)
            End Select

            ' CultureName carries a message text. Every validation step below assigns it before
            ' jumping to L4, where it is shown. Any non-empty value left after the
            ' spending-function calls ends the load here.
            If CultureName > "" Then GoTo L4

            ' The efficacy function ID and parameter are reread from items 85 to 87. Only IDs 0
            ' and 6 take a parameter, from item 86 and item 87 respectively; every other ID gets
            ' 0.
            Looks(0).BE.FuncID = CInt(_panelItems(85).V(0))
            Looks(0).BE.FuncParm = 0.0R
            Select Case Looks(0).BE.FuncID
                Case 0
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelItems(86).V(0))
                Case 6
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelItems(87).V(0))
            End Select
            ' IDs 0 and 6 build the name by inserting the parameter between two string-table
            ' pieces. ID 7, and any ID not listed, leaves Name unchanged by this block.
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

            ' From here on any runtime error transfers to L3. Errors raised earlier in this method
            ' are not caught by this handler.
            On Error GoTo L3
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' The three integers are combined with a bitwise Or, so the seed is read and validated
            ' when any of them is nonzero. The validator can set CultureName, which stops the
            ' load.
            If (_enableNinthStage Or _topStageSeven Or _bottomStageTen) <> 0 Then
                RandomSeed = SpecialFunctions.ToDouble2(_panelItems(39).V(0))
                TextBuilder.ValidatePowerInput(RandomSeed, SeedWasGenerated, CultureName)
                If CultureName <> "" Then GoTo L4
            End If

            InitializeReportSections()
            ' Section titles are sized to indices 0 to 95 after InitializeReportSections, for the
            ' report writers called at the end.
            ReDim _sectionTitles(95)
            ReportTitle = Trim(CStr(_panelItems(7).V(0)))
            ReportSubtitle = Trim(CStr(_panelItems(8).V(0)))
            StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            AutoReportModule.ResetDocumentState(Cursor)
            Cursor.Ptt.Title = StringTable.ReadString(1127789)

            ' TestAlpha and TestBeta are copied into Hold fields because the design branches
            ' replace Looks entries with clones and then restore these three values from the Hold
            ' copies.
            Looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelItems(119).V(0)))
            PopulationMean = SpecialFunctions.ToDouble2(_panelItems(70).V(0))
            HypothesizedMean = SpecialFunctions.ToDouble2(_panelItems(71).V(0))

            Looks(0).TestAlpha = PopulationMean
            Looks(0).TestAlphaHold = PopulationMean
            Looks(0).TestBeta = HypothesizedMean
            Looks(0).TestBetaHold = HypothesizedMean

            ' Each per-stage array runs from 0 to numStages. Index 0 holds the entered value, and
            ' N1 and N2 also copy it into the final index.
            ReDim Looks(0).Sig1K(numStages)
            ReDim Looks(0).Sig2K(numStages)
            ReDim Looks(0).Sig1Stg(numStages)
            ReDim Looks(0).Sig2Stg(numStages)
            ReDim Looks(0).Sig1KIn(numStages)
            ReDim Looks(0).Sig2KIn(numStages)
            ReDim Looks(0).Sig1StgIn(numStages)
            ReDim Looks(0).Sig2StgIn(numStages)
            ReDim Looks(0).N1(numStages)
            ReDim Looks(0).N2(numStages)
            ReDim Looks(0).N1In(numStages)
            ReDim Looks(0).N2In(numStages)

            Looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(116).V(0)))
            Looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(117).V(0)))
            Looks(0).N1(numStages) = Looks(0).N1(0)
            Looks(0).N2(numStages) = Looks(0).N2(0)
            ' AllocateArrays must run before Sigma1(0) and Sigma2(0) are assigned just below. The
            ' same absolute inputs feed both Looks(0).Sig1K(0) and _meanType.Sigma1(0).
            _meanType.AllocateArrays()
            Looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(114).V(0)))
            Looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(115).V(0)))
            _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(114).V(0)))
            _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelItems(115).V(0)))

            ReDim Looks(0).InfoVal(numStages)
            ReDim Looks(0).InfoPropsAct(numStages)

            ' Item 6 chooses how information proportions are set. Option 0 spaces them evenly:
            ' with 4 stages they are 0.25, 0.5, 0.75 and 1.0. Option 1 parses the list in item 5.
            ' Any other value leaves them at zero.
            Select Case _panelItems(6).V(0)
                Case 0
                    For stage As Integer = 1 To numStages - 1
                        Looks(0).InfoPropsAct(stage) = stage / numStages
                    Next
                    Looks(0).InfoPropsAct(numStages) = 1.0R
                Case 1
                    infoStatus = 0
                    ' The parser reports status 1, 2 or 3 for three different problems, each with
                    ' its own message. Any other status lets loading continue with the parsed
                    ' proportions.
                    SeriesModule.ReadNormalizedCoefficients(numStages, Trim(CStr(_panelItems(5).V(0))), Looks(0).InfoPropsAct, infoStatus)
                    If infoStatus = 1 Then
                        CultureName = StringTable.ReadString(1116454)
                        GoTo L4
                    End If
                    If infoStatus = 2 Then
                        CultureName = StringTable.ReadString(1116555)
                        GoTo L4
                    End If
                    If infoStatus = 3 Then
                        CultureName = StringTable.ReadString(1116636)
                        GoTo L4
                    End If
            End Select

            ' FirstRowIndex, MaxIterations, RulerCount and the level arrays are class fields, so
            ' CollectOneMeanStage reads them as shared state. The row count is forced to at least
            ' 1.
            For FirstRowIndex = 1 To Looks(0).NumStages
                MaxIterations = ProcDataHelpers.GetNonEmptyRowCount()
                If MaxIterations < 1 Then MaxIterations = 1

                ' RulerCount and SecondaryLevels are filled from item 63 and drive the inner loop
                ' below. A count of 0 or less aborts with a message.
                ProcDataHelpers.InitializeFactors(_panelItems(63).V(0), 0, 0, RulerCount, SecondaryLevels)

                ' The factor variable is taken from item 121 and passed back through
                ' InitializeFactors as text. factorStatus is preset to 1, and anything other than
                ' 1 on return is treated as failure.
                FactorVarNo = SpecParser.ParseSingleIndex(1, _panelItems(121).V(0))
                factorSpec = FactorVarNo.ToString()
                factorStatus = 1
                ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, factorStatus, FactorLevels)
                If factorStatus <> 1 Then
                    CultureName = StringTable.ReadString(1116741)
                    GoTo L4
                End If

                If RulerCount <= 0 Then
                    CultureName = StringTable.ReadString(1116824)
                    GoTo L4
                End If

                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ' A cancel poll runs once per stage, before that stage's data is collected.
                ChartHelpers.PollForCancel()

                ' One collection call is made per secondary level. Each call uses the first factor
                ' level's variable and the entered sigma 1.
                For ScatterSlope = 1 To RulerCount
                    CollectOneMeanStage(Looks, FirstRowIndex, MaxIterations, FactorLevels(1).Var.VarNo, SecondaryLevels(ScatterSlope).Var.VarNo, _meanType.Sigma1(0))
                Next
            Next

            ' LastIndex keeps the planned stage count. The cumulative step sets NumStagesData,
            ' which becomes FirstIndex and SelectedRowIndex, the last look processed by every loop
            ' below.
            LastIndex = Looks(0).NumStages
            ComputeCumulativeStages(Looks, _meanType)
            FirstIndex = Looks(0).NumStagesData
            SelectedRowIndex = FirstIndex
            ComputeLookInformation(Looks, FirstIndex, _meanType.RemainLookProps, Looks(0).Sig1K, AddressOf RENLEVO.ComputeInformation)

            ' When data cover every planned stage, the final stage is left out of the check, since
            ' its proportion is allowed to reach 1. For example, 4 stages with 4 observed check
            ' stages 1 to 3, while 2 observed check stages 1 and 2.
            If Looks(0).NumStagesData = Looks(0).NumStages Then
                lastCheckedStage = Looks(0).NumStagesData - 1
            Else
                lastCheckedStage = Looks(0).NumStagesData
            End If

            For stage As Integer = 1 To lastCheckedStage
                ' An interim look whose proportion is 1 or more aborts with a message that names
                ' the stage and the total number of stages.
                If Looks(stage).InfoPropsAct(stage) >= 1.0R Then
                    CultureName = StringTable.ReadString(1116899) & stage.ToString() & StringTable.ReadString(1116980) & Looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo L4
                End If
            Next

            ' Settings from Looks(0) reach the other looks only after the information check above.
            For stage As Integer = 1 To Looks(0).NumStages
                CopyLookSettings(Looks(0), Looks(stage))
            Next

            ' _currentStage is a class field used as the loop variable. NominalLevel and LoBndZ
            ' are sized to each look's stage count for all four boundary records before any branch
            ' writes into them.
            For _currentStage = 0 To SelectedRowIndex
                ReDim Looks(_currentStage).BE.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BE.LoBndZ(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BH.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BH.LoBndZ(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFE.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFE.LoBndZ(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFH.NominalLevel(Looks(_currentStage).NumStages)
                ReDim Looks(_currentStage).BFH.LoBndZ(Looks(_currentStage).NumStages)
            Next

            Select Case Looks(0).GSDesign

                ' Design 1 runs the spending tables on a copy, copies the results back, and takes
                ' the Del(1) lower bound, upper bound and nominal level as BE for stages 1 onward.
                Case 1
                    Dim lookCopy(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLookArray(LastIndex + 1, 1.0R, Looks, lookCopy)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(lookCopy, OwnerPanel)
                    CopyLookArray(LastIndex + 1, 1.0R, lookCopy, Looks)
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.LoBndZ(stage) = Looks(_currentStage).Del(1).EffBndLow(stage)
                            Looks(_currentStage).BE.HiBndZ(stage) = Looks(_currentStage).Del(1).EffBndUp(stage)
                            Looks(_currentStage).BE.NominalLevel(stage) = Looks(_currentStage).Del(1).AlphaNom(stage)
                        Next
                    Next

                ' Design 2 loops from stage 0 and halves the nominal level before
                ' DoubleLoIntoTotal combines the lower side into the total. The same lower bound
                ' is stored in both BE and BH.
                Case 2
                    Dim lookCopy(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLookArray(LastIndex + 1, 1.0R, Looks, lookCopy)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(lookCopy, OwnerPanel)
                    CopyLookArray(LastIndex + 1, 1.0R, lookCopy, Looks)
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 0 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.LoBndZ(stage) = Looks(_currentStage).Del(1).EffBndLow(stage)
                            Looks(_currentStage).BH.LoBndZ(stage) = Looks(_currentStage).Del(1).EffBndLow(stage)
                            Looks(_currentStage).BE.HiBndZ(stage) = Looks(_currentStage).Del(1).EffBndUp(stage)
                            Looks(_currentStage).BE.NominalLevel(stage) = Looks(_currentStage).Del(1).AlphaNom(stage) / 2.0R
                            PowerBoundaryTools.DoubleLoIntoTotal(stage, Looks(_currentStage).BE, Looks(_currentStage).BE)
                        Next
                    Next

                Case 3
                    ' Design 3 runs efficacy and harm as separate two-sided copies. Looks is then
                    ' replaced by clones of the efficacy copy for indices 0 to LastIndex + 1. The
                    ' Hold values restore the hypothesis and test levels, because the copies may
                    ' have changed them.
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBH(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 2.0R, Looks, lookBE)
                    CopyHarmLooks(LastIndex + 1, 2.0R, Looks, lookBH)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(lookBE, OwnerPanel)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(lookBH, OwnerPanel)
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 2.0R
                    Next
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            ' For TestDirection 1, efficacy is the upper bound and harm the lower.
                            ' With ReportMode 0 the harm bound is negated onto the lower side;
                            ' otherwise its sign is kept. Direction 0 swaps the roles.
                            ' CombineSpendingBounds writes the combined record into BE.
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    If ReportMode = 0 Then
                                        Looks(_currentStage).BH.LoBndZ(stage) = -lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    Else
                                        Looks(_currentStage).BH.LoBndZ(stage) = lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    End If
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBH(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                Case 0
                                    If ReportMode = 0 Then
                                        Looks(_currentStage).BE.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Else
                                        Looks(_currentStage).BE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    End If
                                    Looks(_currentStage).BH.HiBndZ(stage) = lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBH(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                            End Select
                            Looks(_currentStage).BE.NominalLevel(stage) = lookBE(_currentStage).Del(1).AlphaNom(stage)
                            Looks(_currentStage).BH.NominalLevel(stage) = lookBH(_currentStage).Del(1).AlphaNom(stage)
                        Next
                    Next

                Case 4
                    ' Design 4 is one-sided efficacy with futility. SubjectIndexes starts at zero
                    ' for each stage, and one dual-table pass fills both copies.
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFE(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 1.0R, Looks, lookBE)
                    CopyFutilityLooks(LastIndex + 1, 1.0R, Looks, lookBFE)
                    ReDim SubjectIndexes(Looks(0).NumStages)
                    For PlotStyleIndex = 0 To Looks(0).NumStages
                        SubjectIndexes(PlotStyleIndex) = 0
                    Next
                    PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 1.0R
                    Next
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    ' Nominal levels come from the standard normal CDF: the upper
                                    ' tail for an upper bound, the lower tail for a lower bound.
                                    ' For example, an upper bound of 1.96 gives 1 - 0.975 = 0.025.
                                    Looks(_currentStage).BE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(stage))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.HiBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(stage))
                            End Select
                        Next
                    Next

                Case 5
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFE(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 2.0R, Looks, lookBE)
                    CopyFutilityLooks(LastIndex + 1, 2.0R, Looks, lookBFE)
                    ReDim SubjectIndexes(Looks(0).NumStages)
                    For PlotStyleIndex = 0 To Looks(0).NumStages
                        SubjectIndexes(PlotStyleIndex) = 0
                    Next
                    ' When overlap is not kept, each look walks its interim stages in order. While
                    ' the futility bound at a stage is below 0, that look's SubjectIndexes entry
                    ' is raised and the tables are rerun. The walk stops at the first stage whose
                    ' bound is 0 or more. For example, with 3 stages, a stage 1 bound of -0.3
                    ' raises the index once, and stage 2 is then checked against the rerun values.
                    If lookBFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                        For _currentStage = 0 To SelectedRowIndex
                            For PlotStyleIndex = 1 To Looks(0).NumStages - 1
                                If lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex) < 0.0R Then
                                    SubjectIndexes(_currentStage) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                    End If
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 2.0R
                    Next
                    ' Design 5 mirrors one pass into four records: harm and harm futility are the
                    ' negated efficacy upper and lower bounds, giving symmetric two-sided
                    ' boundaries.
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                            Looks(_currentStage).BFE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndLow(stage)
                            Looks(_currentStage).BH.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                            Looks(_currentStage).BFH.HiBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndLow(stage)
                            PowerBoundaryTools.DoubleLoIntoTotal(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                            Looks(_currentStage).BE.NominalLevel(stage) = lookBE(_currentStage).Del(1).AlphaNom(stage)
                            ' The futility nominal level is the upper tail beyond the lower bound.
                            ' For example, a bound of 0 gives 0.5.
                            Looks(_currentStage).BFE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(lookBE(_currentStage).Del(1).EffBndLow(stage))
                        Next
                    Next

                Case 6
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBH(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFH(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 2.0R, Looks, lookBE)
                    CopyFutilityLooks(LastIndex + 1, 2.0R, Looks, lookBFE)
                    CopyHarmLooks(LastIndex + 1, 2.0R, Looks, lookBH)
                    CopyHarmFutilityLooks(LastIndex + 1, 2.0R, Looks, lookBFH)
                    ReDim SubjectIndexes(Looks(0).NumStages)
                    For PlotStyleIndex = 0 To Looks(0).NumStages
                        SubjectIndexes(PlotStyleIndex) = 0
                    Next
                    ' Designs 6 and 9 adjust efficacy and harm together. A stage is adjusted only
                    ' if neither futility bound has magnitude equal to ConfidenceLevel and the
                    ' efficacy futility bound lies below the negated harm futility bound. The two
                    ' direction branches test the same inequality, written two ways. The first
                    ' stage that fails ends that look's walk.
                    If lookBFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                        For _currentStage = 0 To SelectedRowIndex
                            For PlotStyleIndex = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage).BE.TestDirection
                                    Case 1
                                        If Math.Abs(lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And Math.Abs(lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex) < -lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex) Then
                                            SubjectIndexes(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Math.Abs(lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And Math.Abs(lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And -lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex) > lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex) Then
                                            SubjectIndexes(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                    End If
                    ' After cloning, Sides is set to 1 even though the copies were made with
                    ' factor 2.0.
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 1.0R
                    Next
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            ' In direction 1, efficacy and efficacy futility come from the
                            ' efficacy copy. Harm and harm futility are the negated bounds of the
                            ' harm copy. Direction 0 flips which side each record occupies and
                            ' swaps the upper-tail and lower-tail CDF forms used for the nominal
                            ' levels.
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    Looks(_currentStage).BH.LoBndZ(stage) = -lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFH.HiBndZ(stage) = -lookBH(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBH(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBFH(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BFH, Looks(_currentStage).BFE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(stage))
                                    Looks(_currentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BH.LoBndZ(stage))
                                    Looks(_currentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.HiBndZ(stage))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.HiBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    Looks(_currentStage).BH.HiBndZ(stage) = lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFH.LoBndZ(stage) = lookBH(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBH(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBFH(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BFE, Looks(_currentStage).BFH, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(stage))
                                    Looks(_currentStage).BH.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BH.HiBndZ(stage))
                                    Looks(_currentStage).BFH.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.LoBndZ(stage))
                            End Select
                        Next
                    Next

                ' Design 7 repeats design 4 but uses ApplyDualSpendingTablesStage.
                Case 7
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFE(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 1.0R, Looks, lookBE)
                    CopyFutilityLooks(LastIndex + 1, 1.0R, Looks, lookBFE)
                    ReDim SubjectIndexes(Looks(0).NumStages)
                    For PlotStyleIndex = 0 To Looks(0).NumStages
                        SubjectIndexes(PlotStyleIndex) = 0
                    Next
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 1.0R
                    Next
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(stage))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.HiBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(stage))
                            End Select
                        Next
                    Next

                ' Design 8 repeats design 5, including the overlap walk, but uses
                ' ApplyDualSpendingTablesStage. The futility nominal level uses the bound's
                ' magnitude, so -1.0 and 1.0 both give about 0.159.
                Case 8
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFE(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 2.0R, Looks, lookBE)
                    CopyFutilityLooks(LastIndex + 1, 2.0R, Looks, lookBFE)
                    ReDim SubjectIndexes(Looks(0).NumStages)
                    For PlotStyleIndex = 0 To Looks(0).NumStages
                        SubjectIndexes(PlotStyleIndex) = 0
                    Next
                    If lookBFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                        For _currentStage = 0 To SelectedRowIndex
                            For PlotStyleIndex = 1 To Looks(0).NumStages - 1
                                If lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex) < 0.0R Then
                                    SubjectIndexes(_currentStage) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                    End If
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 2.0R
                    Next
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                            Looks(_currentStage).BFE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndLow(stage)
                            Looks(_currentStage).BH.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                            Looks(_currentStage).BFH.HiBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndLow(stage)
                            PowerBoundaryTools.DoubleLoIntoTotal(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                            Looks(_currentStage).BE.NominalLevel(stage) = lookBE(_currentStage).Del(1).AlphaNom(stage)
                            Looks(_currentStage).BFE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Math.Abs(lookBE(_currentStage).Del(1).EffBndLow(stage)))
                        Next
                    Next

                ' Design 9 repeats design 6 step for step, with ApplyDualSpendingTablesStage in
                ' place of ApplyDualSpendingTables.
                Case 9
                    Dim lookBE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFE(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBH(LastIndex + 1) As GroupSequentialModule.LookType
                    Dim lookBFH(LastIndex + 1) As GroupSequentialModule.LookType
                    CopyLooks(LastIndex + 1, 2.0R, Looks, lookBE)
                    CopyFutilityLooks(LastIndex + 1, 2.0R, Looks, lookBFE)
                    CopyHarmLooks(LastIndex + 1, 2.0R, Looks, lookBH)
                    CopyHarmFutilityLooks(LastIndex + 1, 2.0R, Looks, lookBFH)
                    ReDim SubjectIndexes(Looks(0).NumStages)
                    For PlotStyleIndex = 0 To Looks(0).NumStages
                        SubjectIndexes(PlotStyleIndex) = 0
                    Next
                    If lookBFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                        For _currentStage = 0 To SelectedRowIndex
                            For PlotStyleIndex = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage).BE.TestDirection
                                    Case 1
                                        If Math.Abs(lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And Math.Abs(lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex) < -lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex) Then
                                            SubjectIndexes(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Math.Abs(lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And Math.Abs(lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex)) <> ConfidenceLevel _
                                           And -lookBE(_currentStage).Del(1).EffBndLow(PlotStyleIndex) > lookBH(_currentStage).Del(1).EffBndLow(PlotStyleIndex) Then
                                            SubjectIndexes(_currentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookBE, lookBFE, SubjectIndexes, OwnerPanel)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookBH, lookBFH, SubjectIndexes, OwnerPanel)
                    End If
                    For stage As Integer = 0 To LastIndex + 1
                        Looks(stage) = CType(lookBE(stage).Clone(), GroupSequentialModule.LookType)
                        Looks(stage).AlternativeHypo = Looks(stage).AlternativeHypoHold
                        Looks(stage).TestAlpha = Looks(stage).TestAlphaHold
                        Looks(stage).TestBeta = Looks(stage).TestBetaHold
                        Looks(stage).Sides = 1.0R
                    Next
                    For _currentStage = 0 To SelectedRowIndex
                        For stage As Integer = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(stage) = lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.LoBndZ(stage) = lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    Looks(_currentStage).BH.LoBndZ(stage) = -lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFH.HiBndZ(stage) = -lookBH(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBH(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBFH(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BFH, Looks(_currentStage).BFE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(stage))
                                    Looks(_currentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BH.LoBndZ(stage))
                                    Looks(_currentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.HiBndZ(stage))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFE.HiBndZ(stage) = -lookBE(_currentStage).Del(1).EffBndLow(stage)
                                    Looks(_currentStage).BH.HiBndZ(stage) = lookBH(_currentStage).Del(1).EffBndUp(stage)
                                    Looks(_currentStage).BFH.LoBndZ(stage) = lookBH(_currentStage).Del(1).EffBndLow(stage)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBE(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBFE(_currentStage).BE, Looks(_currentStage).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(stage, lookBH(_currentStage).BE, Looks(_currentStage).BH)
                                    PowerBoundaryTools.CopyLoSpending(stage, lookBFH(_currentStage).BE, Looks(_currentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(stage, Looks(_currentStage).BFE, Looks(_currentStage).BFH, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(stage))
                                    Looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(stage))
                                    Looks(_currentStage).BH.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BH.HiBndZ(stage))
                                    Looks(_currentStage).BFH.NominalLevel(stage) = 1.0R - DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.LoBndZ(stage))
                            End Select
                        Next
                    Next

            End Select

            ' Power is computed only after every bound and nominal level is in Looks, and
            ' ResetFinalStages follows it. Stage details are written only when the simulation
            ' flag is set and ReportMode is 0.
            ComputePower()
            ResetFinalStages()
            If _simulationFlag <> 0 Then
                If ReportMode = 0 Then
                    WriteStageDetails()
                End If
            End If

            ' The second argument is TestAlpha rounded by CInt to the nearest integer, halves to
            ' even, so a level such as 0.05 passes 0.
            WriteReport(Looks(0).TestAlpha, CInt(Looks(0).TestAlpha))

            ' Both strings wrap a formatted value between two string-table pieces, using the same
            ' number pattern. They are built after WriteReport has run.
            _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The title and first-title flag are set on Cursor before BuildProcSettingsReport
            ' reads it.
            Cursor.Ptt.Title = StringTable.ReadString(1117394)
            Cursor.FirstTopTitle = 1
            OwnerPanel.BuildProcSettingsReport(1, Cursor)

' L2 is both the normal exit and the resume target after a runtime error, so the output view is
' restored and the cursor reset on either path.
L2:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub

' Resume L2 clears the error and continues at L2 after the message is shown, so the view restore
' still runs.
L3:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L2

' L4 handles validation failures: it resets the cursor and shows CultureName as a fatal message.
' Unlike L2, this path does not call RestoreOutputView before the method ends.
L4:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(CultureName)

        End Sub

    End Class

End Namespace
