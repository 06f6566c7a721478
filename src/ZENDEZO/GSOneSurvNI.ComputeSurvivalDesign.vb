' Sets up and runs one group-sequential survival design, driven by values read from the
' panel-object array. Design-level settings go into Looks(0) and shared class state. The stage
' times and per-look survival statistics come from the data sheet. Spending-function boundaries
' are then built for the chosen design code, and the resulting Z bounds and nominal levels are
' written back into every look. Validation failures put a message in _fontFamily and jump to
' ErrorHandler, while runtime errors after the On Error line go to CalcError. The order matters:
' Looks(0) must be complete before CopyLookSettings spreads it to each stage, and before the
' per-design boundary code clones the working arrays back over Looks.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI


    ''' <summary>
    ''' Ptr and Frm are stored in class fields on entry, so every helper called from here reads the
    ''' same panel values and form. Results are left in Looks, MeanType, Design and Header, and the
    ''' report is built at the end.
    ''' </summary>
    Friend Sub ComputeSurvivalDesign(ByRef N As Integer, ByRef Ptr() As Reporting2.PanelObjType, ByRef Frm As PanelFrm)
        ' These are working copies of the look array, used only inside the boundary Select near
        ' the end. They are filled by CopyLooks, CopyHarmLooks, CopyFutilityLooks and
        ' CopyHarmFutilityLooks, passed to the spending-table routines, and then read back into
        ' Looks.
        Dim LookBE(), LookBH(), LookBFE(), LookBFH() As GroupSequentialModule.LookType

        Dim NumStgs As Integer, Ptt As Integer, K0 As Integer, K2 As Integer
        Dim MaxCheck As Integer, TestEndCount As Integer
        Dim MDesign1 As Double, MDesign2 As Double
        Dim ICount As Integer, ImDel As Integer, Im As Integer
        Dim NumDeltas As Integer, SampSize1 As Integer, SampSize2 As Integer
        Dim Means0() As Double, Means1() As Double, Means2() As Double
        Dim ErrMsg1 As String, ErrMsg2 As String, Spec1 As String, Spec2 As String
        Dim NumInfoPropsAct As Integer, i As Integer, j As Integer
        Dim FactorSpec As Object, ColumnSpec As Object, SummarySpec As Object, FactorCount As Integer

        ' The shared fields must be set before any read below, because every later step indexes
        ' _panelObjects and PanelForm rather than the parameters.
        Ptt = 535 : _panelObjects = Ptr : PanelForm = Frm : Call AutoReportModule.InitRuler(Header.TitleRuler)
        ReDim _labelNames(4)
        ' NumStgs is the planned number of stages. Looks gets indexes 0 to NumStgs + 1: slot 0
        ' holds the design-level settings, and slots 1 up to NumStages later receive a copy of
        ' them through CopyLookSettings.
        NumStgs = _panelObjects(54).V(0)
        ReDim Looks(NumStgs + 1)
        ActiveLookCount = _panelObjects(337).V(0)
        ' The active look count must lie between 1 and NumStgs inclusive; with 4 stages, a value
        ' of 0 or 5 stops here. This check runs before On Error is armed, so the failure goes
        ' straight to ErrorHandler with the message held in _fontFamily.
        If ActiveLookCount < 1 Or ActiveLookCount > NumStgs Then _fontFamily = StringTable.ReadString(1129572) : GoTo ErrorHandler
        ' MissingValue is set to 10.0 here. The crossing checks in designs 6 and 9 skip any lower
        ' bound whose absolute value equals it.
        _analysisIndex = 0 : MissingValue = 10.0# : ReDim _factorsA(5)
        ' The break and grid arrays are sized small here. They are filled later by MLBreaks and
        ' the per-look collection loop.
        ReDim _gridCells(1, 1) : ReDim _secondFactors(5) : ReDim _secondGridCells(1, 1) : ReDim SectionLists(1)

        ' Each format pattern is built from its own panel slot through BuildPatternForLevel,
        ' together with the current _fontSize.
        _formatText = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _fontSize)
        _timeLabel = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _fontSize)
        _xAxisLabel = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _fontSize)
        _sig2Format = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _fontSize)
        _n1Format = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _fontSize)
        _maxValFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _fontSize)
        _propsActFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _fontSize)
        _headerText = ListSamples.BuildPatternForLevel(_panelObjects(370).V(0), _fontSize)
        _displayFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _fontSize)
        _exportPath = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _fontSize)
        _templateName = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _fontSize)
        _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _fontSize)
        _versionText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _fontSize)

        ' General information
        MeanType.VarEstType = 1 : MeanType.CCType = _panelObjects(331).V(0) : MeanType.ZeroMethod = _panelObjects(333).V(0)
        MeanType.ZeroValue = SpecialFunctions.ToDouble(_panelObjects(334).V(0)) : _stageFlag = _panelObjects(315).V(0)
        ' RemainLookProps is copied straight from slot 10 with no range check.
        MeanType.RemainLookProps = _panelObjects(10).V(0)

        ' Design dependent information
        Looks(0).GSDesign = _panelObjects(41).V(0) + 1
        ' The design code is the slot value plus 1, remapped so that 1 stays 1, 2 becomes 4 and 3
        ' becomes 7. For example, a slot value of 1 gives 2, which becomes 4. Any other value
        ' passes through unchanged, and the Select blocks below cover codes 1 to 9.
        Select Case Looks(0).GSDesign
            Case 1 : Looks(0).GSDesign = 1
            Case 2 : Looks(0).GSDesign = 4
            Case 3 : Looks(0).GSDesign = 7
        End Select
        ' MDesign1, MDesign2 and _meanDifference are read here but are not used again in this
        ' method.
        MDesign1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0)) : MDesign2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0)) : _meanDifference = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        ' _upperLimit is treated as a percentage. Further down, CIAlpha = 1 - _upperLimit / 100,
        ' so 95 gives 0.05.
        _upperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0)) : _nameText = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))
        ' These flags control which report tables and plots are produced. They are copied as raw
        ' panel values and later tested as nonzero.
        K0 = _panelObjects(146).V(0) : HasSummaryTable = _panelObjects(171).V(0) : HasBoundaryTable = _panelObjects(172).V(0)
        SimulationFlag = _panelObjects(173).V(0) : HasFutilityTable = _panelObjects(174).V(0) : HasEfficacyPlot = _panelObjects(175).V(0)
        HasSampleTable = _panelObjects(176).V(0) : HasConditionalTable = _panelObjects(177).V(0)
        ' The repeat and detail table flags are read only when at least one of slots 17, 18 or 19
        ' is nonzero. The same three slots set DelDesignFlag, DelDataFlag and DelCustomFlag below.
        ' When all three are zero, these flags keep whatever values they already held.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            HasRepeatTable = _panelObjects(178).V(0) : HasDetailTable = _panelObjects(312).V(0)
        End If

        ' A simulation count below 2 falls back to 1000, so an entry of 0 or 1 runs 1000
        ' simulations.
        _simulationCount = _panelObjects(320).V(0) : If _simulationCount < 2 Then _simulationCount = 1000
        _pointCount = _panelObjects(321).V(0) : HasHazardSection = _panelObjects(302).V(0) : HasPanelSection = _panelObjects(303).V(0) : HasStageSection = _panelObjects(304).V(0)
        HasPlotSection = _panelObjects(305).V(0) : HasRatioSection = _panelObjects(306).V(0) : HasCurveSection = _panelObjects(307).V(0)
        ' The trend section flag follows the same gate on slots 17 to 19 as the repeat and detail
        ' flags.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then HasTrendSection = _panelObjects(313).V(0)
        HasIntervalSection = _panelObjects(181).V(0) : HasIntervalPanel = _panelObjects(236).V(0) : HasIntervalTable = _panelObjects(182).V(0) : HasIntervalPlot = _panelObjects(183).V(0)
        HasIntervalCurve = _panelObjects(184).V(0) : HasIntervalRatio = _panelObjects(185).V(0) : _batchSize = _panelObjects(206).V(0) : HasIntervalTrend = _panelObjects(186).V(0) : HasIntervalDetail = _panelObjects(187).V(0)
        ' The interval repeat and summary flags are gated on slots 17 to 19 in the same way.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            HasIntervalRepeat = _panelObjects(188).V(0) : HasIntervalSummary = _panelObjects(314).V(0)
        End If
        ' These display settings are copied as raw slot values with no range checks.
        _maxDigits = _panelObjects(127).V(0) : _precision = _panelObjects(128).V(0) : _arrowSize = _panelObjects(155).V(0) : _borderWidth = _panelObjects(156).V(0)
        ' The hypothesis sidedness comes from the design group. Codes 1, 4 and 7 read the
        ' direction from slot 64, codes 2, 5 and 8 force 0, and codes 3, 6 and 9 read slot 65.
        ' _debugLevel, set to 1 or 2, is passed on to every BuildSpendingFunction call.
        Select Case Looks(0).GSDesign
            Case 1, 4, 7 : Looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _debugLevel = 1 : MeanType.AltHypoBasic = Looks(0).AlternativeHypo
            Case 2, 5, 8 : Looks(0).AlternativeHypo = 0
                _debugLevel = 2 : MeanType.AltHypoBasic = 0
            Case 3, 6, 9 : Looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1 : _debugLevel = 2
                MeanType.AltHypoBasic = 0
        End Select
        ' A copy is kept because each design branch below replaces Looks with clones of the
        ' working arrays, then restores AlternativeHypo from this field.
        Looks(0).AlternativeHypoHold = Looks(0).AlternativeHypo
        ' Direction 0 means two sides; directions 1 and 2 mean one side each, with different label
        ' text. Any other value leaves Sides and AltHypoStr untouched.
        Select Case Looks(0).AlternativeHypo
            Case 0 : Looks(0).Sides = 2 : Looks(0).AltHypoStr = StringTable.ReadString(1129756)
            Case 1 : Looks(0).Sides = 1 : Looks(0).AltHypoStr = StringTable.ReadString(1133776)
            Case 2 : Looks(0).Sides = 1 : Looks(0).AltHypoStr = StringTable.ReadString(1133805)
        End Select
        ' Codes 3, 6 and 9 override the label just chosen, whatever the alternative direction was.
        Select Case Looks(0).GSDesign
            Case 3 : Looks(0).AltHypoStr = StringTable.ReadString(1129756)
            Case 6 : Looks(0).AltHypoStr = StringTable.ReadString(1129913)
            Case 9 : Looks(0).AltHypoStr = StringTable.ReadString(1129913)
        End Select
        _startYear = _panelObjects(129).V(0) : _colorIndex = _panelObjects(137).V(0) : _paddingLeft = _panelObjects(130).V(0)
        _shadeCount = _panelObjects(138).V(0) : _paddingRight = _panelObjects(139).V(0) : _stepCount = _panelObjects(132).V(0) : _sectionCount = _panelObjects(131).V(0)

        ' All of the delta setup below writes into Looks(0). That look is the template copied to
        ' every stage later on.
        With Looks(0)
            ' The non-inferiority margin NIM is stored as an absolute value. Its sign is applied
            ' later from the alternative direction when each look's data is collected.
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0)) : .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0)) : .NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(372).V(0)))
            ' The design difference is Mean1Design minus Mean2Design; for example, 0.7 and 0.5
            ' give 0.2. DeltaData starts equal to it, and the counters are reset before
            ' ResolveValueSpec fills them.
            .DeltaDesign = .Mean1Design - .Mean2Design : .DeltaData = .DeltaDesign : NumDeltas = 0 : SampSize1 = 0 : SampSize2 = 0
            Means0 = New Double() {0.0#, 0.0#} : Means1 = New Double() {0.0#, 0.0#} : Means2 = New Double() {0.0#, 0.0#}
            ErrMsg1 = "" : ErrMsg2 = ""
            ' Spec1 is free text from slot 20 that may list several values. Spec2 is the single
            ' second mean turned into text, so both can go through the same parser.
            Spec1 = _panelObjects(20).V(0) : Spec2 = .Mean2Design.ToString
            ' ResolveValueSpec returns the number of values parsed in SampSize1 and the values in
            ' Means1, which is read from index 1. Any parse message goes into ErrMsg1, which is
            ' not checked afterwards.
            Call SeriesModule.ResolveValueSpec(Spec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, SampSize1, Means1, ErrMsg1)
            Call SeriesModule.ResolveValueSpec(Spec2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, SampSize2, Means2, ErrMsg2)
            ' One custom delta is made for every pair of values. For example, 3 values in Spec1
            ' and 1 in Spec2 give 3 custom deltas.
            .iDelRptId = 1 : NumDeltas = SampSize1 * SampSize2
            ' Entries 1 and 2 are reserved for the design and data deltas. Custom entries are
            ' added after them only when slot 19 is nonzero, so with 3 custom deltas NumDels is 5.
            If _panelObjects(19).V(0) <> 0 Then .NumDels = 2 + NumDeltas Else .NumDels = 2
            ' Del is sized 0 to NumDels, and index 0 is left unfilled. At this point both entry 1
            ' and entry 2 carry the design means, because DeltaData was just copied from
            ' DeltaDesign.
            ReDim .Del(.NumDels) : .Del(1).Delta = .DeltaDesign : .Del(1).M1 = .Mean1Design     ' Fill 1st 2 xDels
            .Del(1).M2 = .Mean2Design : .Del(2).Delta = .DeltaData : .Del(2).M1 = .Mean1Design : .Del(2).M2 = .Mean2Design
            If _panelObjects(19).V(0) <> 0 Then        ' Fill In Custom xDels If Specified
                ICount = 0
                ' The custom deltas are filled row-major from index 3, with ICount + 2 skipping
                ' the two reserved entries. For example, with Means1 = {a, b} and Means2 = {c},
                ' entry 3 gets a - c and entry 4 gets b - c.
                For ImDel = 1 To SampSize1
                    For Im = 1 To SampSize2
                        ICount += 1 : .Del(ICount + 2).Delta = Means1(ImDel) - Means2(Im) : .Del(ICount + 2).M1 = Means1(ImDel) : .Del(ICount + 2).M2 = Means2(Im)
                    Next
                Next
            End If
            ' Each flag is set to 1 only when its slot is nonzero and is never cleared here, so
            ' any earlier value survives when the slot is zero.
            If _panelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
            If _panelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
            If _panelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
        End With
        ' The working delta starts at the design value, matching Del(1).
        Looks(0).Delta = Looks(0).DeltaDesign

        _sectionIndex = _panelObjects(43).V(0) : _endYear = _panelObjects(76).V(0)
        Call ListSamples.LoadDefaultSizes(_variableLabels, _buildCount)
        _dashLength = _panelObjects(77).V(0) : _digits = _panelObjects(78).V(0) : _stepIndex = _panelObjects(75).V(0) : _dotSize = _panelObjects(103).V(0)
        _inputMode = CType(CInt(_panelObjects(122).V(0)), Enums._InputType)
        ' The absolute value is taken before CInt rounds, so a slot value of -3.4 becomes 3.
        ' _effectSize reuses slot 69, the same slot that supplied Mean1Design.
        TestEndCount = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0)))) : _effectSize = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
        _fontSize = 0
        If _fontSize = 1 Then _fontSize = 0 Else _fontSize = 2
        ' For example, an _upperLimit of 90 gives a CIAlpha of 0.10.
        Looks(0).CIAlpha = 1 - _upperLimit / 100.0#
        _nameText = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942)) : Looks(0).NumStages = NumStgs

        ' The spending functions are built according to the design code. Codes 1 and 2 build only
        ' BE, code 3 adds BH, codes 4, 5, 7 and 8 add BFE, and codes 6 and 9 build all four. Each
        ' call writes its bound record into Looks(0) and reports any problem through _fontFamily,
        ' which is checked straight after the Select.
        Select Case Looks(0).GSDesign ' Define Bounds
            Case 1
                ' The second and third arguments select the bound family and kind. The panel slots
                ' 85 to 87 and 201 are for this bound; slot 70 is the same slot later read as
                ' TestAlpha.
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
            Case 2
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
            Case 3
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                ' The harm bound reads its own slots, 55 to 57, 202, 59 and 317. It shares slot 70
                ' with the efficacy bound.
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202),
                    _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _debugLevel, _fontFamily)
            Case 4
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                ' The futility bound reads slot 71, the same slot later read as TestBeta, together
                ' with slots 88 to 90, 203, 60, 102, 101 and 318.
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                    _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _debugLevel, _fontFamily)
            Case 5
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                    _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _debugLevel, _fontFamily)
            Case 6
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202),
                    _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                    _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _debugLevel, _fontFamily)
                ' The harm futility bound has its own slots, 96 to 98, 204, 61 and 319, and shares
                ' slots 71 and 101 with BFE.
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204),
                    _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, _debugLevel, _fontFamily)
            Case 7
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                    _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _debugLevel, _fontFamily)
            Case 8
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                    _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _debugLevel, _fontFamily)
            Case 9
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                    _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202),
                    _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                    _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _debugLevel, _fontFamily)
                Call PowerBoundaryTools.BuildSpendingFunction(_stageFlag, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204),
                    _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, _debugLevel, _fontFamily)
        End Select

        ' Any non-empty message from the calls above stops the run before further data is read.
        If _fontFamily > "" Then GoTo ErrorHandler
        ' FuncParm takes a value only for function IDs 0 and 6, read from slots 86 and 87. Every
        ' other ID keeps the 0.0 set here.
        Looks(0).BE.FuncID = _panelObjects(85).V(0) : Looks(0).BE.FuncParm = 0.0# ' Alpha Spending Function Information
        Select Case Looks(0).BE.FuncID
            Case 0 : Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6 : Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select
        ' The parameterised families, IDs 0 and 6, get the parameter inserted between a prefix and
        ' a closing string. ID 7 leaves Name as it was, and any ID not listed is also left
        ' unchanged.
        Select Case Looks(0).BE.FuncID ' Set Spending Function Names
            Case 3 : Looks(0).BE.Name = StringTable.ReadString(1116142)
            Case 4 : Looks(0).BE.Name = StringTable.ReadString(1116167)
            Case 5 : Looks(0).BE.Name = StringTable.ReadString(1116202)
            Case 6 : Looks(0).BE.Name = StringTable.ReadString(1116233) & Looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
            Case 0 : Looks(0).BE.Name = StringTable.ReadString(1116260) & Looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
            Case 1 : Looks(0).BE.Name = StringTable.ReadString(1116307)
            Case 2 : Looks(0).BE.Name = StringTable.ReadString(1116352)
            Case 7
        End Select

        ' From here on, a runtime error jumps to CalcError, which shows a general message and
        ' resumes at CalcDone to restore the view and cursor. The explicit GoTo ErrorHandler
        ' checks still bypass that restore step.
        On Error GoTo CalcError
        Cursor.Current = Cursors.WaitCursor
        ' The shared update error code is cleared so that later steps start from 0.
        GlobalSettings.UpdateErrorCode = 0

        ' The three flags are combined with a bitwise Or, so the seed is read and checked when
        ' any of them is nonzero.
        If (HasDetailTable Or HasTrendSection Or HasIntervalSummary) <> 0 Then
            ' The seed is read only in this case, and ValidateValue may replace it and set
            ' _seedWasGenerated. A message returned in _fontFamily aborts the run.
            _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            Call TextBuilder.ValidateValue(_randomSeed, _seedWasGenerated, _fontFamily)
            If _fontFamily <> "" Then GoTo ErrorHandler
        End If

        ' Result storage is set up before the sheet is read, so the collection loop below has
        ' somewhere to write.
        Call InitializeResults()
        ReDim SectionTitles(95)

        ' The margin and page title texts are trimmed here. They are passed to MLBreaks below and
        ' written into the first row of _secondGridCells.
        _dataSource = Trim(_panelObjects(7).V(0)) : _dataSourceAlias = Trim(_panelObjects(8).V(0)) : _marginText = Trim(_panelObjects(327).V(0))
        _pageTitle = Trim(_panelObjects(328).V(0))
        With PanelForm ' Report Notes
            ' A fixed update message is appended to the notes box of the form.
            Call StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        End With
        ' The header state is reset before the title is set, so the new title is not overwritten
        ' by the reset.
        Call AutoReportModule.ResetDocumentState(Header) : Header.Ptt.Title = StringTable.ReadString(1133836)

        Looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' TestAlpha and TestBeta come from the same slots, 70 and 71, that fed the
        ' spending-function calls. Their Hold copies are restored onto every look after the design
        ' branches clone the working arrays.
        _previousStatistic = SpecialFunctions.ToDouble2(_panelObjects(70).V(0)) : _sampleRatio = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        With Looks(0)
            ' All per-stage arrays are sized 0 to NumStgs, so stage k is at index k and index 0
            ' carries the totals or design values.
            .TestAlpha = _previousStatistic : .TestAlphaHold = _previousStatistic : .TestBeta = _sampleRatio : .TestBetaHold = _sampleRatio : ReDim .Sig1K(NumStgs) : ReDim .Sig2K(NumStgs)
            ReDim .Sig1Stg(NumStgs) : ReDim .Sig2Stg(NumStgs) : ReDim .Sig1KIn(NumStgs) : ReDim .Sig2KIn(NumStgs) : ReDim .Sig1StgIn(NumStgs)
            ReDim .Sig2StgIn(NumStgs) : ReDim .N1(NumStgs) : ReDim .N2(NumStgs) : ReDim .N1In(NumStgs) : ReDim .N2In(NumStgs)
            ' The planned sample sizes are stored both at index 0 and at the final stage, as
            ' absolute values.
            .N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0))) : .N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0))) : .N1(NumStgs) = .N1(0) : .N2(NumStgs) = .N2(0)
        End With
        ' MeanType arrays must exist before Sigma1(0) and Sigma2(0) are written on the next lines.
        MeanType.AllocateArrays()
        With Looks(0)
            ' The index-0 sigmas reuse slots 69 and 74, the same slots read for Mean1Design and
            ' Mean2Design.
            .Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0))) : .Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        End With
        MeanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0))) : MeanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        With Looks(0)
            ' The information and time arrays are sized to match the stage arrays.
            ReDim .InfoVal(NumStgs) : ReDim .TimeVal(NumStgs) : ReDim .InfoPropsAct(NumStgs) : ReDim .InfoPropsActTime(NumStgs)
        End With
        ' Slot 6 picks how the planned information times are set. Mode 0 spaces them equally: with
        ' 4 stages that gives 0.25, 0.5, 0.75 and then exactly 1.0, so the last stage does not
        ' depend on floating-point division. Mode 1 reads them from the text in slot 5. Any other
        ' mode leaves the array at zeros.
        Select Case _panelObjects(6).V(0) ' Specify Times
            Case 0
                For i = 1 To NumStgs - 1 : Looks(0).InfoPropsActTime(i) = i / NumStgs : Next i
                Looks(0).InfoPropsActTime(NumStgs) = 1.0#
            Case 1
                ' ReadNormalizedCoefficients reports through NumInfoPropsAct. The values 1, 2 and
                ' 3 each map to a distinct error message, and any other value lets the run
                ' continue.
                NumInfoPropsAct = 0 : Call SeriesModule.ReadNormalizedCoefficients(NumStgs, Trim(_panelObjects(5).V(0)), Looks(0).InfoPropsActTime, NumInfoPropsAct)
                If NumInfoPropsAct = 1 Then _fontFamily = StringTable.ReadString(1130071) : GoTo ErrorHandler
                If NumInfoPropsAct = 2 Then _fontFamily = StringTable.ReadString(1130182) : GoTo ErrorHandler
                If NumInfoPropsAct = 3 Then _fontFamily = StringTable.ReadString(1130249) : GoTo ErrorHandler
        End Select
        ' The plotted times are the information fractions multiplied by TimeScale; for example,
        ' 0.5 × 24 gives 12.
        ReDim _yValues(NumStgs) : TimeScale = SpecialFunctions.ToDouble(_panelObjects(349).V(0))
        For i = 1 To NumStgs : _yValues(i) = Looks(0).InfoPropsActTime(i) * TimeScale : Next

        ' The factor set-up must come back with exactly one factor. Its variable number then
        ' supplies the stage time of each look.
        _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
        FactorSpec = _factorVarNo.ToString() : FactorCount = 1
        Call ProcDataHelpers.InitializeFactors(FactorSpec, 0, 0, FactorCount, _factorLevels)
        If FactorCount <> 1 Then _fontFamily = StringTable.ReadString(1128272) : GoTo ErrorHandler
        ' StageTimes runs from 0 to ActiveLookCount. Index 0 is left at 0, which forces the first
        ' time to be positive under the strict-increase check below.
        ReDim StageTimes(ActiveLookCount) : _secondaryValue.VarNo = _factorLevels(1).Var.VarNo : _secondaryValue.InternalType = Enums._InternalType.Numeric : K2 = 0
        ' Each look takes its stage time from the sheet row with the same number. A row that is
        ' filtered out or missing aborts the run.
        For CurrentRow = 1 To ActiveLookCount
            ' VB's And evaluates both operands here, so CanShowRow is called even when the value
            ' is missing.
            If FilterEvaluator.CanShowRow(CurrentRow, True) And Not _secondaryValue.IsMissing Then
                ' The value -1.7E+308 is treated as an unreadable cell. Times must rise strictly;
                ' for example, 6, 12, 12 fails at the third look.
                _secondaryValue.Row = CurrentRow : K2 += 1 : StageTimes(K2) = CDbl(ProcDataHelpers.GetSheetValue(_secondaryValue))
                ' positivity required for monotonicity
                If StageTimes(K2) = -1.7E+308 Or StageTimes(K2) <= StageTimes(K2 - 1) Then
                    _fontFamily = StringTable.ReadString(1130340) : GoTo ErrorHandler
                End If
            Else
                _fontFamily = StringTable.ReadString(1130644) : GoTo ErrorHandler
            End If
        Next
        ' An accrual rate of zero is rejected. No other range check is made on these three values.
        DesignVariance = SpecialFunctions.ToDouble(_panelObjects(347).V(0)) : _maxValue = SpecialFunctions.ToDouble(_panelObjects(348).V(0)) : AccrualRate = SpecialFunctions.ToDouble(_panelObjects(342).V(0))
        If AccrualRate = 0.0# Then _fontFamily = StringTable.ReadString(1130745) : GoTo ErrorHandler
        IntegrationSteps = _panelObjects(343).V(0) : SpendingParameter = SpecialFunctions.ToDouble(_panelObjects(344).V(0)) : _alphaLevel = Val(_panelObjects(345).V(0))
        ' One primary and one secondary value are kept per active look, filled by
        ' CollectOneSurvivalStage.
        ReDim _primaryValues(ActiveLookCount) : ReDim _secondaryValues(ActiveLookCount)
        ' Each pass of this loop handles one look. The column, summary and row factors are parsed
        ' again from the same slots on every pass.
        For _columnIndex = 1 To ActiveLookCount
            ' The row count is never less than 1, even when the sheet has no non-empty rows.
            _visibleRows = ProcDataHelpers.GetNonEmptyRowCount()
            If _visibleRows < 1 Then _visibleRows = 1
            _plotCount = SpecParser.ParseSingleIndex(0, _panelObjects(334).V(0))
            ColumnSpec = _plotCount.ToString() : _offsetX = 1
            Call ProcDataHelpers.InitializeFactors(ColumnSpec, 0, 0, _offsetX, _columnFactors)
            ' A factor count of 0 returned from InitializeFactors means the column variable could
            ' not be resolved, which aborts the run.
            If _offsetX = 0 Then _fontFamily = StringTable.ReadString(1131071) : GoTo ErrorHandler
            _selectedIndex = SpecParser.ParseSingleIndex(0, _panelObjects(335).V(0))
            SummarySpec = _selectedIndex.ToString() : _offsetY = 1
            Call ProcDataHelpers.InitializeFactors(SummarySpec, 0, 0, _offsetY, _summaryFactors)
            ' The summary variable follows the same rule: a count of 0 aborts.
            If _offsetY = 0 Then _fontFamily = StringTable.ReadString(1131166) : GoTo ErrorHandler

            ' The row factors come from slot 63, and _repeatCount receives their count. MaxBreaks
            ' is derived from that count through CountCombinations.
            Call ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _repeatCount, _rowFactors)
            _secondBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, _repeatCount)
            For _iterationLimit = 1 To _secondBreakParameter.MaxBreaks
                _secondFactors(_iterationLimit).Varin = SpecParser.ParseSingleIndex(0, _rowFactors(_iterationLimit).Var.VarNo.ToString())
            Next
            ' This check comes after MaxBreaks and the factor loop have already used _repeatCount.
            If _repeatCount <= 0 Then _fontFamily = StringTable.ReadString(1131257) : GoTo ErrorHandler
            ' MLBreaks fills _secondBreakParameter and the grid from the margin and title texts.
            ' The break count is then raised to at least 2.
            Call CellClassifier.MLBreaks(_marginText, _pageTitle, _secondBreakParameter, _secondFactors, _secondGridCells, False, False, 0)
            If _secondBreakParameter.NumBreaks < 2 Then _secondBreakParameter.NumBreaks = 2        ' Must be at least 2
            ' The first grid row is overwritten with the two texts after MLBreaks has run.
            _secondGridCells(1, 1) = _marginText : _secondGridCells(1, 2) = _pageTitle
            ' Extra sheet rows are set, and the user gets a chance to cancel before the per-look
            ' data collection starts.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100 : Call ChartHelpers.PollForCancel()
            For _iterationLimit = 1 To _repeatCount
                ' CollectOneSurvivalStage fills Looks(_columnIndex) using the stage time as the
                ' cut-off, with level 1 passed as the censored level and 2 as the event level. The
                ' margin is signed by direction: with NIM 0.3, direction 1 passes 0.3 and any
                ' other direction passes -0.3. The call is repeated _repeatCount times with the
                ' same arguments.
                _censoredLevel = 1 : _eventLevel = 2 : Call CollectOneSurvivalStage(Looks, _columnIndex, _visibleRows, _columnFactors(1).Var.VarNo, _summaryFactors(1).Var.VarNo, _secondBreakParameter, _secondFactors, _secondGridCells, _censoredLevel, _eventLevel, StageTimes(_columnIndex), _primaryValues(_columnIndex), _secondaryValues(_columnIndex), If(Looks(0).AlternativeHypo = 1, Looks(0).NIM, -Looks(0).NIM))
                ' A look with fewer than one subject in its first group aborts the run, and the
                ' look number is appended to the message.
                If Looks(_columnIndex).M1.N < 1.0# Then _fontFamily = StringTable.ReadString(1131348) & _columnIndex.ToString : GoTo ErrorHandler
            Next
        Next
        ' A Z statistic equal to -1.7E+308 marks a look whose statistic could not be formed.
        For i = 1 To ActiveLookCount
            If Looks(i).Z = -1.7E+308 Then _fontFamily = StringTable.ReadString(1131403) : GoTo ErrorHandler
        Next
        ' ComputeCumulativeStages turns the per-look statistics into cumulative stage values in
        ' Looks and MeanType.
        MaxStage = Looks(0).NumStages : Call ComputeCumulativeStages(Looks, MeanType)

        ' _tickCount, the number of stages that have data, sets how many looks the boundary loops
        ' below process, from 0 to _tickCount.
        FinalStageNumber = Looks(0).NumStagesData : _tickCount = FinalStageNumber : Call ComputeInformationValues()
        ' The information fractions must rise strictly across stages for every look, including the
        ' template look 0. Equal neighbours, such as 0.5 and 0.5, abort with the stage number in
        ' the message.
        For i = 0 To ActiveLookCount
            ' Check sequence type and values
            For j = 2 To Looks(0).NumStages
                If Looks(i).InfoPropsAct(j) <= Looks(i).InfoPropsAct(j - 1) Then _fontFamily = StringTable.ReadString(1131707) & j.ToString & StringTable.ReadString(1131953) : GoTo ErrorHandler
            Next
        Next
        ' When data exists for every planned stage, the last stage is left out of the next check
        ' because its fraction may reach 1. For example, with 4 of 4 stages the check covers 1 to
        ' 3, and with 3 of 4 stages it also covers 1 to 3.
        If Looks(0).NumStagesData = Looks(0).NumStages Then MaxCheck = Looks(0).NumStagesData - 1 Else MaxCheck = Looks(0).NumStagesData
        For i = 1 To MaxCheck
            ' Look i is checked only at its own stage i, and a fraction of 1.0 or more there
            ' aborts.
            If Looks(i).InfoPropsAct(i) >= 1.0# Then
                _fontFamily = StringTable.ReadString(1116899) & i.ToString & StringTable.ReadString(1116980) & Looks(0).NumStages.ToString & StringTable.ReadString(1117232) : GoTo ErrorHandler
            End If
        Next
        ' Each stage receives the template settings from Looks(0) before its boundary arrays are
        ' resized.
        For i = 1 To Looks(0).NumStages : Call CopyLookSettings(Looks(0), Looks(i)) : Next i ' Store data from Looks(0) in each stage
        ' The nominal-level and lower-bound arrays of all four bound records are resized for each
        ' look from 0 to _tickCount, with indexes 0 to that look's NumStages.
        For CurrentStage = 0 To _tickCount ' Initialize boundary arrays
            ReDim Looks(CurrentStage).BE.NominalLevel(Looks(CurrentStage).NumStages) : ReDim Looks(CurrentStage).BE.LoBndZ(Looks(CurrentStage).NumStages)
            ReDim Looks(CurrentStage).BH.NominalLevel(Looks(CurrentStage).NumStages) : ReDim Looks(CurrentStage).BH.LoBndZ(Looks(CurrentStage).NumStages)
            ReDim Looks(CurrentStage).BFE.NominalLevel(Looks(CurrentStage).NumStages) : ReDim Looks(CurrentStage).BFE.LoBndZ(Looks(CurrentStage).NumStages)
            ReDim Looks(CurrentStage).BFH.NominalLevel(Looks(CurrentStage).NumStages) : ReDim Looks(CurrentStage).BFH.LoBndZ(Looks(CurrentStage).NumStages)
        Next
        Select Case Looks(0).GSDesign
            Case 1
                ' Design 1 uses a single spending table. The looks are copied out in mode 1, the
                ' table is applied, the result is copied back, and then the efficacy bounds and
                ' nominal levels are taken from Del(1) for each stage.
                ReDim LookBE(MaxStage + 1) : Call CopyLooks(MaxStage + 1, 1, Looks, LookBE)
                Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookBE, PanelForm)
                Call CopyLooks(MaxStage + 1, 1, LookBE, Looks)
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        Looks(CurrentStage).BE.LoBndZ(ImDel) = Looks(CurrentStage).Del(1).EffBndLow(ImDel) : Looks(CurrentStage).BE.HiBndZ(ImDel) = Looks(CurrentStage).Del(1).EffBndUp(ImDel)
                        Looks(CurrentStage).BE.NominalLevel(ImDel) = Looks(CurrentStage).Del(1).AlphaNom(ImDel)
                    Next
                Next

            ' Design 2 is two-sided. Its loop starts at stage 0, and each nominal level is halved
            ' per side; for example, an AlphaNom of 0.01 becomes 0.005. DoubleLoIntoTotal then
            ' combines the lower-side spending into the BE total.
            Case 2
                ReDim LookBE(MaxStage + 1) : Call CopyLooks(MaxStage + 1, 1, Looks, LookBE)
                Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookBE, PanelForm)
                Call CopyLooks(MaxStage + 1, 1, LookBE, Looks)
                For CurrentStage = 0 To _tickCount
                    For ImDel = 0 To Looks(CurrentStage).NumStages
                        ' The harm lower bound is given the same value as the efficacy lower
                        ' bound.
                        Looks(CurrentStage).BE.LoBndZ(ImDel) = Looks(CurrentStage).Del(1).EffBndLow(ImDel) : Looks(CurrentStage).BH.LoBndZ(ImDel) = Looks(CurrentStage).Del(1).EffBndLow(ImDel)
                        Looks(CurrentStage).BE.HiBndZ(ImDel) = Looks(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BE.NominalLevel(ImDel) = Looks(CurrentStage).Del(1).AlphaNom(ImDel) / 2.0#
                        Call PowerBoundaryTools.DoubleLoIntoTotal(ImDel, Looks(CurrentStage).BE, Looks(CurrentStage).BE)
                    Next
                Next

            ' Design 3 builds the efficacy and harm tables separately in mode 2. Looks is then
            ' replaced by clones of LookBE, so the saved hypothesis, alpha and beta must be
            ' restored, and Sides is fixed at 2.
            Case 3
                ReDim LookBE(MaxStage + 1) : ReDim LookBH(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 2, Looks, LookBE) : Call CopyHarmLooks(MaxStage + 1, 2, Looks, LookBH)
                Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookBE, PanelForm) : Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookBH, PanelForm)
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 2
                Next
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        ' When TestDirection is 1, the efficacy bound is upper and the harm bound
                        ' is lower; when it is 0, the roles swap. The harm value is negated only
                        ' when _stageFlag is 0. Any other direction leaves this stage's bounds as
                        ' they were.
                        Select Case Looks(CurrentStage).BE.TestDirection
                            Case 1
                                Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel)
                                If _stageFlag = 0 Then
                                    Looks(CurrentStage).BH.LoBndZ(ImDel) = -LookBH(CurrentStage).Del(1).EffBndUp(ImDel)
                                Else
                                    Looks(CurrentStage).BH.LoBndZ(ImDel) = LookBH(CurrentStage).Del(1).EffBndUp(ImDel)
                                End If
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBH(CurrentStage).BE, Looks(CurrentStage).BH)
                                ' The harm spending is merged into the efficacy record, so BE
                                ' carries the combined figures.
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BE, Looks(CurrentStage).BH, Looks(CurrentStage).BE)
                            Case 0
                                If _stageFlag = 0 Then
                                    Looks(CurrentStage).BE.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel)
                                Else
                                    Looks(CurrentStage).BE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel)
                                End If
                                Looks(CurrentStage).BH.HiBndZ(ImDel) = LookBH(CurrentStage).Del(1).EffBndUp(ImDel)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBH(CurrentStage).BE, Looks(CurrentStage).BH)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BH, Looks(CurrentStage).BE, Looks(CurrentStage).BE)
                        End Select
                        ' The nominal levels are copied from each table's Del(1) whatever the
                        ' direction.
                        Looks(CurrentStage).BE.NominalLevel(ImDel) = LookBE(CurrentStage).Del(1).AlphaNom(ImDel) : Looks(CurrentStage).BH.NominalLevel(ImDel) = LookBH(CurrentStage).Del(1).AlphaNom(ImDel)
                    Next
                Next

            ' Design 4 runs a one-sided efficacy/futility pair with all adjustment counters at
            ' zero, and without the crossing loop used by designs 5 and 6.
            Case 4
                ReDim LookBE(MaxStage + 1) : ReDim LookBFE(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 1, Looks, LookBE) : Call CopyFutilityLooks(MaxStage + 1, 1, Looks, LookBFE)
                ReDim _panelIndexes(Looks(0).NumStages)
                For _iterationCount = 0 To Looks(0).NumStages : _panelIndexes(_iterationCount) = 0 : Next
                Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 1
                Next
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        Select Case Looks(CurrentStage).BE.TestDirection
                            Case 1
                                Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                ' The upper-tail nominal level is computed from the bound; for
                                ' example, a HiBndZ of 1.96 gives 1 - Φ(1.96) ≈ 0.025.
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.HiBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.LoBndZ(ImDel))
                            Case 0
                                ' For direction 0 the bounds are mirrored by negation. The nominal
                                ' levels then use the lower tail, so a LoBndZ of -1.96 gives
                                ' Φ(-1.96) ≈ 0.025.
                                Looks(CurrentStage).BE.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.HiBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.LoBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.HiBndZ(ImDel))
                        End Select
                    Next
                Next

            ' Design 5 is two-sided with futility. When KeepOverlapped is 0, each look's interim
            ' stages are scanned in order. Each negative futility lower bound raises that look's
            ' counter by one and reruns the tables. The first stage found non-negative ends the
            ' scan for that look.
            Case 5
                ReDim LookBE(MaxStage + 1) : ReDim LookBFE(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 2, Looks, LookBE) : Call CopyFutilityLooks(MaxStage + 1, 2, Looks, LookBFE)
                ReDim _panelIndexes(Looks(0).NumStages)
                For _iterationCount = 0 To Looks(0).NumStages : _panelIndexes(_iterationCount) = 0 : Next
                If LookBFE(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                    For CurrentStage = 0 To _tickCount
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            ' For example, a lower bound of -0.3 at stage 1 raises the counter to
                            ' 1 and reruns the tables. If stage 2 then reads 0.2, the scan stops.
                            If LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount) < 0.0# Then
                                _panelIndexes(CurrentStage) = _panelIndexes(CurrentStage) + 1
                                Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                End If
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 2
                Next
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        ' The harm bounds mirror the efficacy and futility bounds by sign; for
                        ' example, an upper bound of 2.5 and a lower bound of 0.4 give a BH low of
                        ' -2.5 and a BFH high of -0.4.
                        Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                        Looks(CurrentStage).BH.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFH.HiBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                        Call PowerBoundaryTools.DoubleLoIntoTotal(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                        Call PowerBoundaryTools.DoubleLoIntoTotal(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                        Looks(CurrentStage).BE.NominalLevel(ImDel) = LookBE(CurrentStage).Del(1).AlphaNom(ImDel)
                        ' The futility nominal level uses the upper tail of the raw lower bound.
                        Looks(CurrentStage).BFE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(LookBE(CurrentStage).Del(1).EffBndLow(ImDel))
                    Next
                Next

            ' Design 6 runs efficacy/futility and harm/futility-harm pairs together, with table
            ' IDs 1 and 2. When KeepOverlapped is 0, a look's counter is raised and both pairs are
            ' rerun at each stage where the efficacy and harm lower bounds cross.
            Case 6
                ReDim LookBE(MaxStage + 1) : ReDim LookBFE(MaxStage + 1) : ReDim LookBH(MaxStage + 1) : ReDim LookBFH(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 2, Looks, LookBE) : Call CopyFutilityLooks(MaxStage + 1, 2, Looks, LookBFE)
                Call CopyHarmLooks(MaxStage + 1, 2, Looks, LookBH) : Call CopyHarmFutilityLooks(MaxStage + 1, 2, Looks, LookBFH)
                ReDim _panelIndexes(Looks(0).NumStages)
                For _iterationCount = 0 To Looks(0).NumStages : _panelIndexes(_iterationCount) = 0 : Next
                If LookBFE(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                    Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                    For CurrentStage = 0 To _tickCount
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            Select Case Looks(CurrentStage).BE.TestDirection
                                Case 1 ' Remove line crosses
                                    ' Entries whose absolute value equals MissingValue are
                                    ' excluded. For direction 1, an efficacy low of 0.5 against a
                                    ' harm low of -0.8 counts as a cross, because 0.5 < 0.8.
                                    If Not (Math.Abs(LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And
                                        LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount) < -LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
                                        _panelIndexes(CurrentStage) = _panelIndexes(CurrentStage) + 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    ' Direction 0 mirrors the test; for example, an efficacy low
                                    ' of -0.5 and a harm low of 0.2 cross, because 0.5 > 0.2.
                                    If Not (Math.Abs(LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And
                                        -LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount) > LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
                                        _panelIndexes(CurrentStage) = _panelIndexes(CurrentStage) + 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                    Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                End If
                ' The clones replace Looks, so the saved hypothesis, alpha and beta are restored
                ' and Sides is set to 1 for this design.
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 1
                Next
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        Select Case Looks(CurrentStage).BE.TestDirection
                            Case 1 ' Invert bounds if necessary
                                Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel)
                                Looks(CurrentStage).BFE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Looks(CurrentStage).BH.LoBndZ(ImDel) = -LookBH(CurrentStage).Del(1).EffBndUp(ImDel)
                                Looks(CurrentStage).BFH.HiBndZ(ImDel) = -LookBH(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBH(CurrentStage).BE, Looks(CurrentStage).BH)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBFH(CurrentStage).BE, Looks(CurrentStage).BFH)
                                ' The harm spending is merged into BE, and the efficacy futility
                                ' into BFH's companion record BFE. Each merge combines the
                                ' spending of both sides into one record.
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BE, Looks(CurrentStage).BH, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BFH, Looks(CurrentStage).BFE, Looks(CurrentStage).BFE)
                                ' The efficacy-type bounds use the upper tail and the harm-type
                                ' bounds use the lower tail, matching where each bound lies in
                                ' direction 1.
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.HiBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.LoBndZ(ImDel))
                                Looks(CurrentStage).BH.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BH.LoBndZ(ImDel))
                                Looks(CurrentStage).BFH.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BFH.HiBndZ(ImDel))
                            ' In direction 0 the four bounds swap sides, and the tails used for
                            ' the nominal levels swap with them.
                            Case 0
                                Looks(CurrentStage).BE.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel)
                                Looks(CurrentStage).BFE.HiBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Looks(CurrentStage).BH.HiBndZ(ImDel) = LookBH(CurrentStage).Del(1).EffBndUp(ImDel)
                                Looks(CurrentStage).BFH.LoBndZ(ImDel) = LookBH(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBH(CurrentStage).BE, Looks(CurrentStage).BH)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBFH(CurrentStage).BE, Looks(CurrentStage).BFH)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BH, Looks(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BFE, Looks(CurrentStage).BFH, Looks(CurrentStage).BFE)
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.LoBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.HiBndZ(ImDel))
                                Looks(CurrentStage).BH.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BH.HiBndZ(ImDel))
                                Looks(CurrentStage).BFH.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BFH.LoBndZ(ImDel))
                        End Select
                    Next
                Next

            ' Design 7 mirrors design 4 but calls the Stage variant of the dual spending routine.
            Case 7
                ReDim LookBE(MaxStage + 1) : ReDim LookBFE(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 1, Looks, LookBE) : Call CopyFutilityLooks(MaxStage + 1, 1, Looks, LookBFE)
                ReDim _panelIndexes(Looks(0).NumStages)
                For _iterationCount = 0 To Looks(0).NumStages : _panelIndexes(_iterationCount) = 0 : Next
                Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 1
                Next
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        Select Case Looks(CurrentStage).BE.TestDirection
                            Case 1
                                Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.HiBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.LoBndZ(ImDel))
                            Case 0
                                Looks(CurrentStage).BE.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.HiBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.LoBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.HiBndZ(ImDel))
                        End Select
                    Next
                Next

            ' Design 8 mirrors design 5 with the Stage variant, including the loop that raises the
            ' counter while lower bounds are negative.
            Case 8
                ReDim LookBE(MaxStage + 1) : ReDim LookBFE(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 2, Looks, LookBE) : Call CopyFutilityLooks(MaxStage + 1, 2, Looks, LookBFE)
                ReDim _panelIndexes(Looks(0).NumStages)
                For _iterationCount = 0 To Looks(0).NumStages : _panelIndexes(_iterationCount) = 0 : Next
                If LookBFE(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                    For CurrentStage = 0 To _tickCount
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            If LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount) < 0.0# Then
                                _panelIndexes(CurrentStage) = _panelIndexes(CurrentStage) + 1
                                Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                End If
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 2
                Next
                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                        Looks(CurrentStage).BH.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFH.HiBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                        Call PowerBoundaryTools.DoubleLoIntoTotal(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                        Call PowerBoundaryTools.DoubleLoIntoTotal(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                        Looks(CurrentStage).BE.NominalLevel(ImDel) = LookBE(CurrentStage).Del(1).AlphaNom(ImDel)
                        ' The futility nominal level uses the absolute lower bound; for example,
                        ' -0.4 gives 1 - Φ(0.4) ≈ 0.345.
                        Looks(CurrentStage).BFE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(LookBE(CurrentStage).Del(1).EffBndLow(ImDel)))
                    Next
                Next

            ' Design 9 mirrors design 6 with the Stage variant of the dual routine for both pairs.
            Case 9
                ReDim LookBE(MaxStage + 1) : ReDim LookBFE(MaxStage + 1) : ReDim LookBH(MaxStage + 1) : ReDim LookBFH(MaxStage + 1)
                Call CopyLooks(MaxStage + 1, 2, Looks, LookBE) : Call CopyFutilityLooks(MaxStage + 1, 2, Looks, LookBFE)
                Call CopyHarmLooks(MaxStage + 1, 2, Looks, LookBH) : Call CopyHarmFutilityLooks(MaxStage + 1, 2, Looks, LookBFH)
                ReDim _panelIndexes(Looks(0).NumStages)
                For _iterationCount = 0 To Looks(0).NumStages : _panelIndexes(_iterationCount) = 0 : Next

                ' The crossing loop runs only when overlapped bounds are not kept. Otherwise each
                ' pair's tables are applied once with zero counters.
                If LookBFE(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                    For CurrentStage = 0 To _tickCount
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            Select Case Looks(CurrentStage).BE.TestDirection
                                Case 1
                                    ' The same crossing rule as design 6 applies: entries at the
                                    ' MissingValue magnitude are skipped, and each cross raises
                                    ' the counter and reruns both pairs.
                                    If Not (Math.Abs(LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And
                                        LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount) < -LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
                                        _panelIndexes(CurrentStage) = _panelIndexes(CurrentStage) + 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount)) = MissingValue) And
                                        -LookBE(CurrentStage).Del(1).EffBndLow(_iterationCount) > LookBH(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
                                        _panelIndexes(CurrentStage) = _panelIndexes(CurrentStage) + 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookBE, LookBFE, _panelIndexes, PanelForm)
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookBH, LookBFH, _panelIndexes, PanelForm)
                End If
                ' The clones overwrite Looks, so the saved values are restored as in design 6,
                ' with Sides set to 1.
                For i = 0 To MaxStage + 1
                    Looks(i) = CType(LookBE(i).Clone(), GroupSequentialModule.LookType)
                    Looks(i).AlternativeHypo = Looks(i).AlternativeHypoHold : Looks(i).TestAlpha = Looks(i).TestAlphaHold
                    Looks(i).TestBeta = Looks(i).TestBetaHold : Looks(i).Sides = 1
                Next

                For CurrentStage = 0 To _tickCount
                    For ImDel = 1 To Looks(CurrentStage).NumStages
                        Select Case Looks(CurrentStage).BE.TestDirection ' Invert bounds if necessary
                            Case 1
                                Looks(CurrentStage).BE.HiBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.LoBndZ(ImDel) = LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Looks(CurrentStage).BH.LoBndZ(ImDel) = -LookBH(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFH.HiBndZ(ImDel) = -LookBH(CurrentStage).Del(1).EffBndLow(ImDel)
                                ' The efficacy upper record is taken from the low-side spending of
                                ' its table, and the two merges then fold harm into efficacy and
                                ' futility-harm into futility.
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBH(CurrentStage).BE, Looks(CurrentStage).BH)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBFH(CurrentStage).BE, Looks(CurrentStage).BFH)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BE, Looks(CurrentStage).BH, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BFH, Looks(CurrentStage).BFE, Looks(CurrentStage).BFE)
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.HiBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.LoBndZ(ImDel))
                                Looks(CurrentStage).BH.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BH.LoBndZ(ImDel))
                                Looks(CurrentStage).BFH.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BFH.HiBndZ(ImDel))
                            ' Direction 0 swaps the roles of upper and lower bounds and of the
                            ' tails, as in design 6.
                            Case 0
                                Looks(CurrentStage).BE.LoBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFE.HiBndZ(ImDel) = -LookBE(CurrentStage).Del(1).EffBndLow(ImDel)
                                Looks(CurrentStage).BH.HiBndZ(ImDel) = LookBH(CurrentStage).Del(1).EffBndUp(ImDel) : Looks(CurrentStage).BFH.LoBndZ(ImDel) = LookBH(CurrentStage).Del(1).EffBndLow(ImDel)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBE(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBFE(CurrentStage).BE, Looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.AssignHiFromLo(ImDel, LookBH(CurrentStage).BE, Looks(CurrentStage).BH)
                                Call PowerBoundaryTools.CopyLoSpending(ImDel, LookBFH(CurrentStage).BE, Looks(CurrentStage).BFH)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BH, Looks(CurrentStage).BE, Looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(ImDel, Looks(CurrentStage).BFE, Looks(CurrentStage).BFH, Looks(CurrentStage).BFE)
                                Looks(CurrentStage).BE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BE.LoBndZ(ImDel))
                                Looks(CurrentStage).BFE.NominalLevel(ImDel) = DistributionFunctions.NormalCdf(Looks(CurrentStage).BFE.HiBndZ(ImDel))
                                Looks(CurrentStage).BH.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BH.HiBndZ(ImDel))
                                Looks(CurrentStage).BFH.NominalLevel(ImDel) = 1.0# - DistributionFunctions.NormalCdf(Looks(CurrentStage).BFH.LoBndZ(ImDel))
                        End Select
                    Next
                Next
        End Select

        ' Compute operating characteristics
        Call ComputeBoundaryPowers() : Call SetFinalStages()
        ' The power table is built only when simulation is requested and _stageFlag is 0. Boundary
        ' powers and final stages are always computed first.
        If SimulationFlag <> 0 Then
            If _stageFlag = 0 Then Call BuildPowerTable()
        End If

        ' The report is built after all boundaries, powers and final stages are in place.
        Call BuildReport(Looks(0).TestAlpha, CInt(Looks(0).TestAlpha))

        ' Both strings are made from a fixed prefix, a formatted number and the same closing
        ' string used for the spending-function names.
        Design.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(Design.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        Design.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(Design.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        ' The title is replaced and the settings report is built into the form before the normal
        ' exit.
        Header.Ptt.Title = StringTable.ReadString(1117394) : Header.FirstTopTitle = 1 : PanelForm.BuildProcSettingsReport(1, Header)
' The normal path and the CalcError path both end here, restoring the output view and the default
' cursor.
CalcDone:
        Call AutoReportModule.RestoreOutputView(True) : Cursor.Current = Cursors.Default : Exit Sub
' Runtime errors after the On Error line arrive here. A general message is shown, and Resume
' returns to CalcDone so the view is still restored.
CalcError:
        Cursor.Current = Cursors.Default : Call SeriesModule.ShowErrorMessage()
        Resume CalcDone
' Every explicit validation failure lands here, including the early look-count check. The message
' built in _fontFamily is shown as fatal, and the method then ends without going through CalcDone.
ErrorHandler:
        Cursor.Current = Cursors.Default : Call SeriesModule.ShowFatalMessage(_fontFamily)
    End Sub

End Class
End Namespace
