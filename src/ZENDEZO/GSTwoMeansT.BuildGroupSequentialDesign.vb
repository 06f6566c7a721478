' Computes a group sequential design for comparing two means and writes its report.
' BuildGroupSequentialDesign copies panel settings into class fields and into _looks(0), the
' template look. It then builds the delta table, spending functions, sample sizes, standard
' deviations and information proportions. A per-stage loop runs ComputeTwoMeans for every column
' and pair of breaks, ComputeCumulativeStages fills the later looks, and one of nine design
' branches computes stopping bounds on copies of the looks before writing them back.
' CalculatePower, SetFinalStages and WriteReportPages then produce the output, while validation
' failures leave a message in _labelPrefix and end at BadEnd.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' PanelObj and frmObj are kept in fields at once because every later step reads settings
    ''' through _panelObjects(n).V(0). _panelForm is handed to the spending-table helpers, the notes
    ''' box and the settings report. The method leaves normally on success, through ErrorHandler
    ''' after a runtime error, and through BadEnd after a validation failure.
    ''' </summary>
    Friend Sub BuildGroupSequentialDesign(ByRef Ptt As Integer, ByRef PanelObj() As Reporting2.PanelObjType, ByRef frmObj As PanelFrm)

        ' Planned number of stages from panel 54; it sizes _looks, the per-stage sample size,
        ' sigma and information arrays, and the evenly spaced information proportions.
        Dim stageCount As Integer
        Dim testMean1 As Double
        Dim testMean2 As Double
        Dim sigDigits As Integer
        Dim refSetSize As Integer
        Dim lastCheckStage As Integer
        ' One custom delta per pair of listed means, so numMean1 values against numMean2 values
        ' give their product.
        Dim numCustomDeltas As Integer
        Dim numMean1 As Integer
        Dim numMean2 As Integer
        Dim mean1Values() As Double
        Dim mean2Values() As Double
        Dim mean1Msg As String
        Dim mean2Msg As String
        Dim mean1Spec As String
        Dim mean2Spec As String
        ' Running count of custom pairs; entry customIndex is stored at Del(customIndex + 2)
        ' because Del(1) and Del(2) are already taken.
        Dim customIndex As Integer
        ' Result code from ReadNormalizedCoefficients; 0 means the proportions were accepted, and
        ' 1, 2 and 3 each end the run with their own message.
        Dim infoError As Integer
        ' Carries the parsed variable number as text so it can be passed to InitializeFactors in
        ' the same form as a panel value.
        Dim valueText As Object
        ' Must come back from InitializeFactors equal to 1; it is preset to 1, and any other count
        ' stops the run.
        Dim factorCount As Integer

        ' From here on, settings are read as _panelObjects(n).V(0), and the panel index alone
        ' decides which setting a field gets, so a change to the panel order must be mirrored in
        ' every index below.
        _panelObjects = PanelObj
        _panelForm = frmObj
        ' The title ruler is initialised before any report text is produced, and _rowLabels gets
        ' indices 0 to 4.
        AutoReportModule.InitRuler(_report.TitleRuler)
        ReDim _rowLabels(4)

        stageCount = CInt(_panelObjects(54).V(0))

        ' _looks gets indices 0 to stageCount + 1. Index 0 is the template filled from the panels,
        ' and the boundary branches later size their working copies with the same upper bound,
        ' MaxStageIndex + 1, so both arrays line up entry for entry.
        ReDim _looks(stageCount + 1)
        ' _epsilon is set to 10. In this method it is used only by the overlap walks of designs 6
        ' and 9, where a low bound whose magnitude exactly equals it stops the walk.
        _epsilon = 10.0#
        ' Working buffers start small: _factors with indices 0 to 5, _cellValues 0 to 1 in each
        ' dimension, and SectionLists 0 to 1.
        ReDim _factors(5)
        ReDim _cellValues(1, 1)
        ReDim SectionLists(1)

        ' Each display pattern is built by passing one panel value and _iterationLimit to
        ' BuildPatternForLevel, so all thirteen patterns share the same level argument.
        _meanFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _iterationLimit)
        _chartHeading = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _iterationLimit)
        _exportPath = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _iterationLimit)
        _dfFormat = ListSamples.BuildPatternForLevel(_panelObjects(327).V(0), _iterationLimit)
        _stdDevFormat = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _iterationLimit)
        _nFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _iterationLimit)
        MaxValFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _iterationLimit)
        ValFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _iterationLimit)
        PowerFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _iterationLimit)
        _resultText = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _iterationLimit)
        _errorMessage = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _iterationLimit)
        _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _iterationLimit)
        _localeName = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _iterationLimit)

        ' _reportMode is passed to every BuildSpendingFunction call. It also chooses, in design 3,
        ' whether the mirrored bound is negated, and it must be 0 for BuildRangeOutput to run.
        _reportMode = CInt(_panelObjects(315).V(0))
        _meanType.RemainLookProps = CInt(_panelObjects(10).V(0))
        _meanType.tType = 0
        ' Panel 41 holds a zero-based choice; adding 1 gives the design codes 1 to 9 used by every
        ' Select Case on GSDesign, so a stored 0 becomes design 1 and a stored 8 becomes design 9.
        _looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
        testMean1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        testMean2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        _power = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        _betaLevel = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        _studyTitle = ListSamples.FormatNumberValue(_betaLevel, StringTable.ReadString(119942))
        sigDigits = CInt(_panelObjects(146).V(0))
        ' Output switches are stored as integers where non-zero means on; the seed check further
        ' down relies on that by OR-ing three of them.
        HasBreakOutput = CInt(_panelObjects(322).V(0))
        HasPlotOutput = CInt(_panelObjects(172).V(0))
        HasSummaryOutput = CInt(_panelObjects(171).V(0))
        SimulationFlag = CInt(_panelObjects(173).V(0))
        HasTrendOutput = CInt(_panelObjects(174).V(0))
        HasBoundaryOutput = CInt(_panelObjects(175).V(0))
        HasPowerOutput = CInt(_panelObjects(176).V(0))
        HasEffectOutput = CInt(_panelObjects(177).V(0))

        ' Panels 17, 18 and 19 are the same three settings that later turn on DelDesignFlag,
        ' DelDataFlag and DelCustomFlag. The spending and curve outputs are read only when at
        ' least one of them is set; otherwise those fields keep whatever they held before.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            HasSpendingOutput = CInt(_panelObjects(178).V(0))
            HasCurveOutput = CInt(_panelObjects(312).V(0))
        End If

        ' A simulation count below 2 is replaced by 1000: a stored 0 or 1 becomes 1000, while 2 is
        ' kept as is.
        _simulationCount = CInt(_panelObjects(320).V(0))
        If _simulationCount < 2 Then
            _simulationCount = 1000
        End If

        _lowerLimit = CInt(_panelObjects(321).V(0))
        ' Final-stage and interim display counts follow; FinalCurveCount, InterimBoundaryCount and
        ' InterimRangeCount are gated by the same 17/18/19 test as the spending outputs above.
        FinalAlphaCount = CInt(_panelObjects(323).V(0))
        FinalPowerCount = CInt(_panelObjects(303).V(0))
        FinalSpendingCount = CInt(_panelObjects(304).V(0))
        FinalBetaCount = CInt(_panelObjects(302).V(0))
        FinalHazardCount = CInt(_panelObjects(305).V(0))
        FinalFutilityCount = CInt(_panelObjects(306).V(0))
        FinalTrendCount = CInt(_panelObjects(307).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            FinalCurveCount = CInt(_panelObjects(313).V(0))
        End If

        InterimAlphaCount = CInt(_panelObjects(324).V(0))
        InterimPowerCount = CInt(_panelObjects(236).V(0))
        InterimSpendingCount = CInt(_panelObjects(182).V(0))
        InterimBetaCount = CInt(_panelObjects(181).V(0))
        InterimHazardCount = CInt(_panelObjects(183).V(0))
        InterimFutilityCount = CInt(_panelObjects(184).V(0))
        InterimTrendCount = CInt(_panelObjects(185).V(0))
        _opacityPercent = CInt(_panelObjects(206).V(0))
        InterimCurveCount = CInt(_panelObjects(186).V(0))
        InterimEffectCount = CInt(_panelObjects(187).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            InterimBoundaryCount = CInt(_panelObjects(188).V(0))
            InterimRangeCount = CInt(_panelObjects(314).V(0))
        End If

        _tickInterval = CInt(_panelObjects(127).V(0))
        _seriesCount = CInt(_panelObjects(128).V(0))
        _plotHeight = CInt(_panelObjects(155).V(0))
        _plotLeft = CInt(_panelObjects(156).V(0))

        ' The design code fixes the alternative and the number of decimal places. Designs 1, 4 and
        ' 7 read the alternative from panel 64 plus 1 with one decimal place; designs 2, 5 and 8
        ' force 0 with two; designs 3, 6 and 9 read panel 65 plus 1 with two. A code outside 1 to
        ' 9 matches no case and leaves both unchanged.
        Select Case _looks(0).GSDesign

            Case 1
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                _decimalPlaces = 1

            Case 2
                _looks(0).AlternativeHypo = 0
                _decimalPlaces = 2

            Case 3
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                _decimalPlaces = 2

            Case 4
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                _decimalPlaces = 1

            Case 5
                _looks(0).AlternativeHypo = 0
                _decimalPlaces = 2

            Case 6
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                _decimalPlaces = 2

            Case 7
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                _decimalPlaces = 1

            Case 8
                _looks(0).AlternativeHypo = 0
                _decimalPlaces = 2

            Case 9
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                _decimalPlaces = 2

        End Select

        ' AlternativeHypoHold saves the alternative before any boundary work; each branch from
        ' design 3 on copies it back into AlternativeHypo after cloning the working looks into
        ' _looks.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

        ' Alternative 0 is two-sided (Sides 2), and alternatives 1 and 2 are one-sided (Sides 1),
        ' each with its own label; any other value leaves Sides and AltHypoStr unset.
        Select Case _looks(0).AlternativeHypo

            Case 0
                _looks(0).Sides = 2.0#
                _looks(0).AltHypoStr = StringTable.ReadString(1126355)

            Case 1
                _looks(0).Sides = 1.0#
                _looks(0).AltHypoStr = StringTable.ReadString(1134247)

            Case 2
                _looks(0).Sides = 1.0#
                _looks(0).AltHypoStr = StringTable.ReadString(1134294)

        End Select

        ' Designs 3, 6 and 9 overwrite the label just chosen: design 3 reuses the label of
        ' alternative 0, while designs 6 and 9 share a separate one. Sides keeps the value chosen
        ' above.
        Select Case _looks(0).GSDesign

            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1126355)

            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1126484)

            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1126484)

        End Select

        _labelFontSize = CInt(_panelObjects(129).V(0))
        _axisDigits = CInt(_panelObjects(137).V(0))
        _plotTop = CInt(_panelObjects(130).V(0))
        _axisMinimum = CInt(_panelObjects(138).V(0))
        _axisStep = CInt(_panelObjects(139).V(0))
        _legendPosition = CInt(_panelObjects(132).V(0))
        _sectionIndex = CInt(_panelObjects(131).V(0))

        ' The With block fills the delta table of the template look: entry 1 is the design delta,
        ' entry 2 the data delta, and entries from 3 on the custom pairs.
        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            ' The design delta is mean 1 minus mean 2. For example, means 10 and 8 give 2, while
            ' means 8 and 10 give -2, so the sign follows the order of the groups.
            .DeltaDesign = .Mean1Design - .Mean2Design
            ' The data delta starts equal to the design delta, so at this point Del(2) holds the
            ' same numbers as Del(1).
            .DeltaData = .DeltaDesign

            'calculate the number of custom deltas
            numCustomDeltas = 0
            numMean1 = 0
            numMean2 = 0
            ' These arrays start with two zero elements and are refilled by ResolveValueSpec; the
            ' custom loop reads them from index 1 up to the returned counts.
            mean1Values = New Double() {0.0#, 0.0#}
            mean2Values = New Double() {0.0#, 0.0#}
            mean1Msg = ""
            mean2Msg = ""
            ' Panels 20 and 21 hold the custom mean lists as text, parsed separately for each
            ' group.
            mean1Spec = CStr(_panelObjects(20).V(0))
            mean2Spec = CStr(_panelObjects(21).V(0))
            ' ResolveValueSpec is given no range limit (Double.MinValue to Double.MaxValue) and
            ' returns the number of values it found in numMean1 or numMean2. A count of 0 for
            ' either list makes numCustomDeltas 0 and adds no custom entries.
            SeriesModule.ResolveValueSpec(mean1Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, numMean1, mean1Values, mean1Msg)
            SeriesModule.ResolveValueSpec(mean2Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, numMean2, mean2Values, mean2Msg)
            .iDelRptId = 1

            'find size of data matrix
            numCustomDeltas = numMean1 * numMean2
            ' Room for custom deltas is made only when panel 19 is on; otherwise the table has
            ' just the design and data entries, even if mean lists were entered.
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + numCustomDeltas
            Else
                .NumDels = 2
            End If

            ' ReDim gives indices 0 to NumDels; index 0 is not filled in this method.
            ReDim .Del(.NumDels)

            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design

            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design

            ' Custom entries pair every mean-1 value with every mean-2 value, with mean-1 in the
            ' outer loop. With two mean-1 values and three mean-2 values, NumDels is 8, and the
            ' pair (second mean-1, first mean-2) gets customIndex 4, stored at Del(6).
            If _panelObjects(19).V(0) <> 0 Then
                customIndex = 0
                For m1 As Integer = 1 To numMean1
                    For m2 As Integer = 1 To numMean2
                        customIndex = customIndex + 1
                        .Del(customIndex + 2).Delta = mean1Values(m1) - mean2Values(m2)
                        .Del(customIndex + 2).M1 = mean1Values(m1)
                        .Del(customIndex + 2).M2 = mean2Values(m2)
                    Next m2
                Next m1
            End If

            ' Each of panels 17, 18 and 19 raises one flag; a zero panel leaves its flag at the
            ' value it already had rather than clearing it.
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

        ' The working Delta of the template starts at the design delta.
        _looks(0).Delta = _looks(0).DeltaDesign

        _sectionCount = CInt(_panelObjects(43).V(0))
        _labelAngle = CInt(_panelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(_factorPosition, _dataCount)
        _axisMaximum = CInt(_panelObjects(77).V(0))
        _seriesIndex = CInt(_panelObjects(78).V(0))
        _legendColumns = CInt(_panelObjects(75).V(0))
        _plotWidth = CInt(_panelObjects(103).V(0))
        _inputType = CType(_panelObjects(122).V(0), Enums._InputType)
        refSetSize = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        _tolerance = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

        _iterationLimit = 0
        If _iterationLimit = 1 Then
            _iterationLimit = 0
        Else
            _iterationLimit = 2
        End If

        ' CIAlpha is the complement of a percentage: a _betaLevel of 95 gives 1 - 0.95 = 0.05.
        _looks(0).CIAlpha = 1 - _betaLevel / 100
        _studyTitle = ListSamples.FormatNumberValue(_betaLevel, StringTable.ReadString(119942))
        ' NumStages on the template is the count that the spending functions and all later
        ' per-stage loops work with.
        _looks(0).NumStages = stageCount

        ' Spending functions are built per design with one routine. The second argument is 1 or 2,
        ' and the third runs 0, 1, 2, 3 in step with the group filled near the end (BE, BH, BFE,
        ' BFH). Designs 1 and 2 fill BE only, design 3 adds BH, designs 4, 5, 7 and 8 add BFE, and
        ' designs 6 and 9 fill all four groups.
        Select Case _looks(0).GSDesign

            Case 1
                ' Panels 85 to 87 and 201 go with BE, 55 to 57 and 202 with BH, 88 to 90 and 203
                ' with BFE, and 96 to 98 and 204 with BFH. _labelPrefix is passed last and is
                ' tested once, after the Select.
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)

            Case 2
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)

            Case 3
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _decimalPlaces, _labelPrefix)

            Case 4
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                ' Calls with second argument 2 take panel 71 instead of 70, and they pass panels
                ' 100, 101 or 102 where the other calls pass panel 0 twice.
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _decimalPlaces, _labelPrefix)

            Case 5
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _decimalPlaces, _labelPrefix)

            Case 6
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _decimalPlaces, _labelPrefix)

            Case 7
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _decimalPlaces, _labelPrefix)

            Case 8
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _decimalPlaces, _labelPrefix)

            Case 9
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _decimalPlaces, _labelPrefix)
                PowerBoundaryTools.BuildSpendingFunction(_reportMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _decimalPlaces, _labelPrefix)

        End Select

        ' For strings, > "" is true for any non-empty text, so any message left by the spending
        ' setup ends the run at BadEnd with that message.
        If _labelPrefix > "" Then
            GoTo BadEnd
        End If

        ' FuncID comes from panel 85, the same panel given first to the BE spending call. FuncParm
        ' defaults to 0 and is read only for ID 0 (panel 86) and ID 6 (panel 87).
        _looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
        _looks(0).BE.FuncParm = 0.0#
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select

        ' IDs 0 and 6 place the parameter between two strings using Double.ToString, which follows
        ' the current culture, so 2.5 may appear as 2,5. ID 7 and unlisted IDs leave Name
        ' unchanged.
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

        ' Errors raised from this point on go to ErrorHandler. An exception thrown earlier, for
        ' example by CInt on an unusable panel value, propagates to the caller with no message
        ' from this method.
        On Error GoTo ErrorHandler
        ' The wait cursor is set only after the spending check, and all three exit labels put back
        ' the default cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' UpdateErrorCode starts each run at 0.
        GlobalSettings.UpdateErrorCode = 0
        ' This is a bitwise Or of three integers, true when any of them is non-zero. Only then is
        ' the seed from panel 39 checked.
        If (HasCurveOutput Or FinalCurveCount Or InterimRangeCount) <> 0 Then
            ' The seed from panel 39 is read only for these curve and range outputs; CheckValue
            ' receives it together with _seedWasGenerated and reports a problem through
            ' _labelPrefix.
            _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            TextBuilder.CheckValue(_randomSeed, _seedWasGenerated, _labelPrefix)
            If _labelPrefix <> "" Then
                GoTo BadEnd
            End If
        End If

        ' Output is reset and PageTitles is re-created with indices 0 to 95 before any page is
        ' written.
        ResetOutput()
        ReDim PageTitles(95)

        ' The data set and variable names are trimmed; they are passed to MLBreaks and later
        ' written into row 1 of _cellValues.
        _dataSetName = Trim(CStr(_panelObjects(7).V(0)))
        _variableName = Trim(CStr(_panelObjects(8).V(0)))
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

        ' Document state is reset and given a provisional title, which is replaced before
        ' BuildProcSettingsReport runs.
        AutoReportModule.ResetDocumentState(_report)
        _report.Ptt.Title = StringTable.ReadString(1135413)

        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' Panels 70 and 71, also passed to the spending setup, give TestAlpha and TestBeta. The
        ' Hold copies let the design branches restore both values after cloning the working looks
        ' back into _looks.
        _accumulatedValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        _meanDifference = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        _looks(0).TestAlpha = _accumulatedValue
        _looks(0).TestAlphaHold = _accumulatedValue
        _looks(0).TestBeta = _meanDifference
        _looks(0).TestBetaHold = _meanDifference

        ' Every per-stage array has indices 0 to stageCount: index 0 holds the entered value, and
        ' indices 1 to stageCount belong to the stages.
        ReDim _looks(0).Sig1K(stageCount)
        ReDim _looks(0).Sig2K(stageCount)
        ReDim _looks(0).Sig1Stg(stageCount)
        ReDim _looks(0).Sig2Stg(stageCount)
        ReDim _looks(0).Sig1KIn(stageCount)
        ReDim _looks(0).Sig2KIn(stageCount)
        ReDim _looks(0).Sig1StgIn(stageCount)
        ReDim _looks(0).Sig2StgIn(stageCount)
        ReDim _looks(0).N1(stageCount)
        ReDim _looks(0).N2(stageCount)
        ReDim _looks(0).N1In(stageCount)
        ReDim _looks(0).N2In(stageCount)

        ' Sample sizes are made non-negative, so an entry of -50 is used as 50, and each is also
        ' copied to index stageCount.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
        _looks(0).N1(stageCount) = _looks(0).N1(0)
        _looks(0).N2(stageCount) = _looks(0).N2(0)

        ' AllocateArrays on _meanType is called before its Sigma1(0) and Sigma2(0) are written.
        _meanType.AllocateArrays()

        ' Standard deviations are taken as absolute values and stored twice, in the template look
        ' and in _meanType, from the same panels 114 and 115.
        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))
        _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

        ReDim _looks(0).InfoVal(stageCount)
        ReDim _looks(0).InfoPropsAct(stageCount)

        ' Panel 6 picks how information proportions are set. A value of 0 spaces them evenly: with
        ' 4 stages they are 0.25, 0.5, 0.75 and exactly 1.0, the last set directly rather than
        ' computed. A value of 1 reads them from the text in panel 5. Any other value leaves them
        ' all at 0 from the ReDim.
        Select Case _panelObjects(6).V(0)
            Case 0
                For k As Integer = 1 To stageCount - 1
                    _looks(0).InfoPropsAct(k) = k / stageCount
                Next k
                _looks(0).InfoPropsAct(stageCount) = 1.0#
            Case 1
                infoError = 0
                ' ReadNormalizedCoefficients fills InfoPropsAct for stageCount stages and reports
                ' through infoError; codes 1, 2 and 3 each end the run with a distinct message.
                SeriesModule.ReadNormalizedCoefficients(stageCount, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, infoError)
                If infoError = 1 Then
                    _labelPrefix = StringTable.ReadString(1116454)
                    GoTo BadEnd
                End If
                If infoError = 2 Then
                    _labelPrefix = StringTable.ReadString(1116555)
                    GoTo BadEnd
                End If
                If infoError = 3 Then
                    _labelPrefix = StringTable.ReadString(1116636)
                    GoTo BadEnd
                End If
        End Select

        ' The loop counter _levelIndex, like the other loop counters below, is a class field, so
        ' its current value is visible to ComputeTwoMeans and it keeps its last value after the
        ' loop. Each pass rebuilds the factor setup from the panels before computing.
        For _levelIndex = 1 To _looks(0).NumStages
            ' At least one row is assumed, even when GetNonEmptyRowCount finds none.
            _maxRow = ProcDataHelpers.GetNonEmptyRowCount()
            If _maxRow < 1 Then
                _maxRow = 1
            End If

            ' Factors from panel 63 set _gridColumns, the number of columns looped over later; a
            ' count of 0 or less stops the run.
            ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _gridColumns, _factorsCopy)

            ' A single variable number is parsed from panel 121 and passed back in as text, after
            ' which InitializeFactors must report exactly one factor.
            _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            valueText = _factorVarNo.ToString()
            factorCount = 1
            ProcDataHelpers.InitializeFactors(valueText, 0, 0, factorCount, _factorsRef)
            If factorCount <> 1 Then
                _labelPrefix = StringTable.ReadString(1116741)
                GoTo BadEnd
            End If

            If _gridColumns <= 0 Then
                _labelPrefix = StringTable.ReadString(1116824)
                GoTo BadEnd
            End If

            ' Factor levels from panel 126 return their count in _fontSize, which, together with
            ' 5, sets MaxBreaks through CountCombinations. The loop then stores each level's
            ' parsed variable number in _factors(1) to _factors(MaxBreaks).
            ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, _fontSize, _factorLevels)
            BreakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, _fontSize)
            For _factorIndex = 1 To BreakParams.MaxBreaks
                _factors(_factorIndex).Varin = SpecParser.ParseSingleIndex(0, _factorLevels(_factorIndex).Var.VarNo.ToString())
            Next

            ' MLBreaks fills BreakParams and _cellValues from the data; columns 1 and 2 of row 1
            ' are then overwritten with the data set and variable names.
            CellClassifier.MLBreaks(_dataSetName, _variableName, BreakParams, _factors, _cellValues, False, False, 0)
            _cellValues(1, 1) = _dataSetName
            _cellValues(1, 2) = _variableName

            ' ExtraRows is set to 100, and PollForCancel is called once before the paired
            ' computations.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()

            ' ComputeTwoMeans runs once per column and per unordered pair of breaks, with
            ' _groupTwoCode always above _groupOneCode. With NumBreaks 3 the pairs are (1,2),
            ' (1,3) and (2,3), giving three calls per column; with fewer than 2 breaks, no call is
            ' made.
            For _factorIndex = 1 To _gridColumns
                For _groupOneCode = 1 To BreakParams.NumBreaks
                    For _groupTwoCode = _groupOneCode + 1 To BreakParams.NumBreaks
                        ComputeTwoMeans()
                    Next
                Next
            Next
        Next

        ' MaxStageIndex records the planned stage count before ComputeCumulativeStages fills the
        ' looks and sets NumStagesData. _dimension, the highest look index processed below, equals
        ' that data stage count.
        MaxStageIndex = _looks(0).NumStages
        ComputeCumulativeStages(_looks, _meanType)
        TopStageCount = _looks(0).NumStagesData
        _dimension = TopStageCount
        ComputeStageTable()

        ' Before the final stage, every information proportion must stay below 1. When data exist
        ' for all stages, the last one is exempt: with 4 stages and 4 data stages, stages 1 to 3
        ' are checked; with 2 data stages, stages 1 and 2 are.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            lastCheckStage = _looks(0).NumStagesData - 1
        Else
            lastCheckStage = _looks(0).NumStagesData
        End If
        For k As Integer = 1 To lastCheckStage
            ' Each look k is checked on its own proportion at index k; a value of 1.0 or more ends
            ' the run with a message naming the stage and the planned count.
            If _looks(k).InfoPropsAct(k) >= 1.0# Then
                _labelPrefix = StringTable.ReadString(1116899) & k.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo BadEnd
            End If
        Next k

        ' Looks 1 to NumStages receive the template settings from look 0.
        For k As Integer = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(k))
        Next k

        ' Bound arrays of all four groups are re-created for looks 0 to _dimension, each sized to
        ' that look's own NumStages, so values left by earlier runs are cleared.
        For CurrentStage = 0 To _dimension
            ReDim _looks(CurrentStage).BE.NominalLevel(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BE.LoBndZ(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BE.LoBndT(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BH.NominalLevel(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BH.LoBndZ(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BH.LoBndT(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BFE.NominalLevel(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BFE.LoBndZ(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BFE.LoBndT(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BFH.NominalLevel(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BFH.LoBndZ(_looks(CurrentStage).NumStages)
            ReDim _looks(CurrentStage).BFH.LoBndT(_looks(CurrentStage).NumStages)
        Next

        ' Each design computes its stopping bounds on working copies of _looks, then writes the Z
        ' bounds, spending and nominal levels back into the BE, BH, BFE and BFH groups of looks 0
        ' to _dimension.
        Select Case _looks(0).GSDesign

            Case 1
                ' Design 1 copies with factor 1.0, runs ApplySpendingTablesRepeat on the copy and
                ' copies the result back. It then takes the low and high bounds and the AlphaNom
                ' of Del(1) for stages 1 to NumStages.
                Dim looksCopy(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 1.0#, _looks, looksCopy)
                PowerBoundaryTools.ApplySpendingTablesRepeat(looksCopy, _panelForm)
                CopyLooks(MaxStageIndex + 1, 1.0#, looksCopy, _looks)
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.LoBndZ(k) = _looks(CurrentStage).Del(1).EffBndLow(k)
                        _looks(CurrentStage).BE.HiBndZ(k) = _looks(CurrentStage).Del(1).EffBndUp(k)
                        _looks(CurrentStage).BE.NominalLevel(k) = _looks(CurrentStage).Del(1).AlphaNom(k)
                    Next k
                Next

            Case 2
                Dim looksCopy(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 1.0#, _looks, looksCopy)
                PowerBoundaryTools.ApplySpendingTablesRepeat(looksCopy, _panelForm)
                CopyLooks(MaxStageIndex + 1, 1.0#, looksCopy, _looks)
                For CurrentStage = 0 To _dimension
                    ' Design 2 includes stage 0 in the loop, and BE and BH receive the same low
                    ' bound.
                    For k As Integer = 0 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.LoBndZ(k) = _looks(CurrentStage).Del(1).EffBndLow(k)
                        _looks(CurrentStage).BH.LoBndZ(k) = _looks(CurrentStage).Del(1).EffBndLow(k)
                        _looks(CurrentStage).BE.HiBndZ(k) = _looks(CurrentStage).Del(1).EffBndUp(k)
                        ' AlphaNom is split evenly over the two tails, so 0.01 becomes 0.005;
                        ' DoubleLoIntoTotal then works on BE as both source and target.
                        _looks(CurrentStage).BE.NominalLevel(k) = _looks(CurrentStage).Del(1).AlphaNom(k) / 2.0#
                        PowerBoundaryTools.DoubleLoIntoTotal(k, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                    Next k
                Next

            Case 3
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bhLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                ' Design 3 makes two copies with factor 2.0, one for BE and one for BH, and runs
                ' the spending tables on each separately.
                CopyLooks(MaxStageIndex + 1, 2.0#, _looks, beLooks)
                CopyHarmLooks(MaxStageIndex + 1, 2.0#, _looks, bhLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(beLooks, _panelForm)
                PowerBoundaryTools.ApplySpendingTablesRepeat(bhLooks, _panelForm)
                ' Every look from 0 to MaxStageIndex + 1 is replaced by a clone of the BE working
                ' copy. The held alternative, alpha and beta are restored because the clone
                ' carries whatever values the copy and table steps left in it, and Sides is reset
                ' to 2 for this design.
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        ' TestDirection 1 keeps the BE result on the upper side and mirrors BH to
                        ' the lower side, while direction 0 swaps the roles. Any other direction
                        ' writes no bounds for that stage.
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                                ' With _reportMode 0 the mirrored bound is negated, so an upper
                                ' bound of 2.2 becomes a lower bound of -2.2; any other mode
                                ' stores it unchanged.
                                If _reportMode = 0 Then
                                    _looks(CurrentStage).BH.LoBndZ(k) = -bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                Else
                                    _looks(CurrentStage).BH.LoBndZ(k) = bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, bhLooks(CurrentStage).BE, _looks(CurrentStage).BH)
                                ' CombineSpendingBounds receives the upper-side group first and
                                ' the lower-side group second, with BE as the target in both
                                ' directions, so the argument order flips with the direction.
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                            Case 0
                                If _reportMode = 0 Then
                                    _looks(CurrentStage).BE.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                                Else
                                    _looks(CurrentStage).BE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                                End If
                                _looks(CurrentStage).BH.HiBndZ(k) = bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                PowerBoundaryTools.CopyLoSpending(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, bhLooks(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                        End Select
                        ' Nominal levels come straight from each working copy's AlphaNom, whatever
                        ' the direction.
                        _looks(CurrentStage).BE.NominalLevel(k) = beLooks(CurrentStage).Del(1).AlphaNom(k)
                        _looks(CurrentStage).BH.NominalLevel(k) = bhLooks(CurrentStage).Del(1).AlphaNom(k)
                    Next k
                Next

            Case 4
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfeLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 1.0#, _looks, beLooks)
                CopyFutilityLooks(MaxStageIndex + 1, 1.0#, _looks, bfeLooks)
                ' _groupIndices is re-created with indices 0 to NumStages and zeroed before the
                ' dual tables run.
                ReDim _groupIndices(_looks(0).NumStages)
                For _minimumSample = 0 To _looks(0).NumStages
                    _groupIndices(_minimumSample) = 0
                Next
                ' Design 4 computes BE and BFE together in one ApplyDualSpendingTables call with
                ' group 1, then clones the BE copy back with Sides 1.
                PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                ' Direction 1 puts the BE bound above and the BFE bound below, and
                                ' both nominal levels are upper-tail probabilities: a HiBndZ of
                                ' 1.96 gives 1 - NormalCdf(1.96), about 0.025.
                                _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(k))
                            Case 0
                                ' Direction 0 negates both bounds to the other side and uses
                                ' lower-tail probabilities: a LoBndZ of -1.96 gives
                                ' NormalCdf(-1.96), again about 0.025.
                                _looks(CurrentStage).BE.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.HiBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(k))
                        End Select
                    Next k
                Next

            Case 5
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfeLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 2.0#, _looks, beLooks)
                CopyFutilityLooks(MaxStageIndex + 1, 2.0#, _looks, bfeLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _minimumSample = 0 To _looks(0).NumStages
                    _groupIndices(_minimumSample) = 0
                Next
                ' When overlap is not kept, a look's group index is raised while the low bound at
                ' the next stage is still negative, and both groups are recomputed each time. With
                ' 4 stages, stages 1 to 3 are walked: if stage 1 gives -0.3 and, after the rerun,
                ' stage 2 gives 0.2, the index ends at 1. The first non-negative bound ends the
                ' walk for that look.
                If bfeLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                    For CurrentStage = 0 To _dimension
                        For _minimumSample = 1 To _looks(0).NumStages - 1
                            If beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) < 0.0# Then
                                _groupIndices(CurrentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                End If
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        ' Design 5 is symmetric: BH and BFH are the negated mirrors of the BE
                        ' copy's upper and lower bounds, so only the BE and BFE copies are needed.
                        _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                        _looks(CurrentStage).BFE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndLow(k)
                        _looks(CurrentStage).BH.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                        _looks(CurrentStage).BFH.HiBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndLow(k)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                        ' BE takes AlphaNom, while BFE's nominal level is the upper tail beyond
                        ' the low bound: a low bound of 0.5 gives 1 - NormalCdf(0.5), about 0.31.
                        _looks(CurrentStage).BE.NominalLevel(k) = beLooks(CurrentStage).Del(1).AlphaNom(k)
                        _looks(CurrentStage).BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(beLooks(CurrentStage).Del(1).EffBndLow(k))
                    Next k
                Next

            Case 6
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfeLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bhLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfhLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                ' Design 6 builds four working copies with factor 2.0 and computes them in two
                ' pairs, group 1 for BE with BFE and group 2 for BH with BFH, both sharing
                ' _groupIndices.
                CopyLooks(MaxStageIndex + 1, 2.0#, _looks, beLooks)
                CopyFutilityLooks(MaxStageIndex + 1, 2.0#, _looks, bfeLooks)
                CopyHarmLooks(MaxStageIndex + 1, 2.0#, _looks, bhLooks)
                CopyHarmFutilityLooks(MaxStageIndex + 1, 2.0#, _looks, bfhLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _minimumSample = 0 To _looks(0).NumStages
                    _groupIndices(_minimumSample) = 0
                Next
                If bfeLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                    For CurrentStage = 0 To _dimension
                        For _minimumSample = 1 To _looks(0).NumStages - 1
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    ' The walk continues while neither low bound has a magnitude
                                    ' equal to _epsilon and the BE low bound lies below the
                                    ' negated BH low bound. For example, BE -0.2 and BH -0.5 give
                                    ' -0.2 < 0.5, so the index rises and both pairs are
                                    ' recomputed. The direction 0 test is the same inequality with
                                    ' the sign moved.
                                    If Not (Math.Abs(beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And Not (Math.Abs(bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) < -bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) Then
                                        _groupIndices(CurrentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And Not (Math.Abs(bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And -beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) > bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) Then
                                        _groupIndices(CurrentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                End If
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndLow(k)
                                _looks(CurrentStage).BH.LoBndZ(k) = -bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFH.HiBndZ(k) = -bhLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(k, bhLooks(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(k, bfhLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
                                ' Bounds for the upper side are combined into BE with BH, and the
                                ' futility pair into BFE with BFH; direction 0 reverses the
                                ' argument order in each call.
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
                                ' Upper-side bounds take upper-tail levels (1 - NormalCdf) and
                                ' lower-side bounds take lower-tail levels (NormalCdf), so each
                                ' level is the probability beyond its bound.
                                _looks(CurrentStage).BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(k))
                                _looks(CurrentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(k))
                                _looks(CurrentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(k))
                            Case 0
                                ' Direction 0 places BE and BFE on the lower side by negation and
                                ' keeps BH and BFH unnegated on the upper side.
                                _looks(CurrentStage).BE.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.HiBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndLow(k)
                                _looks(CurrentStage).BH.HiBndZ(k) = bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFH.LoBndZ(k) = bhLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(k, bhLooks(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(k, bfhLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(k))
                                _looks(CurrentStage).BH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(k))
                                _looks(CurrentStage).BFH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(k))
                        End Select
                    Next k
                Next

            Case 7
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfeLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 1.0#, _looks, beLooks)
                CopyFutilityLooks(MaxStageIndex + 1, 1.0#, _looks, bfeLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _minimumSample = 0 To _looks(0).NumStages
                    _groupIndices(_minimumSample) = 0
                Next
                ' Design 7 matches design 4, except that its bounds come from
                ' ApplyDualSpendingTablesStage.
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(k))
                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.HiBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(k))
                        End Select
                    Next k
                Next

            Case 8
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfeLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 2.0#, _looks, beLooks)
                CopyFutilityLooks(MaxStageIndex + 1, 2.0#, _looks, bfeLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _minimumSample = 0 To _looks(0).NumStages
                    _groupIndices(_minimumSample) = 0
                Next
                ' Design 8 repeats the design 5 overlap walk with the stage variant of the dual
                ' tables.
                If bfeLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                    For CurrentStage = 0 To _dimension
                        For _minimumSample = 1 To _looks(0).NumStages - 1
                            If beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) < 0.0# Then
                                _groupIndices(CurrentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                End If
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                        _looks(CurrentStage).BFE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndLow(k)
                        _looks(CurrentStage).BH.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                        _looks(CurrentStage).BFH.HiBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndLow(k)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                        _looks(CurrentStage).BE.NominalLevel(k) = beLooks(CurrentStage).Del(1).AlphaNom(k)
                        ' Unlike design 5, BFE's level uses the magnitude of the low bound, so
                        ' -0.5 and 0.5 both give 1 - NormalCdf(0.5), about 0.31.
                        _looks(CurrentStage).BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(beLooks(CurrentStage).Del(1).EffBndLow(k)))
                    Next k
                Next

            Case 9
                Dim beLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfeLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bhLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                Dim bfhLooks(MaxStageIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(MaxStageIndex + 1, 2.0#, _looks, beLooks)
                CopyFutilityLooks(MaxStageIndex + 1, 2.0#, _looks, bfeLooks)
                CopyHarmLooks(MaxStageIndex + 1, 2.0#, _looks, bhLooks)
                CopyHarmFutilityLooks(MaxStageIndex + 1, 2.0#, _looks, bfhLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _minimumSample = 0 To _looks(0).NumStages
                    _groupIndices(_minimumSample) = 0
                Next
                If bfeLooks(0).BFE.KeepOverlapped = 0 Then
                    ' Design 9 follows design 6 step for step, using the stage variant for both
                    ' pairs.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                    For CurrentStage = 0 To _dimension
                        For _minimumSample = 1 To _looks(0).NumStages - 1
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And Not (Math.Abs(bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) < -bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) Then
                                        _groupIndices(CurrentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And Not (Math.Abs(bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample)) = _epsilon) And -beLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) > bhLooks(CurrentStage).Del(1).EffBndLow(_minimumSample) Then
                                        _groupIndices(CurrentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, beLooks, bfeLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, bhLooks, bfhLooks, _groupIndices, _panelForm)
                End If
                ' As in design 6, the BE copy is cloned back with the held values restored and
                ' Sides set to 1.
                For k As Integer = 0 To MaxStageIndex + 1
                    _looks(k) = CType(beLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1.0#
                Next k
                For CurrentStage = 0 To _dimension
                    For k As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(k) = beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.LoBndZ(k) = beLooks(CurrentStage).Del(1).EffBndLow(k)
                                _looks(CurrentStage).BH.LoBndZ(k) = -bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFH.HiBndZ(k) = -bhLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(k, bhLooks(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(k, bfhLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(k))
                                _looks(CurrentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(k))
                                _looks(CurrentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(k))
                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFE.HiBndZ(k) = -beLooks(CurrentStage).Del(1).EffBndLow(k)
                                _looks(CurrentStage).BH.HiBndZ(k) = bhLooks(CurrentStage).Del(1).EffBndUp(k)
                                _looks(CurrentStage).BFH.LoBndZ(k) = bhLooks(CurrentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, beLooks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, bfeLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(k, bhLooks(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(k, bfhLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(k))
                                _looks(CurrentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(k))
                                _looks(CurrentStage).BH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(k))
                                _looks(CurrentStage).BFH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(k))
                        End Select
                    Next k
                Next

        End Select

        ' Power and final stages are computed only after the design branch has written its bounds
        ' into _looks.
        CalculatePower()
        SetFinalStages()

        ' BuildRangeOutput runs only when simulation is requested and _reportMode is 0.
        If SimulationFlag <> 0 Then
            If _reportMode = 0 Then
                BuildRangeOutput()
            End If
        End If

        ' The second argument is TestAlpha rounded by CInt, so a typical alpha such as 0.05 is
        ' passed as 0.
        WriteReportPages(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

        ' The alpha and decision labels wrap formatted values from _groupSequential between fixed
        ' strings, using the same number pattern.
        _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        ' The final title replaces the provisional one before the settings report is built with
        ' FirstTopTitle set to 1.
        _report.Ptt.Title = StringTable.ReadString(1117394)
        _report.FirstTopTitle = 1
        _panelForm.BuildProcSettingsReport(1, _report)

' Normal completion and ErrorHandler both end here, restoring the output view and the default
' cursor.
GoodEnd:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Runtime errors after the On Error line land here; the generic error message is shown, and Resume
' GoodEnd clears the error and continues at GoodEnd.
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume GoodEnd

' Validation failures arrive here with the message in _labelPrefix. This path resets the cursor
' and shows the message, then leaves through End Sub without passing GoodEnd.
BadEnd:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(_labelPrefix)

    End Sub

End Class
End Namespace
