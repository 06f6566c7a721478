' Reads a two-group means design from the panel items, turns it into a grouped set of looks with
' deltas, information proportions and stagewise boundaries, and hands the result to the report
' builders. BuildGroupSequentialDesign is one long routine that keeps its state in class fields
' (_looks, the emit flags, the format patterns and even its loop counters), because the helpers it
' calls without arguments read those fields. Look 0 is filled from the panel first and then copied
' to every stage look. After that, one branch per design runs spending tables on working copies
' and writes efficacy, harm and futility bounds back into _looks. Input problems leave a message
' in _valueLabel and jump to L4; runtime errors raised after the handler is armed go to L3 and
' then to the common exit L2.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

   ''' <summary>
   ''' Stores the item array and panel in the PanelObjects and Panel fields, so every setting below
   ''' is read as PanelObjects(n).V(0) with a fixed item number n, and the later report calls reach
   ''' the same panel through the field.
   ''' </summary>
   Friend Sub BuildGroupSequentialDesign(ByRef I As Integer, ByRef PropsArray() As Reporting2.PanelObjType, ByRef PPanel As PanelFrm)
      'COMPUTATION SECTION
      'DESCRIPTION
      'This subroutine performs computations and/or calls other
      '  routines that do.
      '******************************CODE STARTS HERE***********************
      Dim plotOption, lastCheckStage As Integer
      Dim procedureCode As Integer = 507
      PanelObjects = PropsArray
      Panel = PPanel
      AutoReportModule.InitRuler(_sheet.TitleRuler)
      ReDim _groupLabels(4)
      Dim sidesCount As Integer
      ' numStages comes from item 54. _looks runs from index 0 to numStages + 1, so 3 stages give
      ' entries 0 to 4. Look 0 carries the design settings, and the working arrays built later
      ' with _groupCount + 1 line up with _looks index for index.
      Dim numStages As Integer = CInt(PanelObjects(54).V(0))
      ReDim _looks(numStages + 1)
      ' The overlap checks of designs 6 and 9 leave out any lower bound whose absolute value
      ' equals SentinelValue, so this value must be in place before those branches run.
      SentinelValue = 10.0
      ReDim _factors(5)
      ReDim _factorTable(1, 1)
      ReDim _sectionLists(1)
      Dim lowerLimit, upperLimit As Double
      Dim delIndex As Integer
      Dim mean1Error, mean2Error As String
      Dim customCount, mean1Count, mean2Count As Integer
      Dim mean1Spec, mean2Spec As String
      Dim infoError As Integer
      Dim heightText As Object
      Dim factorCount As Integer
      ' Each display pattern comes from one panel item plus the current _maxIterations.
      ' _maxIterations is reassigned further down, so these calls see whatever value the field
      ' held when the method was entered.
      _diffFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), _maxIterations)
      _headerText = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), _maxIterations)
      _unitLabel = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), _maxIterations)
      _dfFormat = ListSamples.BuildPatternForLevel(PanelObjects(327).V(0), _maxIterations)
      _stdDevFormat = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), _maxIterations)
      _nFormat = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), _maxIterations)
      _maxValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), _maxIterations)
      _infoValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), _maxIterations)
      ValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), _maxIterations)
      _formatString = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), _maxIterations)
      _colorName = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), _maxIterations)
      _ciFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), _maxIterations)
      _legendText = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), _maxIterations)
      ' DetailLevel is used again later: it picks the sign of the harm and efficacy lower bounds
      ' in design 3, it is passed into every BuildSpendingFunction call, and it gates
      ' ReadPowerArray.
      DetailLevel = CInt(PanelObjects(315).V(0))
      MeanType.RemainLookProps = CInt(PanelObjects(10).V(0))
      MeanType.tType = 0
      ' Item 41 is zero-based, so the stored value is one higher. Panel values 0, 1 and 2 then
      ' become designs 1, 4 and 7; any other value keeps its value + 1, because the Select has no
      ' Case Else.
      _looks(0).GSDesign = CInt(PanelObjects(41).V(0) + 1)
      Select Case _looks(0).GSDesign
         Case 1
            _looks(0).GSDesign = 1
         Case 2
            _looks(0).GSDesign = 4
         Case 3
            _looks(0).GSDesign = 7
      End Select
      lowerLimit = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
      upperLimit = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
      _power = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
      ' _upperBound is a percentage: CIAlpha is later set to 1 - _upperBound / 100, so 95 gives
      ' 0.05. The same value also feeds _designLabel through the format string.
      _upperBound = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
      _designLabel = ListSamples.FormatNumberValue(_upperBound, StringTable.ReadString(119942))
      plotOption = CInt(PanelObjects(146).V(0))
      _emitBreakDetail = CInt(PanelObjects(322).V(0))
      _emitPlotRange = CInt(PanelObjects(172).V(0))
      _emitTrendLine = CInt(PanelObjects(171).V(0))
      _simulationFlag = CInt(PanelObjects(173).V(0))
      _emitSpendingCurve = CInt(PanelObjects(174).V(0))
      _emitPowerCurve = CInt(PanelObjects(175).V(0))
      _emitFutilityBand = CInt(PanelObjects(176).V(0))
      _emitErrorBand = CInt(PanelObjects(177).V(0))
      ' Or on these Booleans evaluates all three tests, so the two label flags are read when any
      ' of items 17, 18 or 19 is non-zero. The same three items later set the design, data and
      ' custom delta flags; if all three are zero, the fields keep their earlier values.
      If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
         _emitRejectLabel = CInt(PanelObjects(178).V(0))
         _emitAcceptLabel = CInt(PanelObjects(312).V(0))
      End If
      _simulationCount = CInt(PanelObjects(320).V(0))
      ' A count of 0 or 1 is replaced by 1000, while 2 or more is kept as entered, so any later
      ' simulation always has at least two runs.
      If _simulationCount < 2 Then
         _simulationCount = 1000
      End If
      _plotWidth = CInt(PanelObjects(321).V(0))
      _emitSecondaryA = CInt(PanelObjects(323).V(0))
      _emitSecondaryC = CInt(PanelObjects(303).V(0))
      _emitSecondaryD = CInt(PanelObjects(304).V(0))
      _emitSecondaryB = CInt(PanelObjects(302).V(0))
      _emitSecondaryE = CInt(PanelObjects(305).V(0))
      _emitSecondaryF = CInt(PanelObjects(306).V(0))
      _emitSecondaryG = CInt(PanelObjects(307).V(0))
      If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
         _emitSecondaryH = CInt(PanelObjects(313).V(0))
      End If
      _emitTertiaryA = CInt(PanelObjects(324).V(0))
      _emitTertiaryC = CInt(PanelObjects(236).V(0))
      _emitTertiaryD = CInt(PanelObjects(182).V(0))
      _emitTertiaryB = CInt(PanelObjects(181).V(0))
      _emitTertiaryE = CInt(PanelObjects(183).V(0))
      _emitTertiaryF = CInt(PanelObjects(184).V(0))
      _emitTertiaryG = CInt(PanelObjects(185).V(0))
      _paddingRight = CInt(PanelObjects(206).V(0))
      _emitTertiaryH = CInt(PanelObjects(186).V(0))
      _emitTertiaryI = CInt(PanelObjects(187).V(0))
      If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
         _emitTertiaryJ = CInt(PanelObjects(188).V(0))
         _emitTertiaryK = CInt(PanelObjects(314).V(0))
      End If
      _pointCount = CInt(PanelObjects(127).V(0))
      _selectedStageIndex = CInt(PanelObjects(128).V(0))
      _startColumn = CInt(PanelObjects(155).V(0))
      _endColumn = CInt(PanelObjects(156).V(0))
      ' Designs 1, 4 and 7 take the hypothesis from item 64 and designs 3, 6 and 9 from item 65,
      ' both shifted up by one. Designs 2, 5 and 8 are fixed at 0. _cacheVersion is 1 for the
      ' first group and 2 for the others, and it is passed into every BuildSpendingFunction call.
      Select Case _looks(0).GSDesign
         Case 1
            _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
            _cacheVersion = 1
         Case 2
            _looks(0).AlternativeHypo = 0
            _cacheVersion = 2
         Case 3
            _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
            _cacheVersion = 2
         Case 4
            _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
            _cacheVersion = 1
         Case 5
            _looks(0).AlternativeHypo = 0
            _cacheVersion = 2
         Case 6
            _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
            _cacheVersion = 2
         Case 7
            _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
            _cacheVersion = 1
         Case 8
            _looks(0).AlternativeHypo = 0
            _cacheVersion = 2
         Case 9
            _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
            _cacheVersion = 2
      End Select
      ' The held copy matters because each design branch replaces _looks entries with clones of
      ' its working looks and then restores AlternativeHypo from this field.
      _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
      ' Hypothesis 0 gives two sides; 1 and 2 give one side each, with different captions. Any
      ' other value leaves Sides and AltHypoStr unset here.
      Select Case _looks(0).AlternativeHypo
         Case 0
            _looks(0).Sides = 2.0
            _looks(0).AltHypoStr = StringTable.ReadString(1126355)
         Case 1
            _looks(0).Sides = 1.0
            _looks(0).AltHypoStr = StringTable.ReadString(1135133)
         Case 2
            _looks(0).Sides = 1.0
            _looks(0).AltHypoStr = StringTable.ReadString(1135164)
      End Select
      ' Only the caption is overridden for designs 3, 6 and 9. Sides keeps the value chosen from
      ' AlternativeHypo just above.
      Select Case _looks(0).GSDesign
         Case 3
            _looks(0).AltHypoStr = StringTable.ReadString(1126355)
         Case 6
            _looks(0).AltHypoStr = StringTable.ReadString(1126484)
         Case 9
            _looks(0).AltHypoStr = StringTable.ReadString(1126484)
      End Select
      _seriesCount = CInt(PanelObjects(129).V(0))
      _firstStageIndex = CInt(PanelObjects(137).V(0))
      _labelInterval = CInt(PanelObjects(130).V(0))
      _stageIndexOffset = CInt(PanelObjects(138).V(0))
      _dataStartRow = CInt(PanelObjects(139).V(0))
      _repeatCount = CInt(PanelObjects(132).V(0))
      _sectionIndex = CInt(PanelObjects(131).V(0))
      ' Everything in this block fills look 0. It is copied to every stage look only after the
      ' stage loop and the information checks.
      With _looks(0)
         .Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
         .Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
         ' SM is stored as an absolute value, so a negative entry in item 329 is treated like its
         ' positive counterpart.
         .SM = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(329).V(0)))
         ' With design means 10 and 7, DeltaDesign is 3. DeltaData starts at the same value, so
         ' the design and data delta entries below are identical at this point.
         .DeltaDesign = .Mean1Design - .Mean2Design
         .DeltaData = .DeltaDesign
         customCount = 0
         mean1Count = 0
         mean2Count = 0
         Dim meanValues() As Double = {0.0, 0.0}
         Dim means1() As Double = {0.0, 0.0}
         Dim means2() As Double = {0.0, 0.0}
         mean1Error = ""
         mean2Error = ""
         mean1Spec = CStr(PanelObjects(20).V(0))
         mean2Spec = CStr(PanelObjects(21).V(0))
         ' Each spec text (items 20 and 21) is resolved into a count and a value array.
         ' Double.MinValue and Double.MaxValue are passed as limits, so no practical range
         ' restriction is applied to the custom means.
         SeriesModule.ResolveValueSpec(mean1Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, mean1Count, means1, mean1Error)
         SeriesModule.ResolveValueSpec(mean2Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, mean2Count, means2, mean2Error)
         .iDelRptId = 1
         ' The custom deltas form the full cross product of the two mean lists. With 2 first means
         ' and 3 second means, customCount is 6, so NumDels becomes 8 when item 19 is set. If item
         ' 19 is not set, NumDels stays 2 whatever the lists hold.
         customCount = mean1Count * mean2Count
         'Determine Number of Deltas
         If PanelObjects(19).V(0) <> 0 Then
            .NumDels = 2 + customCount
         Else
            .NumDels = 2
         End If
         ' ReDim gives indexes 0 to NumDels. Index 0 is not filled here, so the delta entries in
         ' use run from 1 to NumDels.
         ReDim .Del(.NumDels)
         ' Entry 1 is the design delta and entry 2 the data delta. The boundary branches below
         ' read Del(1) only.
         .Del(1).Delta = .DeltaDesign
         .Del(1).M1 = .Mean1Design
         .Del(1).M2 = .Mean2Design
         .Del(2).Delta = .DeltaData
         .Del(2).M1 = .Mean1Design
         .Del(2).M2 = .Mean2Design
         If PanelObjects(19).V(0) <> 0 Then
            delIndex = 0
            ' The first mean is the outer loop, so entry delIndex + 2 with delIndex = (m1Index -
            ' 1) * mean2Count + m2Index. For example, first means {5, 6} and second means {4} give
            ' Del(3).Delta = 1 and Del(4).Delta = 2.
            For m1Index As Integer = 1 To mean1Count
               For m2Index As Integer = 1 To mean2Count
                  delIndex = delIndex + 1
                  .Del(delIndex + 2).Delta = means1(m1Index) - means2(m2Index)
                  .Del(delIndex + 2).M1 = means1(m1Index)
                  .Del(delIndex + 2).M2 = means2(m2Index)
               Next
            Next
         End If
         ' Each flag is only ever set to 1 here, never cleared, so a zero item leaves the flag at
         ' whatever value look 0 already held.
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
      _looks(0).Delta = _looks(0).DeltaDesign
      _currentStage2 = CInt(PanelObjects(43).V(0))
      _groupCount2 = CInt(PanelObjects(76).V(0))
      ListSamples.LoadDefaultSizes(VariableLabels, _rowCount)
      _startRow = CInt(PanelObjects(77).V(0))
      _boundaryIndex = CInt(PanelObjects(78).V(0))
      _lastStageIndex = CInt(PanelObjects(75).V(0))
      _endRow = CInt(PanelObjects(103).V(0))
      _inputType = CType(CInt(PanelObjects(122).V(0)), Enums._InputType)
      sidesCount = CInt(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
      _effectSize = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
      _maxIterations = 0
      If _maxIterations = 1 Then
         _maxIterations = 0
      Else
         _maxIterations = 2
      End If
      ' Example: _upperBound 90 gives CIAlpha 0.1.
      _looks(0).CIAlpha = 1 - _upperBound / 100
      _designLabel = ListSamples.FormatNumberValue(_upperBound, StringTable.ReadString(119942))
      _looks(0).NumStages = numStages
      ' The efficacy set BE is built for every design. Designs 3, 6 and 9 add the harm set BH;
      ' designs 4 to 9 add the futility set BFE; designs 6 and 9 add the harm-futility set BFH.
      ' Each call gets its own group of panel items, and a problem shows up as text in
      ' _valueLabel.
      Select Case _looks(0).GSDesign
         Case 1
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
         Case 2
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
         Case 3
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _cacheVersion, _valueLabel)
         Case 4
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _cacheVersion, _valueLabel)
         Case 5
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _cacheVersion, _valueLabel)
         Case 6
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _cacheVersion, _valueLabel)
         Case 7
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _cacheVersion, _valueLabel)
         Case 8
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _cacheVersion, _valueLabel)
         Case 9
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _cacheVersion, _valueLabel)
            PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _cacheVersion, _valueLabel)
      End Select
      ' Any message left in _valueLabel by the spending-function calls stops the computation. At
      ' this point no error handler is armed yet, and L4 only resets the cursor and shows the
      ' message.
      If _valueLabel > "" Then GoTo L4
      ' The efficacy function ID is read again from item 85. Only ID 0 and ID 6 carry a parameter
      ' (items 86 and 87); every other ID gets a parameter of 0.
      _looks(0).BE.FuncID = CInt(PanelObjects(85).V(0))
      _looks(0).BE.FuncParm = 0.0
      Select Case _looks(0).BE.FuncID
         Case 0
            _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
         Case 6
            _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
      End Select
      ' For IDs 0 and 6 the caption embeds the parameter as text, so a parameter of 2 is placed
      ' between the prefix and the closing text. ID 7 matches a case but sets no name, and
      ' unlisted IDs also leave BE.Name unchanged.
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
      ' From here on, any runtime error goes to L3, which shows the generic error and then resumes
      ' at L2 so the output view and cursor are restored. Validation failures still go to L4
      ' explicitly.
      On Error GoTo L3
      Cursor.Current = Cursors.WaitCursor
      GlobalSettings.UpdateErrorCode = 0
      ' Or on these Integer flags is bitwise, so the seed is read and checked when any of them
      ' is non-zero. These flags are assigned above only when at least one of items 17 to 19 is
      ' non-zero; otherwise they keep their earlier values.
      If (_emitAcceptLabel Or _emitSecondaryH Or _emitTertiaryK) <> 0 Then
         ' The value from item 39 is validated by TextBuilder.ValidateProbability, which can also
         ' update _seedWasGenerated. A message left in _valueLabel ends the run through L4.
         _randomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
         TextBuilder.ValidateProbability(_randomSeed, _seedWasGenerated, _valueLabel)
         If _valueLabel <> "" Then GoTo L4
      End If
      ForceResults()
      ReDim _labels(95)
      _primaryFactorName = Trim(CStr(PanelObjects(7).V(0)))
      _secondaryFactorName = Trim(CStr(PanelObjects(8).V(0)))
      StyleMapper.AppendLine(Panel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
      AutoReportModule.ResetDocumentState(_sheet)
      _sheet.Ptt.Title = StringTable.ReadString(1135786)
      ' TestAlpha comes from item 70 and TestBeta from item 71; these are the same items passed to
      ' the spending-function calls. Their Hold copies are used to restore both values after each
      ' design branch replaces the looks with clones.
      _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
      LastValue = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
      _pooledStdDev = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
      _looks(0).TestAlpha = LastValue
      _looks(0).TestAlphaHold = LastValue
      _looks(0).TestBeta = _pooledStdDev
      _looks(0).TestBetaHold = _pooledStdDev
      ' All per-stage arrays are sized 0 to numStages. Index 0 holds the value typed on the panel,
      ' and stage indexes 1 to numStages are left for later fills.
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
      ' Sample sizes are stored as absolute values. They are written both to index 0 and to the
      ' final stage index, so with 4 stages N1(4) equals N1(0) from the start.
      _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
      _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
      _looks(0).N1(numStages) = _looks(0).N1(0)
      _looks(0).N2(numStages) = _looks(0).N2(0)
      ' Sigma1(0) and Sigma2(0) on MeanType are written only after AllocateArrays has run, so that
      ' call has to stay ahead of these assignments.
      MeanType.AllocateArrays()
      _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(114).V(0)))
      _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(115).V(0)))
      MeanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(114).V(0)))
      MeanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(115).V(0)))
      ReDim _looks(0).InfoVal(numStages)
      ReDim _looks(0).InfoPropsAct(numStages)
      ' Item 6 chooses the information spacing: 0 means equal steps and 1 means a custom list read
      ' from the text in item 5. Any other value leaves InfoPropsAct at its freshly dimensioned
      ' zeros.
      Select Case PanelObjects(6).V(0)
         Case 0
            ' With 4 stages this gives 0.25, 0.5 and 0.75. The final stage is set to exactly 1.0
            ' rather than computed, which the later check relies on when it skips the last stage.
            ' Index 0 stays 0.
            For stage As Integer = 1 To numStages - 1
               _looks(0).InfoPropsAct(stage) = stage / numStages
            Next
            _looks(0).InfoPropsAct(numStages) = 1.0
         Case 1
            infoError = 0
            ' ReadNormalizedCoefficients reports problems through infoError. Codes 1, 2 and 3 each
            ' map to their own message and stop the run; any other code continues with the
            ' proportions as filled.
            SeriesModule.ReadNormalizedCoefficients(numStages, Trim(CStr(PanelObjects(5).V(0))), _looks(0).InfoPropsAct, infoError)
            If infoError = 1 Then
               _valueLabel = StringTable.ReadString(1116454)
               GoTo L4
            ElseIf infoError = 2 Then
               _valueLabel = StringTable.ReadString(1116555)
               GoTo L4
            ElseIf infoError = 3 Then
               _valueLabel = StringTable.ReadString(1116636)
               GoTo L4
            End If
      End Select
      ' The outer counter _groupIndex is a class field, as are _factorIndex, _codeOne and _codeTwo
      ' below. ComputeStatistics receives no arguments, so it can only see the current position
      ' through these fields.
      For _groupIndex = 1 To _looks(0).NumStages
         ' _lastRow is kept at 1 or more, even when the data holds no non-empty rows.
         _lastRow = ProcDataHelpers.GetNonEmptyRowCount()
         If _lastRow < 1 Then
            _lastRow = 1
         End If
         ' The first call fills _fontSize and _factorRows from item 63. The second call works on
         ' the single variable number parsed from item 121 and must report exactly one factor;
         ' otherwise the run stops with a message.
         ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, _fontSize, _factorRows)
         _factorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
         heightText = _factorVarNo.ToString()
         factorCount = 1
         ProcDataHelpers.InitializeFactors(heightText, 0, 0, factorCount, _factorsA)
         If factorCount <> 1 Then
            _valueLabel = StringTable.ReadString(1116741)
            GoTo L4
         End If
         ' A count of zero or less from item 63 stops the run here, before any break or statistic
         ' work is done.
         If _fontSize <= 0 Then
            _valueLabel = StringTable.ReadString(1116824)
            GoTo L4
         End If
         ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, _colorIndex, _secondaryFactorTypes)
         ' MaxBreaks is taken from SpecialFunctions.CountCombinations(5, _colorIndex), and the
         ' loop then maps that many secondary factor entries. _factors was sized 0 to 5 at the
         ' start, so larger counts would index past it.
         _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, _colorIndex)
         For _factorIndex = 1 To _breakParms.MaxBreaks
            _factors(_factorIndex).Varin = SpecParser.ParseSingleIndex(0, _secondaryFactorTypes(_factorIndex).Var.VarNo.ToString())
         Next
         ' MLBreaks fills _factorTable and _breakParms. Row 1 of the table is then overwritten
         ' with the two trimmed factor names read from items 7 and 8.
         CellClassifier.MLBreaks(_primaryFactorName, _secondaryFactorName, _breakParms, _factors, _factorTable, False, False, 0)
         _factorTable(1, 1) = _primaryFactorName
         _factorTable(1, 2) = _secondaryFactorName
         GlobalSettings.CurrentSheetFormat.ExtraRows = 100
         ChartHelpers.PollForCancel()
         ' The statistics are computed for every unordered pair of breaks, because the inner
         ' counter starts one past the outer one. With 3 breaks the pairs are (1,2), (1,3) and
         ' (2,3), so each factor gets three calls, and a single break gives none.
         For _factorIndex = 1 To _fontSize
            For _codeOne = 1 To _breakParms.NumBreaks
               For _codeTwo = _codeOne + 1 To _breakParms.NumBreaks
                  ComputeStatistics()
               Next
            Next
         Next
      Next
      ' _groupCount stays equal to the planned number of stages. _completedLooks and _yAxisIndex
      ' take NumStagesData from ComputeCumulativeStages, and that value bounds every look loop
      ' below.
      _groupCount = _looks(0).NumStages
      ComputeCumulativeStages(_looks, MeanType)
      _completedLooks = _looks(0).NumStagesData
      _yAxisIndex = _completedLooks
      ComputeInformationLevels()
      ' When all planned stages have data, the last stage is left out of the check because its
      ' proportion is expected to be exactly 1.0. Example: with 4 planned stages and 4 with data,
      ' stages 1 to 3 are checked; with 2 stages of data out of 4, stages 1 and 2 are checked.
      If _looks(0).NumStagesData = _looks(0).NumStages Then
         lastCheckStage = _looks(0).NumStagesData - 1
      Else
         lastCheckStage = _looks(0).NumStagesData
      End If
      For stage As Integer = 1 To lastCheckStage
         ' Any checked stage whose proportion has reached 1.0 stops the run. The message embeds
         ' that stage number and the planned stage count.
         If _looks(stage).InfoPropsAct(stage) >= 1.0 Then
            _valueLabel = StringTable.ReadString(1116899) & stage.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
            GoTo L4
         End If
      Next
      ' Look 0 is copied onto each stage look 1 to NumStages. The extra entry at NumStages + 1 is
      ' not touched here.
      For stage As Integer = 1 To _looks(0).NumStages
         CopyLookSettings(_looks(0), _looks(stage))
      Next
      ' The boundary arrays are re-dimensioned only for looks 0 to _yAxisIndex, each to its own
      ' NumStages. ReDim discards earlier contents, so the NominalLevel, LoBndZ and LoBndT arrays
      ' start at zero before a design branch fills them.
      For _currentStage = 0 To _yAxisIndex
         ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BE.LoBndT(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BH.LoBndT(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFE.LoBndT(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFH.LoBndT(_looks(_currentStage).NumStages)
      Next
      ' Every branch follows the same pattern: copy the looks into working arrays, run the
      ' spending tables on the copies, then write selected bounds and nominal levels back for
      ' looks 0 to _yAxisIndex. The bounds are always read from Del(1), the design delta.
      Select Case _looks(0).GSDesign
         Case 1
            ' The working array has the same size as _looks. CopyLookArray copies it out and back
            ' with factor 1.0, so the result of ApplySpendingTablesRepeat reaches _looks only
            ' through the second copy.
            Dim boundLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLookArray(_groupCount + 1, 1.0, _looks, boundLooks)
            PowerBoundaryTools.ApplySpendingTablesRepeat(boundLooks, Panel)
            CopyLookArray(_groupCount + 1, 1.0, boundLooks, _looks)
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.LoBndZ(stage) = _looks(_currentStage).Del(1).EffBndLow(stage)
                  _looks(_currentStage).BE.HiBndZ(stage) = _looks(_currentStage).Del(1).EffBndUp(stage)
                  _looks(_currentStage).BE.NominalLevel(stage) = _looks(_currentStage).Del(1).AlphaNom(stage)
               Next
            Next
         ' Unlike design 1, this loop starts at stage 0. The harm lower bound is the same value as
         ' the efficacy lower bound. The nominal level is halved, so AlphaNom 0.01 becomes 0.005,
         ' and DoubleLoIntoTotal is passed BE as both source and target.
         Case 2
            Dim boundLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLookArray(_groupCount + 1, 1.0, _looks, boundLooks)
            PowerBoundaryTools.ApplySpendingTablesRepeat(boundLooks, Panel)
            CopyLookArray(_groupCount + 1, 1.0, boundLooks, _looks)
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 0 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.LoBndZ(stage) = _looks(_currentStage).Del(1).EffBndLow(stage)
                  _looks(_currentStage).BH.LoBndZ(stage) = _looks(_currentStage).Del(1).EffBndLow(stage)
                  _looks(_currentStage).BE.HiBndZ(stage) = _looks(_currentStage).Del(1).EffBndUp(stage)
                  _looks(_currentStage).BE.NominalLevel(stage) = _looks(_currentStage).Del(1).AlphaNom(stage) / 2.0
                  PowerBoundaryTools.DoubleLoIntoTotal(stage, _looks(_currentStage).BE, _looks(_currentStage).BE)
               Next
            Next
         ' Efficacy and harm each get their own working copy, built with factor 2.0 and run
         ' through the spending tables separately. Only the efficacy copies are cloned back into
         ' _looks, so harm results reach _looks solely through the stage loop below.
         Case 3
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim harmLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 2.0, _looks, efficacyLooks)
            CopyHarmLooks(_groupCount + 1, 2.0, _looks, harmLooks)
            PowerBoundaryTools.ApplySpendingTablesRepeat(efficacyLooks, Panel)
            PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, Panel)
            ' After each clone, the hypothesis, alpha and beta are restored from the held values
            ' and Sides is forced to 2.0. Whatever the working copy carried for these fields is
            ' therefore replaced by the panel settings.
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 2.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  ' Direction 1 puts efficacy on the upper bound and harm on the lower bound.
                  ' Direction 0 mirrors this. Each side is then passed to AssignHiFromLo or
                  ' CopyLoSpending to match whichever of HiBndZ or LoBndZ was just set, and
                  ' CombineSpendingBounds merges the two into BE, with the argument order swapped
                  ' between directions.
                  Select Case _looks(_currentStage).BE.TestDirection
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        ' When DetailLevel is 0, the harm upper value is negated, so an EffBndUp
                        ' of 2.5 becomes a harm lower bound of -2.5. Any other DetailLevel keeps
                        ' the value's sign.
                        If DetailLevel = 0 Then
                           _looks(_currentStage).BH.LoBndZ(stage) = -harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        Else
                           _looks(_currentStage).BH.LoBndZ(stage) = harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        End If
                        PowerBoundaryTools.AssignHiFromLo(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(stage, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                     Case 0
                        If DetailLevel = 0 Then
                           _looks(_currentStage).BE.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        Else
                           _looks(_currentStage).BE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        End If
                        _looks(_currentStage).BH.HiBndZ(stage) = harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        PowerBoundaryTools.CopyLoSpending(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(stage, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                  End Select
                  ' The nominal levels are copied straight from the working copies' AlphaNom,
                  ' whichever direction was taken.
                  _looks(_currentStage).BE.NominalLevel(stage) = efficacyLooks(_currentStage).Del(1).AlphaNom(stage)
                  _looks(_currentStage).BH.NominalLevel(stage) = harmLooks(_currentStage).Del(1).AlphaNom(stage)
               Next
            Next
         ' This is the one-sided efficacy and futility design. _selectedRows holds one counter per
         ' index, all starting at zero, and is passed to ApplyDualSpendingTables. Here it is run
         ' once, with no overlap adjustment.
         Case 4
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 1.0, _looks, efficacyLooks)
            CopyFutilityLooks(_groupCount + 1, 1.0, _looks, futilityLooks)
            ReDim _selectedRows(_looks(0).NumStages)
            For _iterationCount = 0 To _looks(0).NumStages
               _selectedRows(_iterationCount) = 0
            Next
            PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 1.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  Select Case _looks(_currentStage).BE.TestDirection
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.AssignHiFromLo(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        ' Taking NormalCdf as the standard normal distribution function, an upper
                        ' bound of 1.96 gives a nominal level of about 0.025. A futility lower
                        ' bound of 0 gives 0.5.
                        _looks(_currentStage).BE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stage))
                     Case 0
                        ' Direction 0 negates the efficacy results: an EffBndUp of 2.2 becomes
                        ' BE.LoBndZ -2.2, and an EffBndLow of 0.3 becomes BFE.HiBndZ -0.3. The
                        ' levels then use NormalCdf directly, so -1.96 gives about 0.025.
                        _looks(_currentStage).BE.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.HiBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.CopyLoSpending(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stage))
                  End Select
               Next
            Next
         ' This is the two-sided efficacy and futility design, using factor 2.0. Harm and
         ' harm-futility bounds are not computed separately; they are mirrored from the efficacy
         ' results further down.
         Case 5
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 2.0, _looks, efficacyLooks)
            CopyFutilityLooks(_groupCount + 1, 2.0, _looks, futilityLooks)
            ReDim _selectedRows(_looks(0).NumStages)
            For _iterationCount = 0 To _looks(0).NumStages
               _selectedRows(_iterationCount) = 0
            Next
            ' When KeepOverlapped is 0, each completed look walks stages 1 to NumStages - 1. Every
            ' negative efficacy lower bound raises that look's counter in _selectedRows and
            ' recomputes the tables, and the walk stops at the first non-negative bound. Example:
            ' with 4 stages, negative bounds at stages 1 and 2 and a positive one at 3, the
            ' counter reaches 2.
            If futilityLooks(0).BFE.KeepOverlapped = 0 Then
               'Keepoverlapped = 0
               PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
               For _currentStage = 0 To _yAxisIndex
                  ' The bound tested at each step is read from the tables produced by the most
                  ' recent recompute, and each recompute is given the whole set of looks.
                  For _iterationCount = 1 To _looks(0).NumStages - 1
                     If efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount) < 0 Then
                        _selectedRows(_currentStage) += 1
                        PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
                     Else
                        Exit For
                     End If
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
            End If
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 2.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                  _looks(_currentStage).BFE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                  ' The harm bounds are the negated efficacy bounds. An upper bound of 2.4 gives a
                  ' harm lower bound of -2.4, and a futility lower bound of 0.5 gives a
                  ' harm-futility upper bound of -0.5.
                  _looks(_currentStage).BH.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                  _looks(_currentStage).BFH.HiBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                  PowerBoundaryTools.DoubleLoIntoTotal(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                  PowerBoundaryTools.DoubleLoIntoTotal(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                  _looks(_currentStage).BE.NominalLevel(stage) = efficacyLooks(_currentStage).Del(1).AlphaNom(stage)
                  ' The futility level uses the signed lower bound. A value of -0.5 gives 1 -
                  ' NormalCdf(-0.5), about 0.69, whereas design 8 takes the absolute value first.
                  _looks(_currentStage).BFE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(efficacyLooks(_currentStage).Del(1).EffBndLow(stage))
               Next
            Next
         ' This design computes all four sets. The efficacy/futility pair is run as table 1 and
         ' the harm/harm-futility pair as table 2, and both share the same _selectedRows counters,
         ' so every adjustment recomputes both pairs.
         Case 6
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim harmLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityHarmLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 2.0, _looks, efficacyLooks)
            CopyFutilityLooks(_groupCount + 1, 2.0, _looks, futilityLooks)
            CopyHarmLooks(_groupCount + 1, 2.0, _looks, harmLooks)
            CopyHarmFutilityLooks(_groupCount + 1, 2.0, _looks, futilityHarmLooks)
            ReDim _selectedRows(_looks(0).NumStages)
            For _iterationCount = 0 To _looks(0).NumStages
               _selectedRows(_iterationCount) = 0
            Next
            If futilityLooks(0).BFE.KeepOverlapped = 0 Then
               'Keepoverlapped = 0
               PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
               PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
               For _currentStage = 0 To _yAxisIndex
                  For _iterationCount = 1 To _looks(0).NumStages - 1
                     Select Case _looks(_currentStage).BE.TestDirection
                        Case 1
                           ' A step counts only if neither lower bound is at the sentinel
                           ' magnitude and the efficacy lower bound lies below the negated harm
                           ' lower bound. Example: efficacy -0.6 and harm 0.5 give -0.6 < -0.5, so
                           ' the counter is raised; efficacy -0.3 ends the walk.
                           If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount) < -harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount) Then
                              _selectedRows(_currentStage) += 1
                              PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
                              PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
                           Else
                              Exit For
                           End If
                        Case 0
                           ' The same test as in direction 1, written with the negation on the
                           ' efficacy side: an efficacy value of -0.6 becomes 0.6, which is
                           ' greater than a harm value of 0.5.
                           If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And -efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount) > harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount) Then
                              _selectedRows(_currentStage) += 1
                              PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
                              PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
                           Else
                              Exit For
                           End If
                     End Select
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
               PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
            End If
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 1.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  Select Case _looks(_currentStage).BE.TestDirection
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        ' The harm values are negated onto the opposite side from efficacy. Each
                        ' of the four sets then goes through AssignHiFromLo or CopyLoSpending,
                        ' matching the bound side just assigned, before the pairs are merged.
                        _looks(_currentStage).BH.LoBndZ(stage) = -harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFH.HiBndZ(stage) = -harmLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.AssignHiFromLo(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.CopyLoSpending(stage, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.AssignHiFromLo(stage, futilityHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                        ' Efficacy is merged with harm into BE, and harm-futility with futility
                        ' into BFE. The order of the first two arguments flips between the two
                        ' directions.
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stage))
                        _looks(_currentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(stage))
                        _looks(_currentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(stage))
                     Case 0
                        _looks(_currentStage).BE.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.HiBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        _looks(_currentStage).BH.HiBndZ(stage) = harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFH.LoBndZ(stage) = harmLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.CopyLoSpending(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.AssignHiFromLo(stage, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.CopyLoSpending(stage, futilityHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stage))
                        _looks(_currentStage).BH.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(stage))
                        _looks(_currentStage).BFH.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(stage))
                  End Select
               Next
            Next
         ' This mirrors design 4, but uses ApplyDualSpendingTablesStage and makes a single pass
         ' with all counters at zero.
         Case 7
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 1.0, _looks, efficacyLooks)
            CopyFutilityLooks(_groupCount + 1, 1.0, _looks, futilityLooks)
            ReDim _selectedRows(_looks(0).NumStages)
            For _iterationCount = 0 To _looks(0).NumStages
               _selectedRows(_iterationCount) = 0
            Next
            ' There is no overlap walk here, so _selectedRows stays all zero for this call.
            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 1.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  Select Case _looks(_currentStage).BE.TestDirection
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.AssignHiFromLo(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stage))
                     Case 0
                        _looks(_currentStage).BE.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.HiBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.CopyLoSpending(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stage))
                  End Select
               Next
            Next
         ' This mirrors design 5 and its overlap walk over negative efficacy lower bounds, but
         ' every table run goes through ApplyDualSpendingTablesStage.
         Case 8
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 2.0, _looks, efficacyLooks)
            CopyFutilityLooks(_groupCount + 1, 2.0, _looks, futilityLooks)
            ReDim _selectedRows(_looks(0).NumStages)
            For _iterationCount = 0 To _looks(0).NumStages
               _selectedRows(_iterationCount) = 0
            Next
            If futilityLooks(0).BFE.KeepOverlapped = 0 Then
               'Keepoverlapped = 0
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
               For _currentStage = 0 To _yAxisIndex
                  For _iterationCount = 1 To _looks(0).NumStages - 1
                     If efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount) < 0 Then
                        _selectedRows(_currentStage) += 1
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
                     Else
                        Exit For
                     End If
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
            End If
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 2.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                  _looks(_currentStage).BFE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                  _looks(_currentStage).BH.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                  _looks(_currentStage).BFH.HiBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                  PowerBoundaryTools.DoubleLoIntoTotal(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                  PowerBoundaryTools.DoubleLoIntoTotal(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                  _looks(_currentStage).BE.NominalLevel(stage) = efficacyLooks(_currentStage).Del(1).AlphaNom(stage)
                  ' The futility level takes the absolute value of the lower bound, so both -0.5
                  ' and 0.5 give 1 - NormalCdf(0.5), about 0.31.
                  _looks(_currentStage).BFE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(stage)))
               Next
            Next
         ' This mirrors design 6 with four working sets and the sentinel-aware overlap walk, but
         ' uses the Stage variant of the dual spending tables for both pairs.
         Case 9
            Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim harmLooks(_groupCount + 1) As GroupSequentialModule.LookType
            Dim futilityHarmLooks(_groupCount + 1) As GroupSequentialModule.LookType
            CopyLooks(_groupCount + 1, 2.0, _looks, efficacyLooks)
            CopyFutilityLooks(_groupCount + 1, 2.0, _looks, futilityLooks)
            CopyHarmLooks(_groupCount + 1, 2.0, _looks, harmLooks)
            CopyHarmFutilityLooks(_groupCount + 1, 2.0, _looks, futilityHarmLooks)
            ReDim _selectedRows(_looks(0).NumStages)
            For _iterationCount = 0 To _looks(0).NumStages
               _selectedRows(_iterationCount) = 0
            Next
            If futilityLooks(0).BFE.KeepOverlapped = 0 Then
               'Keepoverlapped = 0
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
               PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
               For _currentStage = 0 To _yAxisIndex
                  For _iterationCount = 1 To _looks(0).NumStages - 1
                     Select Case _looks(_currentStage).BE.TestDirection
                        Case 1
                           ' The condition and the counter update match design 6, so the two
                           ' designs adjust _selectedRows in the same way and differ only in which
                           ' table routine recomputes them.
                           If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount) < -harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount) Then
                              _selectedRows(_currentStage) += 1
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
                           Else
                              Exit For
                           End If
                        Case 0
                           If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And Math.Abs(harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount)) <> SentinelValue And -efficacyLooks(_currentStage).Del(1).EffBndLow(_iterationCount) > harmLooks(_currentStage).Del(1).EffBndLow(_iterationCount) Then
                              _selectedRows(_currentStage) += 1
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
                           Else
                              Exit For
                           End If
                     End Select
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, futilityLooks, _selectedRows, Panel)
               PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, futilityHarmLooks, _selectedRows, Panel)
            End If
            For look As Integer = 0 To _groupCount + 1
               _looks(look) = CType(efficacyLooks(look).Clone(), GroupSequentialModule.LookType)
               _looks(look).AlternativeHypo = _looks(look).AlternativeHypoHold
               _looks(look).TestAlpha = _looks(look).TestAlphaHold
               _looks(look).TestBeta = _looks(look).TestBetaHold
               _looks(look).Sides = 1.0
            Next
            For _currentStage = 0 To _yAxisIndex
               For stage As Integer = 1 To _looks(_currentStage).NumStages
                  Select Case _looks(_currentStage).BE.TestDirection
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.LoBndZ(stage) = efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        _looks(_currentStage).BH.LoBndZ(stage) = -harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFH.HiBndZ(stage) = -harmLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.AssignHiFromLo(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.CopyLoSpending(stage, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.AssignHiFromLo(stage, futilityHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(stage))
                        _looks(_currentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(stage))
                        _looks(_currentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(stage))
                     Case 0
                        _looks(_currentStage).BE.LoBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFE.HiBndZ(stage) = -efficacyLooks(_currentStage).Del(1).EffBndLow(stage)
                        _looks(_currentStage).BH.HiBndZ(stage) = harmLooks(_currentStage).Del(1).EffBndUp(stage)
                        _looks(_currentStage).BFH.LoBndZ(stage) = harmLooks(_currentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.CopyLoSpending(stage, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(stage, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.AssignHiFromLo(stage, harmLooks(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.CopyLoSpending(stage, futilityHarmLooks(_currentStage).BE, _looks(_currentStage).BFH)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(stage, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(stage))
                        _looks(_currentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(stage))
                        _looks(_currentStage).BH.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(stage))
                        _looks(_currentStage).BFH.NominalLevel(stage) = 1.0 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(stage))
                  End Select
               Next
            Next
      End Select
      ' Boundary powers and final stages are computed only after every design branch has written
      ' its bounds and nominal levels into _looks.
      ComputeBoundaryPowers()
      SetFinalStages()
      ' The power array is read only when the simulation flag is set and DetailLevel is 0.
      If _simulationFlag <> 0 Then
         If DetailLevel = 0 Then ReadPowerArray()
      End If
      ' BuildReport runs after the power step. The alpha and decision strings are then assembled
      ' from GroupSeqType values, so both strings reflect whatever BuildReport and the earlier
      ' steps left in those fields.
      BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
      GroupSeqType.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSeqType.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      GroupSeqType.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSeqType.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      _sheet.Ptt.Title = StringTable.ReadString(1117394)
      _sheet.FirstTopTitle = 1
      ' The settings report uses title flag 1 on the shared sheet, after the computation title has
      ' been replaced.
      Panel.BuildProcSettingsReport(1, _sheet)
' Normal completion and the L3 error path both end here, restoring the output view and the default
' cursor before leaving.
L2:
      AutoReportModule.RestoreOutputView(True)
      Cursor.Current = Cursors.Default
      Exit Sub
' Reached through the handler armed before the wait cursor was shown. Resume L2 clears the error
' state and continues at the common exit.
L3:
      Cursor.Current = Cursors.Default
      SeriesModule.ShowErrorMessage()
      Resume L2
' Validation failures land here. They reset the cursor and show the text in _valueLabel, then
' leave through End Sub without calling RestoreOutputView.
L4:
      Cursor.Current = Cursors.Default
      SeriesModule.ShowFatalMessage(_valueLabel)
   End Sub

End Class
End Namespace
