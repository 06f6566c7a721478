' Builds a group-sequential design for comparing two means from the settings in a panel's object
' array, then passes the finished looks to the panel's report builder.
' ComputeGroupSequentialDesign first reads report formats, flags, means, deltas and
' spending-function choices into class fields and into the master look _looks(0), validating as it
' goes. It then collects per-stage data through CollectTwoMeansStage and derives cumulative stages
' and information. One of nine design layouts copies the looks into scratch arrays, runs spending
' tables on them, and writes efficacy, harm and futility boundaries back into _looks before
' ComputePower, SetFinalStages and the report run. Validation failures jump to a fatal-message
' exit, while runtime errors after the handler is armed go to an exit that still restores the
' output view.
Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansNI

        ''' <summary>
        ''' Reads every setting from panelObjs by fixed index and keeps both reference arguments in
        ''' fields so the other members of this partial class can reach them. procIndex is not read
        ''' in this body. Results end up in _looks, _groupSequential and _report. Problems surface
        ''' only through ShowFatalMessage or ShowErrorMessage at the labelled exits at the bottom.
        ''' </summary>
        Friend Sub ComputeGroupSequentialDesign(ByRef procIndex As Integer, ByRef panelObjs() As Reporting.Reporting2.PanelObjType, ByRef panelForm As PanelFrm)

            Dim powLevel As Integer
            Dim numStagesLoop As Integer
            Dim numDigits As Integer
            Dim stageNum As Double
            Dim nimSpending As Double
            ' Holds the factor variable number as text, because InitializeFactors takes a
            ' specification rather than a number.
            Dim methodSpec As Object
            Dim numMethods As Integer
            Dim numLooks As Integer

            ' Arrays are reference types, so _panelObjects shares the caller's array instead of
            ' copying it; a change made through either name is seen by both.
            _panelObjects = panelObjs
            _panelForm = panelForm

            ' The title ruler is reset before any report state is built, so nothing from an
            ' earlier run carries into this report's titles.
            Reporting.AutoReportModule.InitRuler(_report.TitleRuler)
            ' ReDim without Preserve drops earlier contents, so each run starts with five empty
            ' category slots, indices 0 to 4.
            ReDim _categoryNames(4)

            ' Size LookType array
            numLooks = _panelObjects(54).V(0)
            ' Index 0 is the master look and indices 1 to numLooks hold one look per stage. The
            ' extra top slot is the one reached by the clone loops that run to _groupCount + 1.
            ' For example, 3 looks gives indices 0 to 4.
            ReDim _looks(numLooks + 1)

            ' This value serves as a sentinel in the overlap checks of designs 6 and 9. A lower
            ' bound whose absolute value equals 10.0 is not treated as an overlap there.
            _missingValue = 10.0

            ' Allocate storage for the factors
            ReDim _factorsList(5)

            ' _gridValues starts as a 2-by-2 table, indices 0 and 1 in each dimension. MLBreaks
            ' receives it inside the stage loop, which then writes its row 1.
            ReDim _gridValues(1, 1)

            ReDim _sectionLists(1)

            ' Assign formats for the report
            _meanFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _maximumSample)
            _notesText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _maximumSample)
            _footerText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _maximumSample)
            _stdDevFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _maximumSample)
            _nFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _maximumSample)
            _maxFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _maximumSample)
            _propsFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _maximumSample)
            _formatResult = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _maximumSample)
            _summaryText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _maximumSample)
            _descriptionText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _maximumSample)
            _percentFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _maximumSample)
            _warningText = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _maximumSample)

            ' _reportMode is passed to every BuildSpendingFunction call. It also decides the sign
            ' of the harm and efficacy bounds in design 3, and only mode 0 lets AdjustBounds run.
            _reportMode = _panelObjects(315).V(0)

            _meanSettings.RemainLookProps = _panelObjects(10).V(0)

            ' Translate the design tree selection to the design
            _looks(0).GSDesign = _panelObjects(41).V(0) + 1
            ' Tree selections 0, 1 and 2 become designs 1, 4 and 7. Any other selection passes
            ' through as its index plus one, so a selection of 4 stays design 5 and reaches case 5
            ' in every later Select on GSDesign.
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).GSDesign = 1
                Case 2
                    _looks(0).GSDesign = 4
                Case 3
                    _looks(0).GSDesign = 7
            End Select

            stageNum = Reporting.SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
            nimSpending = Reporting.SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
            _boundaryValue = Reporting.SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
            _standardDeviation = Reporting.SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
            _dataSetName = Reporting.ListSamples.FormatNumberValue(_standardDeviation, Reporting.StringTable.ReadString(119942))
            powLevel = _panelObjects(146).V(0)

            _includeStageNotes = _panelObjects(171).V(0)
            _includeWarnings = _panelObjects(172).V(0)

            _simulationFlag = _panelObjects(173).V(0)
            _includeSummary = _panelObjects(174).V(0)
            _includeTrends = _panelObjects(175).V(0)
            _includeForest = _panelObjects(176).V(0)
            _includeSurvival = _panelObjects(177).V(0)

            ' These fields are refreshed only when at least one of the three delta boxes (panel
            ' entries 17, 18 and 19) is ticked. Otherwise they keep whatever value the class
            ' fields already held.
            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _includeBoxPlots = _panelObjects(178).V(0)
                _includeRiskTable = _panelObjects(312).V(0)
            End If

            _simulationCount = _panelObjects(320).V(0)
            ' Counts below 2 fall back to 1000 simulations: an entry of 0 or 1 becomes 1000, while
            ' 2 is kept as entered.
            If _simulationCount < 2 Then _simulationCount = 1000
            _tickCount = _panelObjects(321).V(0)

            _showTitlePage = _panelObjects(302).V(0)
            _showDemographics = _panelObjects(303).V(0)
            _showBaseline = _panelObjects(304).V(0)
            _showEndpoint = _panelObjects(305).V(0)
            _showSafety = _panelObjects(306).V(0)
            _showAppendix = _panelObjects(307).V(0)

            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _showCoverLetter = _panelObjects(313).V(0)
            End If

            _showInterimPlots = _panelObjects(181).V(0)
            _showInterimTables = _panelObjects(236).V(0)
            _showInterimNotes = _panelObjects(182).V(0)
            _showInterimFigures = _panelObjects(183).V(0)
            _showInterimListings = _panelObjects(184).V(0)
            _showInterimRisk = _panelObjects(185).V(0)
            _dashLength = _panelObjects(206).V(0)
            _showInterimTrends = _panelObjects(186).V(0)
            _showInterimEvents = _panelObjects(187).V(0)

            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _showInterimCharts = _panelObjects(188).V(0)
                _showInterimSummary = _panelObjects(314).V(0)
            End If

            _stepCount = _panelObjects(127).V(0)
            _anchorY = _panelObjects(128).V(0)
            ' _cellCount and _tierCount read the same panel entries, 155 and 156, that supplied
            ' the _nFormat and _maxFormat patterns above.
            _cellCount = _panelObjects(155).V(0)
            _tierCount = _panelObjects(156).V(0)

            ' Designs 2, 5 and 8 fix AlternativeHypo at 0 with two data sets. Designs 1, 4 and 7
            ' take panel entry 64 plus one with one data set, and designs 3, 6 and 9 take entry 65
            ' plus one with two. The plus one keeps 0 for the fixed two-sided case, so a panel
            ' value of 0 gives AlternativeHypo 1. A design outside 1 to 9 leaves both fields as
            ' they were.
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    _dataCount = 1
                Case 2
                    _looks(0).AlternativeHypo = 0
                    _dataCount = 2
                Case 3
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    _dataCount = 2
                Case 4
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    _dataCount = 1
                Case 5
                    _looks(0).AlternativeHypo = 0
                    _dataCount = 2
                Case 6
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    _dataCount = 2
                Case 7
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    _dataCount = 1
                Case 8
                    _looks(0).AlternativeHypo = 0
                    _dataCount = 2
                Case 9
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    _dataCount = 2
            End Select

            ' Save original value of AlternativeHypo for case where AlternativeHypo is reset
            _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

            ' AlternativeHypo 0 means two sides, and 1 or 2 mean one side, each with its own
            ' label. For example, design 4 with panel entry 64 equal to 1 gives AlternativeHypo 2
            ' and Sides 1.0. Any other value leaves Sides and AltHypoStr unchanged.
            Select Case _looks(0).AlternativeHypo
                Case 0
                    _looks(0).Sides = 2.0
                    _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1126355)
                Case 1
                    _looks(0).Sides = 1.0
                    _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1134861)
                Case 2
                    _looks(0).Sides = 1.0
                    _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1134892)
            End Select

            ' Designs 3, 6 and 9 replace the hypothesis label whatever AlternativeHypo is. Sides
            ' keeps the value chosen just above.
            Select Case _looks(0).GSDesign
                Case 3
                    _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1126355)
                Case 6
                    _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1126484)
                Case 9
                    _looks(0).AltHypoStr = Reporting.StringTable.ReadString(1126484)
            End Select

            _lineCount = _panelObjects(129).V(0)
            _maxLength = _panelObjects(137).V(0)

            _repeatCount = _panelObjects(130).V(0)
            _minLength = _panelObjects(138).V(0)
            _dataAccrualFlag = _panelObjects(139).V(0)

            _classCount = _panelObjects(132).V(0)
            _offsetX = _panelObjects(131).V(0)

            With _looks(0)
                ' Panel entries 69 and 74 give the two design means. Their difference becomes the
                ' design delta: means 10 and 7 give DeltaDesign 3, and DeltaData starts as the
                ' same 3.
                .Mean1Design = Reporting.SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
                .Mean2Design = Reporting.SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
                ' The margin is stored as an absolute value, so entering -0.5 or 0.5 gives the
                ' same NIM of 0.5.
                .NIM = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(323).V(0)))
                .DeltaDesign = .Mean1Design - .Mean2Design
                .DeltaData = .DeltaDesign

                ' Create list of deltas and count
                Dim NumTotCol As Integer = 0
                Dim M1Count As Integer = 0
                Dim M2Count As Integer = 0
                Dim Mean1Custom() As Double = {0.0, 0.0}
                Dim Mean2Custom() As Double = {0.0, 0.0}
                Dim C1 As String = ""
                Dim C2 As String = ""
                ' Both custom-mean lists arrive as text. ResolveValueSpec fills a count and a
                ' value array for each, and the Double.MinValue to Double.MaxValue limits put no
                ' range restriction on the entries.
                Dim Mean1Str As String = CStr(_panelObjects(20).V(0))
                Dim Mean2Str As String = CStr(_panelObjects(21).V(0))
                Reporting.SeriesModule.ResolveValueSpec(Mean1Str, Reporting.StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, M1Count, Mean1Custom,
                         C1)
                Reporting.SeriesModule.ResolveValueSpec(Mean2Str, Reporting.StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, M2Count, Mean2Custom,
                             C2)

                .iDelRptId = 1

                ' Each custom Mean1 value is paired with each custom Mean2 value. Two Mean1 values
                ' and three Mean2 values give 6 pairs, so NumDels is 8 when the custom box (panel
                ' entry 19) is ticked, and 2 otherwise.
                NumTotCol = M1Count * M2Count
                If _panelObjects(19).V(0) <> 0 Then
                    .NumDels = 2 + NumTotCol
                Else
                    .NumDels = 2
                End If
                ' ReDim gives indices 0 to NumDels. Entry 0 is not filled here; entry 1 carries
                ' the design delta and entry 2 the data delta.
                ReDim .Del(.NumDels)
                ' Because DeltaData was just copied from DeltaDesign, Del(1) and Del(2) hold
                ' identical deltas and means at this point.
                .Del(1).Delta = .DeltaDesign
                .Del(1).M1 = .Mean1Design
                .Del(1).M2 = .Mean2Design
                .Del(2).Delta = .DeltaData
                .Del(2).M1 = .Mean1Design
                .Del(2).M2 = .Mean2Design
                If _panelObjects(19).V(0) <> 0 Then
                    Dim ID As Integer = 0
                    ' Pairs are stored row-major from Del(3) upward, and the custom arrays are
                    ' read from index 1. With 2 by 3 values, row 1 column 3 lands in Del(5) and
                    ' row 2 column 1 lands in Del(6), so delta = Mean1Custom(2) - Mean2Custom(1).
                    For row As Integer = 1 To M1Count
                        For col As Integer = 1 To M2Count
                            ID = ID + 1
                            .Del(ID + 2).Delta = Mean1Custom(row) - Mean2Custom(col)
                            .Del(ID + 2).M1 = Mean1Custom(row)
                            .Del(ID + 2).M2 = Mean2Custom(col)
                        Next col
                    Next row
                End If

                ' Set Colorbox flags
                If _panelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
                ' Each of these flags is set to 1 only when its matching delta box is ticked. This
                ' method never writes them back to 0.
                If _panelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
                If _panelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
            End With

            ' The working delta of the master look starts at the design delta, the same value held
            ' in Del(1).
            _looks(0).Delta = _looks(0).DeltaDesign

            _offsetY = _panelObjects(43).V(0)
            _pageCount = _panelObjects(76).V(0)
            Reporting.ListSamples.LoadDefaultSizes(_variableLabelIndex, _rowOffset)
            _historyCount = _panelObjects(77).V(0)
            _anchorX = _panelObjects(78).V(0)
            _binCount = _panelObjects(75).V(0)
            _levelCount = _panelObjects(103).V(0)
            _inputType = _panelObjects(122).V(0)

            ' The digit count is the absolute panel value rounded by CInt, so -2.6 becomes 3.
            numDigits = CInt(System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))

            _confidenceLevel = Reporting.SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

            ' The test that follows always sees 0, so _maximumSample ends this block as 2.
            _maximumSample = 0
            If _maximumSample = 1 Then
                _maximumSample = 0
            Else
                _maximumSample = 2
            End If

            ' CIAlpha is one minus the standard-deviation field read as a percentage: 95 gives 1.0
            ' - 0.95 = 0.05.
            _looks(0).CIAlpha = 1.0 - _standardDeviation / 100.0
            _dataSetName = Reporting.ListSamples.FormatNumberValue(_standardDeviation, Reporting.StringTable.ReadString(119942))
            ' NumStages copies the look count, and every per-stage array sized below depends on
            ' it.
            _looks(0).NumStages = numLooks

            ' Every design builds the BE spending function. Designs 3, 6 and 9 add BH; designs 4
            ' to 9 add BFE; designs 6 and 9 add BFH. Each set uses its own panel entries and its
            ' own pair of type codes: (1,0) for BE, (1,1) for BH, (2,2) for BFE and (2,3) for BFH.
            ' Designs 7, 8 and 9 pass entry 318 where designs 1 to 6 pass 316 for BE.
            Select Case _looks(0).GSDesign
                Case 1
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(316),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                Case 2
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(316),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                Case 3
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(316),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 1,
                        _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202),
                        _panelObjects(70), _panelObjects(59),
                        _panelObjects(0), _panelObjects(0), _panelObjects(317),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BH,
                        _dataCount, _prefixText)
                Case 4
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(316),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 2,
                        _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                        _panelObjects(71), _panelObjects(60),
                        _panelObjects(102), _panelObjects(101), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFE,
                        _dataCount, _prefixText)
                Case 5
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(316),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 2,
                        _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                        _panelObjects(71), _panelObjects(60),
                        _panelObjects(102), _panelObjects(101), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFE,
                        _dataCount, _prefixText)
                Case 6
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(316),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 1,
                        _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202),
                        _panelObjects(70), _panelObjects(59),
                        _panelObjects(0), _panelObjects(0), _panelObjects(317),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BH,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 2,
                        _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                        _panelObjects(71), _panelObjects(60),
                        _panelObjects(102), _panelObjects(101), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 3,
                        _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204),
                        _panelObjects(71), _panelObjects(61),
                        _panelObjects(100), _panelObjects(101), _panelObjects(319),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFH,
                        _dataCount, _prefixText)
                Case 7
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 2,
                        _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                        _panelObjects(71), _panelObjects(60),
                        _panelObjects(102), _panelObjects(101), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFE,
                        _dataCount, _prefixText)
                Case 8
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 2,
                        _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                        _panelObjects(71), _panelObjects(60),
                        _panelObjects(102), _panelObjects(101), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFE,
                        _dataCount, _prefixText)
                Case 9
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 0,
                        _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201),
                        _panelObjects(70), _panelObjects(58),
                        _panelObjects(0), _panelObjects(0), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 1, 1,
                        _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202),
                        _panelObjects(70), _panelObjects(59),
                        _panelObjects(0), _panelObjects(0), _panelObjects(319),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BH,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 2,
                        _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203),
                        _panelObjects(71), _panelObjects(60),
                        _panelObjects(102), _panelObjects(101), _panelObjects(318),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFE,
                        _dataCount, _prefixText)
                    Call Reporting.PowerBoundaryTools.BuildSpendingFunction(
                        _reportMode, 2, 3,
                        _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204),
                        _panelObjects(71), _panelObjects(61),
                        _panelObjects(100), _panelObjects(101), _panelObjects(319),
                        _looks(0).AlternativeHypo,
                        _looks(0).NumStages, _looks(0).BFH,
                        _dataCount, _prefixText)
            End Select

            ' Any non-empty _prefixText left by the builders counts as failure and goes to the
            ' fatal exit before the error handler is armed.
            If _prefixText > "" Then GoTo L4

            ' The function ID comes from panel entry 85. The parameter is read from entry 86 for
            ' ID 0 and from entry 87 for ID 6; every other ID keeps 0.0.
            _looks(0).BE.FuncID = _panelObjects(85).V(0)
            _looks(0).BE.FuncParm = 0.0
            Select Case _looks(0).BE.FuncID
                Case 0
                    _looks(0).BE.FuncParm = Reporting.SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
                Case 6
                    _looks(0).BE.FuncParm = Reporting.SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
            End Select
            ' Names are built for IDs 0 to 6. ID 7 and any other value leave BE.Name as it was.
            ' For IDs 0 and 6 the parameter is inserted through ToString, which follows the
            ' current culture, so 2.5 may print as "2,5".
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

            ' From here on, any runtime error jumps to L3. Failures raised earlier, such as inside
            ' BuildSpendingFunction, are not routed through this handler.
            On Error GoTo L3

            ' The wait cursor set here is put back to the default at each of the L2, L3 and L4
            ' exits.
            Cursor.Current = Cursors.WaitCursor

            ' Check for common errors in input parameters
            Reporting.GlobalSettings.UpdateErrorCode = 0
            ' The seed is only read and checked when the risk table, cover letter or
            ' interim summary is on. Those three flags are only refreshed from the panel when a
            ' delta box is set.
            If _includeRiskTable Or _showCoverLetter Or _showInterimSummary Then
                _randomSeed = Reporting.SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                ' CheckLookValue validates the seed read from panel entry 39 and reports a problem
                ' through _prefixText. Any text there stops the run at L4.
                Call Reporting.TextBuilder.CheckLookValue(_randomSeed, _seedWasGenerated, _prefixText)
                If _prefixText <> "" Then GoTo L4
            End If

            ' GSRounding runs after the seed check and before the plot names and report document
            ' state are reset.
            GSRounding()

            ' _plotNames is re-created with 96 empty slots, indices 0 to 95.
            ReDim _plotNames(95)
            ' The trimmed color and font names are handed to MLBreaks inside the stage loop, and
            ' then written into row 1 of _gridValues.
            _colorName = Trim(CStr(_panelObjects(7).V(0)))
            _fontName = Trim(CStr(_panelObjects(8).V(0)))
            Call Reporting.StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Reporting.GlobalSettings.UpdateMessages(65))
            ' The document state is reset before the first title is assigned. That title is
            ' replaced again just before the report is built.
            Call Reporting.AutoReportModule.ResetDocumentState(_report)
            _report.Ptt.Title = Reporting.StringTable.ReadString(1134925)

            ' CInt rounds half to even, so an entry of 2.5 gives k0 = 2 and 3.5 gives 4.
            _looks(0).k0 = CInt(Reporting.SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

            ' Panel entries 70 and 71 feed TestAlpha and TestBeta together with their Hold copies.
            ' The design cases below restore from the Hold copies after cloning scratch looks back
            ' over _looks.
            _cumulativeSpent = Reporting.SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            _testStatistic = Reporting.SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            _looks(0).TestAlpha = _cumulativeSpent
            _looks(0).TestAlphaHold = _cumulativeSpent
            _looks(0).TestBeta = _testStatistic
            _looks(0).TestBetaHold = _testStatistic

            ' Every per-stage array on the master look is re-created with indices 0 to numLooks.
            ' ReDim clears values from any earlier run.
            ReDim _looks(0).Sig1K(numLooks)
            ReDim _looks(0).Sig2K(numLooks)
            ReDim _looks(0).Sig1Stg(numLooks)
            ReDim _looks(0).Sig2Stg(numLooks)
            ReDim _looks(0).Sig1KIn(numLooks)
            ReDim _looks(0).Sig2KIn(numLooks)
            ReDim _looks(0).Sig1StgIn(numLooks)
            ReDim _looks(0).Sig2StgIn(numLooks)
            ReDim _looks(0).N1(numLooks)
            ReDim _looks(0).N2(numLooks)
            ReDim _looks(0).N1In(numLooks)
            ReDim _looks(0).N2In(numLooks)

            ' Sample sizes are taken as absolute values. Each total is also copied into the last
            ' look's slot, so the final stage carries the entered N. The interim slots keep what
            ' ReDim left until later steps fill them.
            _looks(0).N1(0) = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
            _looks(0).N2(0) = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
            _looks(0).N1(numLooks) = _looks(0).N1(0)
            _looks(0).N2(numLooks) = _looks(0).N2(0)

            ' Called before the Sigma1 and Sigma2 entries of _meanSettings are written; keep that
            ' order when moving either.
            _meanSettings.AllocateArrays()

            ' The two standard deviations from panel entries 114 and 115 are stored as absolute
            ' values on both the master look and _meanSettings. The _meanSettings copies are the
            ' ones passed to every CollectTwoMeansStage call.
            _looks(0).Sig1K(0) = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
            _looks(0).Sig2K(0) = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
            _meanSettings.Sigma1(0) = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
            _meanSettings.Sigma2(0) = System.Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

            ReDim _looks(0).InfoVal(numLooks)
            ReDim _looks(0).InfoPropsAct(numLooks)
            ' Panel entry 6 chooses equal spacing (0) or a user-entered list (1). Any other value
            ' leaves InfoPropsAct as ReDim created it.
            Select Case _panelObjects(6).V(0)
                Case 0
                    ' Equally spaced information fractions
                    For i As Integer = 1 To numLooks - 1
                        ' In VB, dividing two Integers with / yields a Double. With numLooks = 4
                        ' this gives 0.25, 0.5 and 0.75, and the loop stops one short so the last
                        ' look is set to 1.0 directly. Index 0 is not written.
                        _looks(0).InfoPropsAct(i) = i / numLooks
                    Next i
                    _looks(0).InfoPropsAct(numLooks) = 1.0
                Case 1
                    Dim iTemp As Integer = 0
                    ' The text from panel entry 5 is parsed into InfoPropsAct for numLooks stages,
                    ' with a status in iTemp. Codes 1, 2 and 3 each map to their own message and
                    ' stop at L4; any other code lets the run continue.
                    Reporting.SeriesModule.ReadNormalizedCoefficients(numLooks,
                                                                      Trim(CStr(_panelObjects(5).V(0))),
                                                                      _looks(0).InfoPropsAct,
                                                                      iTemp)
                    If iTemp = 1 Then
                        _prefixText = Reporting.StringTable.ReadString(1116454)
                        GoTo L4
                    End If
                    If iTemp = 2 Then
                        _prefixText = Reporting.StringTable.ReadString(1116555)
                        GoTo L4
                    End If
                    If iTemp = 3 Then
                        _prefixText = Reporting.StringTable.ReadString(1116636)
                        GoTo L4
                    End If
            End Select

            ' The stage counter is a class field. It is visible to other members during the loop
            ' and holds NumStages + 1 after the loop ends normally.
            For _widthValue = 1 To _looks(0).NumStages
                ' The row count is never allowed below 1: a sheet with no non-empty rows is
                ' treated as having one row.
                _sortOrder = Reporting.ProcDataHelpers.GetNonEmptyRowCount()
                If (_sortOrder < 1) Then _sortOrder = 1
                ' Panel entry 63 lists the grouping factors. Their count goes into _columnSpacing,
                ' which later bounds the outer collection loop, and the factors go into
                ' _allFactors.
                Call Reporting.ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _columnSpacing, _allFactors)

                ' The factor index from panel entry 121 is resolved to a variable number. It must
                ' expand to exactly one variable, otherwise the run stops at L4 with its own
                ' message.
                _factorVarNo = Reporting.SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
                methodSpec = _factorVarNo.ToString()
                numMethods = 1
                Call Reporting.ProcDataHelpers.InitializeFactors(methodSpec, 0, 0, numMethods, _tertiaryFactors)
                If numMethods <> 1 Then
                    _prefixText = Reporting.StringTable.ReadString(1116741)
                    GoTo L4
                End If
                ' With no grouping factors, the collection loop below would have nothing to run
                ' over, so the run stops here.
                If _columnSpacing <= 0 Then
                    _prefixText = Reporting.StringTable.ReadString(1116824)
                    GoTo L4
                End If

                Call Reporting.ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, _gridStep, _secondaryFactors)
                ' The number of break variables is CountCombinations(5, _gridStep). The loop below
                ' fills _factorsList entries 1 to MaxBreaks, and _factorsList was sized to index 5
                ' at the top of this method.
                _breakParams.MaxBreaks = Reporting.SpecialFunctions.CountCombinations(5, _gridStep)

                ' Load the factor variables
                For _majorVersion = 1 To _breakParams.MaxBreaks
                    _factorsList(_majorVersion).Varin = Reporting.SpecParser.ParseSingleIndex(0, _secondaryFactors(_majorVersion).Var.VarNo.ToString())
                Next

                ' MLBreaks works from the color and font names, _breakParams and _factorsList.
                ' _breakParams.NumBreaks then bounds the pair loop below, and row 1 of _gridValues
                ' is overwritten with the two names right after.
                Call Reporting.CellClassifier.MLBreaks(_colorName, _fontName, _breakParams, _factorsList, _gridValues, False, False, 0)
                _gridValues(1, 1) = _colorName
                _gridValues(1, 2) = _fontName

                ' Each stage adds 100 extra rows to the current sheet format and polls for
                ' cancellation before the per-stage work starts.
                Reporting.GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                Reporting.ChartHelpers.PollForCancel()

                ' For each grouping factor, every unordered pair of breaks is visited once, with
                ' the second index above the first. Three breaks give the pairs (1,2), (1,3) and
                ' (2,3); fewer than two breaks give no calls.
                For _majorVersion = 1 To _columnSpacing
                    ' Loop through the Breaks
                    For _columnCount = 1 To _breakParams.NumBreaks
                        For _iterationCount = _columnCount + 1 To _breakParams.NumBreaks
                            ' Each call gets the look array, the current stage, the row count, the
                            ' single method variable, the current factor's variable, the two break
                            ' indices and both sigma values, all in that order.
                            Call CollectTwoMeansStage(_looks, _widthValue, _sortOrder, _tertiaryFactors(1).Var.VarNo, _allFactors(_majorVersion).Var.VarNo, _columnCount, _iterationCount, _breakParams, _factorsList, _gridValues, _meanSettings.Sigma1(0), _meanSettings.Sigma2(0), _meanSettings.tType)
                        Next
                    Next
                Next
            Next

            ' _groupCount fixes the size of every scratch look array used in the design cases:
            ' indices 0 to _groupCount + 1.
            _groupCount = _looks(0).NumStages
            Call ComputeCumulativeStages(_looks, _meanSettings)
            ' NumStagesData is read after ComputeCumulativeStages has run on the looks. It sets
            ' both _referenceGroup and _marginTop, the last look index that gets boundaries below.
            _referenceGroup = _looks(0).NumStagesData
            _marginTop = _referenceGroup
            Call ComputeInformation()

            ' When every stage has data, the last look is skipped because its fraction is expected
            ' to be 1.0. For example, 4 stages with 4 data stages checks stages 1 to 3, while 2
            ' data stages out of 4 checks stages 1 and 2.
            If _looks(0).NumStagesData = _looks(0).NumStages Then
                numStagesLoop = _looks(0).NumStagesData - 1
            Else
                numStagesLoop = _looks(0).NumStagesData
            End If

            For StageCount As Integer = 1 To numStagesLoop
                ' Each stage is checked on its own look. An interim information fraction of 1.0 or
                ' more stops the run, with a message naming the stage and the total stage count.
                If _looks(StageCount).InfoPropsAct(StageCount) >= 1.0 Then
                    _prefixText = Reporting.StringTable.ReadString(1116899) & StageCount.ToString() & Reporting.StringTable.ReadString(1116980) &
                                  _looks(0).NumStages.ToString() & Reporting.StringTable.ReadString(1117232)
                    GoTo L4
                End If
            Next StageCount

            ' Master-look settings are copied onto each stage look 1 to NumStages after the
            ' information check has passed.
            For StageCount As Integer = 1 To _looks(0).NumStages
                Call CopyLookSettings(_looks(0), _looks(StageCount))
            Next StageCount

            ' NominalLevel and LoBndZ of all four boundary sets are re-created for looks 0 to
            ' _marginTop, one slot per stage. ReDim without Preserve drops any values written into
            ' them earlier; HiBndZ is not resized here.
            For _currentStage = 0 To _marginTop
                ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
                ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)

                ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
                ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)

                ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
                ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)

                ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
                ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
            Next

            ' Each design case follows the same pattern: copy the looks into scratch arrays, run
            ' the spending tables on them, bring the results back into _looks, then fill the
            ' boundary sets of looks 0 to _marginTop from each scratch look's Del(1).
            Select Case _looks(0).GSDesign
                Case 1
                    ' The scratch array uses the same bounds as _looks (0 to NumStages + 1), so
                    ' CopyLooks can move every look in both directions.
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 1.0, _looks, MySubLook)
                    ' The spending tables fill the Del(1) bound and nominal-level arrays that the
                    ' stage loop reads just below.
                    Call Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(MySubLook, _panelForm)
                    Call CopyLooks(_groupCount + 1, 1.0, MySubLook, _looks)

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            ' Design 1 keeps a single boundary set: both efficacy bounds and the
                            ' nominal level come straight from Del(1), for stages 1 to NumStages.
                            _looks(_currentStage).BE.LoBndZ(iStage) = _looks(_currentStage).Del(1).EffBndLow(iStage)
                            _looks(_currentStage).BE.HiBndZ(iStage) = _looks(_currentStage).Del(1).EffBndUp(iStage)
                            _looks(_currentStage).BE.NominalLevel(iStage) = _looks(_currentStage).Del(1).AlphaNom(iStage)
                        Next iStage
                    Next
                Case 2
                    ' Design 2 copies with side 1.0 just like design 1. The two-sided split is
                    ' made below by halving the nominal level and calling DoubleLoIntoTotal.
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 1.0, _looks, MySubLook)
                    Call Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(MySubLook, _panelForm)
                    Call CopyLooks(_groupCount + 1, 1.0, MySubLook, _looks)

                    For _currentStage = 0 To _marginTop
                        ' Unlike the other designs, this loop starts at stage 0, so the stage 0
                        ' slots are filled too. BH shares the efficacy lower bound, and a nominal
                        ' level of 0.01 is stored as 0.005 for each side.
                        For iStage As Integer = 0 To _looks(_currentStage).NumStages
                            _looks(_currentStage).BE.LoBndZ(iStage) = _looks(_currentStage).Del(1).EffBndLow(iStage)
                            _looks(_currentStage).BH.LoBndZ(iStage) = _looks(_currentStage).Del(1).EffBndLow(iStage)

                            _looks(_currentStage).BE.HiBndZ(iStage) = _looks(_currentStage).Del(1).EffBndUp(iStage)
                            _looks(_currentStage).BE.NominalLevel(iStage) = _looks(_currentStage).Del(1).AlphaNom(iStage) / 2.0
                            Call Reporting.PowerBoundaryTools.DoubleLoIntoTotal(iStage, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        Next iStage
                    Next
                Case 3
                    ' Design 3 keeps efficacy and harm in separate scratch arrays. Each is copied
                    ' with side 2.0 and gets its own spending-table run, and each holds its result
                    ' in its own BE set and Del(1).
                    Dim BEArr(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim BHArr(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 2.0, _looks, BEArr)
                    Call CopyHarmLooks(_groupCount + 1, 2.0, _looks, BHArr)

                    Call Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(BEArr, _panelForm)
                    Call Reporting.PowerBoundaryTools.ApplySpendingTablesRepeat(BHArr, _panelForm)

                    ' Cloning replaces each whole look with the efficacy scratch look, including
                    ' indices up to _groupCount + 1. The held hypothesis, alpha and beta are
                    ' therefore put back, and Sides is forced to 2.0.
                    For Test As Integer = 0 To _groupCount + 1
                        _looks(Test) = CType(BEArr(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 2.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            ' The test direction picks which set takes the upper side. The upper
                            ' set gets its spending through AssignHiFromLo and the lower set
                            ' through CopyLoSpending. CombineSpendingBounds always receives the
                            ' upper set first and writes the result into BE.
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    _looks(_currentStage).BE.HiBndZ(iStage) = BEArr(_currentStage).Del(1).EffBndUp(iStage)
                                    If _reportMode = 0 Then
                                        ' In report mode 0 the harm bound is negated so that it
                                        ' sits below zero. Other modes keep the sign exactly as
                                        ' the spending table returned it.
                                        _looks(_currentStage).BH.LoBndZ(iStage) = -BHArr(_currentStage).Del(1).EffBndUp(iStage)
                                    Else
                                        _looks(_currentStage).BH.LoBndZ(iStage) = BHArr(_currentStage).Del(1).EffBndUp(iStage)
                                    End If

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, BEArr(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, BHArr(_currentStage).BE, _looks(_currentStage).BH)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BE, _looks(_currentStage).BH,
                                                                                            _looks(_currentStage).BE)
                                Case 0
                                    If _reportMode = 0 Then
                                        _looks(_currentStage).BE.LoBndZ(iStage) = -BEArr(_currentStage).Del(1).EffBndUp(iStage)
                                    Else
                                        _looks(_currentStage).BE.LoBndZ(iStage) = BEArr(_currentStage).Del(1).EffBndUp(iStage)
                                    End If

                                    _looks(_currentStage).BH.HiBndZ(iStage) = BHArr(_currentStage).Del(1).EffBndUp(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, BEArr(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, BHArr(_currentStage).BE, _looks(_currentStage).BH)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BH, _looks(_currentStage).BE,
                                                                                            _looks(_currentStage).BE)
                            End Select
                            ' Nominal levels for both sets come directly from the scratch arrays,
                            ' not from the combined BE.
                            _looks(_currentStage).BE.NominalLevel(iStage) = BEArr(_currentStage).Del(1).AlphaNom(iStage)
                            _looks(_currentStage).BH.NominalLevel(iStage) = BHArr(_currentStage).Del(1).AlphaNom(iStage)
                        Next iStage
                    Next
                Case 4
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    ' Design 4 pairs the efficacy looks with a futility copy. Both are filled by a
                    ' single dual spending-table run in mode 1.
                    Dim MySubLook2(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 1.0, _looks, MySubLook)
                    Call CopyFutilityLooks(_groupCount + 1, 1.0, _looks, MySubLook2)

                    ' One page index per look, all starting at 0. The array is passed to every
                    ' dual spending-table call made in this case.
                    ReDim _pageIndices(_looks(0).NumStages)
                    For _decimalPlaces = 0 To _looks(0).NumStages
                        _pageIndices(_decimalPlaces) = 0
                    Next
                    Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)

                    ' Same restore as in design 3, but Sides is forced to 1.0 because design 4 is
                    ' one-sided.
                    For Test As Integer = 0 To _groupCount + 1
                        _looks(Test) = CType(MySubLook(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 1.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    _looks(_currentStage).BE.HiBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.LoBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    ' Direction 1 gives upper-tail nominal levels: an efficacy
                                    ' bound of 2.0 gives 1 - 0.9772 = 0.0228, and a futility bound
                                    ' of 0.5 gives 1 - 0.6915 = 0.3085.
                                    _looks(_currentStage).BE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(iStage))
                                Case 0
                                    ' Direction 0 mirrors direction 1 by negating both bounds.
                                    ' Efficacy then sits on the lower side and futility on the
                                    ' upper side, with lower-tail nominal levels.
                                    _looks(_currentStage).BE.LoBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.HiBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(iStage))
                            End Select
                        Next iStage
                    Next
                Case 5
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook2(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    ' Design 5 is two-sided, so both scratch copies use side 2.0. Its harm and
                    ' harm-futility bounds are mirror images of efficacy and futility, not
                    ' separate runs.
                    Call CopyLooks(_groupCount + 1, 2.0, _looks, MySubLook)
                    Call CopyFutilityLooks(_groupCount + 1, 2.0, _looks, MySubLook2)

                    ReDim _pageIndices(_looks(0).NumStages)
                    For _decimalPlaces = 0 To _looks(0).NumStages
                        _pageIndices(_decimalPlaces) = 0
                    Next

                    ' Do not perform this section of the code if I choose to keep overlapped boundaries
                    If MySubLook2(0).BFE.KeepOverlapped = 0 Then
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                        ' While overlapped boundaries are not kept, each look's futility lower
                        ' bound is checked from stage 1 upward. A negative bound bumps that look's
                        ' page index and reruns the tables; the first non-negative bound ends the
                        ' scan. For example, stage 1 at -0.3 triggers a rerun, and then stage 2 of
                        ' the new result is checked. The final stage is never checked.
                        For _currentStage = 0 To _marginTop
                            For _decimalPlaces = 1 To _looks(0).NumStages - 1
                                If MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces) < 0 Then
                                    _pageIndices(_currentStage) += 1
                                    Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        ' With overlapped boundaries kept, the tables run once with every page
                        ' index at 0.
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                    End If

                    For Test As Integer = 0 To _groupCount + 1
                        _looks(Test) = CType(MySubLook(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 2.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            ' Harm bounds are the negated efficacy bounds and harm-futility bounds
                            ' are the negated futility bounds, which gives a symmetric two-sided
                            ' layout.
                            _looks(_currentStage).BE.HiBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                            _looks(_currentStage).BFE.LoBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndLow(iStage)
                            _looks(_currentStage).BH.LoBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                            _looks(_currentStage).BFH.HiBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndLow(iStage)

                            ' Estimate alpha on each boundary
                            Call Reporting.PowerBoundaryTools.DoubleLoIntoTotal(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                            Call Reporting.PowerBoundaryTools.DoubleLoIntoTotal(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                            _looks(_currentStage).BE.NominalLevel(iStage) = MySubLook(_currentStage).Del(1).AlphaNom(iStage)
                            ' The futility nominal level is the upper tail at the raw lower bound:
                            ' a bound of 0.4 gives 1 - 0.6554 = 0.3446.
                            _looks(_currentStage).BFE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(MySubLook(_currentStage).Del(1).EffBndLow(iStage))
                        Next iStage
                    Next
                Case 6
                    ' Design 6 runs efficacy with efficacy-futility in mode 1 and harm with
                    ' harm-futility in mode 2. Four scratch arrays keep the results apart until
                    ' they are combined.
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook2(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook3(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook4(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 2.0, _looks, MySubLook)
                    Call CopyFutilityLooks(_groupCount + 1, 2.0, _looks, MySubLook2)
                    Call CopyHarmLooks(_groupCount + 1, 2.0, _looks, MySubLook3)
                    Call CopyHarmFutilityLooks(_groupCount + 1, 2.0, _looks, MySubLook4)

                    ReDim _pageIndices(_looks(0).NumStages)
                    For _decimalPlaces = 0 To _looks(0).NumStages
                        _pageIndices(_decimalPlaces) = 0
                    Next

                    ' Do not perform this section of the code if I choose to keep overlapped boundaries
                    If MySubLook2(0).BFE.KeepOverlapped = 0 Then
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                        For _currentStage = 0 To _marginTop
                            For _decimalPlaces = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_currentStage).BE.TestDirection
                                    Case 1
                                        ' An overlap is counted only when neither lower bound sits
                                        ' at the 10.0 sentinel and the efficacy lower bound lies
                                        ' below the negated harm lower bound. For example, -1.0
                                        ' against a harm bound of 0.5 gives -1.0 < -0.5, so the
                                        ' page index goes up and both pairs are rerun.
                                        If Not (System.Math.Abs(MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           Not (System.Math.Abs(MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces) < -MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces) Then
                                            _pageIndices(_currentStage) += 1
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        ' Direction 0 tests the same crossing with the signs
                                        ' flipped: the negated efficacy lower bound must exceed
                                        ' the harm lower bound.
                                        If Not (System.Math.Abs(MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           Not (System.Math.Abs(MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           -MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces) > MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces) Then
                                            _pageIndices(_currentStage) += 1
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTables(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                    End If

                    For Test As Integer = 0 To _groupCount + 1
                        ' Only the efficacy scratch looks are cloned back. The harm and futility
                        ' results reach _looks through the spending-copy calls in the stage loop
                        ' below.
                        _looks(Test) = CType(MySubLook(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 1.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    _looks(_currentStage).BE.HiBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.LoBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndLow(iStage)
                                    ' Harm bounds from the third scratch array are negated onto
                                    ' the opposite side from efficacy, so direction 1 puts harm
                                    ' below zero and harm futility above it.
                                    _looks(_currentStage).BH.LoBndZ(iStage) = -MySubLook3(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFH.HiBndZ(iStage) = -MySubLook3(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook3(_currentStage).BE, _looks(_currentStage).BH)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook4(_currentStage).BE, _looks(_currentStage).BFH)
                                    ' Upper sets go first in both combine calls: efficacy with
                                    ' harm into BE, and harm futility with efficacy futility into
                                    ' BFE.
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(iStage))
                                    ' Harm nominal levels use the tail on the harm side. A harm
                                    ' lower bound of -2.0 gives NormalCdf(-2.0), about 0.0228.
                                    _looks(_currentStage).BH.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(iStage))
                                    _looks(_currentStage).BFH.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(iStage))
                                Case 0
                                    _looks(_currentStage).BE.LoBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.HiBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndLow(iStage)
                                    _looks(_currentStage).BH.HiBndZ(iStage) = MySubLook3(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFH.LoBndZ(iStage) = MySubLook3(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook3(_currentStage).BE, _looks(_currentStage).BH)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook4(_currentStage).BE, _looks(_currentStage).BFH)
                                    ' In direction 0 harm and efficacy futility are the upper
                                    ' sets, so they lead each combine call.
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(iStage))
                                    _looks(_currentStage).BH.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(iStage))
                                    _looks(_currentStage).BFH.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(iStage))
                            End Select
                        Next iStage
                    Next
                Case 7
                    ' Design 7 matches design 4 step for step, except that it uses the Stage
                    ' variant of the dual spending tables.
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook2(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 1.0, _looks, MySubLook)
                    Call CopyFutilityLooks(_groupCount + 1, 1.0, _looks, MySubLook2)

                    ReDim _pageIndices(_looks(0).NumStages)
                    For _decimalPlaces = 0 To _looks(0).NumStages
                        _pageIndices(_decimalPlaces) = 0
                    Next
                    Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)

                    For Test As Integer = 0 To _groupCount + 1
                        _looks(Test) = CType(MySubLook(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 1.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    _looks(_currentStage).BE.HiBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.LoBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(iStage))
                                Case 0
                                    _looks(_currentStage).BE.LoBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.HiBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(iStage))
                            End Select
                        Next iStage
                    Next
                Case 8
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook2(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 2.0, _looks, MySubLook)
                    Call CopyFutilityLooks(_groupCount + 1, 2.0, _looks, MySubLook2)

                    ReDim _pageIndices(_looks(0).NumStages)
                    For _decimalPlaces = 0 To _looks(0).NumStages
                        _pageIndices(_decimalPlaces) = 0
                    Next

                    ' Do not perform this section of the code if I choose to keep overlapped boundaries
                    If MySubLook2(0).BFE.KeepOverlapped = 0 Then
                        ' Same overlap scan as design 5, run with the Stage variant of the dual
                        ' spending tables.
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                        For _currentStage = 0 To _marginTop
                            For _decimalPlaces = 1 To _looks(0).NumStages - 1
                                If MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces) < 0 Then
                                    _pageIndices(_currentStage) += 1
                                    Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                    End If

                    For Test As Integer = 0 To _groupCount + 1
                        _looks(Test) = CType(MySubLook(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 2.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            _looks(_currentStage).BE.HiBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                            _looks(_currentStage).BFE.LoBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndLow(iStage)
                            _looks(_currentStage).BH.LoBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                            _looks(_currentStage).BFH.HiBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndLow(iStage)

                            ' Estimate alpha on each boundary
                            Call Reporting.PowerBoundaryTools.DoubleLoIntoTotal(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                            Call Reporting.PowerBoundaryTools.DoubleLoIntoTotal(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                            _looks(_currentStage).BE.NominalLevel(iStage) = MySubLook(_currentStage).Del(1).AlphaNom(iStage)
                            ' Design 8 takes the absolute futility bound before the tail, so -0.8
                            ' and 0.8 both give 1 - 0.7881 = 0.2119.
                            _looks(_currentStage).BFE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(System.Math.Abs(MySubLook(_currentStage).Del(1).EffBndLow(iStage)))
                        Next iStage
                    Next
                Case 9
                    ' Design 9 follows design 6 with the Stage variant of the dual spending
                    ' tables, including the same sentinel-guarded overlap test and four-way
                    ' combination.
                    Dim MySubLook(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook2(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook3(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Dim MySubLook4(_groupCount + 1) As Reporting.GroupSequentialModule.LookType
                    Call CopyLooks(_groupCount + 1, 2.0, _looks, MySubLook)
                    Call CopyFutilityLooks(_groupCount + 1, 2.0, _looks, MySubLook2)
                    Call CopyHarmLooks(_groupCount + 1, 2.0, _looks, MySubLook3)
                    Call CopyHarmFutilityLooks(_groupCount + 1, 2.0, _looks, MySubLook4)

                    ReDim _pageIndices(_looks(0).NumStages)
                    For _decimalPlaces = 0 To _looks(0).NumStages
                        _pageIndices(_decimalPlaces) = 0
                    Next

                    ' Do not perform this section of the code if I choose to keep overlapped boundaries
                    If MySubLook2(0).BFE.KeepOverlapped = 0 Then
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                        For _currentStage = 0 To _marginTop
                            For _decimalPlaces = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_currentStage).BE.TestDirection
                                    Case 1
                                        If Not (System.Math.Abs(MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           Not (System.Math.Abs(MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces) < -MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces) Then
                                            _pageIndices(_currentStage) += 1
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (System.Math.Abs(MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           Not (System.Math.Abs(MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces)) = _missingValue) And
                                           -MySubLook(_currentStage).Del(1).EffBndLow(_decimalPlaces) > MySubLook3(_currentStage).Del(1).EffBndLow(_decimalPlaces) Then
                                            _pageIndices(_currentStage) += 1
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                                            Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(1, MySubLook, MySubLook2, _pageIndices, _panelForm)
                        Call Reporting.PowerBoundaryTools.ApplyDualSpendingTablesStage(2, MySubLook3, MySubLook4, _pageIndices, _panelForm)
                    End If

                    For Test As Integer = 0 To _groupCount + 1
                        _looks(Test) = CType(MySubLook(Test).Clone(), Reporting.GroupSequentialModule.LookType)
                        _looks(Test).AlternativeHypo = _looks(Test).AlternativeHypoHold
                        _looks(Test).TestAlpha = _looks(Test).TestAlphaHold
                        _looks(Test).TestBeta = _looks(Test).TestBetaHold
                        _looks(Test).Sides = 1.0
                    Next Test

                    For _currentStage = 0 To _marginTop
                        For iStage As Integer = 1 To _looks(_currentStage).NumStages
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    _looks(_currentStage).BE.HiBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.LoBndZ(iStage) = MySubLook(_currentStage).Del(1).EffBndLow(iStage)
                                    _looks(_currentStage).BH.LoBndZ(iStage) = -MySubLook3(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFH.HiBndZ(iStage) = -MySubLook3(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook3(_currentStage).BE, _looks(_currentStage).BH)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook4(_currentStage).BE, _looks(_currentStage).BFH)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(iStage))
                                    _looks(_currentStage).BH.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(iStage))
                                    _looks(_currentStage).BFH.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(iStage))
                                Case 0
                                    _looks(_currentStage).BE.LoBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFE.HiBndZ(iStage) = -MySubLook(_currentStage).Del(1).EffBndLow(iStage)
                                    _looks(_currentStage).BH.HiBndZ(iStage) = MySubLook3(_currentStage).Del(1).EffBndUp(iStage)
                                    _looks(_currentStage).BFH.LoBndZ(iStage) = MySubLook3(_currentStage).Del(1).EffBndLow(iStage)

                                    ' Estimate alpha on each boundary
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook2(_currentStage).BE, _looks(_currentStage).BFE)
                                    Call Reporting.PowerBoundaryTools.AssignHiFromLo(iStage, MySubLook3(_currentStage).BE, _looks(_currentStage).BH)
                                    Call Reporting.PowerBoundaryTools.CopyLoSpending(iStage, MySubLook4(_currentStage).BE, _looks(_currentStage).BFH)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                    Call Reporting.PowerBoundaryTools.CombineSpendingBounds(iStage, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                    _looks(_currentStage).BE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(iStage))
                                    _looks(_currentStage).BFE.NominalLevel(iStage) = Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(iStage))
                                    _looks(_currentStage).BH.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(iStage))
                                    _looks(_currentStage).BFH.NominalLevel(iStage) = 1.0 - Reporting.DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(iStage))
                            End Select
                        Next iStage
                    Next
            End Select

            ' Power is computed only after every design case has written its boundary sets into
            ' _looks.
            Call ComputePower()

            Call SetFinalStages()

            ' AdjustBounds runs only when the simulation flag is on and the report mode is 0.
            If _simulationFlag <> 0 Then
                If _reportMode = 0 Then
                    Call AdjustBounds()
                End If
            End If

            ' The plot rulers receive TestAlpha twice: once as a Double and once rounded by CInt.
            Call BuildPlotRulers(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

            With _groupSequential
                ' Both strings wrap a number formatted with a string-table pattern between a
                ' prefix and a closing text. They are built after ComputePower and SetFinalStages
                ' have run.
                .AlphaStr = Reporting.StringTable.ReadString(37525) & Reporting.ListSamples.FormatNumberValue(.Alpha, Reporting.StringTable.ReadString(293613)) & Reporting.StringTable.ReadString(37224)
                .DecisionStr = Reporting.StringTable.ReadString(939328) & Reporting.ListSamples.FormatNumberValue(.AlphaAssumptions, Reporting.StringTable.ReadString(293613)) & Reporting.StringTable.ReadString(37224)
            End With

            ' This title replaces the one set before the stage collection, so the finished report
            ' carries only this one.
            _report.Ptt.Title = Reporting.StringTable.ReadString(1117394)
            _report.FirstTopTitle = 1
            ' The procedure settings report is built from _report only on the path that reached
            ' here without jumping to L3 or L4.
            Call _panelForm.BuildProcSettingsReport(1, _report)
' A normal finish and the error path both end here: the output view is restored, the cursor reset,
' and Exit Sub keeps the handlers below from running.
L2:
            Call Reporting.AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Runtime errors after the handler was armed land here and are shown by ShowErrorMessage.
L3:
            Cursor.Current = Cursors.Default
            Call Reporting.SeriesModule.ShowErrorMessage()
            ' Resume clears the error state and continues at L2, so the output view is still
            ' restored after a failure.
            Resume L2
' Validation failures jump here with their message in _prefixText. This path resets the cursor and
' shows the message, then leaves through End Sub without passing through L2.
L4:
            Cursor.Current = Cursors.Default
            Call Reporting.SeriesModule.ShowFatalMessage(_prefixText)

        End Sub

    End Class
End Namespace
