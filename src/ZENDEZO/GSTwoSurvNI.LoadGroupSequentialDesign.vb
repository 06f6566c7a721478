' Loads a group sequential design from numbered panel settings, checks it against per-stage sheet
' data, and derives stopping boundaries before building the report. Panel values are copied into
' class fields and into the `_looks` array, where index 0 holds the design template and indices 1
' to `DataStages` receive per-stage data. Time points come from a sheet column, and each stage's
' data comes from `CollectTwoSurvivalStage`. The stage sequence is then validated, and one of nine
' `GSDesign` branches turns working copies of the looks into BE, BH, BFE and BFH boundary records.
' Any failed check puts a message in `_commentText` and jumps to `L4`; runtime errors after the
' `On Error` line go to `L3`, then resume at the common exit `L2`.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    ''' <summary>
    ''' Every setting is read as `_panelObjects(n).V(0)`, with `n` fixed per setting. Several
    ''' indices feed more than one field: 69 and 74 feed means and sigmas, 155 and 156 feed format
    ''' patterns and screen offsets, and 334 feeds `_meanType.ZeroValue` and `_scatterIndex`. When
    ''' changing an index, check every place it is read.
    ''' </summary>
    Friend Sub LoadGroupSequentialDesign(ByRef procedureIndex As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As PanelFrm)
        Dim optionValue As Integer
        Dim lastStage As Integer
        Dim pointCount As Integer
        Dim roundedValue As Integer
        Dim rowSpec As Object
        Dim factorCount As Integer
        Dim numStages As Integer
        Dim designValue1 As Double
        Dim designValue2 As Double
        Dim delIndex As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim errText1 As String
        Dim errText2 As String
        Dim customCount As Integer
        Dim count1 As Integer
        Dim count2 As Integer
        Dim values0() As Double
        Dim values1() As Double
        Dim values2() As Double
        Dim spec1 As String
        Dim spec2 As String
        Dim k As Integer
        Dim readResult As Integer
        Dim p As Integer
        Dim nuisanceSpec As Object
        Dim interactionSpec As Object
        Dim s As Integer
        Dim t As Integer
        Dim u As Integer
        Dim v As Integer
        Dim w As Integer

        ' The arguments are kept in fields, and the rest of this method reads only `_panelObjects`
        ' and `_panelForm`, not the parameters.
        _panelObjects = panelObjects
        _panelForm = panelForm
        AutoReportModule.InitRuler(_report.TitleRuler)
        ReDim _labelArray(4)
        ' `_looks` gets upper bound `numStages + 1`. For example, 4 stages gives slots 0 to 5.
        ' `LookCount + 1` below equals this bound, so the working copies line up slot for slot.
        numStages = _panelObjects(54).V(0)
        ReDim _looks(numStages + 1)
        DataStages = _panelObjects(337).V(0)
        ' `DataStages` must lie between 1 and `numStages`. With 3 planned stages, a value of 0 or
        ' 4 stops the load with a message. Cursor and error handling are not yet set up at this
        ' point.
        If DataStages < 1 Or DataStages > numStages Then
            _commentText = StringTable.ReadString(1129572)
            GoTo L4
        End If

        ' These fields are reset on every call. `_missingValue` is the absolute bound value that
        ' the overlap loops of designs 6 and 9 treat as a reason to stop adjusting.
        Decimals = 0
        _missingValue = 10
        ReDim _factors(5)
        ReDim _gridValues(1, 1)
        ReDim _altFactors(5)
        ReDim _gridDisplay(1, 1)
        ReDim _sectionLists(1)

        ' Each pattern is built with `_pageNumber` as it stands on entry, because `_pageNumber` is
        ' only reassigned further down.
        _numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _pageNumber)
        _legendText = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _pageNumber)
        _fileName = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _pageNumber)
        _noteText = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _pageNumber)
        _countFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _pageNumber)
        NumberFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _pageNumber)
        _propsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _pageNumber)
        _authorName = ListSamples.BuildPatternForLevel(_panelObjects(370).V(0), _pageNumber)
        ValueFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _pageNumber)
        _fontName = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _pageNumber)
        _colorName = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _pageNumber)
        _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _pageNumber)
        _resultText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _pageNumber)

        ' `VarEstType` is fixed at 1, while the other `_meanType` options come from the panels.
        ' `ZeroValue` is parsed from text rather than converted directly.
        _meanType.VarEstType = 1
        _meanType.CCType = _panelObjects(331).V(0)
        _meanType.ZeroMethod = _panelObjects(333).V(0)
        _meanType.ZeroValue = SpecialFunctions.ParseDouble(_panelObjects(334).V(0))
        SuppressDetails = _panelObjects(315).V(0)
        _meanType.RemainLookProps = _panelObjects(10).V(0)
        ' The panel choice 0, 1 or 2 becomes 1, 2 or 3 and is then mapped to design 1, 4 or 7. A
        ' value outside 0 to 2 passes through unchanged; for example, 4 becomes design 5. Only the
        ' mapped result selects the branches below.
        _looks(0).GSDesign = _panelObjects(41).V(0) + 1
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).GSDesign = 1
            Case 2
                _looks(0).GSDesign = 4
            Case 3
                _looks(0).GSDesign = 7
        End Select

        ' `designValue1` and `designValue2` are read here; the boundary and report steps below use
        ' `_hazardRatio` and `_upperBound`.
        designValue1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        designValue2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        _hazardRatio = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        _upperBound = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        _trialLabel = ListSamples.FormatNumberValue(_upperBound, StringTable.ReadString(119942))
        optionValue = _panelObjects(146).V(0)

        _printSummaryFlag = _panelObjects(171).V(0)
        _printTotalsFlag = _panelObjects(172).V(0)
        _simulationFlag = _panelObjects(173).V(0)
        _printRatioFlag = _panelObjects(174).V(0)
        _printLimitFlag = _panelObjects(175).V(0)
        _printBoundFlag = _panelObjects(176).V(0)
        _printCurveFlag = _panelObjects(177).V(0)
        ' The margin and spend print flags are read only when at least one of panels 17, 18 or 19
        ' is non-zero. Those same three panels set `DelDesignFlag`, `DelDataFlag` and
        ' `DelCustomFlag` below. If all three are zero, the flags keep whatever value they already
        ' had.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _printMarginFlag = _panelObjects(178).V(0)
            _printSpendFlag = _panelObjects(312).V(0)
        End If

        _simulationCount = _panelObjects(320).V(0)
        ' Any simulation count below 2 is replaced by 1000, so 0 and 1 both become 1000. A count
        ' of 2 is kept.
        If _simulationCount < 2 Then
            _simulationCount = 1000
        End If
        _sampleSize = _panelObjects(321).V(0)

        _showIntroFlag = _panelObjects(302).V(0)
        _showDetailFlag = _panelObjects(303).V(0)
        _showTotalsFlag = _panelObjects(304).V(0)
        _showLimitFlag = _panelObjects(305).V(0)
        _showBoundFlag = _panelObjects(306).V(0)
        _showCurveFlag = _panelObjects(307).V(0)
        ' The show-spend flag follows the same rule as the print-spend flag above: it is read only
        ' when panel 17, 18 or 19 is non-zero.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _showSpendFlag = _panelObjects(313).V(0)
        End If

        _repeatSummaryFlag = _panelObjects(181).V(0)
        _repeatPanelFlag = _panelObjects(236).V(0)
        _repeatTotalsFlag = _panelObjects(182).V(0)
        _repeatPowerFlag = _panelObjects(183).V(0)
        _repeatRatioFlag = _panelObjects(184).V(0)
        _repeatLimitFlag = _panelObjects(185).V(0)
        _rowHeight = _panelObjects(206).V(0)
        _repeatBoundFlag = _panelObjects(186).V(0)
        _repeatCurveFlag = _panelObjects(187).V(0)
        ' The repeat margin and spend flags are guarded by the same three panels.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _repeatMarginFlag = _panelObjects(188).V(0)
            _repeatSpendFlag = _panelObjects(314).V(0)
        End If

        _marginTop = _panelObjects(127).V(0)
        _marginLeft = _panelObjects(128).V(0)
        ' Panels 155 and 156 also supplied `_countFormat` and `NumberFormat` above, so here the
        ' same stored values are used as numbers.
        _pixelOffsetY = _panelObjects(155).V(0)
        _zoomLevel = _panelObjects(156).V(0)

        ' The nine designs form three repeating patterns. Designs 1, 4 and 7 take the hypothesis
        ' from panel 64 plus 1 and use panel index 1, and `AltHypoBasic` mirrors the hypothesis.
        ' Designs 2, 5 and 8 force hypothesis 0. Designs 3, 6 and 9 take panel 65 plus 1. Every
        ' design except 1, 4 and 7 uses panel index 2 with `AltHypoBasic` 0.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _panelIndex = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 2
                _looks(0).AlternativeHypo = 0
                _panelIndex = 2
                _meanType.AltHypoBasic = 0
            Case 3
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                _panelIndex = 2
                _meanType.AltHypoBasic = 0
            Case 4
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _panelIndex = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 5
                _looks(0).AlternativeHypo = 0
                _panelIndex = 2
                _meanType.AltHypoBasic = 0
            Case 6
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                _panelIndex = 2
                _meanType.AltHypoBasic = 0
            Case 7
                _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                _panelIndex = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 8
                _looks(0).AlternativeHypo = 0
                _panelIndex = 2
                _meanType.AltHypoBasic = 0
            Case 9
                _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                _panelIndex = 2
                _meanType.AltHypoBasic = 0
        End Select
        ' The held value matters because each design branch replaces the `_looks` entries with
        ' clones of working copies. It then restores `AlternativeHypo` from this field.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

        ' Hypothesis 0 is two-sided, and 1 or 2 is one-sided; for example, panel 64 set to 1 gives
        ' hypothesis 2 and `Sides` 1. Any other value leaves `Sides` and `AltHypoStr` unset.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = StringTable.ReadString(1138013)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1139353)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1139384)
        End Select

        ' Designs 3, 6 and 9 replace the label chosen above. Design 3 uses the same text as
        ' hypothesis 0, and designs 6 and 9 share a separate one.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1138013)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1138176)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1138176)
        End Select

        _marginBottom = _panelObjects(129).V(0)
        _legendColumns = _panelObjects(137).V(0)
        _scaleFactor = _panelObjects(130).V(0)
        _plotWidth = _panelObjects(138).V(0)
        _markerSize = _panelObjects(139).V(0)
        _titleFontSize = _panelObjects(132).V(0)
        _sectionCount = _panelObjects(131).V(0)

        With _looks(0)
            ' Panels 69 and 74 give the two design means. Their difference is the design delta;
            ' for example, 10 and 7 give 3. The data delta starts out equal to it.
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            ' The margin is stored as an absolute value, so a negative entry such as -1.5 is kept
            ' as 1.5.
            .NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(372).V(0)))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            customCount = 0
            count1 = 0
            count2 = 0
            values0 = New Double() {0, 0}
            values1 = New Double() {0, 0}
            values2 = New Double() {0, 0}
            errText1 = ""
            errText2 = ""
            spec1 = _panelObjects(20).V(0)
            spec2 = _panelObjects(21).V(0)
            ' Each spec text is parsed into a count and a 1-based array over the full `Double`
            ' range. The loop below reads `values1(1..count1)` and `values2(1..count2)`.
            SeriesModule.ResolveValueSpec(spec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, count1, values1, errText1)
            SeriesModule.ResolveValueSpec(spec2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, count2, values2, errText2)
            .iDelRptId = 1
            ' Custom deltas are the cross product of the two lists. For example, 2 and 3 values
            ' give 6 custom entries, so `NumDels` is 8 when panel 19 is set and 2 when it is not.
            customCount = count1 * count2
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + customCount
            Else
                .NumDels = 2
            End If
            ' In `Del`, slot 1 is the design delta and slot 2 is the data delta; custom pairs
            ' start at slot 3. `Del(1)` is the entry that the boundary branches below read.
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design
            If _panelObjects(19).V(0) <> 0 Then
                delIndex = 0
                ' Pairs fill in row order, with `i1` in the outer loop. With `count2` = 3, pair
                ' (1,1) goes to slot 3, (1,3) to slot 5 and (2,1) to slot 6. Each entry's delta is
                ' the first value minus the second.
                For i1 = 1 To count1
                    For i2 = 1 To count2
                        delIndex = delIndex + 1
                        .Del(delIndex + 2).Delta = values1(i1) - values2(i2)
                        .Del(delIndex + 2).M1 = values1(i1)
                        .Del(delIndex + 2).M2 = values2(i2)
                    Next
                Next
            End If
            ' Each flag is set to 1 only when its panel is non-zero; this code never sets it to 0.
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
        _looks(0).Delta = _looks(0).DeltaDesign

        _tickCount = _panelObjects(43).V(0)
        _labelFontSize = _panelObjects(76).V(0)
        ListSamples.LoadDefaultSizes(_variableLabels, _bufferSize)
        _plotHeight = _panelObjects(77).V(0)
        _gridLines = _panelObjects(78).V(0)
        _axisFontSize = _panelObjects(75).V(0)
        _pixelOffsetX = _panelObjects(103).V(0)
        ' The stored panel value is cast straight to `Enums._InputType` with no range check.
        _inputType = CType(_panelObjects(122).V(0), Enums._InputType)
        roundedValue = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        ' `_meanEstimate` reads the same panel 69 as `Mean1Design`, `Sig1K(0)` and `Sigma1(0)`.
        _meanEstimate = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

        ' These lines always leave `_pageNumber` at 2, after the format patterns above have
        ' already been built.
        _pageNumber = 0
        If _pageNumber = 1 Then
            _pageNumber = 0
        Else
            _pageNumber = 2
        End If
        ' The confidence level is taken as a percentage, so an `_upperBound` of 95 gives a
        ' `CIAlpha` of 0.05.
        _looks(0).CIAlpha = 1 - _upperBound / 100
        _trialLabel = ListSamples.FormatNumberValue(_upperBound, StringTable.ReadString(119942))

        ' `BuildSpendingFunction` below receives `NumStages`, so it must be set before the calls.
        _looks(0).NumStages = numStages
        ' Each call fills one record, selected by the second and third arguments: BE uses (1,0),
        ' BH (1,1), BFE (2,2) and BFH (2,3). Every design fills BE, designs 3, 6 and 9 add BH,
        ' designs 4 to 9 add BFE, and designs 6 and 9 add BFH. Each record reads its own panel
        ' group. For the penultimate panel argument, designs 1 to 6 pass 316 for BE and 7 to 9
        ' pass 318; BH gets 317 in designs 3 and 6 but 319 in design 9.
        Select Case _looks(0).GSDesign
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _panelIndex, _commentText)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _panelIndex, _commentText)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _panelIndex, _commentText)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _panelIndex, _commentText)
            Case 7
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _panelIndex, _commentText)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _panelIndex, _commentText)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _panelIndex, _commentText)
                PowerBoundaryTools.BuildSpendingFunction(SuppressDetails, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _panelIndex, _commentText)
        End Select
        ' All calls for a design run before the message is checked, so a later call can overwrite
        ' an earlier message. An empty or `Nothing` text does not compare greater than "".
        If _commentText > "" Then
            GoTo L4
        End If

        ' The function id is read again from panel 85. Only ids 0 and 6 take a parameter, from
        ' panel 86 and 87 respectively; every other id gets 0.
        _looks(0).BE.FuncID = _panelObjects(85).V(0)
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select

        ' Ids 0 and 6 put the parameter between a prefix and a closing text. Id 7, or any id not
        ' listed, leaves `BE.Name` as it was.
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

        ' From here on, runtime errors go to `L3`, which shows a generic error and resumes at
        ' `L2`. Failed checks still jump to `L4` and show their own message.
        On Error GoTo L3
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' The three flags are combined with a bitwise `Or`, so any non-zero flag triggers the seed
        ' read. `CheckExportScale` can set `_seedWasGenerated` and a message that stops the load.
        If (_printSpendFlag Or _showSpendFlag Or _repeatSpendFlag) <> 0 Then
            _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            TextBuilder.CheckExportScale(_randomSeed, _seedWasGenerated, _commentText)
            If _commentText <> "" Then
                GoTo L4
            End If
        End If

        InitializeReport()
        ' `InitializeReport` runs first, then the page title array is recreated with 96 empty
        ' slots (indices 0 to 95).
        ReDim _pageTitles(95)

        ' The titles are trimmed here. `MLBreaks` below receives them, and they are then written
        ' into the grid header cells.
        _tableTitle = Trim(_panelObjects(7).V(0))
        _tableSubtitle = Trim(_panelObjects(8).V(0))
        _indicationText = Trim(_panelObjects(327).V(0))
        _studyPeriodText = Trim(_panelObjects(328).V(0))

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(_report)
        _report.Ptt.Title = StringTable.ReadString(1139417)

        ' Panel 70 gives the test alpha and panel 71 the test beta; both panels also feed
        ' `BuildSpendingFunction`. The held copies let the design branches restore these values
        ' after the cloning step.
        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        RunningTotal = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        _accrualTime = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        _looks(0).TestAlpha = RunningTotal
        _looks(0).TestAlphaHold = RunningTotal
        _looks(0).TestBeta = _accrualTime
        _looks(0).TestBetaHold = _accrualTime

        ' Every per-stage array uses slots 0 to `numStages`. Slot 0 holds the design input, and
        ' the later slots hold stage values.
        ReDim _looks(0).Sig1K(numStages)
        ReDim _looks(0).Sig2K(numStages)
        ReDim _looks(0).Sig1Stg(numStages)
        ReDim _looks(0).Sig2Stg(numStages)
        ReDim _looks(0).Sig1KIn(numStages)
        ReDim _looks(0).Sig2KIn(numStages)
        ReDim _looks(0).Sig1StgIn(numStages)
        ReDim _looks(0).Sig2StgIn(numStages)
        ReDim _looks(0).N1(numStages)
        ReDim _looks(0).N2(numStages)
        ReDim _looks(0).N1In(numStages)
        ReDim _looks(0).N2In(numStages)

        ' Both design sample sizes are taken as absolute values and copied into the final stage
        ' slot. For example, with 3 stages, `N1(3)` equals `N1(0)`.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
        _looks(0).N1(numStages) = _looks(0).N1(0)
        _looks(0).N2(numStages) = _looks(0).N2(0)
        ' `AllocateArrays` is called before `Sigma1(0)` and `Sigma2(0)` are written just below.
        _meanType.AllocateArrays()

        ' The design sigmas reuse panels 69 and 74, the same panels that gave the two design means
        ' above.
        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
        _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

        ReDim _looks(0).InfoVal(numStages)
        ReDim _looks(0).TimeVal(numStages)
        ReDim _looks(0).InfoPropsAct(numStages)
        ReDim _looks(0).InfoPropsActTime(numStages)

        ' Mode 0 spaces the information times evenly. With 4 stages this gives 0.25, 0.5 and 0.75,
        ' and the last stage is set to exactly 1 instead of computing `4/4`. Mode 1 parses the
        ' times from panel 5, and result codes 1, 2 and 3 each stop the load with their own
        ' message. Any other mode leaves the times at 0.
        Select Case _panelObjects(6).V(0)
            Case 0
                For k = 1 To numStages - 1
                    _looks(0).InfoPropsActTime(k) = k / numStages
                Next
                _looks(0).InfoPropsActTime(numStages) = 1
            Case 1
                readResult = 0
                SeriesModule.ReadNormalizedCoefficients(numStages, Trim(_panelObjects(5).V(0)), _looks(0).InfoPropsActTime, readResult)
                If readResult = 1 Then
                    _commentText = StringTable.ReadString(1130071)
                    GoTo L4
                End If
                If readResult = 2 Then
                    _commentText = StringTable.ReadString(1130182)
                    GoTo L4
                End If
                If readResult = 3 Then
                    _commentText = StringTable.ReadString(1130249)
                    GoTo L4
                End If
        End Select

        ' Stage time proportions are scaled to plot values; for example, 0.5 with a time scale of
        ' 24 gives 12. Slot 0 is left at 0.
        ReDim _scatterY(numStages)
        _timeScale = SpecialFunctions.ParseDouble(_panelObjects(349).V(0))
        For p = 1 To numStages
            _scatterY(p) = _looks(0).InfoPropsActTime(p) * _timeScale
        Next

        ' The time variable is parsed as a single index and passed on as text. If
        ' `InitializeFactors` reports any count other than 1, the load stops.
        _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
        rowSpec = _factorVarNo.ToString()
        factorCount = 1
        ProcDataHelpers.InitializeFactors(rowSpec, 0, 0, factorCount, _covariateFactors)
        If factorCount <> 1 Then
            _commentText = StringTable.ReadString(1128272)
            GoTo L4
        End If

        ' One time point is read per data stage, from rows 1 to `DataStages`. Any row that fails
        ' the filter or missing-value test stops the load instead of being skipped, so
        ' `pointCount` always equals `CurrentSubject`.
        ReDim _timePoints(DataStages)
        _thresholdValue.VarNo = _covariateFactors(1).Var.VarNo
        _thresholdValue.InternalType = Enums._InternalType.Numeric
        pointCount = 0
        For CurrentSubject = 1 To DataStages
            If FilterEvaluator.CanShowRow(CurrentSubject, True) And Not _thresholdValue.IsMissing Then
                _thresholdValue.Row = CurrentSubject
                pointCount = pointCount + 1
                _timePoints(pointCount) = CDbl(ProcDataHelpers.GetSheetValue(_thresholdValue))
                ' Times must rise strictly. `_timePoints(0)` is 0 from the `ReDim`, so the first
                ' time must be above 0. For example, 3, 6, 9 passes, while 3, 3 fails at the
                ' second row, and so does the value -1.7E+308.
                If _timePoints(pointCount) = -1.7E+308 Or _timePoints(pointCount) <= _timePoints(pointCount - 1) Then
                    _commentText = StringTable.ReadString(1130340)
                    GoTo L4
                End If
            Else
                _commentText = StringTable.ReadString(1130644)
                GoTo L4
            End If
        Next

        _alpha1 = SpecialFunctions.ParseDouble(_panelObjects(347).V(0))
        _alpha2 = SpecialFunctions.ParseDouble(_panelObjects(348).V(0))
        _stepSize = SpecialFunctions.ParseDouble(_panelObjects(342).V(0))
        ' Only a step size of exactly 0 is rejected; negative values are accepted.
        If _stepSize = 0 Then
            _commentText = StringTable.ReadString(1130745)
            GoTo L4
        End If
        _iterationCount = _panelObjects(343).V(0)
        _epsilon = SpecialFunctions.ParseDouble(_panelObjects(344).V(0))
        ' The tolerance is read with `Val`, whereas the alpha, step and epsilon values above are
        ' read with `ParseDouble`.
        _tolerance = Val(_panelObjects(345).V(0))

        ' `CollectTwoSurvivalStage` fills one slot of each curve per stage below, in slots 1 to
        ' `DataStages`.
        ReDim _lowerCurve(DataStages)
        ReDim _upperCurve(DataStages)

        ' `_significantDigits` is the stage counter for this loop. The factor setups below are
        ' rebuilt for every stage.
        For _significantDigits = 1 To DataStages
            _looksRemaining = ProcDataHelpers.GetNonEmptyRowCount()
            ' A row count below 1 is raised to 1, so the value passed on for each stage is never
            ' below 1.
            If _looksRemaining < 1 Then
                _looksRemaining = 1
            End If

            _scatterIndex = SpecParser.ParseSingleIndex(0, _panelObjects(334).V(0))
            interactionSpec = _scatterIndex.ToString()
            _censorCount = 1
            ProcDataHelpers.InitializeFactors(interactionSpec, 0, 0, _censorCount, _interactionFactors)
            ' Each `InitializeFactors` call starts with an expected count of 1. A result of 0
            ' means the variable could not be set up, and the load stops with that variable's
            ' message.
            If _censorCount = 0 Then
                _commentText = StringTable.ReadString(1131071)
                GoTo L4
            End If

            _selectedIndex = SpecParser.ParseSingleIndex(0, _panelObjects(335).V(0))
            nuisanceSpec = _selectedIndex.ToString()
            _followUpMonths = 1
            ProcDataHelpers.InitializeFactors(nuisanceSpec, 0, 0, _followUpMonths, _nuisanceFactors)
            If _followUpMonths = 0 Then
                _commentText = StringTable.ReadString(1131166)
                GoTo L4
            End If

            ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _eventStage, _effectFactors)
            ' The break count comes from `CountCombinations(5, _eventStage)`, and the loop fills
            ' one `_altFactors` entry per break. The `_eventStage` check comes after this loop.
            _altBreakParameters.MaxBreaks = SpecialFunctions.CountCombinations(5, _eventStage)
            For _selectionStart = 1 To _altBreakParameters.MaxBreaks
                _altFactors(_selectionStart).Varin = SpecParser.ParseSingleIndex(0, _effectFactors(_selectionStart).Var.VarNo.ToString())
            Next
            If _eventStage <= 0 Then
                _commentText = StringTable.ReadString(1131257)
                GoTo L4
            End If

            ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, _interimLook, _groupFactors)
            ' This follows the same pattern as the alternate breaks, but builds `_factors` from
            ' the group variable in panel 126.
            _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, _interimLook)
            For _selectionStart = 1 To _breakParms.MaxBreaks
                _factors(_selectionStart).Varin = SpecParser.ParseSingleIndex(0, _groupFactors(_selectionStart).Var.VarNo.ToString())
            Next
            If _interimLook <= 0 Then
                _commentText = StringTable.ReadString(1138338)
                GoTo L4
            End If

            ' `_gridValues` was created with upper bounds (1,1), so the write to (1,2) relies on
            ' `MLBreaks` having enlarged it. The primary breaks need at least 2 levels, otherwise
            ' the load stops.
            CellClassifier.MLBreaks(_tableTitle, _tableSubtitle, _breakParms, _factors, _gridValues, False, False, 0)
            _gridValues(1, 1) = _tableTitle
            _gridValues(1, 2) = _tableSubtitle
            If _breakParms.NumBreaks < 2 Then
                _commentText = StringTable.ReadString(1138407)
                GoTo L4
            End If

            CellClassifier.MLBreaks(_indicationText, _studyPeriodText, _altBreakParameters, _altFactors, _gridDisplay, False, False, 0)
            ' The alternate breaks never stop the load: a count below 2 is raised to 2 after
            ' `MLBreaks` returns.
            If _altBreakParameters.NumBreaks < 2 Then
                _altBreakParameters.NumBreaks = 2
            End If
            _gridDisplay(1, 1) = _indicationText
            _gridDisplay(1, 2) = _studyPeriodText

            ' `PollForCancel` is checked once per stage, before that stage's collection loops.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()

            ' `CollectTwoSurvivalStage` runs once for every `_selectionStart` and every pair of
            ' break levels where `_columnCount` is less than `_lookIndex`. For example, 3 levels
            ' give the pairs (1,2), (1,3) and (2,3). `_selectionStart` itself is not passed to the
            ' call.
            For _selectionStart = 1 To _eventStage
                For _columnCount = 1 To _breakParms.NumBreaks
                    For _lookIndex = _columnCount + 1 To _breakParms.NumBreaks
                        _censoredLevel = 1
                        _eventLevel = 2
                        CollectTwoSurvivalStage(_looks, _significantDigits, _looksRemaining, _interactionFactors(1).Var.VarNo, _nuisanceFactors(1).Var.VarNo, _columnCount, _lookIndex, _breakParms, _factors, _gridValues, _altBreakParameters, _altFactors, _gridDisplay, _censoredLevel, _eventLevel, _timePoints(_significantDigits), _lowerCurve(_significantDigits), _upperCurve(_significantDigits))
                        ' After each call, both groups at this stage need a positive count. The
                        ' message names the stage by adding its number to the text.
                        If _looks(_significantDigits).M1.N < 1 Then
                            _commentText = StringTable.ReadString(1138526) & _significantDigits.ToString()
                            GoTo L4
                        End If
                        If _looks(_significantDigits).M2.N < 1 Then
                            _commentText = StringTable.ReadString(1138603) & _significantDigits.ToString()
                            GoTo L4
                        End If
                    Next
                Next
            Next
        Next

        ' Any data stage whose `Z` equals -1.7E+308 stops the load before the cumulative step.
        For s = 1 To DataStages
            If _looks(s).Z = -1.7E+308 Then
                _commentText = StringTable.ReadString(1138680)
                GoTo L4
            End If
        Next

        ' `ComputeCumulativeStages` must run before `NumStagesData` is read. That count becomes
        ' `_startIndex`, the last look index handled by every boundary loop below.
        LookCount = _looks(0).NumStages
        ComputeCumulativeStages(_looks, _meanType)
        _groupIndex = _looks(0).NumStagesData
        _startIndex = _groupIndex
        ComputeStages()

        ' For each look from 0 to `DataStages`, the information proportions must rise strictly
        ' from stage 2 on. For example, 0.30 followed by 0.30 fails, and the message includes the
        ' stage number.
        For t = 0 To DataStages
            For u = 2 To _looks(0).NumStages
                If _looks(t).InfoPropsAct(u) <= _looks(t).InfoPropsAct(u - 1) Then
                    _commentText = StringTable.ReadString(1131707) & u.ToString() & StringTable.ReadString(1131953)
                    GoTo L4
                End If
            Next
        Next

        ' Only the final planned stage may reach full information. With 4 stages and data at all
        ' 4, stages 1 to 3 are checked; with data at only 2, stages 1 and 2 are checked. Each look
        ' `v` is tested at its own stage `v`.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            lastStage = _looks(0).NumStagesData - 1
        Else
            lastStage = _looks(0).NumStagesData
        End If
        For v = 1 To lastStage
            If _looks(v).InfoPropsAct(v) >= 1 Then
                _commentText = StringTable.ReadString(1116899) & v.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo L4
            End If
        Next

        ' Looks 1 to `NumStages` receive the design settings from look 0 before the boundary work
        ' starts.
        For w = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(w))
        Next

        ' For looks 0 to `_startIndex`, the nominal level and lower bound arrays of all four
        ' records get slots 0 to `NumStages`.
        For _currentStage = 0 To _startIndex
            ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
        Next

        ' Each design works on cloned copies of the looks, then writes boundary values back for
        ' looks 0 to `_startIndex`. Designs 1 to 3 use `ApplySpendingTablesRepeat`, 4 to 6 use
        ' `ApplyDualSpendingTables`, and 7 to 9 use `ApplyDualSpendingTablesStage`.
        Select Case _looks(0).GSDesign
            Case 1
                ' The copies have the same upper bound as `_looks`. After the spending tables are
                ' applied, the results are copied back, and BE takes its bounds and nominal levels
                ' from `Del(1)`.
                Dim repeatLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 1, _looks, repeatLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(repeatLooks, _panelForm)
                CopyLooks(LookCount + 1, 1, repeatLooks, _looks)
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(stg) = _looks(_currentStage).Del(1).EffBndLow(stg)
                        _looks(_currentStage).BE.HiBndZ(stg) = _looks(_currentStage).Del(1).EffBndUp(stg)
                        _looks(_currentStage).BE.NominalLevel(stg) = _looks(_currentStage).Del(1).AlphaNom(stg)
                    Next
                Next

            Case 2
                Dim repeatLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 1, _looks, repeatLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(repeatLooks, _panelForm)
                CopyLooks(LookCount + 1, 1, repeatLooks, _looks)
                For _currentStage = 0 To _startIndex
                    ' Unlike the other designs, this loop starts at stage 0. The nominal level is
                    ' half of `AlphaNom`, so 0.02 becomes 0.01. BH gets the same lower bound as
                    ' BE, and `DoubleLoIntoTotal` then updates BE in place.
                    For stg As Integer = 0 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.LoBndZ(stg) = _looks(_currentStage).Del(1).EffBndLow(stg)
                        _looks(_currentStage).BH.LoBndZ(stg) = _looks(_currentStage).Del(1).EffBndLow(stg)
                        _looks(_currentStage).BE.HiBndZ(stg) = _looks(_currentStage).Del(1).EffBndUp(stg)
                        _looks(_currentStage).BE.NominalLevel(stg) = _looks(_currentStage).Del(1).AlphaNom(stg) / 2
                        PowerBoundaryTools.DoubleLoIntoTotal(stg, _looks(_currentStage).BE, _looks(_currentStage).BE)
                    Next
                Next

            Case 3
                ' Separate copies are made for efficacy and for harm, and the spending tables are
                ' applied to each. Only the efficacy copies are cloned back into `_looks`, with
                ' the held values restored and `Sides` set to 2.
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim harmLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 2, _looks, effLooks)
                CopyHarmLooks(LookCount + 1, 2, _looks, harmLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, _panelForm)
                PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, _panelForm)
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    _looks(look).Sides = 2
                Next
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        ' For direction 1, BE takes the efficacy upper bound and BH takes the harm
                        ' upper bound, negated only when `SuppressDetails` is 0. For example, 2.5
                        ' becomes -2.5, or stays 2.5 when details are suppressed. Direction 0
                        ' swaps the roles. Any other direction skips these assignments, but the
                        ' nominal levels below are still set.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                                If SuppressDetails = 0 Then
                                    _looks(_currentStage).BH.LoBndZ(stg) = -harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(stg) = harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stg, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                            Case 0
                                If SuppressDetails = 0 Then
                                    _looks(_currentStage).BE.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                                End If
                                _looks(_currentStage).BH.HiBndZ(stg) = harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                PowerBoundaryTools.CopyLoSpending(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stg, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        End Select
                        ' Nominal levels come directly from `AlphaNom` of each copy, not from the
                        ' normal curve as in designs 4 to 9.
                        _looks(_currentStage).BE.NominalLevel(stg) = effLooks(_currentStage).Del(1).AlphaNom(stg)
                        _looks(_currentStage).BH.NominalLevel(stg) = harmLooks(_currentStage).Del(1).AlphaNom(stg)
                    Next
                Next

            Case 4
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futEffLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 1, _looks, effLooks)
                CopyFutilityLooks(LookCount + 1, 1, _looks, futEffLooks)
                ' Every look starts with a group index of 0. Design 4 has no overlap adjustment,
                ' so these indices stay 0 for its single call.
                ReDim _groupIndices(_looks(0).NumStages)
                For _iterationCount2 = 0 To _looks(0).NumStages
                    _groupIndices(_iterationCount2) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    ' Design 4 is one-sided.
                    _looks(look).Sides = 1
                Next
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.AssignHiFromLo(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                ' For direction 1, nominal levels are upper-tail areas, so a bound
                                ' of 1.96 gives about 0.025. For direction 0, they are lower-tail
                                ' areas, so -1.96 also gives about 0.025.
                                _looks(_currentStage).BE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stg))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.HiBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.CopyLoSpending(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stg))
                        End Select
                    Next
                Next

            Case 5
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futEffLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(LookCount + 1, 2, _looks, futEffLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _iterationCount2 = 0 To _looks(0).NumStages
                    _groupIndices(_iterationCount2) = 0
                Next
                ' When `KeepOverlapped` is 0, stages 1 to `NumStages - 1` of each look are
                ' scanned. While the efficacy lower bound is negative, that look's group index
                ' goes up by one and the tables are recomputed, and the next stage is then checked
                ' against the new tables. For example, bounds of -0.4 and then 0.2 give one extra
                ' pass. Scanning stops at the first non-negative bound.
                If futEffLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                    For _currentStage = 0 To _startIndex
                        For _iterationCount2 = 1 To _looks(0).NumStages - 1
                            If effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) < 0 Then
                                _groupIndices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                End If
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    ' Design 5 is two-sided. BH and BFH are built by negating the efficacy bounds,
                    ' so a single pair of copies serves both sides.
                    _looks(look).Sides = 2
                Next
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                        _looks(_currentStage).BFE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndLow(stg)
                        _looks(_currentStage).BH.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                        _looks(_currentStage).BFH.HiBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndLow(stg)
                        PowerBoundaryTools.DoubleLoIntoTotal(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stg) = effLooks(_currentStage).Del(1).AlphaNom(stg)
                        ' The futility nominal level uses the signed lower bound, so 0.5 gives
                        ' about 0.3085 and -0.5 gives about 0.6915.
                        _looks(_currentStage).BFE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(effLooks(_currentStage).Del(1).EffBndLow(stg))
                    Next
                Next

            Case 6
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futEffLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim harmLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futHarmLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(LookCount + 1, 2, _looks, futEffLooks)
                CopyHarmLooks(LookCount + 1, 2, _looks, harmLooks)
                CopyHarmFutilityLooks(LookCount + 1, 2, _looks, futHarmLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _iterationCount2 = 0 To _looks(0).NumStages
                    _groupIndices(_iterationCount2) = 0
                Next
                ' When `KeepOverlapped` is 0, both pairs are recomputed together. In direction 1,
                ' a look's group index rises while neither lower bound has absolute value
                ' `_missingValue` and the efficacy bound is below the negated harm bound. For
                ' example, -0.8 against 0.5 triggers a recompute, while -0.3 against 0.5 stops the
                ' scan. Direction 0 uses the mirrored test. Any other direction neither recomputes
                ' nor stops the scan.
                If futEffLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                    For _currentStage = 0 To _startIndex
                        For _iterationCount2 = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) < -harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) Then
                                        _groupIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And -effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) > harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) Then
                                        _groupIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                End If
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    _looks(look).Sides = 1
                Next
                ' All four records are filled here. For direction 1, BE is combined with BH into
                ' BE and BFH with BFE into BFE. BE and BFE then get upper-tail nominal levels, and
                ' BH and BFH get lower-tail levels. Direction 0 reverses the signs, the tails and
                ' the order of the combine inputs.
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndLow(stg)
                                _looks(_currentStage).BH.LoBndZ(stg) = -harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFH.HiBndZ(stg) = -harmLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.AssignHiFromLo(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(stg, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(stg, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stg))
                                _looks(_currentStage).BH.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(stg))
                                _looks(_currentStage).BFH.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(stg))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.HiBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndLow(stg)
                                _looks(_currentStage).BH.HiBndZ(stg) = harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFH.LoBndZ(stg) = harmLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.CopyLoSpending(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(stg, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(stg, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stg))
                                _looks(_currentStage).BH.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(stg))
                                _looks(_currentStage).BFH.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(stg))
                        End Select
                    Next
                Next

            Case 7
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futEffLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 1, _looks, effLooks)
                CopyFutilityLooks(LookCount + 1, 1, _looks, futEffLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _iterationCount2 = 0 To _looks(0).NumStages
                    _groupIndices(_iterationCount2) = 0
                Next
                ' Design 7 follows design 4 but uses the per-stage table routine. The last panel
                ' argument was 318 for its BE spending call.
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    _looks(look).Sides = 1
                Next
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.AssignHiFromLo(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stg))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.HiBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.CopyLoSpending(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stg))
                        End Select
                    Next
                Next

            Case 8
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futEffLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(LookCount + 1, 2, _looks, futEffLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _iterationCount2 = 0 To _looks(0).NumStages
                    _groupIndices(_iterationCount2) = 0
                Next
                ' The overlap scan follows design 5, but uses `ApplyDualSpendingTablesStage` for
                ' each recompute.
                If futEffLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                    For _currentStage = 0 To _startIndex
                        For _iterationCount2 = 1 To _looks(0).NumStages - 1
                            If effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) < 0 Then
                                _groupIndices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                End If
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    _looks(look).Sides = 2
                Next
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                        _looks(_currentStage).BFE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndLow(stg)
                        _looks(_currentStage).BH.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                        _looks(_currentStage).BFH.HiBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndLow(stg)
                        PowerBoundaryTools.DoubleLoIntoTotal(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stg) = effLooks(_currentStage).Del(1).AlphaNom(stg)
                        ' Unlike design 5, the futility level uses the absolute lower bound, so
                        ' -0.5 and 0.5 both give about 0.3085.
                        _looks(_currentStage).BFE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(stg)))
                    Next
                Next

            Case 9
                Dim effLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futEffLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim harmLooks(LookCount + 1) As GroupSequentialModule.LookType
                Dim futHarmLooks(LookCount + 1) As GroupSequentialModule.LookType
                CopyLooks(LookCount + 1, 2, _looks, effLooks)
                CopyFutilityLooks(LookCount + 1, 2, _looks, futEffLooks)
                CopyHarmLooks(LookCount + 1, 2, _looks, harmLooks)
                CopyHarmFutilityLooks(LookCount + 1, 2, _looks, futHarmLooks)
                ReDim _groupIndices(_looks(0).NumStages)
                For _iterationCount2 = 0 To _looks(0).NumStages
                    _groupIndices(_iterationCount2) = 0
                Next
                ' This overlap scan repeats design 6's test with the per-stage tables for both
                ' pairs, including the `_missingValue` exclusion.
                If futEffLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                    For _currentStage = 0 To _startIndex
                        For _iterationCount2 = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) < -harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) Then
                                        _groupIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And Not (Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2)) = _missingValue) And -effLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) > harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount2) Then
                                        _groupIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futEffLooks, _groupIndices, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futHarmLooks, _groupIndices, _panelForm)
                End If
                For look As Integer = 0 To LookCount + 1
                    _looks(look) = CType(effLooks(look).Clone(), GroupSequentialModule.LookType)
                    _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
                    _looks(look).TestAlpha = _looks(look).TestAlphaHold
                    _looks(look).TestBeta = _looks(look).TestBetaHold
                    _looks(look).Sides = 1
                Next
                ' The boundary write-back matches design 6 case by case, reading from the
                ' per-stage results.
                For _currentStage = 0 To _startIndex
                    For stg As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(stg) = effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.LoBndZ(stg) = effLooks(_currentStage).Del(1).EffBndLow(stg)
                                _looks(_currentStage).BH.LoBndZ(stg) = -harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFH.HiBndZ(stg) = -harmLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.AssignHiFromLo(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(stg, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(stg, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stg))
                                _looks(_currentStage).BH.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(stg))
                                _looks(_currentStage).BFH.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(stg))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFE.HiBndZ(stg) = -effLooks(_currentStage).Del(1).EffBndLow(stg)
                                _looks(_currentStage).BH.HiBndZ(stg) = harmLooks(_currentStage).Del(1).EffBndUp(stg)
                                _looks(_currentStage).BFH.LoBndZ(stg) = harmLooks(_currentStage).Del(1).EffBndLow(stg)
                                PowerBoundaryTools.CopyLoSpending(stg, effLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stg, futEffLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(stg, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(stg, futHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stg, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stg))
                                _looks(_currentStage).BFE.NominalLevel(stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stg))
                                _looks(_currentStage).BH.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(stg))
                                _looks(_currentStage).BFH.NominalLevel(stg) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(stg))
                        End Select
                    Next
                Next
        End Select

        ' Power bounds and final stages are computed before the report. The power table runs only
        ' when the simulation flag is set and SuppressDetails is 0.
        ComputePowerBounds()
        SetFinalStages()
        If _simulationFlag <> 0 Then
            If SuppressDetails = 0 Then
                ComputePowerTable()
            End If
        End If

        ' The alpha is passed twice: once as is and once through `CInt`, which rounds to the
        ' nearest whole number, halves to even. For example, 0.05 becomes 0.
        BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

        ' Each summary text is a prefix, then the value formatted with a shared pattern, then the
        ' same closing text used in the BE names.
        _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        ' The title is changed from the one set earlier before the settings report is built on the
        ' panel form.
        _report.Ptt.Title = StringTable.ReadString(1117394)
        _report.FirstTopTitle = 1
        _panelForm.BuildProcSettingsReport(1, _report)

' This is the normal exit, also reached after a runtime error: it restores the output view and
' resets the cursor.
L2:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

' A runtime error resets the cursor, shows a generic message and resumes at the normal exit, so
' the output view is still restored.
L3:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L2

' A failed check resets the cursor and shows `_commentText`. The method then ends without calling
' `RestoreOutputView`.
L4:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_commentText)
    End Sub

End Class
End Namespace
