' Runs a group sequential boundary calculation from the settings in a panel's object array,
' reading each setting by fixed index from its V(0) value. Look 0 of _looks is the template. It
' receives the design type, hypothesis direction, delta list, spending functions, sample sizes,
' sigmas and information proportions, and after per-stage data collection and information
' computation its settings are copied into looks 1 to NumStages. The design type then picks which
' boundary families (BE, BH, BFE, BFH) are solved on temporary look arrays, and the results are
' cloned back and turned into z bounds and nominal levels before the tables and report are built.
' SourceFileName carries error text to FatalError, and run-time errors after the On Error
' statement go to ErrorHandler.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

    ''' <summary>
    ''' objects and form are stored in _panelObjects and ParentPanel before anything else, so the
    ''' helpers called below reach the same settings and window. Every input is read from the
    ''' objects array by fixed position, so changing the layout of that array needs matching changes
    ''' to each index used here.
    ''' </summary>
    Friend Sub RunGroupSequentialAnalysis(ByRef procIndex As Integer, ByRef objects() As Reporting2.PanelObjType, ByRef form As PanelFrm)

        Dim plotOption As Integer
        Dim lastCheckedStage As Integer
        Dim procedureCode As Integer = 517
        Dim rangeCount As Integer
        Dim numStages As Integer
        Dim lowerLimit As Double
        Dim upperLimit As Double
        Dim delIndex As Integer
        Dim firstMessage As String
        Dim secondMessage As String
        Dim customCount As Integer
        Dim firstCount As Integer
        Dim secondCount As Integer
        Dim defaultValues() As Double
        Dim firstValues() As Double
        Dim secondValues() As Double
        Dim firstSpec As String
        Dim secondSpec As String
        Dim parseError As Integer
        Dim factorSpec As Object
        Dim factorCount As Integer

        _panelObjects = objects
        ParentPanel = form
        AutoReportModule.InitRuler(_report.TitleRuler)
        ReDim LabelsRow(4)
        ' numStages comes from item 54, and _looks is sized 0 to numStages + 1. Look 0 serves as
        ' the template and looks 1 to numStages get copies of it later. For example, 3 stages give
        ' looks 0 to 4, and the top look is also covered by the _groupCount + 1 loops that clone
        ' boundary results back.
        numStages = CInt(_panelObjects(54).V(0))
        ReDim _looks(numStages + 1)
        ' Designs 6 and 9 compare SentinelValue with the absolute value of the lower boundaries. A
        ' boundary whose magnitude is exactly 10 stops the overlap adjustment for that look.
        SentinelValue = 10
        ReDim FactorLevels(5)
        ReDim ReportGrid(1, 1)
        ReDim _sectionLists(1)

        ' Each display format or text pattern is built by ListSamples from the level held in a
        ' separate panel item, items 151 to 162.
        _diffFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), MinimumSampleSize)
        ConclusionText = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), MinimumSampleSize)
        FootnoteText = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), MinimumSampleSize)
        Sig1KFormat = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), MinimumSampleSize)
        N1Format = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), MinimumSampleSize)
        MaxValFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), MinimumSampleSize)
        PropsActFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), MinimumSampleSize)
        ReferenceFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), MinimumSampleSize)
        LabelTwo = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), MinimumSampleSize)
        CaptionText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), MinimumSampleSize)
        _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), MinimumSampleSize)
        DescriptionText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), MinimumSampleSize)

        ' _printMode, from item 315, is passed to every BuildSpendingFunction call. It decides in
        ' design 3 whether the harm bounds are negated, and ShowExtraOutput runs only in mode 0.
        _printMode = CInt(_panelObjects(315).V(0))
        MeanType.RemainLookProps = CInt(_panelObjects(10).V(0))
        ' The stored selection is zero based, so adding 1 maps a choice of 0 to 8 onto design
        ' numbers 1 to 9, which the Select Case blocks below dispatch on; a stored 3 gives design
        ' 4.
        _looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
        lowerLimit = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        upperLimit = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        Power = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        ExpectedMean = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        _designName = ListSamples.FormatNumberValue(ExpectedMean, StringTable.ReadString(119942))
        plotOption = CInt(_panelObjects(146).V(0))
        _hasOptionOne = CInt(_panelObjects(171).V(0))
        _hasOptionTwo = CInt(_panelObjects(172).V(0))
        _simulationFlag = CInt(_panelObjects(173).V(0))
        _hasOptionFour = CInt(_panelObjects(174).V(0))
        _hasOptionFive = CInt(_panelObjects(175).V(0))
        _hasOptionSix = CInt(_panelObjects(176).V(0))
        _hasOptionSeven = CInt(_panelObjects(177).V(0))
        ' Items 17, 18 and 19 are the same switches that later set DelDesignFlag, DelDataFlag and
        ' DelCustomFlag, so these extra options are read only when at least one delta source is
        ' turned on.
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _hasOptionEight = CInt(_panelObjects(178).V(0))
            _hasOptionNine = CInt(_panelObjects(312).V(0))
        End If
        ' Counts below 2 fall back to 1000: a stored 0 or 1 becomes 1000, while 2 is kept as it
        ' is.
        SimulationCount = CInt(_panelObjects(320).V(0))
        If SimulationCount < 2 Then
            SimulationCount = 1000
        End If
        SelectedColumn = CInt(_panelObjects(321).V(0))
        _hasTitleOptionOne = CInt(_panelObjects(302).V(0))
        _hasTitleOptionTwo = CInt(_panelObjects(303).V(0))
        _hasTitleOptionThree = CInt(_panelObjects(304).V(0))
        _hasTitleOptionFour = CInt(_panelObjects(305).V(0))
        _hasTitleOptionFive = CInt(_panelObjects(306).V(0))
        _hasTitleOptionSix = CInt(_panelObjects(307).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _hasTitleOptionSeven = CInt(_panelObjects(313).V(0))
        End If
        _hasLoopOptionOne = CInt(_panelObjects(181).V(0))
        _hasLoopOptionTwo = CInt(_panelObjects(236).V(0))
        _hasLoopOptionThree = CInt(_panelObjects(182).V(0))
        _hasLoopOptionFour = CInt(_panelObjects(183).V(0))
        _hasLoopOptionFive = CInt(_panelObjects(184).V(0))
        _hasLoopOptionSix = CInt(_panelObjects(185).V(0))
        DelayMilliseconds = CInt(_panelObjects(206).V(0))
        _hasLoopOptionSeven = CInt(_panelObjects(186).V(0))
        _hasLoopOptionEight = CInt(_panelObjects(187).V(0))
        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
            _hasLoopOptionNine = CInt(_panelObjects(188).V(0))
            _hasLoopOptionTen = CInt(_panelObjects(314).V(0))
        End If
        MarginTop = CInt(_panelObjects(127).V(0))
        MarginLeft = CInt(_panelObjects(128).V(0))
        FooterRowCount = CInt(_panelObjects(155).V(0))
        TotalPages = CInt(_panelObjects(156).V(0))

        ' Designs fall into three groups. Designs 1, 4 and 7 read the hypothesis choice from item
        ' 64 and use data row 1. Designs 2, 5 and 8 force hypothesis 0 and use row 2. Designs 3, 6
        ' and 9 read item 65 and use row 2. Adding 1 to the stored choice turns 0 or 1 into
        ' hypothesis 1 or 2, and a design outside 1 to 9 leaves both values as they were.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                DataRowIndex = 1
            Case 2
                _looks(0).AlternativeHypo = 0
                DataRowIndex = 2
            Case 3
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                DataRowIndex = 2
            Case 4
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                DataRowIndex = 1
            Case 5
                _looks(0).AlternativeHypo = 0
                DataRowIndex = 2
            Case 6
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                DataRowIndex = 2
            Case 7
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                DataRowIndex = 1
            Case 8
                _looks(0).AlternativeHypo = 0
                DataRowIndex = 2
            Case 9
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                DataRowIndex = 2
        End Select

        ' The hold copy matters because each multi-boundary design below overwrites the looks with
        ' clones of the computed results and then restores AlternativeHypo from this field.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
        ' Hypothesis 0 is two-sided, and 1 or 2 are one-sided with different labels. For example,
        ' design 1 with item 64 equal to 1 gives hypothesis 2 and Sides 1.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = StringTable.ReadString(1115916)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1115983)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1116028)
        End Select
        ' Designs 3, 6 and 9 replace the label chosen above with a design-specific one, but keep
        ' the Sides value that came from the hypothesis.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1115916)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1116073)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1116073)
        End Select

        MarginBottom = CInt(_panelObjects(129).V(0))
        RowSpacing = CInt(_panelObjects(137).V(0))
        CurrentPage = CInt(_panelObjects(130).V(0))
        CellPadding = CInt(_panelObjects(138).V(0))
        PrintCopies = CInt(_panelObjects(139).V(0))
        RotationAngle = CInt(_panelObjects(132).V(0))
        SectionIndex = CInt(_panelObjects(131).V(0))

        ' Inside this block Del(1) holds the design delta and Del(2) the data delta. Both start as
        ' Mean1Design minus Mean2Design, so means 5 and 3 give 2 for each.
        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign
            customCount = 0
            firstCount = 0
            secondCount = 0
            defaultValues = New Double() {0, 0}
            firstValues = New Double() {0, 0}
            secondValues = New Double() {0, 0}
            firstMessage = ""
            secondMessage = ""
            ' The first list comes from the text in item 20, while the second is just Mean2Design
            ' turned into text, so custom deltas pair every listed first mean with that second
            ' value. Both specs are resolved over the full Double range, and each call fills its
            ' own count, value array and message.
            firstSpec = CStr(_panelObjects(20).V(0))
            secondSpec = .Mean2Design.ToString()
            SeriesModule.ResolveValueSpec(firstSpec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, firstCount, firstValues, firstMessage)
            SeriesModule.ResolveValueSpec(secondSpec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, secondCount, secondValues, secondMessage)

            .iDelRptId = 1

            ' The number of custom deltas is the product of the two counts, so three first values
            ' and one second value give 3.
            customCount = firstCount * secondCount

            ' Slots 1 and 2 are reserved for the design and data deltas in both branches, so with
            ' custom deltas on and three of them, NumDels is 5.
            If _panelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + customCount
            Else
                .NumDels = 2
            End If

            ' ReDim gives fresh entries at indices 0 to NumDels, and slot 0 is not filled here.
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design

            ' Custom deltas fill slots 3 onward, walking the first list in the outer loop and the
            ' second in the inner loop. delIndex counts from 1, so each slot is delIndex + 2. With
            ' first values 10 and 12 and second value 8, Del(3) is 10 - 8 = 2 and Del(4) is 12 - 8
            ' = 4. The value arrays are read from index 1 up to their counts.
            If _panelObjects(19).V(0) <> 0 Then
                delIndex = 0
                For i1 As Integer = 1 To firstCount
                    For i2 As Integer = 1 To secondCount
                        delIndex = delIndex + 1
                        .Del(delIndex + 2).Delta = firstValues(i1) - secondValues(i2)
                        .Del(delIndex + 2).M1 = firstValues(i1)
                        .Del(delIndex + 2).M2 = secondValues(i2)
                    Next i2
                Next i1
            End If

            ' Each flag is set to 1 only when its item is nonzero; a zero item leaves the flag at
            ' whatever value the look already held.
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

        ' The working delta starts at the design value, not at any custom delta.
        _looks(0).Delta = _looks(0).DeltaDesign

        PageWidth = CInt(_panelObjects(43).V(0))
        ZoomPercent = CInt(_panelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(VariableLabels, BaseIndex)
        BorderWidth = CInt(_panelObjects(77).V(0))
        PageHeight = CInt(_panelObjects(78).V(0))
        ColumnSpacing = CInt(_panelObjects(75).V(0))
        HeaderRowCount = CInt(_panelObjects(103).V(0))
        InputMode = CType(_panelObjects(122).V(0), Enums._InputType)
        rangeCount = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
        ObservedMean = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
        MinimumSampleSize = 0
        If MinimumSampleSize = 1 Then
            MinimumSampleSize = 0
        Else
            MinimumSampleSize = 2
        End If
        ' CIAlpha is the complement of ExpectedMean read as a percentage, so 95 gives 1 - 0.95 =
        ' 0.05.
        _looks(0).CIAlpha = 1 - ExpectedMean / 100
        _designName = ListSamples.FormatNumberValue(ExpectedMean, StringTable.ReadString(119942))
        ' NumStages on look 0 is the stage count used by the spending function calls and by the
        ' stage loops below.
        _looks(0).NumStages = numStages

        ' Each BuildSpendingFunction call fills one boundary record from its own group of panel
        ' items. BE comes from items 85 to 87 and 201, BH from 55 to 57 and 202, BFE from 88 to 90
        ' and 203, and BFH from 96 to 98 and 204. Designs 1 and 2 set only BE, design 3 adds BH,
        ' designs 4, 5, 7 and 8 add BFE, and designs 6 and 9 set all four. Any failure text lands
        ' in SourceFileName, which is checked once after the selected calls.
        Select Case _looks(0).GSDesign
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, DataRowIndex, SourceFileName)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, DataRowIndex, SourceFileName)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, DataRowIndex, SourceFileName)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, DataRowIndex, SourceFileName)
            Case 7
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, DataRowIndex, SourceFileName)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, DataRowIndex, SourceFileName)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, DataRowIndex, SourceFileName)
                PowerBoundaryTools.BuildSpendingFunction(_printMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, DataRowIndex, SourceFileName)
        End Select

        ' A non-empty SourceFileName means a spending function could not be built. The jump
        ' happens before On Error is set, so run-time errors up to this point are not routed to
        ' ErrorHandler.
        If SourceFileName > "" Then GoTo FatalError

        ' The function ID and parameter on BE are then set directly from items 85 to 87. ID 0
        ' takes its parameter from item 86, ID 6 takes it from item 87, and every other ID gets 0.
        _looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select
        ' The display name depends on the ID. IDs 0 and 6 embed the parameter between a prefix and
        ' the closing string 37224, so ID 6 with parameter 2 gives the prefix, then 2, then the
        ' suffix. ID 7 and unknown IDs leave Name unchanged.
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

        ' From here on, any run-time error jumps to ErrorHandler, which reports it and resumes at
        ' ExitProc so the cursor and output view are restored.
        On Error GoTo ErrorHandler
        ' The wait cursor stays up during the computation, and each of the three exit labels puts
        ' the default cursor back.
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' Or is applied bitwise to the integer flags, so any nonzero flag triggers the seed
        ' read and check. These flags are read only when item 17, 18 or 19 is set. Otherwise they
        ' keep the value they held before this call.
        If (_hasOptionNine Or _hasTitleOptionSeven Or _hasLoopOptionTen) <> 0 Then
            ' The seed comes from item 39 and is checked by ValidateVariance, which reports
            ' problems through SourceFileName. A non-empty message aborts before any output is
            ' reset.
            RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            TextBuilder.ValidateVariance(RandomSeed, SeedWasGenerated, SourceFileName)
            If SourceFileName <> "" Then
                GoTo FatalError
            End If
        End If
        ' Output state is cleared and 96 page name slots (0 to 95) are allocated before the new
        ' report is assembled.
        ResetOutput()
        ReDim _pageNames(95)
        DataSetName = Trim(CStr(_panelObjects(7).V(0)))
        VariableName = Trim(CStr(_panelObjects(8).V(0)))
        ' A status message is appended to the notes box, and the report document is reset with a
        ' working title that is replaced at the end.
        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(_report)
        _report.Ptt.Title = StringTable.ReadString(1126961)

        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' Items 70 and 71 become the test alpha and beta. The hold copies let the design branches
        ' restore these values after they replace the looks with cloned results, and the same two
        ' items are also passed to the spending function builders above.
        ReferenceValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        StandardDeviation = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        _looks(0).TestAlpha = ReferenceValue
        _looks(0).TestAlphaHold = ReferenceValue
        _looks(0).TestBeta = StandardDeviation
        _looks(0).TestBetaHold = StandardDeviation

        ' Per-stage arrays run from 0 to numStages. Index 0 holds the overall planned value, and
        ' the last index is seeded with the same value just below.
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

        ' Sample sizes are taken as absolute values, so a stored -100 becomes 100. That planned
        ' size is also written to the final stage slot.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
        _looks(0).N1(numStages) = _looks(0).N1(0)
        _looks(0).N2(numStages) = _looks(0).N2(0)

        ' MeanType's arrays must be allocated before Sigma1(0) and Sigma2(0) are written below.
        MeanType.AllocateArrays()

        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

        ' The sigmas are kept both on look 0 and in MeanType, and MeanType.Sigma1(0) is the value
        ' later passed to CollectOneMeanStage.
        MeanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
        MeanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

        ReDim _looks(0).InfoVal(numStages)
        ReDim _looks(0).InfoPropsAct(numStages)

        ' Item 6 chooses how information proportions are set. With 0 they are equally spaced: 4
        ' stages give 0.25, 0.5 and 0.75, and the last is set to exactly 1. With 1 they are read
        ' from the text in item 5, and parse errors 1, 2 and 3 each abort with their own message.
        ' Any other value leaves the freshly allocated array at zero.
        Select Case _panelObjects(6).V(0)
            Case 0
                For stageNumber As Integer = 1 To numStages - 1
                    _looks(0).InfoPropsAct(stageNumber) = stageNumber / numStages
                Next stageNumber
                _looks(0).InfoPropsAct(numStages) = 1
            Case 1
                parseError = 0
                SeriesModule.ReadNormalizedCoefficients(numStages, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, parseError)
                If parseError = 1 Then
                    SourceFileName = StringTable.ReadString(1116454)
                    GoTo FatalError
                End If
                If parseError = 2 Then
                    SourceFileName = StringTable.ReadString(1116555)
                    GoTo FatalError
                End If
                If parseError = 3 Then
                    SourceFileName = StringTable.ReadString(1116636)
                    GoTo FatalError
                End If
        End Select

        ' MaxRows is a class field used as the stage counter, so other members see the current
        ' stage during collection, and it ends at NumStages + 1. For each stage the non-empty row
        ' count is taken, with 1 as the minimum.
        For MaxRows = 1 To _looks(0).NumStages
            SeriesCount = ProcDataHelpers.GetNonEmptyRowCount()
            If SeriesCount < 1 Then
                SeriesCount = 1
            End If
            ' Item 63 defines the derived factors. FontSize receives their count and serves as the
            ' loop bound below, so a count of zero or less aborts.
            ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, FontSize, DerivedFactors)
            ' Item 121 must name exactly one covariate variable. Its index is turned back into
            ' text and expanded, and any count other than 1 aborts.
            FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            factorSpec = FactorVarNo.ToString()
            factorCount = 1
            ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, factorCount, CovariateFactors)
            If factorCount <> 1 Then
                SourceFileName = StringTable.ReadString(1116741)
                GoTo FatalError
            End If
            If FontSize <= 0 Then
                SourceFileName = StringTable.ReadString(1116824)
                GoTo FatalError
            End If
            ' The extra row count and a cancel poll are applied at every stage before the
            ' per-factor collection runs.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()
            ' CollectOneMeanStage runs once per derived factor for the current stage, each time
            ' with the single covariate variable and MeanType.Sigma1(0).
            For ResultIndex = 1 To FontSize
                CollectOneMeanStage(_looks, MaxRows, SeriesCount, CovariateFactors(1).Var.VarNo, DerivedFactors(ResultIndex).Var.VarNo, MeanType.Sigma1(0))
            Next
        Next

        ' _groupCount sets the size of the temporary look arrays below at _groupCount + 1,
        ' matching the 0 to numStages + 1 range of _looks.
        _groupCount = _looks(0).NumStages
        ' ComputeCumulativeStages sets NumStagesData, the number of stages with data. It becomes
        ' both _finalStep and StartColumn, so the boundary loops below cover looks 0 to
        ' NumStagesData.
        ComputeCumulativeStages(_looks, MeanType)
        _finalStep = _looks(0).NumStagesData
        StartColumn = _finalStep
        ' Information for each look is computed through the RENLEVO.ComputeInformation callback,
        ' using the remaining-look setting and the stage sigmas.
        ComputeLookInformation(_looks, _finalStep, MeanType.RemainLookProps, _looks(0).Sig1K, AddressOf RENLEVO.ComputeInformation)

        ' When every stage has data, the final stage is left out of the check, since a proportion
        ' of 1 is allowed there; otherwise all data stages are checked. With 4 stages,
        ' NumStagesData 4 checks stages 1 to 3, and NumStagesData 2 checks stages 1 and 2. An
        ' interim proportion of 1 or more aborts with a message naming the stage and the total.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            lastCheckedStage = _looks(0).NumStagesData - 1
        Else
            lastCheckedStage = _looks(0).NumStagesData
        End If
        For checkStage As Integer = 1 To lastCheckedStage
            If _looks(checkStage).InfoPropsAct(checkStage) >= 1 Then
                SourceFileName = StringTable.ReadString(1116899) & checkStage.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo FatalError
            End If
        Next checkStage

        ' Each stage look takes look 0's settings. Look NumStages + 1 is not part of this copy.
        For stage As Integer = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(stage))
        Next stage

        ' Boundary arrays are reallocated for looks 0 to StartColumn only, each sized by that
        ' look's own NumStages, before any branch writes into them. _currentStage is a class field
        ' reused as the look index by every loop below.
        For _currentStage = 0 To StartColumn
            ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
            ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
        Next

        ' Each design copies the looks into temporary arrays, solves its boundaries there, and
        ' then maps the Del(1) results into the BE, BH, BFE and BFH records for looks 0 to
        ' StartColumn. The second CopyLooks argument is 1 for designs 1, 2, 4 and 7 and 2 for the
        ' others.
        Select Case _looks(0).GSDesign
            Case 1
                ' Design 1 solves one boundary set and copies it back into _looks before the
                ' bounds are moved across, so the loop below reads the solved looks directly.
                Dim singleLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 1, _looks, singleLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(singleLooks, ParentPanel)
                CopyLooks(_groupCount + 1, 1, singleLooks, _looks)
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        'Save lower and upper boundaries for tables
                        _looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k)
                    Next k
                Next

            Case 2
                Dim singleLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 1, _looks, singleLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(singleLooks, ParentPanel)
                CopyLooks(_groupCount + 1, 1, singleLooks, _looks)
                For _currentStage = 0 To StartColumn
                    ' Unlike design 1, this loop starts at stage 0. The nominal level is halved
                    ' between the sides, so 0.01 becomes 0.005 before DoubleLoIntoTotal runs, and
                    ' BH receives the same lower bound as BE.
                    For k As Integer = 0 To _looks(_currentStage).NumStages
                        'Save lower and upper boundaries for tables
                        _looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k) / 2
                        PowerBoundaryTools.DoubleLoIntoTotal(k, _looks(_currentStage).BE, _looks(_currentStage).BE)
                    Next k
                Next

            Case 3
                ' Design 3 solves efficacy and harm bounds on separate arrays. It then replaces
                ' every look with a clone of the efficacy result, restores the held hypothesis,
                ' alpha and beta, and marks the design two-sided.
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim upperLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2, _looks, efficacyLooks)
                CopyHarmLooks(_groupCount + 1, 2, _looks, upperLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(efficacyLooks, ParentPanel)
                PowerBoundaryTools.ApplySpendingTablesRepeat(upperLooks, ParentPanel)
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        ' The direction decides which side each family takes. With direction 1,
                        ' efficacy is the upper bound and harm the lower, negated when _printMode
                        ' is 0, so a harm bound of 2.5 becomes -2.5. Direction 0 mirrors this. Any
                        ' other direction writes no bounds but still sets the nominal levels
                        ' below.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                If _printMode = 0 Then
                                    _looks(_currentStage).BH.LoBndZ(k) = -upperLooks(_currentStage).Del(1).EffBndUp(k)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(k) = upperLooks(_currentStage).Del(1).EffBndUp(k)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, upperLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                            Case 0
                                If _printMode = 0 Then
                                    _looks(_currentStage).BE.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                End If
                                _looks(_currentStage).BH.HiBndZ(k) = upperLooks(_currentStage).Del(1).EffBndUp(k)
                                PowerBoundaryTools.CopyLoSpending(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, upperLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        End Select
                        _looks(_currentStage).BE.NominalLevel(k) = efficacyLooks(_currentStage).Del(1).AlphaNom(k)
                        _looks(_currentStage).BH.NominalLevel(k) = upperLooks(_currentStage).Del(1).AlphaNom(k)
                    Next k
                Next

            Case 4
                ' Design 4 solves efficacy and futility together in one call. SelectedIndices is
                ' zeroed first, using the SampleSizeTotal field as the counter.
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim lowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 1, _looks, efficacyLooks)
                CopyFutilityLooks(_groupCount + 1, 1, _looks, lowerLooks)
                ReDim SelectedIndices(_looks(0).NumStages)
                For SampleSizeTotal = 0 To _looks(0).NumStages
                    SelectedIndices(SampleSizeTotal) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                ' Nominal levels are standard normal tail areas. Direction 1 uses
                                ' the upper tail, so a bound of 1.96 gives about 0.025, and
                                ' direction 0 uses the lower tail of the mirrored bound.
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                        End Select
                    Next k
                Next

            Case 5
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim lowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2, _looks, efficacyLooks)
                CopyFutilityLooks(_groupCount + 1, 2, _looks, lowerLooks)
                ReDim SelectedIndices(_looks(0).NumStages)
                For SampleSizeTotal = 0 To _looks(0).NumStages
                    SelectedIndices(SampleSizeTotal) = 0
                Next
                ' When overlap is not kept, the tables are recomputed while the efficacy lower
                ' bound is negative. For each look, each interim stage with a negative lower bound
                ' raises that look's SelectedIndices entry by one and reruns the full solve. The
                ' first non-negative stage ends the scan for that look, and stage NumStages is
                ' never checked.
                If lowerLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                    For _currentStage = 0 To StartColumn
                        For SampleSizeTotal = 1 To _looks(0).NumStages - 1
                            If efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) < 0 Then
                                SelectedIndices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                End If
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        ' The two-sided design mirrors the efficacy bounds into the harm records.
                        ' An upper bound of 2.8 gives BH.LoBndZ -2.8, and a lower bound of 0.3
                        ' gives BFH.HiBndZ -0.3.
                        _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.HiBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(k) = efficacyLooks(_currentStage).Del(1).AlphaNom(k)
                        ' The futility nominal level is the upper normal tail above the lower
                        ' bound, for example 1 - NormalCdf(0.3).
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(efficacyLooks(_currentStage).Del(1).EffBndLow(k))
                    Next k
                Next

            Case 6
                ' Design 6 solves two linked pairs: efficacy with futility as table set 1, and
                ' harm with harm futility as table set 2. The two sets are always recomputed
                ' together, so both pairs share the same SelectedIndices.
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim lowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim upperLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim upperLowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2, _looks, efficacyLooks)
                CopyFutilityLooks(_groupCount + 1, 2, _looks, lowerLooks)
                CopyHarmLooks(_groupCount + 1, 2, _looks, upperLooks)
                CopyHarmFutilityLooks(_groupCount + 1, 2, _looks, upperLowerLooks)
                ReDim SelectedIndices(_looks(0).NumStages)
                For SampleSizeTotal = 0 To _looks(0).NumStages
                    SelectedIndices(SampleSizeTotal) = 0
                Next
                If lowerLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                    For _currentStage = 0 To StartColumn
                        For SampleSizeTotal = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    ' The scan continues only while both lower bounds have a
                                    ' magnitude other than SentinelValue and the efficacy lower
                                    ' bound lies below the negated harm lower bound. For example,
                                    ' -0.5 against a harm bound of 0.2 gives -0.5 < -0.2, so the
                                    ' index rises, while 0.5 against 0.2 stops the scan.
                                    If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) < -upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) Then
                                        SelectedIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    ' Direction 0 applies the same test in mirrored form,
                                    ' comparing the negated efficacy lower bound with the harm
                                    ' lower bound.
                                    If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And -efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) > upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) Then
                                        SelectedIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                End If
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        ' For direction 1, efficacy and futility sit on the upper side and the
                        ' harm pair is negated onto the lower side. The two CombineSpendingBounds
                        ' calls write their merged spending into BE and BFE. Nominal levels take
                        ' the upper normal tail for BE and BFE and the lower tail for BH and BFH.
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.LoBndZ(k) = -upperLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.HiBndZ(k) = -upperLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(k, upperLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(k, upperLowerLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))
                            ' Direction 0 is the mirror: efficacy bounds are negated onto the
                            ' lower side, harm bounds stay positive, and the tail used for each
                            ' nominal level flips.
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.HiBndZ(k) = upperLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.LoBndZ(k) = upperLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(k, upperLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(k, upperLowerLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))
                        End Select
                    Next k
                Next

            Case 7
                ' Design 7 matches design 4 but calls the stage variant of the dual table solver.
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim lowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 1, _looks, efficacyLooks)
                CopyFutilityLooks(_groupCount + 1, 1, _looks, lowerLooks)
                ReDim SelectedIndices(_looks(0).NumStages)
                For SampleSizeTotal = 0 To _looks(0).NumStages
                    SelectedIndices(SampleSizeTotal) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                        End Select
                    Next k
                Next

            Case 8
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim lowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2, _looks, efficacyLooks)
                CopyFutilityLooks(_groupCount + 1, 2, _looks, lowerLooks)
                ReDim SelectedIndices(_looks(0).NumStages)
                For SampleSizeTotal = 0 To _looks(0).NumStages
                    SelectedIndices(SampleSizeTotal) = 0
                Next
                ' Design 8 follows design 5, including the scan for negative lower bounds, but
                ' with the stage variant of the solver.
                If lowerLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                    For _currentStage = 0 To StartColumn
                        For SampleSizeTotal = 1 To _looks(0).NumStages - 1
                            If efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) < 0 Then
                                SelectedIndices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                End If
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.HiBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                        _looks(_currentStage).BE.NominalLevel(k) = efficacyLooks(_currentStage).Del(1).AlphaNom(k)
                        ' Taking the absolute value makes the futility level the same for either
                        ' sign, so lower bounds of -0.4 and 0.4 both give 1 - NormalCdf(0.4).
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(k)))
                    Next k
                Next

            Case 9
                Dim efficacyLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim lowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim upperLooks(_groupCount + 1) As GroupSequentialModule.LookType
                Dim upperLowerLooks(_groupCount + 1) As GroupSequentialModule.LookType
                CopyLooks(_groupCount + 1, 2, _looks, efficacyLooks)
                CopyFutilityLooks(_groupCount + 1, 2, _looks, lowerLooks)
                CopyHarmLooks(_groupCount + 1, 2, _looks, upperLooks)
                CopyHarmFutilityLooks(_groupCount + 1, 2, _looks, upperLowerLooks)
                ReDim SelectedIndices(_looks(0).NumStages)
                For SampleSizeTotal = 0 To _looks(0).NumStages
                    SelectedIndices(SampleSizeTotal) = 0
                Next
                ' Design 9 follows design 6, with the same sentinel and overlap tests, but calls
                ' the stage variant of the solver for both table sets.
                If lowerLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                    For _currentStage = 0 To StartColumn
                        For SampleSizeTotal = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) < -upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) Then
                                        SelectedIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Math.Abs(efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal)) <> SentinelValue And -efficacyLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) > upperLooks(_currentStage).Del(1).EffBndLow(SampleSizeTotal) Then
                                        SelectedIndices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, efficacyLooks, lowerLooks, SelectedIndices, ParentPanel)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, upperLooks, upperLowerLooks, SelectedIndices, ParentPanel)
                End If
                For k As Integer = 0 To _groupCount + 1
                    _looks(k) = CType(efficacyLooks(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next k
                For _currentStage = 0 To StartColumn
                    For k As Integer = 1 To _looks(_currentStage).NumStages
                        Select Case _looks(_currentStage).BE.TestDirection
                            Case 1
                                _looks(_currentStage).BE.HiBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.LoBndZ(k) = efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.LoBndZ(k) = -upperLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.HiBndZ(k) = -upperLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.AssignHiFromLo(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(k, upperLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(k, upperLowerLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))
                            Case 0
                                _looks(_currentStage).BE.LoBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFE.HiBndZ(k) = -efficacyLooks(_currentStage).Del(1).EffBndLow(k)
                                _looks(_currentStage).BH.HiBndZ(k) = upperLooks(_currentStage).Del(1).EffBndUp(k)
                                _looks(_currentStage).BFH.LoBndZ(k) = upperLooks(_currentStage).Del(1).EffBndLow(k)
                                PowerBoundaryTools.CopyLoSpending(k, efficacyLooks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(k, lowerLooks(_currentStage).BE, _looks(_currentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(k, upperLooks(_currentStage).BE, _looks(_currentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(k, upperLowerLooks(_currentStage).BE, _looks(_currentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
                                _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                                _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                                _looks(_currentStage).BH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
                                _looks(_currentStage).BFH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))
                        End Select
                    Next k
                Next
        End Select

        ' The tables are finalized before the final stage count is applied. Extra output appears
        ' only when the simulation flag is set and _printMode is 0.
        FinalizeTables()
        ApplyFinalStageCount()
        If _simulationFlag <> 0 Then
            If _printMode = 0 Then
                ShowExtraOutput()
            End If
        End If

        ' The report is generated from look 0's test alpha once the boundary tables are final.
        GenerateReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
        ' The alpha and decision strings wrap formatted Design values in a prefix and the same
        ' closing string used in the spending function names.
        Design.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(Design.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        Design.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(Design.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        ' The working title set earlier is replaced only after the report has been generated.
        _report.Ptt.Title = StringTable.ReadString(1117394)
        _report.FirstTopTitle = 1

        ParentPanel.BuildProcSettingsReport(1, _report)

' Normal completion and ErrorHandler both end here, restoring the output view and the cursor.
ExitProc:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

' Resume ExitProc clears the error state and continues at ExitProc, so a run-time error still
' restores the view.
ErrorHandler:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ExitProc

' Every jump to FatalError above follows a non-empty SourceFileName, and that text is what the
' fatal message shows before the method ends.
FatalError:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(SourceFileName)

    End Sub

End Class
End Namespace
