' Reads a panel form's settings into the class's shared fields, builds group-sequential stopping
' boundaries for a two-group comparison, and writes the resulting report. Panel values are read by
' fixed index into report-layout fields, _meanType and look 0 of _looks. Spending-function specs
' come from PowerBoundaryTools.BuildSpendingFunction, stage data from CollectTwoPoissonsStage and
' ComputeCumulativeStages, and look 0's settings are then copied to every later look. Each design
' computes boundaries on working copies of the looks and writes them back into the BE, BH, BFE and
' BFH families before power, chart and reports are produced. Runtime errors after the handler is
' armed go to L3; validation failures set Footnote and go to L4.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPoissonsNI

        ''' <summary>
        ''' Runs the whole design calculation in one pass. The panel items and form are kept in the
        ''' PanelObjects and PanelForm fields, and every later step reads them through those fields
        ''' rather than through the parameters.
        ''' </summary>
        Friend Sub ComputeGroupSequentialDesign(ByRef procId As Integer, ByRef panelItems() As Reporting2.PanelObjType, ByRef frm As PanelFrm)
            Dim NumBetaValues As Integer
            Dim LastStage As Integer
            Dim ForceFromUser As Integer = 529
            Dim StageEstimate As Integer
            Dim CritVal1 As Double
            Dim CritVal2 As Double
            Dim NumDeltas As Integer
            Dim DelNumS As Integer
            Dim DelNumE As Integer
            Dim j As Integer
            Dim s As Integer
            Dim t As Integer
            Dim k As Integer
            Dim ReadErr As Integer
            Dim SeqObj As Object
            Dim SeqFound As Integer
            Dim OffsetObj As Object
            Dim OffsetFound As Integer
            Dim q As Integer
            Dim lk As Integer
            Dim st As Integer
            ' Working copies of the look array, one per boundary family. Results from LooksE end
            ' up in BE, from LooksFE in BFE, from LooksH in BH and from LooksFH in BFH.
            Dim LooksE() As GroupSequentialModule.LookType
            Dim LooksFE() As GroupSequentialModule.LookType
            Dim LooksH() As GroupSequentialModule.LookType
            Dim LooksFH() As GroupSequentialModule.LookType

            ' These two fields must be set first, because every panel read and every call that
            ' takes PanelForm below depends on them.
            PanelObjects = panelItems
            PanelForm = frm
            AutoReportModule.InitRuler(_outputState.TitleRuler)

            ReDim RowLabels(4)
            Dim StageCount As Integer = CInt(PanelObjects(54).V(0))
            ' _looks gets indices 0 to StageCount + 1, matching the loops that later run lk from 0
            ' to MaxStage + 1. For example, StageCount 3 gives _looks(0) to _looks(4).
            ReDim _looks(StageCount + 1)
            ' MissingMarker is compared with absolute lower-bound values in designs 6 and 9. A
            ' stage whose bound is plus or minus this value does not take part in the overlap
            ' test.
            MissingMarker = 10
            ' Factors and FactorList get indices 0 to 5, so the factor loops in the stage loop can
            ' address at most five entries.
            ReDim Factors(5)
            ReDim CellGrid(1, 1)
            ReDim FactorList(5)
            ReDim ValueGrid(1, 1)
            ReDim SectionLists(1)

            With Me
                ' Each report text field is built from one panel value through the same formatting
                ' call, which also receives the current MaxSize.
                ._formatPattern = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), MaxSize)
                .SubtitleText2 = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), MaxSize)
                .XAxisLabel = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), MaxSize)
                .AxisTitle = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), MaxSize)
                .YAxisLabel = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), MaxSize)
                ._maxValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), MaxSize)
                ._ratioFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), MaxSize)
                ._formatState = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), MaxSize)
                .DataSource = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), MaxSize)
                .ColorScheme = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), MaxSize)
                ._percentFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), MaxSize)
                .Unit = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), MaxSize)
            End With

            ' The variance-estimate type is fixed at 1 whatever the panel holds. The remaining
            ' _meanType settings come straight from panel items.
            _meanType.VarEstType = 1
            _meanType.CCType = PanelObjects(331).V(0)
            _meanType.ZeroMethod = PanelObjects(333).V(0)
            _meanType.ZeroValue = SpecialFunctions.ToSingle2(PanelObjects(334).V(0))
            _outputMode = PanelObjects(315).V(0)
            _meanType.RemainLookProps = PanelObjects(10).V(0)

            ' The panel stores a zero-based choice. After adding 1, the values 1, 2 and 3 are
            ' mapped to designs 1, 4 and 7, and any other value is kept as is. For example, a
            ' stored 1 becomes 2 and then design 4.
            _looks(0).GSDesign = PanelObjects(41).V(0) + 1
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).GSDesign = 1
                Case 2
                    _looks(0).GSDesign = 4
                Case 3
                    _looks(0).GSDesign = 7
            End Select

            ' CritVal1 and CritVal2 are read here. UpperLimit is a percentage that is turned into
            ' CIAlpha further down.
            CritVal1 = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
            CritVal2 = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
            Beta = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
            UpperLimit = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
            Me._sampleName = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))
            NumBetaValues = PanelObjects(146).V(0)

            ShowHeader = PanelObjects(171).V(0)
            ShowLegend = PanelObjects(172).V(0)
            SimulationFlag = PanelObjects(173).V(0)
            ShowAxis = PanelObjects(174).V(0)
            ShowNotes = PanelObjects(175).V(0)
            ShowSummary = PanelObjects(176).V(0)
            ShowFooter = PanelObjects(177).V(0)
            ' Items 17, 18 and 19 are the same switches that set DelDesignFlag, DelDataFlag and
            ' DelCustomFlag below. The signature and title settings are read only when at least
            ' one of them is on; otherwise they keep their earlier values.
            If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
                ShowTitle = PanelObjects(178).V(0)
                ShowSignature = PanelObjects(312).V(0)
            End If
            SimulationCount = PanelObjects(320).V(0)
            ' A simulation count below 2 is replaced by 1000, so a stored 0 or 1 runs 1000
            ' simulations.
            If SimulationCount < 2 Then
                SimulationCount = 1000
            End If
            PrecisionDigits = PanelObjects(321).V(0)
            TopHeaderCount = PanelObjects(302).V(0)
            TopPanelCount = PanelObjects(303).V(0)
            TopLegendCount = PanelObjects(304).V(0)
            TopNotesCount = PanelObjects(305).V(0)
            TopSummaryCount = PanelObjects(306).V(0)
            TopFooterCount = PanelObjects(307).V(0)
            ' Same three-switch guard as above, applied to the top signature count.
            If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
                TopSignatureCount = PanelObjects(313).V(0)
            End If
            LoopHeaderCount = PanelObjects(181).V(0)
            LoopPanelCount = PanelObjects(236).V(0)
            LoopLegendCount = PanelObjects(182).V(0)
            LoopGridCount = PanelObjects(183).V(0)
            LoopAxisCount = PanelObjects(184).V(0)
            LoopNotesCount = PanelObjects(185).V(0)
            Quota = PanelObjects(206).V(0)
            LoopSummaryCount = PanelObjects(186).V(0)
            LoopFooterCount = PanelObjects(187).V(0)
            ' Same guard again, applied to the loop title and loop signature counts.
            If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
                LoopTitleCount = PanelObjects(188).V(0)
                LoopSignatureCount = PanelObjects(314).V(0)
            End If
            Me.Right = PanelObjects(127).V(0)
            Me.Left = PanelObjects(128).V(0)
            Phase = PanelObjects(155).V(0)
            Cycle = PanelObjects(156).V(0)

            ' The nine designs repeat in groups of three. Designs 1, 4 and 7 take the hypothesis
            ' side from item 64 and use Mode 1. Designs 2, 5 and 8 force hypothesis 0 with Mode 2.
            ' Designs 3, 6 and 9 take it from item 65 with Mode 2 and leave AltHypoBasic at 0.
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
                    Mode = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 2
                    _looks(0).AlternativeHypo = 0
                    Mode = 2
                    _meanType.AltHypoBasic = 0
                Case 3
                    _looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
                    Mode = 2
                    _meanType.AltHypoBasic = 0
                Case 4
                    _looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
                    Mode = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 5
                    _looks(0).AlternativeHypo = 0
                    Mode = 2
                    _meanType.AltHypoBasic = 0
                Case 6
                    _looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
                    Mode = 2
                    _meanType.AltHypoBasic = 0
                Case 7
                    _looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
                    Mode = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 8
                    _looks(0).AlternativeHypo = 0
                    Mode = 2
                    _meanType.AltHypoBasic = 0
                Case 9
                    _looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
                    Mode = 2
                    _meanType.AltHypoBasic = 0
            End Select

            ' The held value is restored into every look after the spending tables replace the
            ' looks with clones, so it must be captured before those calls.
            _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

            ' Hypothesis 0 gives two sides and 1 or 2 give one side. Each design sets Sides again
            ' after cloning, so this value matters mainly for the spending-function setup.
            Select Case _looks(0).AlternativeHypo
                Case 0
                    _looks(0).Sides = 2
                    _looks(0).AltHypoStr = StringTable.ReadString(1135911)
                Case 1
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = StringTable.ReadString(1136334)
                Case 2
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = StringTable.ReadString(1136365)
            End Select

            ' Designs 3, 6 and 9 replace the label chosen above with their own text, whatever
            ' hypothesis was picked.
            Select Case _looks(0).GSDesign
                Case 3
                    _looks(0).AltHypoStr = StringTable.ReadString(1135911)
                Case 6
                    _looks(0).AltHypoStr = StringTable.ReadString(1136074)
                Case 9
                    _looks(0).AltHypoStr = StringTable.ReadString(1136074)
            End Select

            Bottom = PanelObjects(129).V(0)
            StartColumn = PanelObjects(137).V(0)
            Order = PanelObjects(130).V(0)
            EndColumn = PanelObjects(138).V(0)
            Degree = PanelObjects(139).V(0)
            StartRow = PanelObjects(132).V(0)
            Index = PanelObjects(131).V(0)

            With _looks(0)
                ' Items 69 and 74 also feed Threshold and the stage-0 sigma values further down,
                ' so these two entries serve several roles.
                .Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
                .Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
                ' The margin is stored as an absolute value, so a negative entry gives the same
                ' result as the positive one.
                .NIM = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(336).V(0)))

                ' The data difference starts equal to the design difference, so Del(1) and Del(2)
                ' hold identical values until stage data changes anything.
                .DeltaDesign = .Mean1Design - .Mean2Design
                .DeltaData = .DeltaDesign

                NumDeltas = 0
                DelNumS = 0
                DelNumE = 0

                Dim Delta1() As Double = {0, 0}
                Dim Delta2() As Double = {0, 0}
                Dim Delta3() As Double = {0, 0}
                Dim MeansStepDelta As String = ""
                Dim MeansEndDelta As String = ""
                Dim StepSpec As String = CStr(PanelObjects(20).V(0))
                Dim EndSpec As String = CStr(PanelObjects(21).V(0))

                ' Both value lists are parsed into 1-based arrays. Their counts come back in
                ' DelNumS and DelNumE, and the loop below reads Delta2(s) and Delta3(t) from index
                ' 1.
                SeriesModule.ResolveValueSpec(StepSpec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, DelNumS, Delta2, MeansStepDelta)
                SeriesModule.ResolveValueSpec(EndSpec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, DelNumE, Delta3, MeansEndDelta)
                .iDelRptId = 1
                ' Every step value is paired with every end value. For example, 3 step values and
                ' 2 end values give 6 custom entries, so NumDels is 8 when custom differences are
                ' on.
                NumDeltas = DelNumS * DelNumE

                If PanelObjects(19).V(0) <> 0 Then
                    .NumDels = 2 + NumDeltas
                Else
                    .NumDels = 2
                End If
                ' Del is used from index 1. Entry 1 holds the design difference and entry 2 the
                ' data difference; custom pairs start at 3.
                ReDim .Del(.NumDels)
                .Del(1).Delta = .DeltaDesign
                .Del(1).M1 = .Mean1Design
                .Del(1).M2 = .Mean2Design
                .Del(2).Delta = .DeltaData
                .Del(2).M1 = .Mean1Design
                .Del(2).M2 = .Mean2Design

                ' The pairs are filled with s outer and t inner. With DelNumE = 2, (s=1,t=1) goes
                ' to Del(3), (1,2) to Del(4) and (2,1) to Del(5); each Delta is M1 minus M2.
                If PanelObjects(19).V(0) <> 0 Then
                    j = 0
                    For s = 1 To DelNumS
                        For t = 1 To DelNumE
                            j = j + 1
                            .Del(j + 2).Delta = Delta2(s) - Delta3(t)
                            .Del(j + 2).M1 = Delta2(s)
                            .Del(j + 2).M2 = Delta3(t)
                        Next t
                    Next s
                End If
                ' The three switches become flags on look 0, which CopyLookSettings later passes
                ' on to every stage.
                If PanelObjects(17).V(0) <> 0 Then
                    .DelDesignFlag = 1
                End If
                If PanelObjects(18).V(0) <> 0 Then
                    .DelDataFlag = 1
                End If
                If PanelObjects(19).V(0) <> 0 Then
                    .DelCustomFlag = 1
                End If
            End With

            ' The working difference starts from the design difference.
            _looks(0).Delta = _looks(0).DeltaDesign

            Width = PanelObjects(43).V(0)
            IndexOffset = PanelObjects(76).V(0)
            ' Default label sizes are loaded into VariableLabelSet and Revision before the
            ' remaining layout values are read.
            ListSamples.LoadDefaultSizes(VariableLabelSet, Revision)
            [Step] = PanelObjects(77).V(0)
            Height = PanelObjects(78).V(0)
            EndRow = PanelObjects(75).V(0)
            Repeat = PanelObjects(103).V(0)
            InputMode = PanelObjects(122).V(0)
            StageEstimate = CInt(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
            Threshold = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))

            MaxSize = 0
            If MaxSize = 1 Then
                MaxSize = 0
            Else
                MaxSize = 2
            End If

            ' UpperLimit is a percentage, so 95 gives CIAlpha 0.05.
            _looks(0).CIAlpha = 1 - UpperLimit / 100
            Me._sampleName = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))

            ' The stage count read from item 54 at the start becomes the number of looks that
            ' every later loop runs over.
            _looks(0).NumStages = StageCount

            ' One BuildSpendingFunction call is made per boundary family the design uses. Designs
            ' 1 and 2 fill BE only, design 3 fills BE and BH, designs 4, 5, 7 and 8 fill BE and
            ' BFE, and designs 6 and 9 fill all four. Each call may leave problem text in
            ' Footnote.
            Select Case _looks(0).GSDesign
                Case 1
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                Case 2
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                Case 3
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Mode, Footnote)
                Case 4
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Mode, Footnote)
                Case 5
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Mode, Footnote)
                Case 6
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Mode, Footnote)
                Case 7
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Mode, Footnote)
                Case 8
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Mode, Footnote)
                Case 9
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Mode, Footnote)
                    PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Mode, Footnote)
            End Select

            ' Any message from the spending-function setup stops the run before the error handler
            ' is armed. Control goes to L4, which shows the message.
            If Footnote > "" Then GoTo L4

            ' The efficacy function id is read again from item 85. Its parameter comes from item
            ' 86 for id 0 and from item 87 for id 6; every other id keeps parameter 0.
            _looks(0).BE.FuncID = PanelObjects(85).V(0)
            _looks(0).BE.FuncParm = 0
            Select Case _looks(0).BE.FuncID
                Case 0
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
                Case 6
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
            End Select
            ' The display name is picked by function id, and ids 0 and 6 have their parameter
            ' embedded in the name. Id 7 gets no name here, and ids not listed keep whatever Name
            ' already holds.
            Select Case _looks(0).BE.FuncID
                Case 3
                    _looks(0).BE.Name = StringTable.ReadString(1116142)
                Case 4
                    _looks(0).BE.Name = StringTable.ReadString(1116167)
                Case 5
                    _looks(0).BE.Name = StringTable.ReadString(1116202)
                Case 6
                    _looks(0).BE.Name = StringTable.ReadString(1116233) & _looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
                Case 0
                    _looks(0).BE.Name = StringTable.ReadString(1116260) & _looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
                Case 1
                    _looks(0).BE.Name = StringTable.ReadString(1116307)
                Case 2
                    _looks(0).BE.Name = StringTable.ReadString(1116352)
                Case 7
            End Select

            ' From this point a runtime error jumps to L3, which shows a general error message and
            ' then leaves through L2.
            On Error GoTo L3

            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' The three values are combined with a bitwise Or, so the seed is read and validated
            ' when any of them is non-zero. A validation message aborts through L4.
            If (ShowSignature Or TopSignatureCount Or LoopSignatureCount) <> 0 Then
                RandomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
                TextBuilder.ValidateVariance(RandomSeed, SeedWasGenerated, Footnote)
                If Footnote <> "" Then
                    GoTo L4
                End If
            End If

            ' The report is initialised before the project texts are read. PageTitles gets indices
            ' 0 to 95.
            InitializeReport()
            ReDim PageTitles(95)
            ProjectName = Trim(CStr(PanelObjects(7).V(0)))
            Description = Trim(CStr(PanelObjects(8).V(0)))
            Suffix = Trim(CStr(PanelObjects(327).V(0)))
            Source = Trim(CStr(PanelObjects(328).V(0)))
            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            AutoReportModule.ResetDocumentState(_outputState)
            _outputState.Ptt.Title = StringTable.ReadString(1136398)

            ' The first two values are stored both as working values and as Hold copies. The Hold
            ' copies are what restore TestAlpha and TestBeta after each design clones its looks.
            _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
            _runningTotal = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
            Boundary = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
            _looks(0).TestAlpha = _runningTotal
            _looks(0).TestAlphaHold = _runningTotal
            _looks(0).TestBeta = Boundary
            _looks(0).TestBetaHold = Boundary

            ' Every per-stage array on look 0 is sized 0 to StageCount, so index 0 holds the
            ' entered values and indices 1 to StageCount hold stage values.
            ReDim _looks(0).Sig1K(StageCount)
            ReDim _looks(0).Sig2K(StageCount)
            ReDim _looks(0).Sig1Stg(StageCount)
            ReDim _looks(0).Sig2Stg(StageCount)
            ReDim _looks(0).Sig1KIn(StageCount)
            ReDim _looks(0).Sig2KIn(StageCount)
            ReDim _looks(0).Sig1StgIn(StageCount)
            ReDim _looks(0).Sig2StgIn(StageCount)
            ReDim _looks(0).N1(StageCount)
            ReDim _looks(0).N2(StageCount)
            ReDim _looks(0).N1In(StageCount)
            ReDim _looks(0).N2In(StageCount)

            ' The entered sample sizes are taken as absolute values and placed at index 0 and at
            ' the final stage index, so the last stage starts with the full planned size.
            _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
            _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
            _looks(0).N1(StageCount) = _looks(0).N1(0)
            _looks(0).N2(StageCount) = _looks(0).N2(0)
            ' _meanType must allocate its arrays before Sigma1(0) and Sigma2(0) are written just
            ' below.
            _meanType.AllocateArrays()

            _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
            _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
            _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
            _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))

            ReDim _looks(0).InfoVal(StageCount)
            ReDim _looks(0).InfoPropsAct(StageCount)

            ' Item 6 chooses how the information fractions are set. Choice 0 spaces them equally,
            ' so 4 stages give 0.25, 0.5, 0.75 and 1; choice 1 reads a list from item 5. Any other
            ' choice leaves the freshly sized array at zero.
            Select Case PanelObjects(6).V(0)
                Case 0
                    For k = 1 To StageCount - 1
                        _looks(0).InfoPropsAct(k) = k / StageCount
                    Next k
                    ' The last fraction is set to exactly 1 instead of k / StageCount, so no
                    ' rounding can leave it short of the full information.
                    _looks(0).InfoPropsAct(StageCount) = 1
                Case 1
                    ReadErr = 0
                    ' ReadErr codes 1, 2 and 3 each map to their own message and abort. Any other
                    ' code lets the run continue with the values read.
                    SeriesModule.ReadNormalizedCoefficients(StageCount, Trim(CStr(PanelObjects(5).V(0))), _looks(0).InfoPropsAct, ReadErr)
                    If ReadErr = 1 Then
                        Footnote = StringTable.ReadString(1116454)
                        GoTo L4
                    End If
                    If ReadErr = 2 Then
                        Footnote = StringTable.ReadString(1116555)
                        GoTo L4
                    End If
                    If ReadErr = 3 Then
                        Footnote = StringTable.ReadString(1116636)
                        GoTo L4
                    End If
            End Select

            ' The class field ChartWidth serves as the stage counter. For each planned stage the
            ' factors are rebuilt and the stage data collected.
            For ChartWidth = 1 To _looks(0).NumStages
                ' At least one row is always passed on, even when no non-empty rows are found.
                Retries = ProcDataHelpers.GetNonEmptyRowCount()
                If Retries < 1 Then
                    Retries = 1
                End If

                ' The interaction-factor spec from item 63 sets Flags and InteractionFactors.
                ' MaxBreaks is then derived from Flags, and the following loop relies on it not
                ' exceeding 5, the top index of FactorList.
                ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, Flags, InteractionFactors)
                BreakSetting.MaxBreaks = SpecialFunctions.CountCombinations(5, Flags)
                For TrialCount = 1 To BreakSetting.MaxBreaks
                    FactorList(TrialCount).Varin = SpecParser.ParseSingleIndex(0, InteractionFactors(TrialCount).Var.VarNo.ToString())
                Next

                ' The spec from item 121 must resolve to exactly one factor. Otherwise the run
                ' aborts through L4, as it also does when no interaction factor was found.
                FactorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
                SeqObj = FactorVarNo.ToString()
                SeqFound = 1
                ProcDataHelpers.InitializeFactors(SeqObj, 0, 0, SeqFound, CovariateFactors)
                If SeqFound <> 1 Then
                    Footnote = StringTable.ReadString(1128272)
                    GoTo L4
                End If
                If Flags <= 0 Then
                    Footnote = StringTable.ReadString(1116824)
                    GoTo L4
                End If

                ' Treatment factors from item 126 set ItemCount, and their count sets
                ' BreakParms.MaxBreaks for filling Factors, whose top index is also 5.
                ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, ItemCount, TreatmentFactors)
                BreakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, ItemCount)
                For TrialCount = 1 To BreakParms.MaxBreaks
                    Factors(TrialCount).Varin = SpecParser.ParseSingleIndex(0, TreatmentFactors(TrialCount).Var.VarNo.ToString())
                Next

                ' The factor from item 323 is optional. When it resolves to one factor, TypeCode 1
                ' makes its variable number part of each stage collection; otherwise 0 is passed.
                Offset = SpecParser.ParseSingleIndex(0, PanelObjects(323).V(0))
                OffsetObj = Offset.ToString()
                OffsetFound = 1
                ProcDataHelpers.InitializeFactors(OffsetObj, 0, 0, OffsetFound, SecondaryFactors)
                If OffsetFound = 1 Then
                    TypeCode = 1
                Else
                    TypeCode = 0
                End If

                ' MLBreaks builds CellGrid from the treatment breaks. The first two cells of row 1
                ' are then set to the project name and description, and the cancel poll gives the
                ' user a chance to stop before collection.
                CellClassifier.MLBreaks(ProjectName, Description, BreakParms, Factors, CellGrid, False, False, 0)
                CellGrid(1, 1) = ProjectName
                CellGrid(1, 2) = Description
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ChartHelpers.PollForCancel()

                ' Each interaction factor is combined with every unordered pair of break columns.
                ' For example, NumBreaks 3 gives the pairs (1,2), (1,3) and (2,3), three calls per
                ' factor; fewer than two breaks give no calls.
                For TrialCount = 1 To Flags
                    For ColumnCount = 1 To BreakParms.NumBreaks
                        For PageCount = ColumnCount + 1 To BreakParms.NumBreaks
                            CollectTwoPoissonsStage(_looks, ChartWidth, Retries, CovariateFactors(1).Var.VarNo, InteractionFactors(TrialCount).Var.VarNo, ColumnCount, PageCount, BreakParms, Factors, CellGrid, If(TypeCode = 1, SecondaryFactors(1).Var.VarNo, 0))
                        Next
                    Next
                Next
            Next

            ' ComputeCumulativeStages sets NumStagesData. MarginTop, the highest look index
            ' treated in the boundary loops below, takes that count.
            MaxStage = _looks(0).NumStages
            ComputeCumulativeStages(_looks, _meanType)
            MaxIterations = _looks(0).NumStagesData
            MarginTop = MaxIterations
            ComputeInformation()

            ' When every planned stage has data, the last stage is left out of the check because
            ' its fraction is meant to be 1. For example, with 4 stages and data for 4, stages 1
            ' to 3 are checked; with data for 2, stages 1 and 2 are checked.
            If _looks(0).NumStagesData = _looks(0).NumStages Then
                LastStage = _looks(0).NumStagesData - 1
            Else
                LastStage = _looks(0).NumStagesData
            End If
            ' A fraction of 1 or more before the final stage aborts with a message naming the
            ' stage and the total number of stages.
            For q = 1 To LastStage
                If _looks(q).InfoPropsAct(q) >= 1 Then
                    Me.Footnote = StringTable.ReadString(1116899) & q.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo L4
                End If
            Next q

            ' Look 0's settings reach every stage only after data collection and the fraction
            ' check, so everything set on look 0 above applies to all looks.
            For q = 1 To _looks(0).NumStages
                CopyLookSettings(_looks(0), _looks(q))
            Next q

            ' ReDim without Preserve gives each family fresh, zeroed nominal-level and lower-bound
            ' arrays sized to the look's stage count.
            For CurrentStage = 0 To MarginTop
                ReDim _looks(CurrentStage).BE.NominalLevel(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BE.LoBndZ(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BH.NominalLevel(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BH.LoBndZ(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BFE.NominalLevel(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BFE.LoBndZ(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BFH.NominalLevel(_looks(CurrentStage).NumStages)
                ReDim _looks(CurrentStage).BFH.LoBndZ(_looks(CurrentStage).NumStages)
            Next

            ' Each design copies the looks, runs the spending tables on the copies and writes the
            ' results back into the four boundary families. The mode argument of the copy calls is
            ' 1 for designs 1, 4 and 7 and 2 for the others.
            Select Case _looks(0).GSDesign
                Case 1
                    ReDim LooksE(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 1, _looks, LooksE)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(LooksE, PanelForm)
                    ' Design 1 copies the computed looks back first, then takes the efficacy
                    ' bounds and nominal levels from the first difference entry for stages 1 to
                    ' NumStages.
                    CopyLooks(MaxStage + 1, 1, LooksE, _looks)
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            _looks(CurrentStage).BE.LoBndZ(st) = _looks(CurrentStage).Del(1).EffBndLow(st)
                            _looks(CurrentStage).BE.HiBndZ(st) = _looks(CurrentStage).Del(1).EffBndUp(st)
                            _looks(CurrentStage).BE.NominalLevel(st) = _looks(CurrentStage).Del(1).AlphaNom(st)
                        Next st
                    Next

                Case 2
                    ReDim LooksE(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 1, _looks, LooksE)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(LooksE, PanelForm)
                    ' Design 2 runs from stage 0 and gives BH the same lower bound as BE. The
                    ' nominal level is halved across the two sides, so an AlphaNom of 0.01 becomes
                    ' 0.005 before DoubleLoIntoTotal runs with BE as both source and target.
                    CopyLooks(MaxStage + 1, 1, LooksE, _looks)
                    For CurrentStage = 0 To MarginTop
                        For st = 0 To _looks(CurrentStage).NumStages
                            _looks(CurrentStage).BE.LoBndZ(st) = _looks(CurrentStage).Del(1).EffBndLow(st)
                            _looks(CurrentStage).BH.LoBndZ(st) = _looks(CurrentStage).Del(1).EffBndLow(st)
                            _looks(CurrentStage).BE.HiBndZ(st) = _looks(CurrentStage).Del(1).EffBndUp(st)
                            _looks(CurrentStage).BE.NominalLevel(st) = _looks(CurrentStage).Del(1).AlphaNom(st) / 2
                            PowerBoundaryTools.DoubleLoIntoTotal(st, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                        Next st
                    Next

                Case 3
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksH(MaxStage + 1)
                    ' Efficacy and harm tables are computed on separate copies. _looks is then
                    ' replaced by clones of the efficacy copies, so the hypothesis, alpha and beta
                    ' come back from the Hold fields and Sides is set to 2.
                    CopyLooks(MaxStage + 1, 2, _looks, LooksE)
                    CopyHarmLooks(MaxStage + 1, 2, _looks, LooksH)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(LooksE, PanelForm)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(LooksH, PanelForm)
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 2
                    Next lk
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            ' TestDirection decides which side is efficacy. Direction 1 takes the
                            ' efficacy upper bound as BE's high bound and puts harm on the low
                            ' side. Output mode 0 negates the harm bound so it lies below zero;
                            ' other modes keep its sign.
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    If _outputMode = 0 Then
                                        _looks(CurrentStage).BH.LoBndZ(st) = -LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    Else
                                        _looks(CurrentStage).BH.LoBndZ(st) = LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    End If
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksH(CurrentStage).BE, _looks(CurrentStage).BH)
                                    ' The combine step merges the two families' spending into BE.
                                    ' The argument order follows the direction, so the upper-side
                                    ' family is always passed first.
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                Case 0
                                    If _outputMode = 0 Then
                                        _looks(CurrentStage).BE.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    Else
                                        _looks(CurrentStage).BE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    End If
                                    _looks(CurrentStage).BH.HiBndZ(st) = LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksH(CurrentStage).BE, _looks(CurrentStage).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                            End Select
                            ' The nominal levels come straight from the spending tables for both
                            ' directions.
                            _looks(CurrentStage).BE.NominalLevel(st) = LooksE(CurrentStage).Del(1).AlphaNom(st)
                            _looks(CurrentStage).BH.NominalLevel(st) = LooksH(CurrentStage).Del(1).AlphaNom(st)
                        Next st
                    Next

                Case 4
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksFE(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 1, _looks, LooksE)
                    CopyFutilityLooks(MaxStage + 1, 1, _looks, LooksFE)
                    ReDim SubjectIndices(_looks(0).NumStages)
                    For RunCount = 0 To _looks(0).NumStages
                        SubjectIndices(RunCount) = 0
                    Next
                    ' Design 4 computes efficacy and futility together in one dual call, starting
                    ' with every adjustment counter at zero.
                    PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 1
                    Next lk
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    ' The nominal levels are normal tail areas of the bounds. With
                                    ' direction 1 the upper tail is used, so a bound of 1.96 gives
                                    ' about 0.025; direction 0 uses the lower tail of the negated
                                    ' bounds.
                                    _looks(CurrentStage).BE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(st))
                                Case 0
                                    _looks(CurrentStage).BE.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.HiBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(st))
                            End Select
                        Next st
                    Next

                Case 5
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksFE(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 2, _looks, LooksE)
                    CopyFutilityLooks(MaxStage + 1, 2, _looks, LooksFE)
                    ReDim SubjectIndices(_looks(0).NumStages)
                    For RunCount = 0 To _looks(0).NumStages
                        SubjectIndices(RunCount) = 0
                    Next
                    ' When overlapping bounds are not kept, the tables are recomputed while the
                    ' futility lower bound is negative. Each negative stage raises that look's
                    ' counter and reruns the dual call, and the first non-negative stage ends the
                    ' loop for that look.
                    If LooksFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                        For CurrentStage = 0 To MarginTop
                            For RunCount = 1 To _looks(0).NumStages - 1
                                If LooksE(CurrentStage).Del(1).EffBndLow(RunCount) < 0 Then
                                    SubjectIndices(CurrentStage) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                    End If
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 2
                    Next lk
                    ' Design 5 is mirrored around zero: harm bounds are the negated efficacy
                    ' bounds and harm futility is the negated futility bound. The futility nominal
                    ' level is the upper tail of the lower bound.
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                            _looks(CurrentStage).BFE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndLow(st)
                            _looks(CurrentStage).BH.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                            _looks(CurrentStage).BFH.HiBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndLow(st)
                            PowerBoundaryTools.DoubleLoIntoTotal(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                            _looks(CurrentStage).BE.NominalLevel(st) = LooksE(CurrentStage).Del(1).AlphaNom(st)
                            _looks(CurrentStage).BFE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(LooksE(CurrentStage).Del(1).EffBndLow(st))
                        Next st
                    Next

                Case 6
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksFE(MaxStage + 1)
                    ReDim LooksH(MaxStage + 1)
                    ReDim LooksFH(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 2, _looks, LooksE)
                    CopyFutilityLooks(MaxStage + 1, 2, _looks, LooksFE)
                    CopyHarmLooks(MaxStage + 1, 2, _looks, LooksH)
                    CopyHarmFutilityLooks(MaxStage + 1, 2, _looks, LooksFH)
                    ReDim SubjectIndices(_looks(0).NumStages)
                    For RunCount = 0 To _looks(0).NumStages
                        SubjectIndices(RunCount) = 0
                    Next
                    ' Design 6 adjusts efficacy and harm together. A stage takes part only when
                    ' neither lower bound equals plus or minus MissingMarker. Adjusting continues
                    ' while the efficacy lower bound is below the negated harm lower bound,
                    ' mirrored for direction 0, and both table pairs are recomputed after each
                    ' step.
                    If LooksFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                        For CurrentStage = 0 To MarginTop
                            For RunCount = 1 To _looks(0).NumStages - 1
                                Select Case _looks(CurrentStage).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(LooksE(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And Not (Math.Abs(LooksH(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And LooksE(CurrentStage).Del(1).EffBndLow(RunCount) < -LooksH(CurrentStage).Del(1).EffBndLow(RunCount) Then
                                            SubjectIndices(CurrentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(LooksE(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And Not (Math.Abs(LooksH(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And -LooksE(CurrentStage).Del(1).EffBndLow(RunCount) > LooksH(CurrentStage).Del(1).EffBndLow(RunCount) Then
                                            SubjectIndices(CurrentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                    End If
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 1
                    Next lk
                    ' All four families are filled, with the sides swapped by TestDirection. Each
                    ' family's nominal level is the normal tail on its own side: the upper tail
                    ' for bounds above and the lower tail for bounds below.
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    _looks(CurrentStage).BH.LoBndZ(st) = -LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFH.HiBndZ(st) = -LooksH(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksH(CurrentStage).BE, _looks(CurrentStage).BH)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksFH(CurrentStage).BE, _looks(CurrentStage).BFH)
                                    ' Efficacy and harm are merged into BE, and the two futility
                                    ' families into BFE, with the upper-side family passed first
                                    ' in each call.
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(st))
                                    _looks(CurrentStage).BH.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(st))
                                    _looks(CurrentStage).BFH.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(st))
                                Case 0
                                    _looks(CurrentStage).BE.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.HiBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    _looks(CurrentStage).BH.HiBndZ(st) = LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFH.LoBndZ(st) = LooksH(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksH(CurrentStage).BE, _looks(CurrentStage).BH)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksFH(CurrentStage).BE, _looks(CurrentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(st))
                                    _looks(CurrentStage).BH.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(st))
                                    _looks(CurrentStage).BFH.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(st))
                            End Select
                        Next st
                    Next

                Case 7
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksFE(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 1, _looks, LooksE)
                    CopyFutilityLooks(MaxStage + 1, 1, _looks, LooksFE)
                    ReDim SubjectIndices(_looks(0).NumStages)
                    For RunCount = 0 To _looks(0).NumStages
                        SubjectIndices(RunCount) = 0
                    Next
                    ' Design 7 follows design 4 but uses the stage-wise variant of the dual
                    ' spending call.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 1
                    Next lk
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(st))
                                Case 0
                                    _looks(CurrentStage).BE.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.HiBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(st))
                            End Select
                        Next st
                    Next

                Case 8
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksFE(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 2, _looks, LooksE)
                    CopyFutilityLooks(MaxStage + 1, 2, _looks, LooksFE)
                    ReDim SubjectIndices(_looks(0).NumStages)
                    For RunCount = 0 To _looks(0).NumStages
                        SubjectIndices(RunCount) = 0
                    Next
                    ' Design 8 follows design 5 with the stage-wise variant, including the
                    ' repeat-while-negative adjustment.
                    If LooksFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                        For CurrentStage = 0 To MarginTop
                            For RunCount = 1 To _looks(0).NumStages - 1
                                If LooksE(CurrentStage).Del(1).EffBndLow(RunCount) < 0 Then
                                    SubjectIndices(CurrentStage) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                    End If
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 2
                    Next lk
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                            _looks(CurrentStage).BFE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndLow(st)
                            _looks(CurrentStage).BH.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                            _looks(CurrentStage).BFH.HiBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndLow(st)
                            PowerBoundaryTools.DoubleLoIntoTotal(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                            _looks(CurrentStage).BE.NominalLevel(st) = LooksE(CurrentStage).Del(1).AlphaNom(st)
                            ' The futility level uses the absolute lower bound, so a bound of -0.5
                            ' gives 1 - Φ(0.5), about 0.31, the same as a bound of +0.5.
                            _looks(CurrentStage).BFE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(Math.Abs(LooksE(CurrentStage).Del(1).EffBndLow(st)))
                        Next st
                    Next

                Case 9
                    ReDim LooksE(MaxStage + 1)
                    ReDim LooksFE(MaxStage + 1)
                    ReDim LooksH(MaxStage + 1)
                    ReDim LooksFH(MaxStage + 1)
                    CopyLooks(MaxStage + 1, 2, _looks, LooksE)
                    CopyFutilityLooks(MaxStage + 1, 2, _looks, LooksFE)
                    CopyHarmLooks(MaxStage + 1, 2, _looks, LooksH)
                    CopyHarmFutilityLooks(MaxStage + 1, 2, _looks, LooksFH)
                    ReDim SubjectIndices(_looks(0).NumStages)
                    For RunCount = 0 To _looks(0).NumStages
                        SubjectIndices(RunCount) = 0
                    Next
                    ' Design 9 follows design 6 with the stage-wise variant, using the same
                    ' MissingMarker and overlap tests.
                    If LooksFE(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                        For CurrentStage = 0 To MarginTop
                            For RunCount = 1 To _looks(0).NumStages - 1
                                Select Case _looks(CurrentStage).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(LooksE(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And Not (Math.Abs(LooksH(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And LooksE(CurrentStage).Del(1).EffBndLow(RunCount) < -LooksH(CurrentStage).Del(1).EffBndLow(RunCount) Then
                                            SubjectIndices(CurrentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(LooksE(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And Not (Math.Abs(LooksH(CurrentStage).Del(1).EffBndLow(RunCount)) = MissingMarker) And -LooksE(CurrentStage).Del(1).EffBndLow(RunCount) > LooksH(CurrentStage).Del(1).EffBndLow(RunCount) Then
                                            SubjectIndices(CurrentStage) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksE, LooksFE, SubjectIndices, PanelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksH, LooksFH, SubjectIndices, PanelForm)
                    End If
                    For lk = 0 To MaxStage + 1
                        _looks(lk) = CType(LooksE(lk).Clone(), GroupSequentialModule.LookType)
                        _looks(lk).AlternativeHypo = _looks(lk).AlternativeHypoHold
                        _looks(lk).TestAlpha = _looks(lk).TestAlphaHold
                        _looks(lk).TestBeta = _looks(lk).TestBetaHold
                        _looks(lk).Sides = 1
                    Next lk
                    ' The families are filled as in design 6, with the sides chosen by
                    ' TestDirection.
                    For CurrentStage = 0 To MarginTop
                        For st = 1 To _looks(CurrentStage).NumStages
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    _looks(CurrentStage).BE.HiBndZ(st) = LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.LoBndZ(st) = LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    _looks(CurrentStage).BH.LoBndZ(st) = -LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFH.HiBndZ(st) = -LooksH(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksH(CurrentStage).BE, _looks(CurrentStage).BH)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksFH(CurrentStage).BE, _looks(CurrentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(st))
                                    _looks(CurrentStage).BH.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(st))
                                    _looks(CurrentStage).BFH.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(st))
                                Case 0
                                    _looks(CurrentStage).BE.LoBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFE.HiBndZ(st) = -LooksE(CurrentStage).Del(1).EffBndLow(st)
                                    _looks(CurrentStage).BH.HiBndZ(st) = LooksH(CurrentStage).Del(1).EffBndUp(st)
                                    _looks(CurrentStage).BFH.LoBndZ(st) = LooksH(CurrentStage).Del(1).EffBndLow(st)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksE(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksFE(CurrentStage).BE, _looks(CurrentStage).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(st, LooksH(CurrentStage).BE, _looks(CurrentStage).BH)
                                    PowerBoundaryTools.CopyLoSpending(st, LooksFH(CurrentStage).BE, _looks(CurrentStage).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(st, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
                                    _looks(CurrentStage).BE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(st))
                                    _looks(CurrentStage).BFE.NominalLevel(st) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(st))
                                    _looks(CurrentStage).BH.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(st))
                                    _looks(CurrentStage).BFH.NominalLevel(st) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(st))
                            End Select
                        Next st
                    Next
            End Select

            ' Crossing power is computed once every family's bounds are in place, and only then
            ' are the final stages reset.
            ComputeCrossingPower()
            ResetFinalStages()
            ' The chart is drawn only when the simulation flag is on and _outputMode is 0.
            If SimulationFlag <> 0 Then
                If _outputMode = 0 Then
                    BuildBoundaryChart()
                End If
            End If

            ' The report is built from the finished looks, with look 0's test alpha passed both as
            ' a value and as an integer.
            BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

            ' Both summary strings use the same number format and are set before the settings
            ' report is produced.
            GroupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            GroupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The title changes for the settings report, which is marked as the first top title.
            _outputState.Ptt.Title = StringTable.ReadString(1117394)
            _outputState.FirstTopTitle = 1
            PanelForm.BuildProcSettingsReport(1, _outputState)

' Normal completion and the error path both end here, restoring the output view and the cursor.
L2:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' A runtime error shows a general message, and Resume L2 clears the error state so the output view
' is still restored.
L3:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L2

' Validation failures show the Footnote text and end the procedure without passing through L2, so
' RestoreOutputView is not called on this path.
L4:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(Footnote)
        End Sub

    End Class
End Namespace
