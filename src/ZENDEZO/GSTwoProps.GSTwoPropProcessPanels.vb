' Turns a panel's settings array into boundary and power results for a two-group comparison, then
' passes them to the report builder. One routine works in order: it copies panel values into
' fields and into _looks(0), builds spending-function definitions for the chosen design, runs a
' per-stage pass over the factor data, derives stage counts, computes and merges the boundary sets
' for designs 1 to 9, and finishes with PowerCal, ResetFinalStages, an optional Powerstage and the
' report. _looks is the shared state: entry 0 holds the design settings, which are copied into the
' stage entries before boundaries are filled. Messages placed in _fontName end the run at L4, and
' run-time errors after the On Error line go to L3.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoProps

#Region "Setup"

        '================================================================================================
        '=   Setup
        '================================================================================================
        Friend Sub GSTwoPropProcessPanels( _
            ByRef PanelsUsed As Integer, _
            ByRef P() As Reporting2.PanelObjType, _
            ByRef aPanel As PanelFrm _
            )

            ' Choice receives the value of panel 146 below. MNAMEDM later holds the last interim
            ' look whose information proportion is checked against 1.
            Dim Choice As Integer
            Dim MNAMEDM As Integer
            Dim PanelNum As Integer = 502

            ' Initialize
            _panelObjects = P
            ' Both arguments are kept in fields, so every _panelObjects(n).V(0) read here and in
            ' the helpers that are called refers to the array passed in as P. Each index selects
            ' one panel control, and the method needs the array to reach at least index 334, the
            ' highest index it reads.
            PanelForm = aPanel
            Call AutoReportModule.InitRuler(Output.TitleRuler)
            ReDim _rowNames(4)
            Dim ZeroLower As Integer
            ' Panel 54 gives the stage count, and _looks gets entries 0 to NumStages + 1, so 3
            ' stages give _looks(0) to _looks(4). _looks(0) collects the design settings and is
            ' copied into entries 1 to NumStages further down.
            Dim NumStages As Integer = _panelObjects(54).V(0)
            ReDim _looks(NumStages + 1)
            ' MissingValue is compared with the absolute value of lower bounds in the overlap
            ' searches of designs 6 and 9. A bound whose magnitude equals 10 makes that test fail.
            MissingValue = 10
            ' _factors and _secondFactors get indices 0 to 5. The break loops below index them up
            ' to MaxBreaks, so that count has to stay within this size.
            ReDim _factors(5)
            ReDim _dataGrid(1, 1)
            ReDim _secondFactors(5)
            ReDim _secondDataGrid(1, 1)
            ReDim _sectionLists(1)

            Dim x As Double
            Dim y As Double
            Dim cnt As Integer
            Dim i As Integer
            Dim j As Integer
            Dim DelStr0 As String
            Dim DelStr1 As String
            Dim L0 As Integer
            Dim U0 As Integer
            Dim U1 As Integer
            Dim DelSpec0 As String
            Dim DelSpec1 As String
            Dim InfoMsg As Integer
            Dim FactorSpec As Object
            Dim FactorCount As Integer
            Dim CovSpec As Object
            Dim CovCount As Integer
            Dim LookV1() As GroupSequentialModule.LookType
            Dim LookV2() As GroupSequentialModule.LookType
            Dim LookV3() As GroupSequentialModule.LookType
            Dim LookV4() As GroupSequentialModule.LookType

            ' Labels
            SigFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _precisionDigits)
            _xAxisTitle = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _precisionDigits)
            _legendText = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _precisionDigits)
            _yAxisTitle = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _precisionDigits)
            NormFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _precisionDigits)
            _numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _precisionDigits)
            PropsActFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _precisionDigits)
            ThresholdFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _precisionDigits)
            _formulaText = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _precisionDigits)
            _commentText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _precisionDigits)
            _ciText = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _precisionDigits)
            _templateName = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _precisionDigits)

            ' VarEstType is fixed at 1 whatever the panel says. The other three settings come from
            ' panels 331, 333 and 334, and the zero value is converted with ToNumber.
            MeanResults.VarEstType = 1
            MeanResults.CCType = _panelObjects(331).V(0)
            MeanResults.ZeroMethod = _panelObjects(333).V(0)
            MeanResults.ZeroValue = SpecialFunctions.ToNumber(_panelObjects(334).V(0))

            ' _suppressDetails, from panel 315, is passed to every spending build. It also decides
            ' the sign of two mirrored bounds in design 3 and whether Powerstage runs at the end.
            _suppressDetails = _panelObjects(315).V(0)

            MeanResults.RemainLookProps = _panelObjects(10).V(0)

            ' The panel stores a zero-based choice, so adding 1 gives GSDesign 1 to 9, the values
            ' each Select Case on GSDesign handles. Any other value falls through all of those
            ' blocks, and no boundaries are built.
            _looks(0).GSDesign = _panelObjects(41).V(0) + 1

            x = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
            y = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
            _powerTarget = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
            _upperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
            ' _upperLimit from panel 142 is shown through _sampleLabel here. It is later turned
            ' into CIAlpha, where 95 gives 0.05.
            _sampleLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))
            Choice = _panelObjects(146).V(0)
            _showOverview = _panelObjects(171).V(0)
            _showSummary = _panelObjects(172).V(0)
            _simulationFlag = _panelObjects(173).V(0)
            _showAppendix = _panelObjects(174).V(0)
            _showCharts = _panelObjects(175).V(0)
            _showTables = _panelObjects(176).V(0)
            _showFigures = _panelObjects(177).V(0)
            ' The notes and index switches are refreshed only when at least one of panels 17, 18
            ' or 19 is non-zero; otherwise they keep their previous values. The same three panels
            ' set DelDesignFlag, DelDataFlag and DelCustomFlag below, and panel 19 also decides
            ' whether custom delta pairs are built.
            If (_panelObjects(17).V(0) <> 0) Or (_panelObjects(18).V(0) <> 0) Or (_panelObjects(19).V(0) <> 0) Then
                _showNotes = _panelObjects(178).V(0)
                _showIndex = _panelObjects(312).V(0)
            End If

            _simulationCount = _panelObjects(320).V(0)
            ' Panel values below 2 are replaced, so a count of 0 or 1 runs 1000 simulations.
            If _simulationCount < 2 Then _simulationCount = 1000
            _rowSpacing = _panelObjects(321).V(0)
            _showHeader = _panelObjects(302).V(0)
            _showBody = _panelObjects(303).V(0)
            _showFooter = _panelObjects(304).V(0)
            _showLegend = _panelObjects(305).V(0)
            _showGrid = _panelObjects(306).V(0)
            _showAxes = _panelObjects(307).V(0)
            ' _showScale uses the same gating as _showNotes and _showIndex. Together with
            ' _showRulers below, these three switches later decide whether the seed is read.
            If (_panelObjects(17).V(0) <> 0) Or (_panelObjects(18).V(0) <> 0) Or (_panelObjects(19).V(0) <> 0) Then
                _showScale = _panelObjects(313).V(0)
            End If
            _showMarkers = _panelObjects(181).V(0)
            _showSeries = _panelObjects(236).V(0)
            _showLabels = _panelObjects(182).V(0)
            _showTicks = _panelObjects(183).V(0)
            _showBorders = _panelObjects(184).V(0)
            _showShading = _panelObjects(185).V(0)
            _batchSize = _panelObjects(206).V(0)
            _showHatching = _panelObjects(186).V(0)
            _showOutline = _panelObjects(187).V(0)
            ' _showGuides and _showRulers are refreshed only under the same three-panel condition.
            If (_panelObjects(17).V(0) <> 0) Or (_panelObjects(18).V(0) <> 0) Or (_panelObjects(19).V(0) <> 0) Then
                _showGuides = _panelObjects(188).V(0)
                _showRulers = _panelObjects(314).V(0)
            End If
            _axisSize = _panelObjects(127).V(0)
            _labelSize = _panelObjects(128).V(0)
            ' _colorIndex and _symbolIndex read panels 155 and 156, the same panels whose values
            ' fed NormFormat and _numberFormat above.
            _colorIndex = _panelObjects(155).V(0)
            _symbolIndex = _panelObjects(156).V(0)

            ' The nine designs fall into three groups. Designs 1, 4 and 7 take the alternative
            ' from panel 64 plus 1 and show one row. Designs 2, 5 and 8 force alternative 0 and
            ' show two rows. Designs 3, 6 and 9 take it from panel 65 plus 1 and show two rows.
            ' AltHypoBasic mirrors the alternative only in the first group and is 0 otherwise.
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    _visibleRows = 1
                    MeanResults.AltHypoBasic = _looks(0).AlternativeHypo
                Case 2
                    _looks(0).AlternativeHypo = 0
                    _visibleRows = 2
                    MeanResults.AltHypoBasic = 0
                Case 3
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    _visibleRows = 2
                    MeanResults.AltHypoBasic = 0
                Case 4
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    _visibleRows = 1
                    MeanResults.AltHypoBasic = _looks(0).AlternativeHypo
                Case 5
                    _looks(0).AlternativeHypo = 0
                    _visibleRows = 2
                    MeanResults.AltHypoBasic = 0
                Case 6
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    _visibleRows = 2
                    MeanResults.AltHypoBasic = 0
                Case 7
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    _visibleRows = 1
                    MeanResults.AltHypoBasic = _looks(0).AlternativeHypo
                Case 8
                    _looks(0).AlternativeHypo = 0
                    _visibleRows = 2
                    MeanResults.AltHypoBasic = 0
                Case 9
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    _visibleRows = 2
                    MeanResults.AltHypoBasic = 0
            End Select
            ' The Hold copy is needed because designs 3 to 9 later overwrite each _looks entry
            ' with a clone from the spending work arrays and then restore AlternativeHypo from
            ' this field.
            _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
            ' Alternative 0 is given two sides, and alternatives 1 and 2 one side, each with its
            ' own label. A value of 3, reached when panel 64 or 65 holds 2, matches no case and
            ' leaves Sides and AltHypoStr as they were.
            Select Case _looks(0).AlternativeHypo
                Case 0
                    _looks(0).Sides = 2
                    _looks(0).AltHypoStr = StringTable.ReadString(1136829)
                Case 1
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = StringTable.ReadString(1136898)
                Case 2
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = StringTable.ReadString(1136945)
            End Select
            ' Designs 3, 6 and 9 then replace the label. Design 3 reuses the text of alternative
            ' 0, while 6 and 9 share a separate string.
            Select Case _looks(0).GSDesign
                Case 3
                    _looks(0).AltHypoStr = StringTable.ReadString(1136829)
                Case 6
                    _looks(0).AltHypoStr = StringTable.ReadString(1136992)
                Case 9
                    _looks(0).AltHypoStr = StringTable.ReadString(1136992)
            End Select
            _legendSize = _panelObjects(129).V(0)
            _maxIterations = _panelObjects(137).V(0)
            _patternIndex = _panelObjects(130).V(0)
            _minSamples = _panelObjects(138).V(0)
            _widthIndex = _panelObjects(139).V(0)
            _seriesCount = _panelObjects(132).V(0)
            _pageWidth = _panelObjects(131).V(0)
            ' DeltaDesign is Mean1Design minus Mean2Design, so 12.5 and 10 give 2.5, and DeltaData
            ' starts equal to it.
            With _looks(0)
                .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
                .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
                .DeltaDesign = .Mean1Design - .Mean2Design
                .DeltaData = .DeltaDesign
                L0 = 0
                U0 = 0
                U1 = 0
                ' The double loop below reads DelVals0(1 to U0) and DelVals1(1 to U1).
                ' ResolveValueSpec therefore has to leave arrays at least that long, because these
                ' two-element starting arrays only cover a count of 1.
                Dim DelVals() As Double = {0, 0}
                Dim DelVals0() As Double = {0, 0}
                Dim DelVals1() As Double = {0, 0}
                DelStr0 = ""
                DelStr1 = ""
                DelSpec0 = _panelObjects(20).V(0)
                DelSpec1 = _panelObjects(21).V(0)
                ' Panels 20 and 21 are parsed into counts U0 and U1 and value arrays.
                ' Double.MinValue and Double.MaxValue are passed as the limits, so no value is
                ' rejected for range.
                Call SeriesModule.ResolveValueSpec(DelSpec0, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, U0, DelVals0, DelStr0)
                Call SeriesModule.ResolveValueSpec(DelSpec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, U1, DelVals1, DelStr1)
                .iDelRptId = 1

                ' L0 is the number of custom pairs. With panel 19 set, NumDels is 2 + L0, so U0 =
                ' 2 and U1 = 3 give 6 pairs, NumDels 8, and Del indices 0 to 8.
                L0 = U0 * U1
                If _panelObjects(19).V(0) <> 0 Then
                    .NumDels = 2 + L0
                Else
                    .NumDels = 2
                End If
                ReDim .Del(.NumDels)
                ' Del(1) and Del(2) both start from the design means, and Del(2) takes DeltaData,
                ' which still equals DeltaDesign here. The boundary code below reads bounds from
                ' Del(1) of each work copy.
                .Del(1).Delta = .DeltaDesign
                .Del(1).M1 = .Mean1Design
                .Del(1).M2 = .Mean2Design
                .Del(2).Delta = .DeltaData
                .Del(2).M1 = .Mean1Design
                .Del(2).M2 = .Mean2Design
                ' Pairs fill Del(3) onward in row order. For U0 = 2 and U1 = 3, (i=1, j=1) goes to
                ' Del(3), (1,3) to Del(5), (2,1) to Del(6) and (2,3) to Del(8). Each Delta is the
                ' first value minus the second.
                If _panelObjects(19).V(0) <> 0 Then
                    cnt = 0
                    For i = 1 To U0
                        For j = 1 To U1
                            cnt = cnt + 1
                            .Del(cnt + 2).Delta = DelVals0(i) - DelVals1(j)
                            .Del(cnt + 2).M1 = DelVals0(i)
                            .Del(cnt + 2).M2 = DelVals1(j)
                        Next
                    Next
                End If

                ' The three flags are only ever set to 1 here. A zero panel leaves the flag at
                ' whatever _looks(0) already held.
                If _panelObjects(17).V(0) <> 0 Then
                    .DelDesignFlag = 1
                End If
                If _panelObjects(18).V(0) <> 0 Then
                    .DelDataFlag = 1
                End If
                If _panelObjects(19).V(0) <> 0 Then
                    .DelCustomFlag = 1
                End If

                _looks(0).Delta = _looks(0).DeltaDesign
                _pageHeight = _panelObjects(43).V(0)
                _markerCount = _panelObjects(76).V(0)
                ' LoadDefaultSizes is called between the layout reads and receives VariableLabel
                ' and _optionFlags.
                Call ListSamples.LoadDefaultSizes(VariableLabel, _optionFlags)
                _rowOffset = _panelObjects(77).V(0)
                _textSize = _panelObjects(78).V(0)
                _dataOffset = _panelObjects(75).V(0)
                _columnOffset = _panelObjects(103).V(0)
                _inputKind = _panelObjects(122).V(0)
                ' ZeroLower is the absolute value of panel 104 rounded by CInt, so -2.6 becomes 3.
                ZeroLower = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
                ' _effectSize reads panel 69, the same value already stored as Mean1Design.
                _effectSize = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            End With

            ' With _precisionDigits just set to 0, the test against 1 fails, and the field ends as
            ' 2 for the steps that follow.
            _precisionDigits = 0
            If _precisionDigits = 1 Then
                _precisionDigits = 0
            Else
                _precisionDigits = 2
            End If
            ' The confidence level becomes an alpha: an _upperLimit of 95 gives CIAlpha = 1 - 0.95
            ' = 0.05.
            _looks(0).CIAlpha = 1 - _upperLimit / 100
            _sampleLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))
            ' NumStages is stored in _looks(0) so that CopyLookSettings later passes it to every
            ' stage entry.
            _looks(0).NumStages = NumStages

            ' Each design builds spending definitions only for the boundary sets it uses. The
            ' argument pair (1,0) targets BE, (1,1) BH, (2,2) BFE and (2,3) BFH. Designs 1 and 2
            ' build BE only, design 3 adds BH, designs 4, 5, 7 and 8 add BFE, and designs 6 and 9
            ' build all four. The BE and BH calls pass panel 70 and panel 0 twice. The BFE and BFH
            ' calls pass panel 71 with panels 102 and 101 or 100 and 101.
            Select Case _looks(0).GSDesign
                Case 1
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)

                Case 2
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)

                Case 3
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _visibleRows, _fontName)

                Case 4
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _visibleRows, _fontName)

                Case 5
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _visibleRows, _fontName)

                Case 6
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _visibleRows, _fontName)

                Case 7
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _visibleRows, _fontName)

                Case 8
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _visibleRows, _fontName)

                Case 9
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _visibleRows, _fontName)
                    Call PowerBoundaryTools.BuildSpendingFunction(_suppressDetails, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _visibleRows, _fontName)

            End Select

            ' Any of the builds may leave text in _fontName. Non-empty text skips everything below
            ' and is shown at L4. In VB string comparison Nothing compares equal to "", so only
            ' real text takes the jump.
            If _fontName > "" Then GoTo L4

            ' After the builds, BE's function id is taken directly from panel 85 and its parameter
            ' is reset. Id 0 reads panel 86, id 6 reads panel 87, and every other id keeps 0.
            _looks(0).BE.FuncID = _panelObjects(85).V(0)
            _looks(0).BE.FuncParm = 0
            Select Case _looks(0).BE.FuncID
                Case 0
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
                Case 6
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
            End Select

            ' Ids 0 and 6 put the parameter between two strings, so id 6 with parameter 2 gives
            ' the opening text, then "2", then the closing text. Id 7 and ids outside 0 to 7 leave
            ' Name unchanged.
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

            ' From this point, a run-time error jumps to L3. L3 restores the cursor, shows the
            ' error and resumes at L2. Errors raised in the setup above are not handled by this
            ' statement.
            On Error GoTo L3

            ' The wait cursor is set back to the default on each of the three exits: L2, L3 and
            ' L4.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' The three switches are Or-ed and the result is compared with 0, so any one non-zero
            ' switch reads the seed from panel 39 and calls NominalLevelAtZeroStage1. That call
            ' can leave text in _fontName, which stops the run at L4.
            If (_showIndex Or _showScale Or _showRulers) <> 0 Then
                _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                Call TextBuilder.NominalLevelAtZeroStage1(_randomSeed, _seedWasGenerated, _fontName)
                If _fontName <> "" Then GoTo L4
            End If

            ' Spend_Initialize runs after the seed step and before the label array, formats and
            ' titles are set up.
            Call Spend_Initialize()

            ReDim _labels(95)

            ' The four trimmed format strings are passed ByRef-style to MLBreaks in each stage
            ' pass and are then written into the two grids.
            _xTitleFormat = Trim(_panelObjects(7).V(0))
            _yTitleFormat = Trim(_panelObjects(8).V(0))
            _lineStyle = Trim(_panelObjects(327).V(0))
            _fillStyle = Trim(_panelObjects(328).V(0))
            With PanelForm
                Call StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
            End With

            ' ResetDocumentState runs before the title is assigned, so the title is kept. The
            ' title is replaced again just before the report is built.
            Call AutoReportModule.ResetDocumentState(Output)
            Output.Ptt.Title = StringTable.ReadString(1137063)

            ' k0 is panel 119 rounded to an integer by CInt.
            _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
            ' Threshold and _maxSampleSize become TestAlpha and TestBeta. Each is also copied into
            ' a Hold field, which the design branches use to restore these values on the cloned
            ' looks.
            Threshold = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            _maxSampleSize = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            _looks(0).TestAlpha = Threshold
            _looks(0).TestAlphaHold = Threshold
            _looks(0).TestBeta = _maxSampleSize
            _looks(0).TestBetaHold = _maxSampleSize
            ' Every per-stage array gets indices 0 to NumStages. Index 0 holds the entered value,
            ' and index NumStages holds the final stage.
            ReDim _looks(0).Sig1K(NumStages)
            ReDim _looks(0).Sig2K(NumStages)
            ReDim _looks(0).Sig1Stg(NumStages)
            ReDim _looks(0).Sig2Stg(NumStages)
            ReDim _looks(0).Sig1KIn(NumStages)
            ReDim _looks(0).Sig2KIn(NumStages)
            ReDim _looks(0).Sig1StgIn(NumStages)
            ReDim _looks(0).Sig2StgIn(NumStages)

            ReDim _looks(0).N1(NumStages)
            ReDim _looks(0).N2(NumStages)
            ReDim _looks(0).N1In(NumStages)
            ReDim _looks(0).N2In(NumStages)

            ' N1 and N2 are stored as absolute values at index 0 and repeated at index NumStages,
            ' so an entry of -40 becomes 40 in both slots.
            _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
            _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
            _looks(0).N1(NumStages) = _looks(0).N1(0)
            _looks(0).N2(NumStages) = _looks(0).N2(0)

            ' MeanResults.Sigma1 and Sigma2 are written only after AllocateArrays has run.
            Call MeanResults.AllocateArrays()

            ' Sig1K(0), Sig2K(0), Sigma1(0) and Sigma2(0) take the absolute values of panels 69
            ' and 74, the same panels read as Mean1Design and Mean2Design.
            _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            MeanResults.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            MeanResults.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            ' InfoVal and InfoPropsAct are resized to 0 to NumStages and start at zero. A panel 6
            ' value other than 0 or 1 therefore leaves every proportion at 0.
            ReDim _looks(0).InfoVal(NumStages)
            ReDim _looks(0).InfoPropsAct(NumStages)
            Select Case _panelObjects(6).V(0)
                ' Equal spacing gives stage i the proportion i / NumStages, so 4 stages give 0.25,
                ' 0.5, 0.75 and 1. The last entry is set to exactly 1 rather than computed. With a
                ' single stage the loop is empty, and only that 1 is stored.
                Case 0
                    For i = 1 To NumStages - 1
                        _looks(0).InfoPropsAct(i) = i / NumStages
                    Next
                    _looks(0).InfoPropsAct(NumStages) = 1
                Case 1
                    InfoMsg = 0
                    ' For user-listed proportions, ReadNormalizedCoefficients parses panel 5 into
                    ' NumStages values and returns a code in InfoMsg. Codes 1, 2 and 3 each choose
                    ' a different message and stop at L4. Code 0, or any other code, continues.
                    Call SeriesModule.ReadNormalizedCoefficients(NumStages, Trim(_panelObjects(5).V(0)), _looks(0).InfoPropsAct, InfoMsg)
                    If InfoMsg = 1 Then
                        _fontName = StringTable.ReadString(1116454)
                        GoTo L4
                    End If
                    If InfoMsg = 2 Then
                        _fontName = StringTable.ReadString(1116555)
                        GoTo L4
                    End If
                    If InfoMsg = 3 Then
                        _fontName = StringTable.ReadString(1116636)
                        GoTo L4
                    End If
            End Select

            ' The stage loop uses the field _fontSize as its counter, so after a normal finish the
            ' field holds NumStages + 1. Each pass rebuilds the factor lists from the same panels
            ' and reruns the pairwise statistics.
            For _fontSize = 1 To _looks(0).NumStages

                ' The non-empty row count is clamped to at least 1 before the factor setup.
                _rulerCount = ProcDataHelpers.GetNonEmptyRowCount()
                If _rulerCount < 1 Then _rulerCount = 1

                ' Factors from panel 63 go into _allFactors, with their count in _ticksPerInch.
                ' MaxBreaks is CountCombinations(5, count). The loop after it indexes
                ' _secondFactors, sized 0 to 5 at the top, so MaxBreaks must not exceed 5.
                Call ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _ticksPerInch, _allFactors)
                _secondBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, _ticksPerInch)
                For _decisionCode = 1 To _secondBreakParameter.MaxBreaks
                    _secondFactors(_decisionCode).Varin = SpecParser.ParseSingleIndex(0, _allFactors(_decisionCode).Var.VarNo.ToString())
                Next

                ' The factor variable from panel 121 is parsed to a single index and run through
                ' InitializeFactors again. A resulting count other than 1 stops with one message.
                ' A first-list count of 0 or less stops with another.
                _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
                FactorSpec = _factorVarNo.ToString()
                FactorCount = 1
                Call ProcDataHelpers.InitializeFactors(FactorSpec, 0, 0, FactorCount, _displayFactors)
                If FactorCount <> 1 Then
                    _fontName = StringTable.ReadString(1128272)
                    GoTo L4
                End If
                If _ticksPerInch <= 0 Then
                    _fontName = StringTable.ReadString(1116824)
                    GoTo L4
                End If

                ' Group factors from panel 126 fill _groupFactors, with their count in _minRows.
                ' They set MaxBreaks for _breakParms and the Varin entries of _factors, under the
                ' same 0-to-5 size limit.
                Call ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, _minRows, _groupFactors)
                _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, _minRows)
                For _decisionCode = 1 To _breakParms.MaxBreaks
                    _factors(_decisionCode).Varin = SpecParser.ParseSingleIndex(0, _groupFactors(_decisionCode).Var.VarNo.ToString())
                Next

                ' The covariate from panel 323 is parsed to one index. When InitializeFactors
                ' keeps CovCount at 1, _lineWidth becomes 1; otherwise it becomes 0.
                _markerSize = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
                CovSpec = _markerSize.ToString()
                CovCount = 1
                Call ProcDataHelpers.InitializeFactors(CovSpec, 0, 0, CovCount, _covariateFactors)
                If CovCount = 1 Then
                    _lineWidth = 1
                Else
                    _lineWidth = 0
                End If

                ' MLBreaks fills _breakParms and _dataGrid from the factors, and the title formats
                ' are then written at (1,1) and (1,2). _dataGrid was created with indices 0 to 1
                ' in each dimension, so the write to column 2 depends on MLBreaks having enlarged
                ' it. The second grid has the same dependency.
                Call CellClassifier.MLBreaks(_xTitleFormat, _yTitleFormat, _breakParms, _factors, _dataGrid, False, False, 0)
                _dataGrid(1, 1) = _xTitleFormat
                _dataGrid(1, 2) = _yTitleFormat
                Call CellClassifier.MLBreaks(_lineStyle, _fillStyle, _secondBreakParameter, _secondFactors, _secondDataGrid, False, False, 0)
                _secondDataGrid(1, 1) = _lineStyle
                _secondDataGrid(1, 2) = _fillStyle

                ' ExtraRows is set to 100, and cancellation is polled once per stage, before the
                ' pair loop.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                Call ChartHelpers.PollForCancel()

                ' For each first-list factor, every unordered pair of breaks goes to
                ' ComputeTwoGroupStatistics through the fields _columnCount and _selectedIndex.
                ' With 3 breaks the pairs are (1,2), (1,3) and (2,3). _displayOrder = 1 and
                ' _groupCount = 2 are set again before each call.
                For _decisionCode = 1 To _ticksPerInch
                    For _columnCount = 1 To _breakParms.NumBreaks
                        For _selectedIndex = _columnCount + 1 To _breakParms.NumBreaks
                            _displayOrder = 1
                            _groupCount = 2
                            Call ComputeTwoGroupStatistics()
                        Next
                    Next
                Next

            Next

            ' Size holds NumStages and sets the copy length Size + 1 used by every design branch,
            ' covering _looks(0) to _looks(NumStages + 1).
            Size = _looks(0).NumStages

            ' ComputeCumulativeStages works on _looks and MeanResults. The NumStagesData it leaves
            ' in _looks(0) becomes Pivot and _rightMargin, the last look index the boundary loops
            ' visit. The boundary loops need that index to stay within NumStages + 1.
            Call ComputeCumulativeStages(_looks, MeanResults)

            Pivot = _looks(0).NumStagesData
            _rightMargin = Pivot
            Call ComputeStageProperties()

            ' When data exist for every stage, the final look is left out of the check because its
            ' proportion may equal 1. For example, 4 of 4 stages checks looks 1 to 3, and 2 of 4
            ' checks looks 1 and 2. An interim proportion of 1 or more stops with a message that
            ' names the look and the stage count.
            If _looks(0).NumStagesData = _looks(0).NumStages Then
                MNAMEDM = _looks(0).NumStagesData - 1
            Else
                MNAMEDM = _looks(0).NumStagesData
            End If

            For i = 1 To MNAMEDM
                If _looks(i).InfoPropsAct(i) >= 1 Then
                    _fontName = StringTable.ReadString(1116899) & i.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo L4
                End If
            Next

            ' CopyLookSettings copies _looks(0) into entries 1 to NumStages. Entry NumStages + 1
            ' is not touched by this loop.
            For i = 1 To _looks(0).NumStages
                Call CopyLookSettings(_looks(0), _looks(i))
            Next

            ' For every look up to _rightMargin, the lower bounds and nominal levels of all four
            ' boundary sets get indices 0 to that look's NumStages. HiBndZ is not resized here, so
            ' the later writes to it rely on the length it already has.
            For _stageIndex = 0 To _rightMargin
                ReDim _looks(_stageIndex).BE.NominalLevel(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BE.LoBndZ(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BH.NominalLevel(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BH.LoBndZ(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BFE.NominalLevel(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BFE.LoBndZ(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BFH.NominalLevel(_looks(_stageIndex).NumStages)
                ReDim _looks(_stageIndex).BFH.LoBndZ(_looks(_stageIndex).NumStages)
            Next

            ' Each design copies _looks into work arrays, runs the spending routine on the copies
            ' and brings the bounds back. Designs 1 and 2 copy back with CopyLooks. Designs 3 to 9
            ' clone LookV1 over _looks, restore the alternative, alpha and beta from the Hold
            ' fields, and then set Sides. Designs 1, 2, 4 and 7 pass 1 as CopyLooks' second
            ' argument; the rest pass 2.
            Select Case _looks(0).GSDesign
                Case 1
                    ReDim LookV1(Size + 1)
                    Call CopyLooks(Size + 1, 1, _looks, LookV1)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookV1, PanelForm)
                    Call CopyLooks(Size + 1, 1, LookV1, _looks)

                    ' Design 1 takes the efficacy lower bound, upper bound and nominal level
                    ' straight from Del(1) of each look, for stages 1 to NumStages.
                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            _looks(_stageIndex).BE.LoBndZ(j) = _looks(_stageIndex).Del(1).EffBndLow(j)
                            _looks(_stageIndex).BE.HiBndZ(j) = _looks(_stageIndex).Del(1).EffBndUp(j)
                            _looks(_stageIndex).BE.NominalLevel(j) = _looks(_stageIndex).Del(1).AlphaNom(j)
                        Next
                    Next

                Case 2
                    ReDim LookV1(Size + 1)
                    Call CopyLooks(Size + 1, 1, _looks, LookV1)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookV1, PanelForm)
                    Call CopyLooks(Size + 1, 1, LookV1, _looks)

                    ' Design 2 starts at index 0 and copies the same lower bound into BE and BH.
                    ' It halves the nominal level, so 0.05 becomes 0.025, and passes BE as both
                    ' source and target to DoubleLoIntoTotal.
                    For _stageIndex = 0 To _rightMargin
                        For j = 0 To _looks(_stageIndex).NumStages
                            _looks(_stageIndex).BE.LoBndZ(j) = _looks(_stageIndex).Del(1).EffBndLow(j)
                            _looks(_stageIndex).BH.LoBndZ(j) = _looks(_stageIndex).Del(1).EffBndLow(j)
                            _looks(_stageIndex).BE.HiBndZ(j) = _looks(_stageIndex).Del(1).EffBndUp(j)
                            _looks(_stageIndex).BE.NominalLevel(j) = _looks(_stageIndex).Del(1).AlphaNom(j) / 2
                            Call PowerBoundaryTools.DoubleLoIntoTotal(j, _looks(_stageIndex).BE, _looks(_stageIndex).BE)
                        Next
                    Next

                Case 3
                    ' Design 3 spends the efficacy copies in LookV1 and the harm copies in LookV2
                    ' separately. It has no CopyLooks back; the clone loop replaces _looks instead
                    ' and sets two sides.
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    Call CopyLooks(Size + 1, 2, _looks, LookV1)
                    Call CopyHarmLooks(Size + 1, 2, _looks, LookV2)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookV1, PanelForm)
                    Call PowerBoundaryTools.ApplySpendingTablesRepeat(LookV2, PanelForm)

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 2
                    Next

                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            ' With TestDirection 1, efficacy keeps the upper bound and harm takes
                            ' the negated upper bound as its lower bound. With TestDirection 0 the
                            ' roles are mirrored. A non-zero _suppressDetails drops the negation.
                            ' CombineSpendingBounds merges both sets into BE, with the argument
                            ' order swapped between directions. A direction other than 0 or 1
                            ' leaves that look's bounds alone but still sets its nominal levels.
                            Select Case _looks(_stageIndex).BE.TestDirection
                                Case 1
                                    _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    If _suppressDetails = 0 Then
                                        _looks(_stageIndex).BH.LoBndZ(j) = -LookV2(_stageIndex).Del(1).EffBndUp(j)
                                    Else
                                        _looks(_stageIndex).BH.LoBndZ(j) = LookV2(_stageIndex).Del(1).EffBndUp(j)
                                    End If
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BE, _looks(_stageIndex).BH, _looks(_stageIndex).BE)

                                Case 0
                                    If _suppressDetails = 0 Then
                                        _looks(_stageIndex).BE.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    Else
                                        _looks(_stageIndex).BE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    End If
                                    _looks(_stageIndex).BH.HiBndZ(j) = LookV2(_stageIndex).Del(1).EffBndUp(j)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BH, _looks(_stageIndex).BE, _looks(_stageIndex).BE)

                            End Select
                            ' The nominal levels come directly from AlphaNom of the two work
                            ' arrays, whatever the direction.
                            _looks(_stageIndex).BE.NominalLevel(j) = LookV1(_stageIndex).Del(1).AlphaNom(j)
                            _looks(_stageIndex).BH.NominalLevel(j) = LookV2(_stageIndex).Del(1).AlphaNom(j)
                        Next
                    Next

                Case 4
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    Call CopyLooks(Size + 1, 1, _looks, LookV1)
                    Call CopyFutilityLooks(Size + 1, 1, _looks, LookV2)

                    ' _sampleSizes has one slot for each index 0 to NumStages. ReDim already gives
                    ' zeros, and the loop sets them to 0 again before ApplyDualSpendingTables runs
                    ' on set 1.
                    ReDim _sampleSizes(_looks(0).NumStages)
                    For _iterationCount = 0 To _looks(0).NumStages
                        _sampleSizes(_iterationCount) = 0
                    Next
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 1
                    Next

                    ' With direction 1, efficacy upper and futility lower bounds come from Del(1),
                    ' and nominal levels are upper tails 1 - Φ(z), so z = 1.96 gives about 0.025.
                    ' Direction 0 negates both bounds and uses lower tails Φ(z), so the negated
                    ' bound -1.96 also gives about 0.025.
                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            Select Case _looks(_stageIndex).BE.TestDirection
                                Case 1
                                    _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.HiBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.LoBndZ(j))

                                Case 0
                                    _looks(_stageIndex).BE.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.HiBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.LoBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.HiBndZ(j))
                            End Select
                        Next
                    Next

                Case 5
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    Call CopyLooks(Size + 1, 2, _looks, LookV1)
                    Call CopyFutilityLooks(Size + 1, 2, _looks, LookV2)

                    ReDim _sampleSizes(_looks(0).NumStages)
                    For _iterationCount = 0 To _looks(0).NumStages
                        _sampleSizes(_iterationCount) = 0
                    Next
                    ' When KeepOverlapped is 0, each look index up to _rightMargin scans interim
                    ' looks 1 to NumStages - 1. While a look's efficacy lower bound is below 0,
                    ' _sampleSizes(_stageIndex) rises by 1 and the tables are recomputed. The
                    ' first bound at or above 0 ends that scan, so negative bounds at looks 1 and
                    ' 2 followed by a positive one at look 3 give a count of 2. Indexing
                    ' _sampleSizes by _stageIndex needs _rightMargin at or below NumStages.
                    If LookV2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                        For _stageIndex = 0 To _rightMargin
                            For _iterationCount = 1 To _looks(0).NumStages - 1
                                If LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount) < 0 Then
                                    _sampleSizes(_stageIndex) += 1
                                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                    End If

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 2
                    Next

                    ' Design 5 mirrors the sets: BH's lower bound is the negated efficacy upper
                    ' bound, and BFH's upper bound is the negated futility lower bound. The
                    ' futility nominal level is 1 - Φ(lower bound), so 0.5 gives about 0.31.
                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                            _looks(_stageIndex).BFE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndLow(j)
                            _looks(_stageIndex).BH.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                            _looks(_stageIndex).BFH.HiBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndLow(j)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                            _looks(_stageIndex).BE.NominalLevel(j) = LookV1(_stageIndex).Del(1).AlphaNom(j)
                            _looks(_stageIndex).BFE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(LookV1(_stageIndex).Del(1).EffBndLow(j))
                        Next
                    Next

                ' Design 6 uses four work arrays: efficacy, futility, harm and harm futility. The
                ' first pair is spent as set 1 and the second as set 2, sharing _sampleSizes.
                Case 6
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    ReDim LookV3(Size + 1)
                    ReDim LookV4(Size + 1)
                    Call CopyLooks(Size + 1, 2, _looks, LookV1)
                    Call CopyFutilityLooks(Size + 1, 2, _looks, LookV2)
                    Call CopyHarmLooks(Size + 1, 2, _looks, LookV3)
                    Call CopyHarmFutilityLooks(Size + 1, 2, _looks, LookV4)

                    ReDim _sampleSizes(_looks(0).NumStages)
                    For _iterationCount = 0 To _looks(0).NumStages
                        _sampleSizes(_iterationCount) = 0
                    Next
                    ' The overlap search compares the efficacy lower bound with the mirrored harm
                    ' lower bound. With direction 1, -0.3 against a harm bound of 0.2 tests -0.3 <
                    ' -0.2, which is true, so the count rises. A bound whose magnitude equals
                    ' MissingValue makes the test fail and ends the scan. A direction other than 0
                    ' or 1 neither raises the count nor exits, so the scan moves on to the next
                    ' look.
                    If LookV2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookV3, LookV4, _sampleSizes, PanelForm)
                        For _stageIndex = 0 To _rightMargin
                            For _iterationCount = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_stageIndex).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount) < -LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount) Then
                                            _sampleSizes(_stageIndex) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookV3, LookV4, _sampleSizes, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And -LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount) > LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount) Then
                                            _sampleSizes(_stageIndex) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookV3, LookV4, _sampleSizes, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, LookV1, LookV2, _sampleSizes, PanelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, LookV3, LookV4, _sampleSizes, PanelForm)
                    End If

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 1
                    Next

                    ' Design 6 fills all four sets for each direction. Harm bounds are merged into
                    ' BE, and harm futility bounds into BFE. In direction 1, efficacy and futility
                    ' use upper tails while the harm sets use lower tails; direction 0 reverses
                    ' every tail.
                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            Select Case _looks(_stageIndex).BE.TestDirection
                                Case 1
                                    _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    _looks(_stageIndex).BH.LoBndZ(j) = -LookV3(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFH.HiBndZ(j) = -LookV3(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV3(_stageIndex).BE, _looks(_stageIndex).BH)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV4(_stageIndex).BE, _looks(_stageIndex).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BE, _looks(_stageIndex).BH, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BFH, _looks(_stageIndex).BFE, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.HiBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.LoBndZ(j))
                                    _looks(_stageIndex).BH.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BH.LoBndZ(j))
                                    _looks(_stageIndex).BFH.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BFH.HiBndZ(j))

                                Case 0
                                    _looks(_stageIndex).BE.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.HiBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    _looks(_stageIndex).BH.HiBndZ(j) = LookV3(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFH.LoBndZ(j) = LookV3(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV3(_stageIndex).BE, _looks(_stageIndex).BH)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV4(_stageIndex).BE, _looks(_stageIndex).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BH, _looks(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BFE, _looks(_stageIndex).BFH, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.LoBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.HiBndZ(j))
                                    _looks(_stageIndex).BH.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BH.HiBndZ(j))
                                    _looks(_stageIndex).BFH.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BFH.LoBndZ(j))
                            End Select
                        Next
                    Next

                ' Design 7 follows design 4 step by step, but uses ApplyDualSpendingTablesStage in
                ' place of ApplyDualSpendingTables.
                Case 7
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    Call CopyLooks(Size + 1, 1, _looks, LookV1)
                    Call CopyFutilityLooks(Size + 1, 1, _looks, LookV2)

                    ReDim _sampleSizes(_looks(0).NumStages)
                    For _iterationCount = 0 To _looks(0).NumStages
                        _sampleSizes(_iterationCount) = 0
                    Next
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 1
                    Next

                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            Select Case _looks(_stageIndex).BE.TestDirection
                                Case 1
                                    _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.HiBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.LoBndZ(j))

                                Case 0
                                    _looks(_stageIndex).BE.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.HiBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.LoBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.HiBndZ(j))
                            End Select
                        Next
                    Next

                ' Design 8 follows design 5 with the Stage routine. Its futility nominal level
                ' uses the absolute value of the lower bound, so -0.5 and 0.5 both give about
                ' 0.31.
                Case 8
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    Call CopyLooks(Size + 1, 2, _looks, LookV1)
                    Call CopyFutilityLooks(Size + 1, 2, _looks, LookV2)

                    ReDim _sampleSizes(_looks(0).NumStages)
                    For _iterationCount = 0 To _looks(0).NumStages
                        _sampleSizes(_iterationCount) = 0
                    Next
                    If LookV2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                        For _stageIndex = 0 To _rightMargin
                            For _iterationCount = 1 To _looks(0).NumStages - 1
                                If LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount) < 0 Then
                                    _sampleSizes(_stageIndex) += 1
                                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                    End If

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 2
                    Next

                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                            _looks(_stageIndex).BFE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndLow(j)
                            _looks(_stageIndex).BH.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                            _looks(_stageIndex).BFH.HiBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndLow(j)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                            Call PowerBoundaryTools.DoubleLoIntoTotal(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                            _looks(_stageIndex).BE.NominalLevel(j) = LookV1(_stageIndex).Del(1).AlphaNom(j)
                            _looks(_stageIndex).BFE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(Math.Abs(LookV1(_stageIndex).Del(1).EffBndLow(j)))
                        Next
                    Next

                ' Design 9 follows design 6 with the Stage routine, including the same overlap
                ' search, MissingValue test and per-direction merging.
                Case 9
                    ReDim LookV1(Size + 1)
                    ReDim LookV2(Size + 1)
                    ReDim LookV3(Size + 1)
                    ReDim LookV4(Size + 1)
                    Call CopyLooks(Size + 1, 2, _looks, LookV1)
                    Call CopyFutilityLooks(Size + 1, 2, _looks, LookV2)
                    Call CopyHarmLooks(Size + 1, 2, _looks, LookV3)
                    Call CopyHarmFutilityLooks(Size + 1, 2, _looks, LookV4)

                    ReDim _sampleSizes(_looks(0).NumStages)
                    For _iterationCount = 0 To _looks(0).NumStages
                        _sampleSizes(_iterationCount) = 0
                    Next
                    If LookV2(0).BFE.KeepOverlapped = 0 Then
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookV3, LookV4, _sampleSizes, PanelForm)
                        For _stageIndex = 0 To _rightMargin
                            For _iterationCount = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_stageIndex).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount) < -LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount) Then
                                            _sampleSizes(_stageIndex) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookV3, LookV4, _sampleSizes, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And Not (Math.Abs(LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount)) = MissingValue) And -LookV1(_stageIndex).Del(1).EffBndLow(_iterationCount) > LookV3(_stageIndex).Del(1).EffBndLow(_iterationCount) Then
                                            _sampleSizes(_stageIndex) += 1
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                                            Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookV3, LookV4, _sampleSizes, PanelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, LookV1, LookV2, _sampleSizes, PanelForm)
                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, LookV3, LookV4, _sampleSizes, PanelForm)
                    End If

                    For i = 0 To Size + 1
                        _looks(i) = CType(LookV1(i).Clone(), GroupSequentialModule.LookType)
                        _looks(i).AlternativeHypo = _looks(i).AlternativeHypoHold
                        _looks(i).TestAlpha = _looks(i).TestAlphaHold
                        _looks(i).TestBeta = _looks(i).TestBetaHold
                        _looks(i).Sides = 1
                    Next

                    For _stageIndex = 0 To _rightMargin
                        For j = 1 To _looks(_stageIndex).NumStages
                            Select Case _looks(_stageIndex).BE.TestDirection
                                Case 1
                                    _looks(_stageIndex).BE.HiBndZ(j) = LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.LoBndZ(j) = LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    _looks(_stageIndex).BH.LoBndZ(j) = -LookV3(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFH.HiBndZ(j) = -LookV3(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV3(_stageIndex).BE, _looks(_stageIndex).BH)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV4(_stageIndex).BE, _looks(_stageIndex).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BE, _looks(_stageIndex).BH, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BFH, _looks(_stageIndex).BFE, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.HiBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.LoBndZ(j))
                                    _looks(_stageIndex).BH.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BH.LoBndZ(j))
                                    _looks(_stageIndex).BFH.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BFH.HiBndZ(j))

                                Case 0
                                    _looks(_stageIndex).BE.LoBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFE.HiBndZ(j) = -LookV1(_stageIndex).Del(1).EffBndLow(j)
                                    _looks(_stageIndex).BH.HiBndZ(j) = LookV3(_stageIndex).Del(1).EffBndUp(j)
                                    _looks(_stageIndex).BFH.LoBndZ(j) = LookV3(_stageIndex).Del(1).EffBndLow(j)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV1(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV2(_stageIndex).BE, _looks(_stageIndex).BFE)
                                    Call PowerBoundaryTools.AssignHiFromLo(j, LookV3(_stageIndex).BE, _looks(_stageIndex).BH)
                                    Call PowerBoundaryTools.CopyLoSpending(j, LookV4(_stageIndex).BE, _looks(_stageIndex).BFH)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BH, _looks(_stageIndex).BE, _looks(_stageIndex).BE)
                                    Call PowerBoundaryTools.CombineSpendingBounds(j, _looks(_stageIndex).BFE, _looks(_stageIndex).BFH, _looks(_stageIndex).BFE)
                                    _looks(_stageIndex).BE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BE.LoBndZ(j))
                                    _looks(_stageIndex).BFE.NominalLevel(j) = DistributionFunctions.NormalCdf(_looks(_stageIndex).BFE.HiBndZ(j))
                                    _looks(_stageIndex).BH.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BH.HiBndZ(j))
                                    _looks(_stageIndex).BFH.NominalLevel(j) = 1 - DistributionFunctions.NormalCdf(_looks(_stageIndex).BFH.LoBndZ(j))
                            End Select
                        Next
                    Next

            End Select

            ' PowerCal must run before ResetFinalStages. Powerstage runs only when the simulation flag is
            ' set and _suppressDetails is 0.
            Call PowerCal()
            Call ResetFinalStages()
            If _simulationFlag <> 0 Then
                If _suppressDetails = 0 Then
                    Call Powerstage()
                End If
            End If

            ' BuildPlotPages receives TestAlpha together with its CInt value, so an alpha of 0.05
            ' is passed as 0.05 and 0.
            Call BuildPlotPages(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

            ' Both strings wrap their value, formatted with the same pattern, between an opening
            ' text and the closing text also used for the BE names.
            _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The final title replaces the one set after ResetDocumentState, and FirstTopTitle is
            ' set to 1 before the settings report is built.
            Output.Ptt.Title = StringTable.ReadString(1117394)
            Output.FirstTopTitle = 1
            Call PanelForm.BuildProcSettingsReport(1, Output)

' L2 is the normal exit and the point where L3 resumes. It restores the output view and then the
' cursor.
L2:
            Call AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' L3 is reached only through the On Error statement. Resume L2 clears the error and continues at
' L2, so the view is restored there as well.
L3:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowErrorMessage()
            Resume L2

' L4 is the exit for messages left in _fontName. It shows the text with ShowFatalMessage and then
' reaches End Sub without passing through L2, so RestoreOutputView is not called on this path.
L4:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowFatalMessage(_fontName)

        End Sub

#End Region

    End Class
End Namespace
