' Builds and reports a group-sequential design comparing two Poisson rates, driven entirely by the
' option values of a settings panel. The panel values are read into class fields and into look 0
' of _looks, which holds the design template. Per-stage data is then collected and cumulative
' information is computed, and look 0's settings are copied to every later look. The
' spending-function routines run on temporary copies of the looks, and the results are mapped back
' into the efficacy (BE), harm (BH) and futility (BFE, BFH) boundary sets with their nominal
' levels. Validation failures jump to ErrorPart with a message in _columnName, and runtime errors
' after the handler is armed go to Under.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    ''' <summary>
    ''' pOptions is read only by fixed position, always through element V(0), so every numeric index
    ''' below is tied to the panel layout. pPanelFrm supplies the notes box and the report builder,
    ''' and it is also handed to every spending-table routine.
    ''' </summary>
    Friend Sub BuildGroupSequentialDesign(ByRef pTitleNum As Integer, ByRef pOptions() As Reporting2.PanelObjType, ByRef pPanelFrm As PanelFrm)
        Dim NumMeanSamp As Integer
        Dim StageMC As Integer
        Dim NumDor As Integer
        Dim stageTotal As Integer
        Dim siga1 As Double
        Dim siga2 As Double
        Dim kkk As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ErrorString1 As String
        Dim ErrorString2 As String
        Dim kKount As Integer
        Dim numMeans1 As Integer
        Dim numMeans2 As Integer
        ' m1 and m2 receive the custom mean lists parsed from panel entries 20 and 21. They are
        ' read from index 1 upward, so index 0 is never used for a mean.
        Dim m1() As Double
        Dim m2() As Double
        Dim TempString1 As String
        Dim TempString2 As String
        Dim ErrorCode As Integer
        Dim colorText As Object
        Dim colorCount As Integer
        Dim placesText As Object
        Dim groupCount As Integer
        ' Working copies for the spending pass. LooksArrHold is filled by CopyLooks, LooksArrHoldB
        ' by CopyFutilityLooks, LooksArrHoldL by CopyHarmLooks and LooksArrHoldLB by
        ' CopyHarmFutilityLooks. Only the arrays that a design needs are allocated.
        Dim LooksArrHold() As GroupSequentialModule.LookType
        Dim LooksArrHoldB() As GroupSequentialModule.LookType
        Dim LooksArrHoldL() As GroupSequentialModule.LookType
        Dim LooksArrHoldLB() As GroupSequentialModule.LookType

        ' Both are stored in fields because the helper routines called later, such as CreateValues
        ' and the spending-table calls, work on the class state rather than on parameters.
        PanelObjects = pOptions
        _panelForm = pPanelFrm
        AutoReportModule.InitRuler(_output.TitleRuler)
        ' These ReDims give every run fresh arrays, so nothing left over from an earlier design
        ' carries into this one.
        ReDim _headerNames(4)
        stageTotal = CInt(PanelObjects(54).V(0))
        ' Look 0 is the design template, and looks 1 through stageTotal+1 are filled later. For
        ' example, stageTotal = 3 gives indices 0 to 4, which matches the _lookCount + 1 upper
        ' bound used by the hold arrays.
        ReDim _looks(stageTotal + 1)
        ' MissingMarker is the magnitude that the harm-design overlap checks (cases 6 and 9) treat
        ' as a bound to leave out of the comparison.
        MissingMarker = 10.0#
        ReDim _factorList(5)
        ReDim _resultGrid(1, 1)
        ReDim _covariateFactors(5)
        ReDim _displayGrid(1, 1)
        ReDim _sectionLists(1)

        ' Each panel entry from 151 to 162 is turned into a display pattern by
        ' ListSamples.BuildPatternForLevel, using _precisionDigits as the precision argument.
        DiffFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), _precisionDigits)
        _noteText = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), _precisionDigits)
        _xAxisLabel = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), _precisionDigits)
        _caption = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), _precisionDigits)
        _nFormat = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), _precisionDigits)
        ValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), _precisionDigits)
        RatioFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), _precisionDigits)
        PowerFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), _precisionDigits)
        _commentText = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), _precisionDigits)
        _versionText = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), _precisionDigits)
        PercentFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), _precisionDigits)
        _fileNameText = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), _precisionDigits)

        ' VarEstType is fixed at 1. The continuity-correction type, zero-handling method and zero
        ' value come from panel entries 331, 333 and 334.
        _meanType.VarEstType = 1
        _meanType.CCType = CInt(PanelObjects(331).V(0))
        _meanType.ZeroMethod = CInt(PanelObjects(333).V(0))
        _meanType.ZeroValue = SpecialFunctions.ToNumber(PanelObjects(334).V(0))
        StageMode = CInt(PanelObjects(315).V(0))
        _meanType.RemainLookProps = CInt(PanelObjects(10).V(0))
        ' The panel stores a zero-based choice. Adding 1 and then remapping turns choices 0, 1 and
        ' 2 into internal designs 1, 4 and 7. For example, a panel value of 1 becomes 2 and then
        ' 4. A value outside 0 to 2 keeps its shifted number, because no case matches it.
        _looks(0).GSDesign = CInt(PanelObjects(41).V(0) + 1) 'convert to internal type
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).GSDesign = 1
            Case 2
                _looks(0).GSDesign = 4
            Case 3
                _looks(0).GSDesign = 7
        End Select

        siga1 = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
        siga2 = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
        _power = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
        _exposureTwo = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
        ReportTitle = ListSamples.FormatNumberValue(_exposureTwo, StringTable.ReadString(119942))
        NumMeanSamp = CInt(PanelObjects(146).V(0))
        _showIntro = CInt(PanelObjects(171).V(0))
        _showSummary = CInt(PanelObjects(172).V(0))
        _simulationFlag = CInt(PanelObjects(173).V(0))
        _showTable = CInt(PanelObjects(174).V(0))
        _showChart = CInt(PanelObjects(175).V(0))
        _showNotes = CInt(PanelObjects(176).V(0))
        _showLegend = CInt(PanelObjects(177).V(0))

        ' Totals and footer options are read only when at least one of the delta flags (panel 17,
        ' 18 or 19) is set. Otherwise these fields keep whatever values they already held.
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            _showTotals = CInt(PanelObjects(178).V(0))
            _showFooter = CInt(PanelObjects(312).V(0))
        End If
        ' Any count below 2 is replaced by 1000, so an entry of 0 or 1 runs 1000 simulations.
        _simulationCount = CInt(PanelObjects(320).V(0))
        If _simulationCount < 2 Then
            _simulationCount = 1000
        End If
        _fontSize = CInt(PanelObjects(321).V(0))

        ' The _top*, _body* and _show* groups are read from separate panel entries. The totals,
        ' footer, extra and appendix entries are again read only when a delta flag is set.
        _topIntro = CInt(PanelObjects(302).V(0))
        _topDetail = CInt(PanelObjects(303).V(0))
        _topTable = CInt(PanelObjects(304).V(0))
        _topChart = CInt(PanelObjects(305).V(0))
        _topNotes = CInt(PanelObjects(306).V(0))
        _topLegend = CInt(PanelObjects(307).V(0))
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            _topTotals = CInt(PanelObjects(313).V(0))
        End If
        _bodyIntro = CInt(PanelObjects(181).V(0))
        _bodyDetail = CInt(PanelObjects(236).V(0))
        _bodyTable = CInt(PanelObjects(182).V(0))
        _bodyChart = CInt(PanelObjects(183).V(0))
        _bodyNotes = CInt(PanelObjects(184).V(0))
        _bodyLegend = CInt(PanelObjects(185).V(0))
        _waveCount = CInt(PanelObjects(206).V(0))
        _bodyTotals = CInt(PanelObjects(186).V(0))
        _bodyFooter = CInt(PanelObjects(187).V(0))
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            _bodyExtra = CInt(PanelObjects(188).V(0))
            _bodyAppendix = CInt(PanelObjects(314).V(0))
        End If

        _futilityStep = CInt(PanelObjects(127).V(0))
        _boundaryIterations = CInt(PanelObjects(128).V(0))
        _treatmentCount = CInt(PanelObjects(155).V(0))
        _interimCount = CInt(PanelObjects(156).V(0))
        ' Designs 1, 4 and 7 take the hypothesis direction from panel 64 plus one, use look index
        ' 1 and copy the direction into _meanType.AltHypoBasic. Designs 2, 5 and 8 force direction
        ' 0, and designs 3, 6 and 9 read panel 65. All six of these use index 2 with AltHypoBasic
        ' 0.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                _lookIndex = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 2
                _looks(0).AlternativeHypo = 0
                _lookIndex = 2
                _meanType.AltHypoBasic = 0
            Case 3
                _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                _lookIndex = 2
                _meanType.AltHypoBasic = 0
            Case 4
                _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                _lookIndex = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 5
                _looks(0).AlternativeHypo = 0
                _lookIndex = 2
                _meanType.AltHypoBasic = 0
            Case 6
                _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                _lookIndex = 2
                _meanType.AltHypoBasic = 0
            Case 7
                _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                _lookIndex = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 8
                _looks(0).AlternativeHypo = 0
                _lookIndex = 2
                _meanType.AltHypoBasic = 0
            Case 9
                _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                _lookIndex = 2
                _meanType.AltHypoBasic = 0
        End Select
        ' The original direction is saved here because the spending pass replaces each look with a
        ' clone, and AlternativeHypo is restored from this field afterward.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
        ' Direction 0 is treated as two-sided, and directions 1 and 2 as one-sided, each with its
        ' own label. Any other value leaves Sides and AltHypoStr unset here.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = StringTable.ReadString(1135911)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1136577)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1136608)
        End Select
        ' Designs 3, 6 and 9 replace the label chosen from the direction. Design 3 reuses the
        ' two-sided label, and 6 and 9 share another.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1135911)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1136074)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1136074)
        End Select

        _maxLookIndex = CInt(PanelObjects(129).V(0))
        _seedValue = CInt(PanelObjects(137).V(0))
        _finalCount = CInt(PanelObjects(130).V(0))
        _pairCount = CInt(PanelObjects(138).V(0))
        _dropoutCount = CInt(PanelObjects(139).V(0))
        _scatterPointCount = CInt(PanelObjects(132).V(0))
        _sectionIndex2 = CInt(PanelObjects(131).V(0))
        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
            ' The absolute value is stored, so a margin entered as -0.2 is kept as 0.2.
            .NIM = System.Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(336).V(0)))
            ' The design delta is the first mean minus the second. For example, 4.0 and 3.5 give
            ' 0.5. The data delta starts equal to it.
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            kKount = 0
            numMeans1 = 0
            numMeans2 = 0
            m1 = New Double() {0.0#, 0.0#}
            m2 = New Double() {0.0#, 0.0#}
            ErrorString1 = ""
            ErrorString2 = ""
            TempString1 = CStr(PanelObjects(20).V(0))
            TempString2 = CStr(PanelObjects(21).V(0))
            SeriesModule.ResolveValueSpec(TempString1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, numMeans1, m1, ErrorString1)
            SeriesModule.ResolveValueSpec(TempString2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, numMeans2, m2, ErrorString2)
            .iDelRptId = 1
            ' With the custom flag (panel 19), one extra delta is made for every pairing of the
            ' two lists. For example, 2 values and 3 values give 6 pairs, so NumDels is 8 and
            ' Del(3) to Del(8) hold the pairs in row order over m1.
            kKount = numMeans1 * numMeans2
            If PanelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + kKount
            Else
                .NumDels = 2
            End If
            ' Del(1) and Del(2) always hold the design means. At this point both carry the same
            ' delta, because DeltaData was set from DeltaDesign above.
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design
            If PanelObjects(19).V(0) <> 0 Then
                kkk = 0
                For i = 1 To numMeans1
                    For j = 1 To numMeans2
                        kkk = kkk + 1
                        .Del(kkk + 2).Delta = m1(i) - m2(j)
                        .Del(kkk + 2).M1 = m1(i)
                        .Del(kkk + 2).M2 = m2(j)
                    Next
                Next
            End If
            ' The three panel flags mark which delta kinds were requested. The same flags gate the
            ' totals and footer options read earlier.
            If PanelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
            If PanelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
            If PanelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
        End With

        _looks(0).Delta = _looks(0).DeltaDesign
        _lookCount2 = CInt(PanelObjects(43).V(0))
        _lastLookIndex = CInt(PanelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(VariableLabels, _displayIndex)
        _caseCount = CInt(PanelObjects(77).V(0))
        _remainingLooks = CInt(PanelObjects(78).V(0))
        _bootstrapCount = CInt(PanelObjects(75).V(0))
        _controlCount = CInt(PanelObjects(103).V(0))
        _inputType = CType(PanelObjects(122).V(0), Enums._InputType)

        ' The value is made positive and then rounded by CInt, which uses banker's rounding. For
        ' example, -2.6 becomes 3 and 2.5 becomes 2.
        NumDor = CInt(System.Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
        _thresholdValue = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
        _precisionDigits = 0
        If _precisionDigits = 1 Then
            _precisionDigits = 0
        Else
            _precisionDigits = 2
        End If
        ' The exposure entry is read as a percentage, so 95 gives a confidence alpha of 0.05.
        _looks(0).CIAlpha = 1.0# - (_exposureTwo / 100.0#)
        ReportTitle = ListSamples.FormatNumberValue(_exposureTwo, StringTable.ReadString(119942))
        _looks(0).NumStages = stageTotal
        Select Case _looks(0).GSDesign
            Case 1
                ' Every design builds the efficacy spending function BE. Designs 3, 6 and 9 add
                ' harm (BH), designs 4 to 9 add futility (BFE), and designs 6 and 9 add harm
                ' futility (BFH). Any message left in _columnName aborts the run below.
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _lookIndex, _columnName)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _lookIndex, _columnName)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _lookIndex, _columnName)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _lookIndex, _columnName)
            Case 7
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _lookIndex, _columnName)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _lookIndex, _columnName)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _lookIndex, _columnName)
                PowerBoundaryTools.BuildSpendingFunction(StageMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _lookIndex, _columnName)
        End Select

        ' Any non-empty text in _columnName sorts after "", so this catches every message set by
        ' the spending-function builders.
        If _columnName > "" Then GoTo ErrorPart
        ' The BE function id is re-read from panel 85. Ids 0 and 6 take a parameter from panels 86
        ' or 87, and that parameter is spliced into the name. Id 7, or any id not listed, leaves
        ' the name as the builder set it.
        With _looks(0).BE
            .FuncID = CInt(PanelObjects(85).V(0))
            .FuncParm = 0.0
            Select Case .FuncID
                Case 0
                    .FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
                Case 6
                    .FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
            End Select
            Select Case .FuncID
                Case 3
                    .Name = StringTable.ReadString(1116142)
                Case 4
                    .Name = StringTable.ReadString(1116167)
                Case 5
                    .Name = StringTable.ReadString(1116202)
                Case 6
                    .Name = StringTable.ReadString(1116233) + .FuncParm.ToString + StringTable.ReadString(37224)
                Case 0
                    .Name = StringTable.ReadString(1116260) + .FuncParm.ToString + StringTable.ReadString(37224)
                Case 1
                    .Name = StringTable.ReadString(1116307)
                Case 2
                    .Name = StringTable.ReadString(1116352)
                Case 7
            End Select
        End With

        ' From here on, runtime errors go to Under, which reports the error and resumes at
        ' EndPart. Errors raised before this line are not caught by this routine's handlers.
        On Error GoTo Under
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' Or works bitwise on the integer options, and a non-zero result counts as True. For
        ' example, 0 Or 2 Or 0 is 2, so the check runs.
        If (_showFooter Or _topTotals Or _bodyAppendix) Then
            _resultValue = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
            ' CheckEq1b validates the value from panel 39. A message it leaves in _columnName
            ' stops the run before any values are created.
            TextBuilder.CheckEq1b(_resultValue, _isCalculated, _columnName)
            If _columnName <> "" Then GoTo ErrorPart
        End If
        CreateValues()
        ReDim _sectionNames(95)
        _inputLabel = Trim(CStr(PanelObjects(7).V(0)))
        _outputLabel = Trim(CStr(PanelObjects(8).V(0)))
        _groupOneLabel = Trim(CStr(PanelObjects(327).V(0)))
        _groupTwoLabel = Trim(CStr(PanelObjects(328).V(0)))

        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        End With
        AutoReportModule.ResetDocumentState(_output)
        _output.Ptt.Title = StringTable.ReadString(1136637)

        ' k0 passes through a double conversion and is then rounded to an integer by CInt.
        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
        _currentValue = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
        _rateRatio = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
        ' The Hold copies keep the user's alpha and beta so they can be put back on every look
        ' after the spending pass replaces the looks with clones.
        _looks(0).TestAlpha = _currentValue
        _looks(0).TestAlphaHold = _currentValue
        _looks(0).TestBeta = _rateRatio
        _looks(0).TestBetaHold = _rateRatio
        ' All per-stage arrays run from 0 to stageTotal. Index 0 holds the design entry, and index
        ' stageTotal the final stage.
        ReDim _looks(0).Sig1K(stageTotal)
        ReDim _looks(0).Sig2K(stageTotal)
        ReDim _looks(0).Sig1Stg(stageTotal)
        ReDim _looks(0).Sig2Stg(stageTotal)
        ReDim _looks(0).Sig1KIn(stageTotal)
        ReDim _looks(0).Sig2KIn(stageTotal)
        ReDim _looks(0).Sig1StgIn(stageTotal)
        ReDim _looks(0).Sig2StgIn(stageTotal)

        ReDim _looks(0).N1(stageTotal)
        ReDim _looks(0).N2(stageTotal)
        ReDim _looks(0).N1In(stageTotal)
        ReDim _looks(0).N2In(stageTotal)

        ' Both the design slot and the final-stage slot get the same planned size. Math.Abs turns
        ' an entry of -120 into 120.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
        _looks(0).N1(stageTotal) = _looks(0).N1(0)
        _looks(0).N2(stageTotal) = _looks(0).N2(0)
        ' AllocateArrays must come before the Sigma1 and Sigma2 writes below. Those values come
        ' from panel 69 and 74, the same entries used for the two design means.
        _meanType.AllocateArrays()
        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
        _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
        ReDim _looks(0).InfoVal(stageTotal)
        ReDim _looks(0).InfoPropsAct(stageTotal)
        'FIND THE PROPORTIONS, EITHER BY EQUALLY, OR A LIST
        Select Case PanelObjects(6).V(0)
            ' With equal spacing, stage i gets i/stageTotal. For example, 4 stages give 0.25, 0.5,
            ' 0.75 and 1.0. With 1 stage the loop is skipped and only the final 1.0 is set.
            Case 0 'Equal
                For i = 1 To stageTotal - 1
                    _looks(0).InfoPropsAct(i) = CDbl(i) / CDbl(stageTotal)
                Next
                _looks(0).InfoPropsAct(stageTotal) = 1.0#
            Case 1 'User Typed numbers
                ErrorCode = 0
                ' Error codes 1, 2 and 3 from the coefficient reader each map to their own message
                ' and abort the run. Any other code lets the parsed proportions stand.
                SeriesModule.ReadNormalizedCoefficients(stageTotal, Trim(CStr(PanelObjects(5).V(0))), _looks(0).InfoPropsAct, ErrorCode)
                If ErrorCode = 1 Then
                    _columnName = StringTable.ReadString(1116454)
                    GoTo ErrorPart
                End If
                If ErrorCode = 2 Then
                    _columnName = StringTable.ReadString(1116555)
                    GoTo ErrorPart
                End If
                If ErrorCode = 3 Then
                    _columnName = StringTable.ReadString(1116636)
                    GoTo ErrorPart
                End If
        End Select

        ' Each planned stage repeats the same data collection. The factor lists are rebuilt on
        ' every pass, and the row count is kept at 1 or more, so an empty sheet still counts as
        ' one step.
        For _sectionCount = 1 To _looks(0).NumStages
            _stepCount = ProcDataHelpers.GetNonEmptyRowCount()
            If _stepCount < 1 Then
                _stepCount = 1
            End If

            ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, _endIndex, _resultFactors)
            ' MaxBreaks comes from SpecialFunctions.CountCombinations(5, _endIndex), and it bounds
            ' how many entries of _covariateFactors are filled from _resultFactors.
            _alternativeBreakParameters.MaxBreaks = SpecialFunctions.CountCombinations(5, _endIndex)
            For _hiddenCount = 1 To _alternativeBreakParameters.MaxBreaks
                _covariateFactors(_hiddenCount).Varin = SpecParser.ParseSingleIndex(0, _resultFactors(_hiddenCount).Var.VarNo.ToString())
            Next

            ' The single parsed variable number is turned back into text and expanded into
            ' _interactionFactors. The count starts at 1, and any other count afterward aborts the
            ' run.
            _factorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
            colorText = _factorVarNo.ToString()
            colorCount = 1
            ProcDataHelpers.InitializeFactors(colorText, 0, 0, colorCount, _interactionFactors)
            If colorCount <> 1 Then
                _columnName = StringTable.ReadString(1128272)
                GoTo ErrorPart
            End If
            ' At least one result factor from panel 63 is required, because the collection loop
            ' below runs once per result factor.
            If _endIndex <= 0 Then
                _columnName = StringTable.ReadString(1116824)
                GoTo ErrorPart
            End If

            ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, _retryCount, _outcomeFactors)
            _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, _retryCount)
            For _hiddenCount = 1 To _breakParms.MaxBreaks
                _factorList(_hiddenCount).Varin = SpecParser.ParseSingleIndex(0, _outcomeFactors(_hiddenCount).Var.VarNo.ToString())
            Next

            _decimalPlaces = SpecParser.ParseSingleIndex(0, PanelObjects(323).V(0))
            placesText = _decimalPlaces.ToString()
            groupCount = 1
            ProcDataHelpers.InitializeFactors(placesText, 0, 0, groupCount, _groupFactors)
            ' A group variable is used only when exactly one group factor resolves. _statusCode
            ' then decides whether its variable number or 0 is passed to CollectTwoPoissonsStage.
            If groupCount = 1 Then
                _statusCode = 1
            Else
                _statusCode = 0
            End If
            CellClassifier.MLBreaks(_inputLabel, _outputLabel, _breakParms, _factorList, _resultGrid, False, False, 0)
            ' These two header cells are set after MLBreaks, so the input and output labels are
            ' what end up in them.
            _resultGrid(1, 1) = _inputLabel
            _resultGrid(1, 2) = _outputLabel

            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()
            ' For each result factor, every unordered pair of breaks is visited once, with the
            ' second index always above the first. For example, 3 breaks give the pairs (1,2),
            ' (1,3) and (2,3).
            For _hiddenCount = 1 To _endIndex
                For _columnCount = 1 To _breakParms.NumBreaks
                    For _selectedIndex = _columnCount + 1 To _breakParms.NumBreaks
                        CollectTwoPoissonsStage(_looks, _sectionCount, _stepCount, _interactionFactors(1).Var.VarNo, _resultFactors(_hiddenCount).Var.VarNo, _columnCount, _selectedIndex, _breakParms, _factorList, _resultGrid, If(_statusCode = 1, _groupFactors(1).Var.VarNo, 0))
                    Next
                Next
            Next
        Next

        ' ComputeCumulativeStages sets NumStagesData. That count becomes _tickCount, which bounds
        ' every per-look loop below.
        _lookCount = _looks(0).NumStages
        ComputeCumulativeStages(_looks, _meanType)
        _interimStage = _looks(0).NumStagesData
        _tickCount = _interimStage
        ComputeInformationLevels()
        ' An interim stage whose information proportion is already 1.0 or more is rejected. When
        ' every stage has data, the final stage is exempt. For example, 3 stages with full data
        ' check only stages 1 and 2.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            StageMC = _looks(0).NumStagesData - 1
        Else
            StageMC = _looks(0).NumStagesData
        End If
        For i = 1 To StageMC
            If _looks(i).InfoPropsAct(i) >= 1.0# Then
                _columnName = StringTable.ReadString(1116899) & i.ToString & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString & StringTable.ReadString(1117232)
                GoTo ErrorPart
            End If
        Next

        ' Each stage look starts as a copy of the look 0 template before its boundary arrays are
        ' sized.
        For i = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(i))
        Next

        ' ReDim without Preserve clears these arrays. Every look up to _tickCount therefore starts
        ' the spending pass with empty nominal levels and lower bounds, each sized to its own
        ' NumStages.
        For _currentStage = 0 To _tickCount
            ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
        Next

        Select Case _looks(0).GSDesign
            Case 1
                ' Design 1 runs the repeated spending tables on a copy and copies the result back.
                ' It then takes each stage's efficacy bounds and nominal alpha from Del(1),
                ' starting at stage 1.
                ReDim LooksArrHold(_lookCount + 1)
                CopyLooks(_lookCount + 1, 1.0#, _looks, LooksArrHold)
                PowerBoundaryTools.ApplySpendingTablesRepeat(LooksArrHold, _panelForm)
                CopyLooks(_lookCount + 1, 1.0#, LooksArrHold, _looks)
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(i) = _looks(_currentStage).Del(1).EffBndLow(i)
                        _looks(_currentStage).BE.HiBndZ(i) = _looks(_currentStage).Del(1).EffBndUp(i)
                        _looks(_currentStage).BE.NominalLevel(i) = _looks(_currentStage).Del(1).AlphaNom(i)
                    Next
                Next
            Case 2
                ReDim LooksArrHold(_lookCount + 1)
                CopyLooks(_lookCount + 1, 1.0#, _looks, LooksArrHold)
                PowerBoundaryTools.ApplySpendingTablesRepeat(LooksArrHold, _panelForm)
                CopyLooks(_lookCount + 1, 1.0#, LooksArrHold, _looks)
                For _currentStage = 0 To _tickCount
                    ' Unlike design 1, this loop starts at stage 0. The lower efficacy bound is
                    ' shared with BH, and the nominal alpha is halved, so 0.05 becomes 0.025
                    ' before DoubleLoIntoTotal runs.
                    For i = 0 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(i) = _looks(_currentStage).Del(1).EffBndLow(i)
                        _looks(_currentStage).BH.LoBndZ(i) = _looks(_currentStage).Del(1).EffBndLow(i)
                        _looks(_currentStage).BE.HiBndZ(i) = _looks(_currentStage).Del(1).EffBndUp(i)
                        _looks(_currentStage).BE.NominalLevel(i) = _looks(_currentStage).Del(1).AlphaNom(i) / 2.0
                        PowerBoundaryTools.DoubleLoIntoTotal(i, _looks(_currentStage).BE, _looks(_currentStage).BE)
                    Next
                Next
            Case 3
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldL(_lookCount + 1)
                ' Design 3 prepares an efficacy copy and a harm copy, each with factor 2.0, and
                ' runs the repeated spending tables on both separately.
                CopyLooks(_lookCount + 1, 2.0, _looks, LooksArrHold)
                CopyHarmLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldL)
                PowerBoundaryTools.ApplySpendingTablesRepeat(LooksArrHold, _panelForm)
                PowerBoundaryTools.ApplySpendingTablesRepeat(LooksArrHoldL, _panelForm)
                For i = 0 To _lookCount + 1
                    ' Each look is replaced by a clone of the efficacy result. The direction,
                    ' alpha and beta are then restored from their Hold fields, and the look is
                    ' marked two-sided.
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    _looks(i).Sides = 2
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            ' With direction 1, efficacy keeps the upper bound. The harm bound
                            ' becomes a lower bound, negated when StageMode is 0, so an upper
                            ' bound of 2.5 becomes -2.5. Direction 0 mirrors this.
                            Case 1 '1 sided upper by convention since direction has not yet been determined
                                _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                If StageMode = 0 Then
                                    _looks(_currentStage).BH.LoBndZ(i) = -LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(i) = LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldL(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                            Case 0
                                If StageMode = 0 Then
                                    _looks(_currentStage).BE.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                End If
                                _looks(_currentStage).BH.HiBndZ(i) = LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldL(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        End Select
                        ' The nominal levels are copied straight from each copy's AlphaNom rather
                        ' than recomputed from the z bounds.
                        _looks(_currentStage).BE.NominalLevel(i) = LooksArrHold(_currentStage).Del(1).AlphaNom(i)
                        _looks(_currentStage).BH.NominalLevel(i) = LooksArrHoldL(_currentStage).Del(1).AlphaNom(i)
                    Next
                Next
            Case 4
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldB(_lookCount + 1)
                CopyLooks(_lookCount + 1, 1.0, _looks, LooksArrHold)
                ' Design 4 pairs efficacy and futility copies at factor 1.0. Every per-stage index
                ' starts at 0 before the dual spending tables run once.
                CopyFutilityLooks(_lookCount + 1, 1.0, _looks, LooksArrHoldB)
                ReDim _stageIndices(_looks(0).NumStages)
                For _selectedModelIndex = 0 To _looks(0).NumStages
                    _stageIndices(_selectedModelIndex) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                For i = 0 To _lookCount + 1
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    _looks(i).Sides = 1
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                ' The nominal level is the normal tail beyond each bound. An upper
                                ' bound of 1.96 gives 1 - NormalCdf(1.96), about 0.025. Direction
                                ' 0 uses the lower tail, so a bound of -1.96 gives the same 0.025.
                                _looks(_currentStage).BE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(i))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.HiBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(i))
                        End Select
                    Next
                Next
            Case 5
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldB(_lookCount + 1)
                CopyLooks(_lookCount + 1, 2.0, _looks, LooksArrHold)
                CopyFutilityLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldB)
                ReDim _stageIndices(_looks(0).NumStages)
                For _selectedModelIndex = 0 To _looks(0).NumStages
                    _stageIndices(_selectedModelIndex) = 0
                Next
                ' When overlap is not kept, each stage's index moves up once for each interim look
                ' whose futility lower bound is still negative, and the tables are rerun each
                ' time. The scan stops at the first look whose bound is 0 or above.
                If LooksArrHoldB(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                    For _currentStage = 0 To _tickCount
                        For _selectedModelIndex = 1 To _looks(0).NumStages - 1
                            If LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex) < 0.0 Then
                                _stageIndices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                End If
                For i = 0 To _lookCount + 1
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    _looks(i).Sides = 2
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                        _looks(_currentStage).BFE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                        ' The harm bounds mirror the efficacy results. A futility lower bound of
                        ' -0.4 becomes a BFH upper bound of 0.4.
                        _looks(_currentStage).BH.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                        _looks(_currentStage).BFH.HiBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                        PowerBoundaryTools.DoubleLoIntoTotal(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(i) = LooksArrHold(_currentStage).Del(1).AlphaNom(i)
                        ' The futility nominal level is the upper tail beyond the lower bound. For
                        ' example, a bound of 0 gives 0.5.
                        _looks(_currentStage).BFE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(LooksArrHold(_currentStage).Del(1).EffBndLow(i))
                    Next
                Next
            Case 6
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldB(_lookCount + 1)
                ReDim LooksArrHoldL(_lookCount + 1)
                ReDim LooksArrHoldLB(_lookCount + 1)
                CopyLooks(_lookCount + 1, 2.0, _looks, LooksArrHold)
                CopyFutilityLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldB)
                CopyHarmLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldL)
                CopyHarmFutilityLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldLB)
                ReDim _stageIndices(_looks(0).NumStages)
                For _selectedModelIndex = 0 To _looks(0).NumStages
                    _stageIndices(_selectedModelIndex) = 0
                Next
                ' Design 6 advances the shared stage index only while neither lower bound has
                ' magnitude equal to MissingMarker and the efficacy lower bound lies below the
                ' negated harm lower bound. Both dual tables are rerun on every advance.
                If LooksArrHoldB(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                    For _currentStage = 0 To _tickCount
                        For _selectedModelIndex = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And Not (Math.Abs(LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex) < -LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex) Then
                                        _stageIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And Not (Math.Abs(LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And -LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex) > LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex) Then
                                        _stageIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                End If
                For i = 0 To _lookCount + 1
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    ' After cloning, design 6 looks are marked one-sided, although the bounds
                    ' below combine both the efficacy and the harm sides.
                    _looks(i).Sides = 1
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                _looks(_currentStage).BH.LoBndZ(i) = -LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFH.HiBndZ(i) = -LooksArrHoldL(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldL(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldLB(_currentStage).BE, _looks(_currentStage).BFH)
                                ' The efficacy and harm sets are merged into BE, and the two
                                ' futility sets into BFE. Their argument order is swapped in the
                                ' direction 0 branch.
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(i))
                                _looks(_currentStage).BH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(i))
                                _looks(_currentStage).BFH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(i))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.HiBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                _looks(_currentStage).BH.HiBndZ(i) = LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFH.LoBndZ(i) = LooksArrHoldL(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldL(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldLB(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(i))
                                _looks(_currentStage).BH.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(i))
                                _looks(_currentStage).BFH.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(i))
                        End Select
                    Next
                Next
            Case 7
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldB(_lookCount + 1)
                CopyLooks(_lookCount + 1, 1.0, _looks, LooksArrHold)
                CopyFutilityLooks(_lookCount + 1, 1.0, _looks, LooksArrHoldB)
                ReDim _stageIndices(_looks(0).NumStages)
                For _selectedModelIndex = 0 To _looks(0).NumStages
                    _stageIndices(_selectedModelIndex) = 0
                Next
                ' Design 7 is design 4 with ApplyDualSpendingTablesStage in place of
                ' ApplyDualSpendingTables. The bound mapping and tail levels below are the same.
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                For i = 0 To _lookCount + 1
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    _looks(i).Sides = 1
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(i))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.HiBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(i))
                        End Select
                    Next
                Next
            Case 8
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldB(_lookCount + 1)
                CopyLooks(_lookCount + 1, 2.0, _looks, LooksArrHold)
                CopyFutilityLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldB)
                ReDim _stageIndices(_looks(0).NumStages)
                For _selectedModelIndex = 0 To _looks(0).NumStages
                    _stageIndices(_selectedModelIndex) = 0
                Next
                ' Design 8 uses the same negative-futility-bound scan as design 5, but reruns the
                ' stage-wise table routine.
                If LooksArrHoldB(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                    For _currentStage = 0 To _tickCount
                        For _selectedModelIndex = 1 To _looks(0).NumStages - 1
                            If LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex) < 0.0 Then
                                _stageIndices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                End If
                For i = 0 To _lookCount + 1
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    _looks(i).Sides = 2
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                        _looks(_currentStage).BFE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                        _looks(_currentStage).BH.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                        _looks(_currentStage).BFH.HiBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                        PowerBoundaryTools.DoubleLoIntoTotal(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(i) = LooksArrHold(_currentStage).Del(1).AlphaNom(i)
                        ' The absolute value is taken before the tail is computed. A bound of -0.5
                        ' and one of 0.5 both give 1 - NormalCdf(0.5), about 0.31.
                        _looks(_currentStage).BFE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(System.Math.Abs(LooksArrHold(_currentStage).Del(1).EffBndLow(i)))
                    Next
                Next
            Case 9
                ReDim LooksArrHold(_lookCount + 1)
                ReDim LooksArrHoldB(_lookCount + 1)
                ReDim LooksArrHoldL(_lookCount + 1)
                ReDim LooksArrHoldLB(_lookCount + 1)
                CopyLooks(_lookCount + 1, 2.0, _looks, LooksArrHold)
                CopyFutilityLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldB)
                CopyHarmLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldL)
                CopyHarmFutilityLooks(_lookCount + 1, 2.0, _looks, LooksArrHoldLB)
                ReDim _stageIndices(_looks(0).NumStages)
                For _selectedModelIndex = 0 To _looks(0).NumStages
                    _stageIndices(_selectedModelIndex) = 0
                Next
                ' Design 9 repeats design 6's overlap scan and bound merging, using the stage-wise
                ' dual table routine.
                If LooksArrHoldB(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                    For _currentStage = 0 To _tickCount
                        For _selectedModelIndex = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And Not (Math.Abs(LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex) < -LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex) Then
                                        _stageIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And Not (Math.Abs(LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex)) = MissingMarker) And -LooksArrHold(_currentStage).Del(1).EffBndLow(_selectedModelIndex) > LooksArrHoldL(_currentStage).Del(1).EffBndLow(_selectedModelIndex) Then
                                        _stageIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LooksArrHold, LooksArrHoldB, _stageIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LooksArrHoldL, LooksArrHoldLB, _stageIndices, _panelForm)
                End If
                For i = 0 To _lookCount + 1
                    _looks(i) = CType(LooksArrHold(i).Clone(), GroupSequentialModule.LookType)
                    _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                    _looks(i).TestAlpha = _looks(i).TestAlphaHold
                    _looks(i).TestBeta = _looks(i).TestBetaHold
                    _looks(i).Sides = 1
                Next i
                For _currentStage = 0 To _tickCount
                    For i = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.LoBndZ(i) = LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                _looks(_currentStage).BH.LoBndZ(i) = -LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFH.HiBndZ(i) = -LooksArrHoldL(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldL(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldLB(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(i))
                                _looks(_currentStage).BH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(i))
                                _looks(_currentStage).BFH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(i))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFE.HiBndZ(i) = -LooksArrHold(_currentStage).Del(1).EffBndLow(i)
                                _looks(_currentStage).BH.HiBndZ(i) = LooksArrHoldL(_currentStage).Del(1).EffBndUp(i)
                                _looks(_currentStage).BFH.LoBndZ(i) = LooksArrHoldL(_currentStage).Del(1).EffBndLow(i)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHold(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldB(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(i, LooksArrHoldL(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(i, LooksArrHoldLB(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(i, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(i))
                                _looks(_currentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(i))
                                _looks(_currentStage).BH.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(i))
                                _looks(_currentStage).BFH.NominalLevel(i) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(i))
                        End Select
                    Next
                Next
        End Select

        ' These steps run once all boundaries and nominal levels are in place. AdjZEminus runs
        ' only when the simulation flag is set and StageMode is 0.
        ComputeCriticalPowers()
        ' SetFinalStages is called on the looks after their boundary sets and nominal levels have
        ' been assigned.
        SetFinalStages()
        If _simulationFlag <> 0 Then
            If StageMode = 0 Then
                AdjZEminus()
            End If
        End If
        ' The test alpha is passed twice, once as is and once rounded by CInt. For example, 0.05
        ' is passed as 0.05 and as 0.
        BuildPageLayout(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
        ' Both strings are an opening text, a formatted number and a closing text. The alpha
        ' string formats GroupSequential.Alpha, and the decision string formats AlphaAssumptions.
        GroupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        GroupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        ' The title is replaced, the first top title is enabled, and then the settings report is
        ' built from _output on the panel form.
        _output.Ptt.Title = StringTable.ReadString(1117394)
        _output.FirstTopTitle = 1
        _panelForm.BuildProcSettingsReport(1, _output)
' The normal path and the Under path both end here. The output view is restored before the cursor
' goes back to its default.
EndPart:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' The message is shown by SeriesModule.ShowErrorMessage, and Resume EndPart clears the error state
' before cleanup runs.
Under:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume EndPart
' Every validation failure ends here with the text gathered in _columnName. This path resets the
' cursor and shows the message, then leaves without passing through EndPart.
ErrorPart:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_columnName)
    End Sub

End Class

End Namespace
