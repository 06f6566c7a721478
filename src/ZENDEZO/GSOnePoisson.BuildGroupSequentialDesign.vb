' Builds a group sequential design from the values of one dialog run. Panel entries are copied
' into shared class fields and into Looks(0), checked, used to collect per-stage data, and then
' turned into stopping boundaries. Looks is the shared state throughout: entry 0 is the template
' that CopyLookSettings spreads to each stage, and the PowerBoundaryTools routines work on copies
' whose results are cloned back. The order is fixed: spending functions, seed check, outputs,
' information fractions, data collection, cumulative stages, look information, the boundary runs,
' then finishing and the report. Input problems set SuffixText and jump to UnloadAndLeaveSub,
' while runtime errors after the handler is installed end at the shared cleanup label.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOnePoisson

        ''' <summary>
        ''' Reads every setting it needs from DialogInputs by fixed index, so the array must reach
        ''' at least index 334, the highest one read. ThePanel is kept in a field for the helpers
        ''' that draw on the form. Results are left in class fields and in Looks rather than
        ''' returned, and the report is drawn at the end.
        ''' </summary>
        Friend Sub BuildGroupSequentialDesign(ByRef ProcId As Integer, ByRef DialogInputs() As Reporting2.PanelObjType, ByRef ThePanel As PanelFrm)
            Dim alphaInput As Double
            Dim betaInput As Double
            Dim reportOption As Integer
            Dim maxCheckStage As Integer
            Dim allocIndex As Integer
            Dim DelCtr As Integer
            Dim i As Integer
            Dim j As Integer
            Dim NumDelsCustom As Integer
            Dim Number1SampDels As Integer
            Dim Number2SampDels As Integer
            ' ResolveValueSpec fills these with the parsed mean values, and the custom-delta loops
            ' read them from index 1 up to the counts it returns.
            Dim rNumber1SampDels() As Double
            Dim rNumber2SampDels() As Double
            Dim mean1Error As String
            Dim mean2Error As String
            Dim mean1Spec As String
            Dim mean2Spec As String
            Dim ck As Integer
            Dim ListCnt As Integer
            Dim factorSpec As Object
            Dim factorCount As Integer
            Dim refSpec As Object
            Dim refCount As Integer
            Dim cq As Integer
            Dim cr As Integer
            Dim IStg As Integer
            Dim iLook As Integer
            ' These are working copies of Looks that are handed to the PowerBoundaryTools
            ' routines. Which of the four are used depends on GSDesign, and after each run the
            ' entries of Pow are cloned back into Looks.
            Dim Pow() As GroupSequentialModule.LookType
            Dim Pow2() As GroupSequentialModule.LookType
            Dim Pow3() As GroupSequentialModule.LookType
            Dim Pow2Lower() As GroupSequentialModule.LookType

            ' Array assignment shares the reference, so PanelObjects and the caller's DialogInputs
            ' are the same array. Every panel read below goes through PanelObjects.
            PanelObjects = DialogInputs
            _panelForm = ThePanel
            AutoReportModule.InitRuler(Report.TitleRuler)
            ' The ReDim statements from here on reset the per-run class arrays. They discard
            ' anything left from an earlier run before this run fills them.
            ReDim Labels(4)
            Dim DialogPtr As Integer = CInt(PanelObjects(54).V(0)) ' Number of stages
            ' Looks gets indexes 0 through DialogPtr + 1. Entry 0 is the template, entries 1 to
            ' DialogPtr are the stages, and the later loops that run to Limit + 1 reach the last
            ' slot. Example: 4 stages give 6 entries, 0 to 5.
            ReDim Looks(DialogPtr + 1)
            ' This sentinel is compared against Abs of the lower bounds in designs 6 and 9. A
            ' bound whose magnitude is exactly 10 stops the overlap walk for that entry.
            _missingValue = 10.0#
            ReDim FactorList(5)
            ReDim SummaryGrid(1, 1)
            ReDim SecondFactors(5)
            ReDim SecondSummaryGrid(1, 1)
            ReDim _sectionLists(1)
            ' Each format and label pattern is built from its own panel item using the current
            ' TotalRows. TotalRows is only reassigned further down, so these calls see the value
            ' the field already holds.
            NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), TotalRows)
            LabelText = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), TotalRows)
            HeaderText = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), TotalRows)
            UnitText = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), TotalRows)
            N1Format = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), TotalRows)
            MaxValFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), TotalRows)
            PropsActFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), TotalRows)
            TotalFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), TotalRows)
            Caption = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), TotalRows)
            Description = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), TotalRows)
            PercentFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), TotalRows)
            SourceText = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), TotalRows)
            ' VarEstType is fixed at 1, while the other MeanType settings come from panel items
            ' 331 to 334.
            MeanType.VarEstType = 1
            MeanType.CCType = CInt(PanelObjects(331).V(0))
            MeanType.ZeroMethod = CInt(PanelObjects(333).V(0))
            MeanType.ZeroValue = SpecialFunctions.ParseDouble(PanelObjects(334).V(0))
            Mode = CInt(PanelObjects(315).V(0))
            MeanType.RemainLookProps = CInt(PanelObjects(10).V(0))
            ' The panel stores a zero-based choice, so adding 1 maps it onto design numbers 1 to
            ' 9, which every Select Case below uses. For example, a panel value of 3 selects
            ' design 4, and a value outside 0 to 8 matches no case.
            Looks(0).GSDesign = CInt(PanelObjects(41).V(0) + 1)
            alphaInput = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
            betaInput = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
            Rate = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
            UpperBound = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
            ' UpperBound is formatted with a format string from the string table. The same label
            ' is formatted again right after CIAlpha is set.
            DesignLabel = ListSamples.FormatNumberValue(UpperBound, StringTable.ReadString(119942))
            reportOption = CInt(PanelObjects(146).V(0))
            _hasFlagA = CInt(PanelObjects(171).V(0))
            _hasFlagB = CInt(PanelObjects(172).V(0))
            _simulationFlag = CInt(PanelObjects(173).V(0))
            _hasFlagD = CInt(PanelObjects(174).V(0))
            _hasFlagE = CInt(PanelObjects(175).V(0))
            _hasFlagF = CInt(PanelObjects(176).V(0))
            _hasFlagG = CInt(PanelObjects(177).V(0))
            If (PanelObjects(17).V(0) <> 0) Or (PanelObjects(18).V(0) <> 0) Or (PanelObjects(19).V(0) <> 0) Then
                _hasFlagH = CInt(PanelObjects(178).V(0))
                _hasFlagI = CInt(PanelObjects(312).V(0))
            End If
            SimulationCount = CInt(PanelObjects(320).V(0))
            ' Any count below 2, including 0, 1 or a negative entry, is replaced by 1000. A count
            ' of 2 or more is kept as entered.
            If SimulationCount < 2 Then SimulationCount = 1000
            Width = CInt(PanelObjects(321).V(0))
            _hasFlagJ = CInt(PanelObjects(302).V(0))
            _hasFlagK = CInt(PanelObjects(303).V(0))
            _hasFlagL = CInt(PanelObjects(304).V(0))
            _hasFlagM = CInt(PanelObjects(305).V(0))
            _hasFlagN = CInt(PanelObjects(306).V(0))
            _hasFlagO = CInt(PanelObjects(307).V(0))
            ' This is the same three-item test as above, here guarding flag P.
            If (PanelObjects(17).V(0) <> 0) Or (PanelObjects(18).V(0) <> 0) Or (PanelObjects(19).V(0) <> 0) Then
                _hasFlagP = CInt(PanelObjects(313).V(0))
            End If
            _hasFlagQ = CInt(PanelObjects(181).V(0))
            _hasFlagR = CInt(PanelObjects(236).V(0))
            _hasFlagS = CInt(PanelObjects(182).V(0))
            _hasFlagT = CInt(PanelObjects(183).V(0))
            _hasFlagU = CInt(PanelObjects(184).V(0))
            _hasFlagV = CInt(PanelObjects(185).V(0))
            Reserve = CInt(PanelObjects(206).V(0))
            _hasFlagW = CInt(PanelObjects(186).V(0))
            _hasFlagX = CInt(PanelObjects(187).V(0))
            If (PanelObjects(17).V(0) <> 0) Or (PanelObjects(18).V(0) <> 0) Or (PanelObjects(19).V(0) <> 0) Then
                _hasFlagY = CInt(PanelObjects(188).V(0))
                _hasFlagZ = CInt(PanelObjects(314).V(0))
            End If
            Rotation = CInt(PanelObjects(127).V(0))
            Gap = CInt(PanelObjects(128).V(0))
            ' Slot and Bucket reuse items 155 and 156, the same items that supplied N1Format and
            ' MaxValFormat above; here they are converted with CInt.
            Slot = CInt(PanelObjects(155).V(0))
            Bucket = CInt(PanelObjects(156).V(0))
            ' The designs fall into three groups of three. Designs 1, 4 and 7 read the alternative
            ' from item 64 and use one record; 2, 5 and 8 force alternative 0 with two records; 3,
            ' 6 and 9 read item 65 with two records. Only the first group copies the alternative
            ' into MeanType.AltHypoBasic. Example: design 4 with item 64 equal to 1 gives
            ' AlternativeHypo 2 and AltHypoBasic 2.
            Select Case Looks(0).GSDesign
                Case 1
                    Looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                    RecordCount = 1
                    MeanType.AltHypoBasic = Looks(0).AlternativeHypo
                Case 2
                    Looks(0).AlternativeHypo = 0
                    RecordCount = 2
                    MeanType.AltHypoBasic = 0
                Case 3
                    Looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                    RecordCount = 2
                    MeanType.AltHypoBasic = 0
                Case 4
                    Looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                    RecordCount = 1
                    MeanType.AltHypoBasic = Looks(0).AlternativeHypo
                Case 5
                    Looks(0).AlternativeHypo = 0
                    RecordCount = 2
                    MeanType.AltHypoBasic = 0
                Case 6
                    Looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                    RecordCount = 2
                    MeanType.AltHypoBasic = 0
                Case 7
                    Looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                    RecordCount = 1
                    MeanType.AltHypoBasic = Looks(0).AlternativeHypo
                Case 8
                    Looks(0).AlternativeHypo = 0
                    RecordCount = 2
                    MeanType.AltHypoBasic = 0
                Case 9
                    Looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                    RecordCount = 2
                    MeanType.AltHypoBasic = 0
            End Select
            ' This copy is kept because designs 3 to 9 later overwrite each Looks entry with a
            ' clone of Pow. The clone's AlternativeHypoHold is then copied back into
            ' AlternativeHypo.
            Looks(0).AlternativeHypoHold = Looks(0).AlternativeHypo
            ' Alternative 0 gives a two-sided look, and 1 or 2 give a one-sided look, each with
            ' its own label. Any other value leaves Sides and AltHypoStr as they were.
            Select Case Looks(0).AlternativeHypo
                Case 0
                    Looks(0).Sides = 2
                    Looks(0).AltHypoStr = StringTable.ReadString(1127955)
                Case 1
                    Looks(0).Sides = 1
                    Looks(0).AltHypoStr = StringTable.ReadString(1128022)
                Case 2
                    Looks(0).Sides = 1
                    Looks(0).AltHypoStr = StringTable.ReadString(1128067)
            End Select
            ' Designs 3, 6 and 9 replace the label chosen above. Design 3 reuses the two-sided
            ' label, and designs 6 and 9 share one string.
            Select Case Looks(0).GSDesign
                Case 3
                    Looks(0).AltHypoStr = StringTable.ReadString(1127955)
                Case 6
                    Looks(0).AltHypoStr = StringTable.ReadString(1128112)
                Case 9
                    Looks(0).AltHypoStr = StringTable.ReadString(1128112)
            End Select
            Opacity = CInt(PanelObjects(129).V(0))
            Priority = CInt(PanelObjects(137).V(0))
            Segment = CInt(PanelObjects(130).V(0))
            Sequence = CInt(PanelObjects(138).V(0))
            Batch = CInt(PanelObjects(139).V(0))
            Depth = CInt(PanelObjects(132).V(0))
            SectionIndex = CInt(PanelObjects(131).V(0))
            With Looks(0)
                ' Items 69 and 74 supply the two design means. The design difference is
                ' Mean1Design minus Mean2Design, so 4.0 and 2.5 give 1.5, and DeltaData starts
                ' equal to it.
                .Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
                .Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
                .DeltaDesign = .Mean1Design - .Mean2Design
                .DeltaData = .DeltaDesign
                NumDelsCustom = 0
                Number1SampDels = 0
                Number2SampDels = 0
                rNumber1SampDels = New Double() {0, 0}
                rNumber2SampDels = New Double() {0, 0}
                mean1Error = ""
                mean2Error = ""
                ' mean1Spec is the text of item 20, while mean2Spec is built from the already
                ' parsed Mean2Design rather than from a text item. Both go through
                ' ResolveValueSpec with the full Double range as limits. It returns a count, the
                ' values and any error text through its ByRef arguments.
                mean1Spec = CStr(PanelObjects(20).V(0))
                mean2Spec = .Mean2Design.ToString
                Call SeriesModule.ResolveValueSpec(mean1Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, Number1SampDels, rNumber1SampDels, mean1Error)
                Call SeriesModule.ResolveValueSpec(mean2Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, Number2SampDels, rNumber2SampDels, mean2Error)
                .iDelRptId = 1
                ' There is one custom delta per pairing of a mean1 value with a mean2 value, so 3
                ' values and 1 value give 3. The product is computed even when item 19 is 0, but
                ' it is only used when that item is nonzero.
                NumDelsCustom = Number1SampDels * Number2SampDels
                ' Del(1) holds the design difference and Del(2) the data difference. When item 19
                ' is set, the custom pairings follow from Del(3) on. ReDim gives indexes 0 to
                ' NumDels, and Del(0) is not filled here.
                If PanelObjects(19).V(0) <> 0 Then
                    .NumDels = 2 + NumDelsCustom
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
                ' DelCtr counts the pairings in order, with i outer and j inner, so they land at
                ' Del(3), Del(4) and onward. Example: mean1 values {3, 4} and mean2 value {1} give
                ' Del(3) with delta 2 and Del(4) with delta 3.
                If PanelObjects(19).V(0) <> 0 Then
                    DelCtr = 0
                    For i = 1 To Number1SampDels
                        For j = 1 To Number2SampDels
                            DelCtr = DelCtr + 1
                            .Del(DelCtr + 2).Delta = rNumber1SampDels(i) - rNumber2SampDels(j)
                            .Del(DelCtr + 2).M1 = rNumber1SampDels(i)
                            .Del(DelCtr + 2).M2 = rNumber2SampDels(j)
                        Next j
                    Next i
                End If
                ' Each of these flags is only set to 1 here and never cleared in this method.
                If PanelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
                If PanelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
                If PanelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
            End With
            Looks(0).Delta = Looks(0).DeltaDesign
            FontSize = CInt(PanelObjects(43).V(0))
            Zoom = CInt(PanelObjects(76).V(0))
            Call ListSamples.LoadDefaultSizes(_variableLabelsCode, Counter)
            Total = CInt(PanelObjects(77).V(0))
            LineWidth = CInt(PanelObjects(78).V(0))
            Tier = CInt(PanelObjects(75).V(0))
            Ordinal = CInt(PanelObjects(103).V(0))
            InputType = CType(PanelObjects(122).V(0), Enums._InputType)
            ' Abs removes any sign, and CInt then rounds to the nearest whole number, with halves
            ' going to the even neighbour. So 2.5 becomes 2, and -3.5 becomes 4.
            allocIndex = CInt(Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
            ' Tolerance comes from item 69, the same item that supplied Mean1Design and, further
            ' down, Sig1K(0).
            Tolerance = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
            ' TotalRows is set to 0 just before the test, so the comparison with 1 is false and
            ' the Else branch leaves TotalRows at 2.
            TotalRows = 0
            If TotalRows = 1 Then
                TotalRows = 0
            Else
                TotalRows = 2
            End If
            ' UpperBound is treated as a percentage: 95 gives a CIAlpha of 0.05, and 90 gives
            ' 0.10.
            Looks(0).CIAlpha = 1 - UpperBound / 100
            DesignLabel = ListSamples.FormatNumberValue(UpperBound, StringTable.ReadString(119942))

            ' NumStages takes the stage count from item 54. It drives the boundary loops, and
            ' Limit later copies it.
            Looks(0).NumStages = DialogPtr

            ' Each design builds the spending functions for the boundary sets it uses, each set
            ' from its own block of panel items. BE is built for every design, BH for designs 3, 6
            ' and 9, BFE for designs 4 to 9, and BFH for designs 6 and 9. The second and third
            ' arguments tell the sets apart: (1,0) for BE, (1,1) for BH, (2,2) for BFE and (2,3)
            ' for BFH. Any problem comes back as text in SuffixText.
            Select Case Looks(0).GSDesign
                Case 1
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                Case 2
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                Case 3
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, RecordCount, SuffixText)
                Case 4
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, RecordCount, SuffixText)
                Case 5
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, RecordCount, SuffixText)
                Case 6
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, RecordCount, SuffixText)
                Case 7
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, RecordCount, SuffixText)
                Case 8
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, RecordCount, SuffixText)
                Case 9
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, RecordCount, SuffixText)
                    Call PowerBoundaryTools.BuildSpendingFunction(Mode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, RecordCount, SuffixText)
            End Select
            ' A nonempty SuffixText ends the run here, before the wait cursor is shown and before
            ' the error handler is installed. UnloadAndLeaveSub then shows the text.
            If SuffixText > "" Then GoTo UnloadAndLeaveSub

            ' FuncID is read again from item 85, the item passed first to the BE spending setup.
            ' FuncParm is reset to 0, and only IDs 0 and 6 take a parameter, from items 86 and 87
            ' respectively.
            Looks(0).BE.FuncID = CInt(PanelObjects(85).V(0))
            Looks(0).BE.FuncParm = 0
            Select Case Looks(0).BE.FuncID
                Case 0
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
                Case 6
                    Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
            End Select
            ' IDs 0 and 6 embed the parameter between two fixed strings. It goes through ToString,
            ' so a FuncParm of 2.5 uses the current culture's decimal separator. ID 7 and any ID
            ' not listed leave Name unchanged.
            Select Case Looks(0).BE.FuncID
                Case 3
                    Looks(0).BE.Name = StringTable.ReadString(1116142)
                Case 4
                    Looks(0).BE.Name = StringTable.ReadString(1116167)
                Case 5
                    Looks(0).BE.Name = StringTable.ReadString(1116202)
                Case 6
                    Looks(0).BE.Name = StringTable.ReadString(1116233) & Looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
                Case 0
                    Looks(0).BE.Name = StringTable.ReadString(1116260) & Looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
                Case 1
                    Looks(0).BE.Name = StringTable.ReadString(1116307)
                Case 2
                    Looks(0).BE.Name = StringTable.ReadString(1116352)
                Case 7
            End Select
            ' From here on, runtime errors go to ErrorHandler; an error raised earlier in this
            ' method is not caught by it.
            On Error GoTo ErrorHandler

            ' Each exit path below resets the cursor to the default.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' Or on Integer flags is bitwise, so any non-zero flag triggers the seed check.
            If (_hasFlagI Or _hasFlagP Or _hasFlagZ) <> 0 Then
                ' The seed is read from item 39 only when at least one of flags I, P or Z is set.
                ' RandomSeed and SeedWasGenerated are passed to ValidateSampleSize, and a nonempty
                ' SuffixText afterwards ends the run.
                RandomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
                Call TextBuilder.ValidateSampleSize(RandomSeed, SeedWasGenerated, SuffixText)
                If SuffixText <> "" Then GoTo UnloadAndLeaveSub
            End If
            ' Output setup runs after the seed check, so a rejected seed ends the run before any
            ' output state is reset.
            Call InitializeOutputs()
            ' The page titles are sized for indexes 0 to 95.
            ReDim _pageTitles(95)
            ' Text items are trimmed of leading and trailing spaces before use.
            ProjectName = Trim(CStr(PanelObjects(7).V(0)))
            FileName = Trim(CStr(PanelObjects(8).V(0)))
            GroupLabel = Trim(CStr(PanelObjects(327).V(0)))
            SeriesLabel = Trim(CStr(PanelObjects(328).V(0)))
            Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
            Call AutoReportModule.ResetDocumentState(Report)

            ' This title applies to the design output; it is replaced later, just before the
            ' settings report is built.
            Report.Ptt.Title = StringTable.ReadString(1128181)
            Looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
            ' Items 70 and 71 become TestAlpha and TestBeta. The same two items were passed to the
            ' spending setups above, 70 for BE and BH and 71 for BFE and BFH. The Hold copies let
            ' these values be restored after Looks entries are replaced by clones.
            RunningTotal = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
            Power = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
            Looks(0).TestAlpha = RunningTotal
            Looks(0).TestAlphaHold = RunningTotal
            Looks(0).TestBeta = Power
            Looks(0).TestBetaHold = Power

            ' The per-stage arrays are sized 0 to DialogPtr, with one slot per stage plus slot 0
            ' for the entered value.
            ReDim Looks(0).Sig1K(DialogPtr)
            ReDim Looks(0).Sig2K(DialogPtr)
            ReDim Looks(0).Sig1Stg(DialogPtr)
            ReDim Looks(0).Sig2Stg(DialogPtr)

            ReDim Looks(0).Sig1KIn(DialogPtr)
            ReDim Looks(0).Sig2KIn(DialogPtr)
            ReDim Looks(0).Sig1StgIn(DialogPtr)
            ReDim Looks(0).Sig2StgIn(DialogPtr)
            ReDim Looks(0).N1(DialogPtr)
            ReDim Looks(0).N2(DialogPtr)
            ReDim Looks(0).N1In(DialogPtr)
            ReDim Looks(0).N2In(DialogPtr)
            ' Abs of items 116 and 117 go into slot 0 and are copied into the last slot,
            ' DialogPtr. The final stage therefore starts from the entered values, while the slots
            ' in between stay 0 until filled later.
            Looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
            Looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
            Looks(0).N1(DialogPtr) = Looks(0).N1(0)
            Looks(0).N2(DialogPtr) = Looks(0).N2(0)
            ' This call runs before the Sigma1(0) and Sigma2(0) writes that follow.
            Call MeanType.AllocateArrays()
            ' Items 69 and 74, the same items used for the two design means, are stored as
            ' absolute values in Sig1K(0), Sig2K(0) and the MeanType Sigma arrays. Sig2K is later
            ' passed to ComputeLookInformation, and Sqrt(Sig2K(0)) to CollectOneMeanStage, so a
            ' value of 4 is passed as 2.
            Looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
            Looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
            MeanType.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
            MeanType.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
            ' These arrays are sized 0 to DialogPtr, the same as the per-stage arrays above;
            ' InfoPropsAct is filled by the Select Case just below.
            ReDim Looks(0).InfoVal(DialogPtr)
            ReDim Looks(0).InfoPropsAct(DialogPtr)

            ' Item 6 chooses how each look's information fraction is set. Equal spacing uses ck /
            ' DialogPtr, so 4 stages give 0.25, 0.5 and 0.75, and the last look is set to exactly
            ' 1 rather than computed. Any item value other than 0 or 1 leaves the fractions at the
            ' zeros from ReDim.
            Select Case PanelObjects(6).V(0)
                Case 0 'Equally Spaced
                    For ck = 1 To DialogPtr - 1
                        Looks(0).InfoPropsAct(ck) = ck / DialogPtr
                    Next ck
                    Looks(0).InfoPropsAct(DialogPtr) = 1 'last look is 1
                Case 1 'other values specified.
                    ListCnt = 0
                    ' Custom fractions are parsed from the text of item 5 into InfoPropsAct.
                    ' ListCnt is cleared first and comes back as 1, 2 or 3 to flag a specific
                    ' problem, each with its own message; any other value lets the run continue.
                    Call SeriesModule.ReadNormalizedCoefficients(DialogPtr, Trim(CStr(PanelObjects(5).V(0))), Looks(0).InfoPropsAct, ListCnt)
                    If ListCnt = 1 Then
                        SuffixText = StringTable.ReadString(1116454)
                        GoTo UnloadAndLeaveSub
                    End If
                    If ListCnt = 2 Then
                        SuffixText = StringTable.ReadString(1116555)
                        GoTo UnloadAndLeaveSub
                    End If
                    If ListCnt = 3 Then
                        SuffixText = StringTable.ReadString(1116636)
                        GoTo UnloadAndLeaveSub
                    End If
            End Select
            ' Data are collected once per stage, with ColumnIndex running from 1 to NumStages. In
            ' each pass the starting row is at least 1 and the factors from item 63 set PageCount.
            ' SecondFactors was sized 0 to 5 at the top, so MaxBreaks must not exceed 5.
            For ColumnIndex = 1 To Looks(0).NumStages
                StartColumn = ProcDataHelpers.GetNonEmptyRowCount()
                If StartColumn < 1 Then StartColumn = 1
                Call ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, PageCount, AllFactors)
                SecondBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, PageCount)
                For Rank = 1 To SecondBreakParameter.MaxBreaks
                    SecondFactors(Rank).Varin = SpecParser.ParseSingleIndex(0, AllFactors(Rank).Var.VarNo.ToString)
                Next
                FactorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
                factorSpec = FactorVarNo.ToString
                factorCount = 1
                Call ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, factorCount, InteractionFactors)
                ' Exactly one variable must resolve from item 121; zero or several end the run
                ' with a message.
                If factorCount <> 1 Then
                    SuffixText = StringTable.ReadString(1128272)
                    GoTo UnloadAndLeaveSub
                End If
                ' A stage pass with no factors from item 63 ends the run before any data are
                ' collected for it.
                If PageCount <= 0 Then
                    SuffixText = StringTable.ReadString(1116824)
                    GoTo UnloadAndLeaveSub
                End If
                ' The reference variable from item 323 is optional. A refCount of 1 after
                ' InitializeFactors shows it was found, and DecimalPlaces records this so the call
                ' below passes either its VarNo or 0.
                EndIndex = SpecParser.ParseSingleIndex(0, PanelObjects(323).V(0))
                refSpec = EndIndex.ToString
                refCount = 1
                Call ProcDataHelpers.InitializeFactors(refSpec, 0, 0, refCount, ReferenceFactors)
                If refCount = 1 Then
                    DecimalPlaces = 1
                Else
                    DecimalPlaces = 0
                End If
                ' This value is set again in every stage pass, before the page loop.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ' A cancel request is polled once per stage, between factor setup and data
                ' collection.
                Call ChartHelpers.PollForCancel()
                For Rank = 1 To PageCount
                    ' There is one call per page. Looks is passed so the collected values land in
                    ' the shared array, and the reference variable number is passed only when one
                    ' was found.
                    Call CollectOneMeanStage(Looks, ColumnIndex, StartColumn, InteractionFactors(1).Var.VarNo, AllFactors(Rank).Var.VarNo, Math.Sqrt(Looks(0).Sig2K(0)), If(DecimalPlaces = 1, ReferenceFactors(1).Var.VarNo, 0))
                Next
            Next

            ' Limit keeps the planned stage count, so the bound Limit + 1 used by the copy and
            ' clone loops matches the upper bound Looks was given.
            Limit = Looks(0).NumStages
            ' Cumulative stages are built before Anchor is read, because Anchor takes
            ' NumStagesData as it stands after this call.
            Call ComputeCumulativeStages(Looks, MeanType)

            ' TopMargin is the last Looks index the boundary loops below visit, so entries 0
            ' through NumStagesData receive boundaries.
            Anchor = Looks(0).NumStagesData
            TopMargin = Anchor
            ' PoissonInformation is passed as a delegate through AddressOf, along with Sig2K and
            ' MeanType.RemainLookProps, which came from item 10.
            Call ComputeLookInformation(Looks, Anchor, MeanType.RemainLookProps, Looks(0).Sig2K, AddressOf PoissonInformation)
            ' When data reach every stage, the final look is left out of the check because its
            ' fraction may be 1. Example: 4 stages with data at all 4 checks looks 1 to 3, and
            ' data at 2 checks looks 1 and 2.
            If Looks(0).NumStagesData = Looks(0).NumStages Then
                maxCheckStage = Looks(0).NumStagesData - 1
            Else
                maxCheckStage = Looks(0).NumStagesData
            End If
            ' Any checked interim look whose fraction has reached 1 ends the run, with a message
            ' that includes the look number and the stage count. Each look cq is read from its own
            ' entry, Looks(cq).
            For cq = 1 To maxCheckStage
                If Looks(cq).InfoPropsAct(cq) >= 1 Then
                    SuffixText = StringTable.ReadString(1116899) & cq.ToString & StringTable.ReadString(1116980) & Looks(0).NumStages.ToString & StringTable.ReadString(1117232)
                    GoTo UnloadAndLeaveSub
                End If
            Next cq
            ' Stage entries 1 to NumStages receive the template settings before their boundary
            ' arrays are sized. Entry NumStages + 1 is not part of this loop.
            For cr = 1 To Looks(0).NumStages
                Call CopyLookSettings(Looks(0), Looks(cr))
            Next cr
            ' NominalLevel and LoBndZ of all four boundary sets are resized to 0 to NumStages for
            ' entries 0 through TopMargin, which discards earlier contents. The design cases below
            ' fill them.
            For _currentStage = 0 To TopMargin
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
                Case 1
                    ' Design 1 runs the single spending table on a copy made with factor 1.0 and
                    ' copies the results back. It then takes BE's bounds and nominal levels
                    ' straight from Del(1) for looks 1 to NumStages.
                    ReDim Pow2(Limit + 1)
                    Call CopyLookArray(Limit + 1, 1.0#, Looks, Pow2)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(Pow2, _panelForm)
                    Call CopyLookArray(Limit + 1, 1.0#, Pow2, Looks)
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.LoBndZ(IStg) = Looks(_currentStage).Del(1).EffBndLow(IStg)
                            Looks(_currentStage).BE.HiBndZ(IStg) = Looks(_currentStage).Del(1).EffBndUp(IStg)
                            Looks(_currentStage).BE.NominalLevel(IStg) = Looks(_currentStage).Del(1).AlphaNom(IStg)
                        Next IStg
                    Next
                Case 2
                    ' Design 2 runs the same way, but it fills looks from 0 and copies the lower
                    ' bound into BH as well. It also stores half of each nominal alpha in BE
                    ' before DoubleLoIntoTotal, so an AlphaNom of 0.01 is stored as 0.005.
                    ReDim Pow2(Limit + 1)
                    Call CopyLookArray(Limit + 1, 1.0#, Looks, Pow2)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(Pow2, _panelForm)
                    Call CopyLookArray(Limit + 1, 1.0#, Pow2, Looks)
                    For _currentStage = 0 To TopMargin
                        For IStg = 0 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.LoBndZ(IStg) = Looks(_currentStage).Del(1).EffBndLow(IStg)
                            Looks(_currentStage).BH.LoBndZ(IStg) = Looks(_currentStage).Del(1).EffBndLow(IStg)
                            Looks(_currentStage).BE.HiBndZ(IStg) = Looks(_currentStage).Del(1).EffBndUp(IStg)
                            Looks(_currentStage).BE.NominalLevel(IStg) = Looks(_currentStage).Del(1).AlphaNom(IStg) / 2
                            ' BE is passed as both the source and the destination of
                            ' DoubleLoIntoTotal, and this happens after the halved level for that
                            ' look is stored.
                            Call PowerBoundaryTools.DoubleLoIntoTotal(IStg, Looks(_currentStage).BE, Looks(_currentStage).BE)
                        Next IStg
                    Next
                Case 3
                    ' Design 3 runs two sets separately with factor 2.0: Pow from CopyLooks and
                    ' Pow3 from CopyHarmLooks. Each Looks entry is then replaced by a clone of
                    ' Pow. The alternative, alpha and beta are restored from their Hold copies
                    ' because the clone replaces the whole entry, and Sides becomes 2.
                    ReDim Pow(Limit + 1)
                    ReDim Pow3(Limit + 1)
                    Call CopyLooks(Limit + 1, 2.0#, Looks, Pow)
                    Call CopyHarmLooks(Limit + 1, 2.0#, Looks, Pow3)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(Pow, _panelForm)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(Pow3, _panelForm)
                    For iLook = 0 To Limit + 1
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 2
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            ' The direction decides which tail each set takes. For 1, BE takes
                            ' Pow's upper bound and BH takes Pow3's, negated when Mode is 0; for 0
                            ' the roles mirror. CombineSpendingBounds then gets BE passed last,
                            ' with the two sets in opposite order in the two directions. Any other
                            ' direction only receives nominal levels.
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    If Mode = 0 Then
                                        Looks(_currentStage).BH.LoBndZ(IStg) = -Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    Else
                                        Looks(_currentStage).BH.LoBndZ(IStg) = Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    End If
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow3(_currentStage).BE, Looks(_currentStage).BH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                Case 0
                                    If Mode = 0 Then
                                        Looks(_currentStage).BE.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Else
                                        Looks(_currentStage).BE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    End If
                                    Looks(_currentStage).BH.HiBndZ(IStg) = Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow3(_currentStage).BE, Looks(_currentStage).BH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                            End Select
                            ' Nominal levels come from each run's AlphaNom, whatever the
                            ' direction.
                            Looks(_currentStage).BE.NominalLevel(IStg) = Pow(_currentStage).Del(1).AlphaNom(IStg)
                            Looks(_currentStage).BH.NominalLevel(IStg) = Pow3(_currentStage).Del(1).AlphaNom(IStg)
                        Next IStg
                    Next
                Case 4
                    ' Design 4 copies Looks into Pow and Pow2 with factor 1.0 and runs one
                    ' combined computation with first argument 1. GroupIndexes holds one counter
                    ' per entry, 0 to NumStages, all starting at 0, and this design never raises
                    ' them.
                    ReDim Pow(Limit + 1)
                    ReDim Pow2(Limit + 1)
                    Call CopyLooks(Limit + 1, 1.0#, Looks, Pow)
                    Call CopyFutilityLooks(Limit + 1, 1.0#, Looks, Pow2)
                    ReDim GroupIndexes(Looks(0).NumStages)
                    For Precision = 0 To Looks(0).NumStages
                        GroupIndexes(Precision) = 0
                    Next
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                    For iLook = 0 To Limit + 1
                        ' Each Pow entry is cloned into Looks, and the alternative, alpha and beta
                        ' are then reset from the Hold copies carried by the clone.
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 1
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    ' Nominal levels come from the z bounds through the standard
                                    ' normal CDF, using the upper tail for direction 1. A HiBndZ
                                    ' of 1.96 gives 1 - 0.975 = 0.025.
                                    Looks(_currentStage).BE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(IStg))
                                Case 0
                                    ' Direction 0 negates Pow's bounds so BE takes the lower tail,
                                    ' and the levels use the lower-tail CDF. A LoBndZ of -1.96
                                    ' gives 0.025.
                                    Looks(_currentStage).BE.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.HiBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(IStg))
                            End Select
                        Next IStg
                    Next
                Case 5
                    ReDim Pow(Limit + 1)
                    ReDim Pow2(Limit + 1)
                    ' Design 5 uses factor 2.0 for both copies, so the same factor reaches Pow and
                    ' Pow2.
                    Call CopyLooks(Limit + 1, 2.0#, Looks, Pow)
                    Call CopyFutilityLooks(Limit + 1, 2.0#, Looks, Pow2)
                    ReDim GroupIndexes(Looks(0).NumStages)
                    For Precision = 0 To Looks(0).NumStages
                        GroupIndexes(Precision) = 0
                    Next
                    ' Unless Pow2(0).BFE.KeepOverlapped is nonzero, the run repeats. For each
                    ' entry up to TopMargin, the interim looks 1 to NumStages - 1 are visited in
                    ' turn. A negative lower bound in Pow raises that entry's GroupIndexes counter
                    ' and reruns the whole computation, and the first bound of 0 or more ends the
                    ' walk for that entry. Because GroupIndexes is indexed by _currentStage,
                    ' TopMargin must not exceed NumStages.
                    If Pow2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                        For _currentStage = 0 To TopMargin
                            For Precision = 1 To Looks(0).NumStages - 1
                                If Pow(_currentStage).Del(1).EffBndLow(Precision) < 0 Then
                                    GroupIndexes(_currentStage) += 1
                                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                    End If
                    For iLook = 0 To Limit + 1
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 2
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            ' The two-sided result is mirrored: BH and BFH take the negated upper
                            ' and lower bounds of Pow. BFE's level is the upper tail beyond Pow's
                            ' lower bound, so 0.5 gives 1 - 0.6915 = 0.3085.
                            Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                            Looks(_currentStage).BFE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndLow(IStg)
                            Looks(_currentStage).BH.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                            Looks(_currentStage).BFH.HiBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndLow(IStg)
                            ' Spending is taken from the run copies, Pow for BE and Pow2 for BFE,
                            ' into the matching sets in Looks.
                            Call PowerBoundaryTools.DoubleLoIntoTotal(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                            Looks(_currentStage).BE.NominalLevel(IStg) = Pow(_currentStage).Del(1).AlphaNom(IStg)
                            Looks(_currentStage).BFE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Pow(_currentStage).Del(1).EffBndLow(IStg))
                        Next IStg
                    Next
                Case 6
                    ' Design 6 uses four copies. Pow and Pow2 serve one side, run with argument 1,
                    ' and Pow3 and Pow2Lower serve the other, run with argument 2. Both runs share
                    ' GroupIndexes, so raising a counter affects both reruns.
                    ReDim Pow(Limit + 1)
                    ReDim Pow2(Limit + 1)
                    ReDim Pow3(Limit + 1)
                    ReDim Pow2Lower(Limit + 1)
                    Call CopyLooks(Limit + 1, 2.0#, Looks, Pow)
                    Call CopyFutilityLooks(Limit + 1, 2.0#, Looks, Pow2)
                    Call CopyHarmLooks(Limit + 1, 2.0#, Looks, Pow3)
                    Call CopyHarmFutilityLooks(Limit + 1, 2.0#, Looks, Pow2Lower)
                    ReDim GroupIndexes(Looks(0).NumStages)
                    For Precision = 0 To Looks(0).NumStages
                        GroupIndexes(Precision) = 0
                    Next
                    ' Unless KeepOverlapped is set, the run repeats while the two lower bounds
                    ' cross and neither has a magnitude equal to _missingValue. Both directions
                    ' test the same inequality written two ways: Pow's lower bound lies below the
                    ' negated Pow3 lower bound. Example: -0.8 and 0.5 cross since -0.8 < -0.5, so
                    ' the counter rises. Any other TestDirection matches no branch, and the walk
                    ' goes on without reruns.
                    If Pow2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                        For _currentStage = 0 To TopMargin
                            For Precision = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage).BE.TestDirection
                                    Case 1
                                        If Abs(Pow(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Abs(Pow3(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Pow(_currentStage).Del(1).EffBndLow(Precision) < -Pow3(_currentStage).Del(1).EffBndLow(Precision) Then
                                            GroupIndexes(_currentStage) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Abs(Pow(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Abs(Pow3(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And -Pow(_currentStage).Del(1).EffBndLow(Precision) > Pow3(_currentStage).Del(1).EffBndLow(Precision) Then
                                            GroupIndexes(_currentStage) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, Pow, Pow2, GroupIndexes, _panelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                    End If
                    ' Sides is 1 here, as in designs 4, 7 and 9, while designs 3, 5 and 8 set it
                    ' to 2.
                    For iLook = 0 To Limit + 1
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 1
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            ' For direction 1, BE and BFE take Pow's bounds unchanged, and BH and
                            ' BFH take Pow3's bounds negated. Each pair is then passed to
                            ' CombineSpendingBounds with BE or BFE last. The levels follow each
                            ' bound's tail: upper for BE and BFE, lower for BH and BFH.
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Looks(_currentStage).BH.LoBndZ(IStg) = -Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFH.HiBndZ(IStg) = -Pow3(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow3(_currentStage).BE, Looks(_currentStage).BH)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow2Lower(_currentStage).BE, Looks(_currentStage).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BFH, Looks(_currentStage).BFE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(IStg))
                                    Looks(_currentStage).BH.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BH.LoBndZ(IStg))
                                    Looks(_currentStage).BFH.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.HiBndZ(IStg))
                                ' Direction 0 swaps the signs: Pow's bounds are negated into BE
                                ' and BFE, and Pow3's go into BH and BFH unchanged. The tails used
                                ' for the levels swap with them, for example a BE.LoBndZ of -2.0
                                ' gives about 0.0228.
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.HiBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Looks(_currentStage).BH.HiBndZ(IStg) = Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFH.LoBndZ(IStg) = Pow3(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow3(_currentStage).BE, Looks(_currentStage).BH)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow2Lower(_currentStage).BE, Looks(_currentStage).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BFE, Looks(_currentStage).BFH, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(IStg))
                                    Looks(_currentStage).BH.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BH.HiBndZ(IStg))
                                    Looks(_currentStage).BFH.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.LoBndZ(IStg))
                            End Select
                        Next IStg
                    Next
                Case 7
                    ' Design 7 matches design 4 step for step, except that it runs
                    ' ApplyDualSpendingTablesStage.
                    ReDim Pow(Limit + 1)
                    ReDim Pow2(Limit + 1)
                    Call CopyLooks(Limit + 1, 1.0#, Looks, Pow)
                    Call CopyFutilityLooks(Limit + 1, 1.0#, Looks, Pow2)
                    ReDim GroupIndexes(Looks(0).NumStages)
                    For Precision = 0 To Looks(0).NumStages
                        GroupIndexes(Precision) = 0
                    Next
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                    For iLook = 0 To Limit + 1
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 1
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(IStg))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.HiBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(IStg))
                            End Select
                        Next IStg
                    Next
                Case 8
                    ' Design 8 matches design 5, but it uses ApplyDualSpendingTablesStage for
                    ' every run and rerun.
                    ReDim Pow(Limit + 1)
                    ReDim Pow2(Limit + 1)
                    Call CopyLooks(Limit + 1, 2.0#, Looks, Pow)
                    Call CopyFutilityLooks(Limit + 1, 2.0#, Looks, Pow2)
                    ReDim GroupIndexes(Looks(0).NumStages)
                    For Precision = 0 To Looks(0).NumStages
                        GroupIndexes(Precision) = 0
                    Next
                    If Pow2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                        For _currentStage = 0 To TopMargin
                            For Precision = 1 To Looks(0).NumStages - 1
                                If Pow(_currentStage).Del(1).EffBndLow(Precision) < 0 Then
                                    GroupIndexes(_currentStage) += 1
                                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                    End If
                    For iLook = 0 To Limit + 1
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 2
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                            Looks(_currentStage).BFE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndLow(IStg)
                            Looks(_currentStage).BH.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                            Looks(_currentStage).BFH.HiBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndLow(IStg)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                            Looks(_currentStage).BE.NominalLevel(IStg) = Pow(_currentStage).Del(1).AlphaNom(IStg)
                            ' Unlike design 5, the level here uses the magnitude of the lower
                            ' bound, so -0.5 and 0.5 both give 1 - 0.6915 = 0.3085.
                            Looks(_currentStage).BFE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Abs(Pow(_currentStage).Del(1).EffBndLow(IStg)))
                        Next IStg
                    Next
                Case 9
                    ' Design 9 matches design 6, using the Stage variant of the dual computation
                    ' for both sides and the same shared counters.
                    ReDim Pow(Limit + 1)
                    ReDim Pow2(Limit + 1)
                    ReDim Pow3(Limit + 1)
                    ReDim Pow2Lower(Limit + 1)
                    Call CopyLooks(Limit + 1, 2.0#, Looks, Pow)
                    Call CopyFutilityLooks(Limit + 1, 2.0#, Looks, Pow2)
                    Call CopyHarmLooks(Limit + 1, 2.0#, Looks, Pow3)
                    Call CopyHarmFutilityLooks(Limit + 1, 2.0#, Looks, Pow2Lower)
                    ReDim GroupIndexes(Looks(0).NumStages)
                    For Precision = 0 To Looks(0).NumStages
                        GroupIndexes(Precision) = 0
                    Next
                    If Pow2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                        For _currentStage = 0 To TopMargin
                            For Precision = 1 To Looks(0).NumStages - 1
                                Select Case Looks(_currentStage).BE.TestDirection
                                    Case 1
                                        If Abs(Pow(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Abs(Pow3(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Pow(_currentStage).Del(1).EffBndLow(Precision) < -Pow3(_currentStage).Del(1).EffBndLow(Precision) Then
                                            GroupIndexes(_currentStage) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Abs(Pow(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And Abs(Pow3(_currentStage).Del(1).EffBndLow(Precision)) <> _missingValue And -Pow(_currentStage).Del(1).EffBndLow(Precision) > Pow3(_currentStage).Del(1).EffBndLow(Precision) Then
                                            GroupIndexes(_currentStage) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Pow, Pow2, GroupIndexes, _panelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Pow3, Pow2Lower, GroupIndexes, _panelForm)
                    End If
                    For iLook = 0 To Limit + 1
                        Looks(iLook) = CType(Pow(iLook).Clone(), GroupSequentialModule.LookType)
                        Looks(iLook).AlternativeHypo = Looks(iLook).AlternativeHypoHold
                        Looks(iLook).TestAlpha = Looks(iLook).TestAlphaHold
                        Looks(iLook).TestBeta = Looks(iLook).TestBetaHold
                        Looks(iLook).Sides = 1
                    Next iLook
                    For _currentStage = 0 To TopMargin
                        For IStg = 1 To Looks(_currentStage).NumStages
                            Select Case Looks(_currentStage).BE.TestDirection
                                Case 1
                                    Looks(_currentStage).BE.HiBndZ(IStg) = Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.LoBndZ(IStg) = Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Looks(_currentStage).BH.LoBndZ(IStg) = -Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFH.HiBndZ(IStg) = -Pow3(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow3(_currentStage).BE, Looks(_currentStage).BH)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow2Lower(_currentStage).BE, Looks(_currentStage).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BE, Looks(_currentStage).BH, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BFH, Looks(_currentStage).BFE, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BE.HiBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.LoBndZ(IStg))
                                    Looks(_currentStage).BH.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BH.LoBndZ(IStg))
                                    Looks(_currentStage).BFH.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.HiBndZ(IStg))
                                Case 0
                                    Looks(_currentStage).BE.LoBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFE.HiBndZ(IStg) = -Pow(_currentStage).Del(1).EffBndLow(IStg)
                                    Looks(_currentStage).BH.HiBndZ(IStg) = Pow3(_currentStage).Del(1).EffBndUp(IStg)
                                    Looks(_currentStage).BFH.LoBndZ(IStg) = Pow3(_currentStage).Del(1).EffBndLow(IStg)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow2(_currentStage).BE, Looks(_currentStage).BFE)
                                    Call PowerBoundaryTools.AssignHiFromLo(IStg, Pow3(_currentStage).BE, Looks(_currentStage).BH)
                                    Call PowerBoundaryTools.CopyLoSpending(IStg, Pow2Lower(_currentStage).BE, Looks(_currentStage).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BH, Looks(_currentStage).BE, Looks(_currentStage).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(IStg, Looks(_currentStage).BFE, Looks(_currentStage).BFH, Looks(_currentStage).BFE)
                                    Looks(_currentStage).BE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BE.LoBndZ(IStg))
                                    Looks(_currentStage).BFE.NominalLevel(IStg) = DistributionFunctions.NormalCdf(Looks(_currentStage).BFE.HiBndZ(IStg))
                                    Looks(_currentStage).BH.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BH.HiBndZ(IStg))
                                    Looks(_currentStage).BFH.NominalLevel(IStg) = 1 - DistributionFunctions.NormalCdf(Looks(_currentStage).BFH.LoBndZ(IStg))
                            End Select
                        Next IStg
                    Next
            End Select
            ' Boundaries are finished before the final stage count is set, and both steps run
            ' before the report.
            Call FinishBoundaries()
            Call SetFinalStageCount()
            ' OBTSearchOver runs only when the simulation flag is set and Mode is 0.
            If _simulationFlag <> 0 Then
                If Mode = 0 Then
                    Call OBTSearchOver()
                End If
            End If
            ' The report is rendered once the boundaries are final. The two strings below are then
            ' built from the Alpha and AlphaAssumptions values held in _groupSeqDesign at that
            ' point.
            Call RenderReport(Looks(0).TestAlpha, CInt(Looks(0).TestAlpha))
            _groupSeqDesign.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSeqDesign.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _groupSeqDesign.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSeqDesign.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The title is switched before the settings report is built, and FirstTopTitle is set
            ' to 1 for it.
            Report.Ptt.Title = StringTable.ReadString(1117394)
            Report.FirstTopTitle = 1
            Call _panelForm.BuildProcSettingsReport(1, Report)

' The success path falls through to this label, and ErrorHandler resumes here. The output view is
' restored and the cursor reset, and Exit Sub keeps control from running into the handler below.
StSubprogError:
            Call AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Resume clears the error state and continues at the cleanup label, so a runtime error still ends
' with the output view restored.
ErrorHandler:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowErrorMessage()
            Resume StSubprogError

' This label is reached only by GoTo after an input problem. It resets the cursor and shows
' SuffixText, and unlike the cleanup label it does not call RestoreOutputView.
UnloadAndLeaveSub:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowFatalMessage(SuffixText)
        End Sub
    End Class
End Namespace
