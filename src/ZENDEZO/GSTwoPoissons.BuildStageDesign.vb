' Turns the settings in a panel-object array into a two-group sequential design with several
' looks, then builds its boundaries and report. BuildStageDesign first copies panel values into
' class fields and into _looks(0), the template look that carries the hypothesis, deltas, sample
' sizes, sigma values and information fractions. A per-stage loop collects data through
' CollectTwoPoissonsStage. ComputeCumulativeStages and ComputeStageInfo then fix the stage counts,
' and CopyLookSettings copies the template into looks 1 to NumStages. The design number (1 to 9)
' decides which spending functions are built, how many scratch look arrays PowerBoundaryTools
' solves, and how efficacy, harm and futility bounds are copied back before OutputRoutine,
' SetFinalStages and BuildReport run. Input checks set Keyword and jump to ErrorHandler2, while
' runtime errors after the On Error line resume at Finish.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

	''' <summary>
	''' PanelObj and PanelFrm are stored in class fields at the start. Every later setting is read
	''' as element 0 of the V array of one panel object at a fixed index, for example
	''' _panelObjects(54).V(0). Because an array variable holds a reference, _panelObjects and the
	''' caller's PanelObj are the same array, not a copy.
	''' </summary>
	Friend Sub BuildStageDesign(ByRef NoOutput As Integer, ByRef PanelObj() As Reporting2.PanelObjType, ByRef PanelFrm As PanelFrm)

        Dim ProcNum As Integer = 528
        Dim NumDosesDesign As Integer
        Dim SegCnt As Integer
        Dim SegLen As Integer
        Dim Lamda1, Lamda2 As Double
        Dim ErrCode As Integer
        Dim OrderObj As Object
        Dim OrderCheck As Integer
        Dim PrecisionObj As Object
        Dim PrecisionCheck As Integer

        _panelObjects = PanelObj
        PanelForm = PanelFrm
        AutoReportModule.InitRuler(ReportSheet.TitleRuler)
        ReDim Lines(4)
        Dim NumStg As Integer
        ' NumStg sizes every per-stage array in this method, each indexed 0 to NumStg. CInt rounds
        ' a fractional panel value to the nearest integer, and exact halves go to the even
        ' neighbour, so 2.5 becomes 2 and 3.5 becomes 4.
        NumStg = CInt(_panelObjects(54).V(0))

        ' _looks gets NumStg + 2 entries. Index 0 is the template look, indices 1 to NumStg get
        ' the template settings through CopyLookSettings, and index NumStg + 1 is the extra slot
        ' reached by the loops that run to _lastIndex + 1 in the boundary section.
        ReDim _looks(NumStg + 1)

        ' MissingValue is compared later with the absolute value of lower bounds in the overlap
        ' checks of designs 6 and 9. Any bound equal to +10 or -10 is treated as absent and ends
        ' the overlap scan for that look.
        MissingValue = 10
        ' These ReDim statements create fresh arrays with indices 0 to 5 and 0 to 1. The loops in
        ' the stage section fill Factors and FactorsSecondary from index 1 up to their MaxBreaks
        ' counts.
        ReDim Factors(5)
        ReDim ResultGrid(1, 1)
        ReDim FactorsSecondary(5)
        ReDim ResultGridSecondary(1, 1)
        ReDim _sectionLists(1)

        ' Each format pattern is built with the current value of Height. This method assigns
        ' Height only further down, so moving that assignment above these calls would change the
        ' patterns.
        DiffFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), Height)
        Units = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), Height)
        Notes = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), Height)
        Heading = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), Height)
        _nFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), Height)
        _maxValFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), Height)
        _propsActFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), Height)
        _runningTotalFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), Height)
        FormatString = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), Height)
        DateText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), Height)
        PercentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), Height)
        SheetName = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), Height)
        MeanType.VarEstType = 1

        ' SuppressOutput is passed to every BuildSpendingFunction call. When it is nonzero, design
        ' 3 copies harm and efficacy bounds to the lower side without negating them, and the
        ' closing futility sampling step is skipped.
        SuppressOutput = CInt(_panelObjects(315).V(0))
        MeanType.RemainLookProps = CInt(_panelObjects(10).V(0))

        ' The panel value is shifted by one to give the design codes 1 to 9 used by every Select
        ' Case on GSDesign, so a panel value of 3 gives design 4. A code outside 1 to 9 matches no
        ' Case, which leaves the alternative hypothesis, the spending functions and the boundary
        ' arrays unset.
        _looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)

        Lamda1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
        Lamda2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
        Alpha = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
        Inflation = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
        TitleText = ListSamples.FormatNumberValue(Inflation, StringTable.ReadString(119942))
        NumDosesDesign = CInt(_panelObjects(146).V(0))

        '    Plot variables
        _hasLowerBound = CInt(_panelObjects(171).V(0))
        _hasUpperBound = CInt(_panelObjects(172).V(0))
        ' _simulationFlag is read again only near the end, where a nonzero value, together with
        ' SuppressOutput = 0, runs SampFutility.
        _simulationFlag = CInt(_panelObjects(173).V(0))
        _hasCrossing = CInt(_panelObjects(174).V(0))
        _hasFutilityStop = CInt(_panelObjects(175).V(0))
        _hasEfficacyStop = CInt(_panelObjects(176).V(0))
        _hasTransition = CInt(_panelObjects(177).V(0))

        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then

            _hasInterim = CInt(_panelObjects(178).V(0))

            _hasFinalAnalysis = CInt(_panelObjects(312).V(0))

        End If

        SimulationCount = CInt(_panelObjects(320).V(0))

        ' A count below 2 is treated as unset, so 0 or 1 becomes 1000, while 2 or more is kept as
        ' entered.
        If SimulationCount < 2 Then SimulationCount = 1000
        Rows = CInt(_panelObjects(321).V(0))
        _titleRowA = CInt(_panelObjects(302).V(0))
        _titleRowB = CInt(_panelObjects(303).V(0))
        _titleRowC = CInt(_panelObjects(304).V(0))
        _titleRowD = CInt(_panelObjects(305).V(0))
        _titleRowE = CInt(_panelObjects(306).V(0))
        _titleRowF = CInt(_panelObjects(307).V(0))

        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then

            _titleRowG = CInt(_panelObjects(313).V(0))

        End If

        _altRowA = CInt(_panelObjects(181).V(0))
        _altRowB = CInt(_panelObjects(236).V(0))
        _altRowC = CInt(_panelObjects(182).V(0))
        _altRowD = CInt(_panelObjects(183).V(0))
        _altRowE = CInt(_panelObjects(184).V(0))
        _altRowF = CInt(_panelObjects(185).V(0))

        Pad = CInt(_panelObjects(206).V(0))

        _altRowG = CInt(_panelObjects(186).V(0))
        _altRowH = CInt(_panelObjects(187).V(0))

        If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then

            _altRowI = CInt(_panelObjects(188).V(0))
            _altRowJ = CInt(_panelObjects(314).V(0))

        End If

        Stride = CInt(_panelObjects(127).V(0))
        Bottom = CInt(_panelObjects(128).V(0))
        Slot = CInt(_panelObjects(155).V(0))
        Lane = CInt(_panelObjects(156).V(0))

        ' The nine designs form three groups, 1 to 3, 4 to 6 and 7 to 9, and each group follows
        ' one pattern. The first design of a group reads panel 64 shifted by one and uses one
        ' item. The second is fixed at hypothesis 0 with two items. The third reads panel 65
        ' shifted by one with two items. Only the first design of each group passes its hypothesis
        ' on to MeanType.AltHypoBasic; the others pass 0.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                ItemCount = 1
                MeanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 2
                _looks(0).AlternativeHypo = 0
                ItemCount = 2
                MeanType.AltHypoBasic = 0
            Case 3
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                ItemCount = 2
                MeanType.AltHypoBasic = 0
            Case 4
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                ItemCount = 1
                MeanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 5
                _looks(0).AlternativeHypo = 0
                ItemCount = 2
                MeanType.AltHypoBasic = 0
            Case 6
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                ItemCount = 2
                MeanType.AltHypoBasic = 0
            Case 7
                _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                ItemCount = 1
                MeanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 8
                _looks(0).AlternativeHypo = 0
                ItemCount = 2
                MeanType.AltHypoBasic = 0
            Case 9
                _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                ItemCount = 2
                MeanType.AltHypoBasic = 0
        End Select
        ' The hold copy is needed because designs 3 to 9 later replace every _looks(I) with a
        ' clone of a solved scratch look and then restore AlternativeHypo from this value.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
        ' Hypothesis 0 is two-sided with Sides = 2.0, while 1 and 2 are one-sided with Sides =
        ' 1.0. Any other value leaves Sides and AltHypoStr unchanged.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2.0 'two-sided
                _looks(0).AltHypoStr = StringTable.ReadString(1135911)
            Case 1
                _looks(0).Sides = 1.0
                _looks(0).AltHypoStr = StringTable.ReadString(1135980)
            Case 2
                _looks(0).Sides = 1.0
                _looks(0).AltHypoStr = StringTable.ReadString(1136027)
        End Select
        ' For the third design of each group the description text is replaced after the hypothesis
        ' switch. Design 3 always gets the same string ID as hypothesis 0, whatever panel 65 held,
        ' and designs 6 and 9 share one other string ID.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1135911)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1136074)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1136074)
        End Select

        Anchor = CInt(_panelObjects(129).V(0))
        Grid = CInt(_panelObjects(137).V(0))
        Level = CInt(_panelObjects(130).V(0))
        Frame = CInt(_panelObjects(138).V(0))
        Weight = CInt(_panelObjects(139).V(0))
        Marker = CInt(_panelObjects(132).V(0))
        Left = CInt(_panelObjects(131).V(0))

        ' The template's delta list starts with two fixed records. Del(1) holds the design delta
        ' and Del(2) the data delta, which equals it at this point, and both store the two design
        ' means. When panel 19 is nonzero, every pairing of a value from the first mean list with
        ' a value from the second adds one more record after them.
        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            ' The delta is the first mean minus the second, so means of 3.0 and 2.5 give 0.5 and
            ' swapping them gives -0.5.
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            Dim NumDeltasDesign, NI1, NI2 As Integer
            NumDeltasDesign = 0
            NI1 = 0
            NI2 = 0
            Dim DelArrayHold() As Double = {0, 0}
            Dim DelEvalArray() As Double = {0, 0}
            Dim DelEvalArray2() As Double = {0, 0}
            Dim Mean1Err As String = ""
            Dim Mean2Err As String = ""
            Dim Mean1ListStr As String = CStr(_panelObjects(20).V(0))
            Dim Mean2ListStr As String = CStr(_panelObjects(21).V(0))
            ' Each list string is parsed with limits of Double.MinValue and Double.MaxValue, so no
            ' value is rejected by range. The loop below reads the parsed values as
            ' DelEvalArray(1..NI1) and DelEvalArray2(1..NI2).
            SeriesModule.ResolveValueSpec(Mean1ListStr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NI1, DelEvalArray, Mean1Err)
            SeriesModule.ResolveValueSpec(Mean2ListStr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NI2, DelEvalArray2, Mean2Err)
            .iDelRptId = 1 'radio buttons 1=delta 2=multi-mean groups
            ' The number of combinations is the product of the two list lengths. Lists of 3 and 2
            ' values give 6 combinations, so NumDels becomes 8 when panel 19 is set. An empty list
            ' gives 0 combinations and only the two fixed records.
            NumDeltasDesign = NI1 * NI2
            If _panelObjects(19).V(0) <> 0 Then .NumDels = 2 + NumDeltasDesign Else .NumDels = 2
            ' Del is recreated with indices 0 to NumDels. Entry 0 is not written by this method,
            ' and filling starts at Del(1).
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design
            Dim sMean1, sMean2, ncnt As Integer
            ' Combination records are placed from Del(3) on, with the first list's index changing
            ' slowest. With two values in each list, the pairs (1,1), (1,2), (2,1) and (2,2) go to
            ' Del(3) to Del(6), and each record stores its own difference along with both means.
            If _panelObjects(19).V(0) <> 0 Then
                ncnt = 0
                For sMean1 = 1 To NI1
                    For sMean2 = 1 To NI2
                        ncnt = ncnt + 1
                        .Del(ncnt + 2).Delta = DelEvalArray(sMean1) - DelEvalArray2(sMean2)
                        .Del(ncnt + 2).M1 = DelEvalArray(sMean1)
                        .Del(ncnt + 2).M2 = DelEvalArray2(sMean2)
                    Next
                Next
            End If
            ' Each of these flags is only ever set to 1 here and is never cleared when its panel
            ' value is zero.
            If _panelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
            If _panelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
            If _panelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
        End With

        _looks(0).Delta = _looks(0).DeltaDesign

        Top = CInt(_panelObjects(43).V(0))

        Pivot = CInt(_panelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(VariableLabels, Decimals)
        Bar = CInt(_panelObjects(77).V(0))
        Right = CInt(_panelObjects(78).V(0))
        Tick = CInt(_panelObjects(75).V(0))
        Knot = CInt(_panelObjects(103).V(0))
        InputType = CType(_panelObjects(122).V(0), Enums._InputType)

        SegLen = CInt(Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))

        Mean = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
        Height = 0
        If Height = 1 Then
            Height = 0
        Else
            Height = 2
        End If

        ' Inflation is treated as a percentage, so an entry of 95 gives CIAlpha = 1 - 95/100 =
        ' 0.05.
        _looks(0).CIAlpha = 1 - Inflation / 100
        TitleText = ListSamples.FormatNumberValue(Inflation, StringTable.ReadString(119942))
        ' NumStages must be set before the spending functions are built, because each
        ' BuildSpendingFunction call receives _looks(0).NumStages. Later loops over stages and the
        ' HoldVector arrays also read this value.
        _looks(0).NumStages = NumStg

        ' One spending function is built for each boundary the design uses. The efficacy boundary
        ' BE is built for every design, designs 3, 6 and 9 add the harm boundary BH, designs 4 to
        ' 9 add the futility boundary BFE, and designs 6 and 9 also add BFH. Each boundary has its
        ' own fixed pair of second and third arguments, (1,0), (1,1), (2,2) or (2,3), and its own
        ' group of panel settings. Keyword goes to every call and is checked right after this
        ' block.
        Select Case _looks(0).GSDesign
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ItemCount, Keyword)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount, Keyword)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount, Keyword)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, ItemCount, Keyword)
            Case 7
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount, Keyword)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount, Keyword)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount, Keyword)
                PowerBoundaryTools.BuildSpendingFunction(SuppressOutput, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, ItemCount, Keyword)
        End Select

        ' Any text left in Keyword here ends the run through ErrorHandler2, which shows that text
        ' as a fatal message. The comparison with > "" is true for any non-empty string.
        If Keyword > "" Then GoTo ErrorHandler2

        'Now Copy and fill out the BE boundary
        _looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
        ' Only spending functions 0 and 6 carry a parameter, and each reads it from a different
        ' panel. Every other function keeps FuncParm at 0. For 0 and 6 the parameter's ToString
        ' text is placed between two string-table pieces to form the boundary name.
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
        End Select

        Select Case _looks(0).BE.FuncID
            Case 3
                _looks(0).BE.Name = StringTable.ReadString(1116142)
            Case 4
                _looks(0).BE.Name = StringTable.ReadString(1116167)
            Case 5
                _looks(0).BE.Name = StringTable.ReadString(1116202)
            Case 6
                _looks(0).BE.Name = StringTable.ReadString(1116233) & _looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
            Case 0
                _looks(0).BE.Name = StringTable.ReadString(1116260) & _looks(0).BE.FuncParm.ToString & StringTable.ReadString(37224)
            Case 1
                _looks(0).BE.Name = StringTable.ReadString(1116307)
            Case 2
                _looks(0).BE.Name = StringTable.ReadString(1116352)
            Case 7
        End Select

        ' Runtime errors from here on jump to ErrorHandler, which shows a general message and
        ' resumes at Finish. Errors raised above this line are not trapped by this method, while
        ' its explicit GoTo ErrorHandler2 checks work anywhere in it.
        On Error GoTo ErrorHandler
        ' The wait cursor set here is put back to the default at Finish and in both error
        ' handlers, so every exit path restores it.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        ' These are integer flags combined with a bitwise Or, so any nonzero flag reads the
        ' seed. _titleRowG and _altRowJ are refreshed only when one of the delta flags
        ' is set.
        If _hasFinalAnalysis Or _titleRowG Or _altRowJ Then
            RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            TextBuilder.ReadLamda(RandomSeed, SeedWasGenerated, Keyword)
            If Keyword <> "" Then
                GoTo ErrorHandler2
            End If

        End If

        Call PreChartRoutine()

        ReDim _pageLabels(95)

        ' Title and Subject are passed to MLBreaks in the stage loop and then written into
        ' ResultGrid(1,1) and ResultGrid(1,2), once per stage.
        Title = Trim(CStr(_panelObjects(7).V(0)))
        Subject = Trim(CStr(_panelObjects(8).V(0)))
        Format = Trim(CStr(_panelObjects(327).V(0)))
        Symbol = Trim(CStr(_panelObjects(328).V(0)))

        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

        ' The report sheet is reset before its title is set here. The title is changed again near
        ' the end, before the settings report is built.
        AutoReportModule.ResetDocumentState(ReportSheet)

        ReportSheet.Ptt.Title = StringTable.ReadString(1136145)

        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
        ' _runningTotal and Tolerance become the template's test alpha and beta. The Hold copies
        ' let designs 3 to 9 put these values back after each look is replaced by a clone of a
        ' solved scratch look.
        _runningTotal = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
        Tolerance = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        _looks(0).TestAlpha = _runningTotal
        _looks(0).TestAlphaHold = _runningTotal
        _looks(0).TestBeta = Tolerance
        _looks(0).TestBetaHold = Tolerance

        ' All per-stage arrays are recreated with indices 0 to NumStg, which discards any values
        ' from an earlier run.
        ReDim _looks(0).Sig1K(NumStg)
        ReDim _looks(0).Sig2K(NumStg)
        ReDim _looks(0).Sig1Stg(NumStg)
        ReDim _looks(0).Sig2Stg(NumStg)
        ReDim _looks(0).Sig1KIn(NumStg)
        ReDim _looks(0).Sig2KIn(NumStg)
        ReDim _looks(0).Sig1StgIn(NumStg)
        ReDim _looks(0).Sig2StgIn(NumStg)
        ReDim _looks(0).N1(NumStg)
        ReDim _looks(0).N2(NumStg)
        ReDim _looks(0).N1In(NumStg)
        ReDim _looks(0).N2In(NumStg)
        'Insert Beginning Stage Sample Sizes
        _looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
        _looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
        ' The final-stage sample sizes start equal to the starting ones. Abs stores the magnitude
        ' of a negative entry, so -40 is stored as 40.
        _looks(0).N1(NumStg) = _looks(0).N1(0)
        _looks(0).N2(NumStg) = _looks(0).N2(0)

        MeanType.AllocateArrays()
        ' The stage-0 sigma values come from the same panels, 69 and 74, as the two design means,
        ' taken as absolute values. They are written both into the template and into MeanType
        ' after its arrays are allocated.
        _looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
        _looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        MeanType.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
        MeanType.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        ReDim _looks(0).InfoVal(NumStg)
        ReDim _looks(0).InfoPropsAct(NumStg)

        ' Panel 6 chooses how information fractions are set. With 0 they are evenly spaced, I /
        ' NumStg at interim looks and exactly 1 at the last, so 4 stages give 0.25, 0.5, 0.75, 1
        ' and a single stage gives just 1. With 1 a list from panel 5 is parsed. Any other value
        ' leaves InfoPropsAct at the zeros set by its ReDim.
        Select Case _panelObjects(6).V(0)
            Case 0
                For I As Integer = 1 To NumStg - 1
                    ' The / operator in Visual Basic always divides in floating point, so 1 / 4
                    ' gives 0.25 rather than 0.
                    _looks(0).InfoPropsAct(I) = I / NumStg
                Next
                _looks(0).InfoPropsAct(NumStg) = 1
            Case 1
                ErrCode = 0
                ' ErrCode is cleared before the call. The codes 1, 2 and 3 each map to their own
                ' message and stop the run, while any other nonzero code lets processing continue.
                SeriesModule.ReadNormalizedCoefficients(NumStg, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, ErrCode)
                If ErrCode = 1 Then
                    Keyword = StringTable.ReadString(1116454)
                    GoTo ErrorHandler2
                End If
                If ErrCode = 2 Then
                    Keyword = StringTable.ReadString(1116555)
                    GoTo ErrorHandler2
                End If
                If ErrCode = 3 Then
                    Keyword = StringTable.ReadString(1116636)
                    GoTo ErrorHandler2
                End If
        End Select

        ' Min is used here as the stage counter from 1 to NumStages and is passed as the stage
        ' number to CollectTwoPoissonsStage. Each pass repeats the whole factor setup from the
        ' same panel values before collecting that stage.
        For Min = 1 To _looks(0).NumStages
            ' The segment count is kept at 1 or more, so a result of 0 or less becomes 1.
            Segments = ProcDataHelpers.GetNonEmptyRowCount()
            If Segments < 1 Then
                Segments = 1
            End If
            ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, Cycles, Levels)
            BreakParamsSecondary.MaxBreaks = SpecialFunctions.CountCombinations(5, Cycles)
            For Epoch = 1 To BreakParamsSecondary.MaxBreaks
                FactorsSecondary(Epoch).Varin = SpecParser.ParseSingleIndex(0, Levels(Epoch).Var.VarNo.ToString())
            Next
            ' FactorVarNo is turned back into text and checked through InitializeFactors, with
            ' OrderCheck in the position that returns Cycles and Count in the other calls. A value
            ' other than 1 afterwards means the entry did not resolve to exactly one factor, and
            ' the run stops.
            FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
            OrderObj = FactorVarNo.ToString()
            OrderCheck = 1
            ProcDataHelpers.InitializeFactors(OrderObj, 0, 0, OrderCheck, Categories)
            If OrderCheck <> 1 Then
                Keyword = StringTable.ReadString(1128272)
                GoTo ErrorHandler2
            End If
            ' At least one level is needed, because the collection loop below runs from 1 to
            ' Cycles and reads Levels(Epoch).
            If Cycles <= 0 Then
                Keyword = StringTable.ReadString(1116824)
                GoTo ErrorHandler2
            End If
            ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, Count, GroupFactors)
            _breakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, Count)
            For Epoch = 1 To _breakParms.MaxBreaks
                Factors(Epoch).Varin = SpecParser.ParseSingleIndex(0, GroupFactors(Epoch).Var.VarNo.ToString())
            Next
            Precision = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
            PrecisionObj = Precision.ToString()
            PrecisionCheck = 1
            ProcDataHelpers.InitializeFactors(PrecisionObj, 0, 0, PrecisionCheck, ControlFactors)
            ' LineCount records whether the panel-323 entry resolved to exactly one control
            ' factor. When it did, ControlFactors(1).Var.VarNo is passed to every collection call;
            ' otherwise 0 is passed.
            If PrecisionCheck = 1 Then
                LineCount = 1
            Else
                LineCount = 0
            End If
            CellClassifier.MLBreaks(Title, Subject, _breakParms, Factors, ResultGrid, False, False, 0)
            ResultGrid(1, 1) = Title
            ResultGrid(1, 2) = Subject
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()
            ' Epoch is reused here as the level counter, after it served as the factor index in
            ' the loops above.
            For Epoch = 1 To Cycles
                For ColumnCount = 1 To _breakParms.NumBreaks
                    ' PageIndex starts one past ColumnCount, so each unordered pair of breaks is
                    ' visited once. With NumBreaks = 3 the pairs are (1,2), (1,3) and (2,3), and
                    ' with fewer than 2 breaks no collection call is made for that level.
                    For PageIndex = ColumnCount + 1 To _breakParms.NumBreaks
                        CollectTwoPoissonsStage(_looks, Min, Segments, Categories(1).Var.VarNo, Levels(Epoch).Var.VarNo, ColumnCount, PageIndex, _breakParms, Factors, ResultGrid, If(LineCount = 1, ControlFactors(1).Var.VarNo, 0))
                    Next
                Next
            Next
        Next

        ' _lastIndex is fixed to the planned stage count before the cumulative step. Every scratch
        ' array in the design branches has _lastIndex + 2 entries, indices 0 to NumStages + 1,
        ' which matches the size of _looks.
        _lastIndex = _looks(0).NumStages
        ComputeCumulativeStages(_looks, MeanType)

        'Start up table
        _firstIndex = _looks(0).NumStagesData
        ' NumStagesData is read only after ComputeCumulativeStages has run. Span then bounds every
        ' _currentStage loop below, so boundaries are filled for looks 0 to NumStagesData.
        Span = _firstIndex

        ComputeStageInfo()

        ' When every planned stage has data, the last stage is left out of the check; otherwise
        ' all stages with data are checked. With 4 of 4 stages, looks 1 to 3 are checked, and with
        ' 2 of 4, looks 1 and 2. Any checked fraction of 1 or more stops the run with a message
        ' naming the look number and the stage count.
        If _looks(0).NumStagesData = _looks(0).NumStages Then SegCnt = _looks(0).NumStagesData - 1 Else SegCnt = _looks(0).NumStagesData
        For I As Integer = 1 To SegCnt

            If (_looks(I).InfoPropsAct(I) >= 1) Then

                Keyword = StringTable.ReadString(1116899) & I.ToString & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString & StringTable.ReadString(1117232)

                GoTo ErrorHandler2

            End If

        Next I

        ' This copy runs after the information checks, so every stage look gets the template's
        ' settings as they stand at this point.
        For I As Integer = 1 To _looks(0).NumStages

            CopyLookSettings(_looks(0), _looks(I))

        Next I

        'Create HoldVector
        For _currentStage = 0 To Span
            ' Fresh arrays with indices 0 to NumStages are created for the nominal levels and
            ' lower Z bounds of all four boundaries, for every look up to Span. The design
            ' branches below write into them by stage index. HiBndZ is not recreated here.
            _looks(_currentStage).BE.NominalLevel = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BE.LoBndZ = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BH.NominalLevel = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BH.LoBndZ = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BFE.NominalLevel = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BFE.LoBndZ = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BFH.NominalLevel = New Double(_looks(_currentStage).NumStages) {}
            _looks(_currentStage).BFH.LoBndZ = New Double(_looks(_currentStage).NumStages) {}
        Next

        ' Each design copies _looks into scratch arrays and solves them with a PowerBoundaryTools
        ' spending routine, then writes the resulting bounds and nominal levels back into the
        ' boundary records of each look up to Span.
        Select Case _looks(0).GSDesign

            Case 1 '  X design
                ' Design 1 uses only BE. The solved scratch looks are copied back with CopyLooks,
                ' then the lower and upper bounds and the nominal level of Del(1) are copied into
                ' BE for stages 1 to NumStages.
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(_lastIndex + 1, 1.0, _looks, SpFun)
                PowerBoundaryTools.ApplySpendingTablesRepeat(SpFun, PanelForm)
                CopyLooks(_lastIndex + 1, 1.0, SpFun, _looks)

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        _looks(_currentStage).BE.LoBndZ(I) = _looks(_currentStage).Del(1).EffBndLow(I)

                        _looks(_currentStage).BE.HiBndZ(I) = _looks(_currentStage).Del(1).EffBndUp(I)

                        _looks(_currentStage).BE.NominalLevel(I) = _looks(_currentStage).Del(1).AlphaNom(I)

                    Next I

                Next

            Case 2

                ' Design 2 fills from stage 0 rather than 1, and BE and BH get the same lower
                ' bound. The nominal level is half of AlphaNom, so 0.05 becomes 0.025, and
                ' DoubleLoIntoTotal is then called with BE as both source and target.
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(_lastIndex + 1, 1.0, _looks, SpFun)
                PowerBoundaryTools.ApplySpendingTablesRepeat(SpFun, PanelForm)
                CopyLooks(_lastIndex + 1, 1.0, SpFun, _looks)

                For _currentStage = 0 To Span

                    For I As Integer = 0 To _looks(_currentStage).NumStages

                        _looks(_currentStage).BE.LoBndZ(I) = _looks(_currentStage).Del(1).EffBndLow(I)

                        _looks(_currentStage).BH.LoBndZ(I) = _looks(_currentStage).Del(1).EffBndLow(I)

                        _looks(_currentStage).BE.HiBndZ(I) = _looks(_currentStage).Del(1).EffBndUp(I)

                        _looks(_currentStage).BE.NominalLevel(I) = _looks(_currentStage).Del(1).AlphaNom(I) / 2

                        PowerBoundaryTools.DoubleLoIntoTotal(I, _looks(_currentStage).BE, _looks(_currentStage).BE)

                    Next I

                Next

            Case 3

                ' Design 3 solves efficacy and harm separately, in SpFun and SpFun2. Only SpFun is
                ' cloned back into _looks, so every harm value must be read from SpFun2 and never
                ' from _looks. After cloning, the hypothesis, test alpha and test beta are
                ' restored from the Hold fields and Sides is forced to 2.0.
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType

                CopyLooks(_lastIndex + 1, 2.0, _looks, SpFun)

                CopyHarmLooks(_lastIndex + 1, 2.0, _looks, SpFun2)

                PowerBoundaryTools.ApplySpendingTablesRepeat(SpFun, PanelForm)
                PowerBoundaryTools.ApplySpendingTablesRepeat(SpFun2, PanelForm)

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone
                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 2.0
                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        ' With TestDirection 1, efficacy sits on the upper side and harm below it;
                        ' with 0 the two are mirrored. When a value moves from the upper side to
                        ' the lower side it is negated, unless SuppressOutput is nonzero.
                        ' CombineSpendingBounds always receives the boundary holding the upper Z
                        ' first, and its result goes into BE. Any other direction value leaves
                        ' that stage's bounds untouched, though its nominal levels are still set.
                        Select Case _looks(_currentStage).BE.TestDirection

                            Case 1

                                _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                                If (SuppressOutput = 0) Then
                                    _looks(_currentStage).BH.LoBndZ(I) = -SpFun2(_currentStage).Del(1).EffBndUp(I)
                                Else
                                    _looks(_currentStage).BH.LoBndZ(I) = SpFun2(_currentStage).Del(1).EffBndUp(I)
                                End If

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun2(_currentStage).BE, _looks(_currentStage).BH)

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)

                            Case 0 'lower line

                                If (SuppressOutput = 0) Then
                                    _looks(_currentStage).BE.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)
                                Else
                                    _looks(_currentStage).BE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)
                                End If
                                _looks(_currentStage).BH.HiBndZ(I) = SpFun2(_currentStage).Del(1).EffBndUp(I)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun2(_currentStage).BE, _looks(_currentStage).BH)

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)

                        End Select
                        ' In design 3 the nominal levels are taken directly from each scratch
                        ' look's AlphaNom rather than derived from a Z value.
                        _looks(_currentStage).BE.NominalLevel(I) = SpFun(_currentStage).Del(1).AlphaNom(I)
                        _looks(_currentStage).BH.NominalLevel(I) = SpFun2(_currentStage).Del(1).AlphaNom(I)
                    Next I

                Next

            Case 4

                ' Design 4 solves efficacy and futility together through ApplyDualSpendingTables,
                ' with every Indices entry at 0. Indices is recreated with indices 0 to NumStages
                ' and is indexed by look number.
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(_lastIndex + 1, 1.0, _looks, SpFun)
                CopyFutilityLooks(_lastIndex + 1, 1.0, _looks, SpFun2)
                ReDim Indices(_looks(0).NumStages)
                For Index = 0 To _looks(0).NumStages
                    Indices(Index) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone

                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 1.0

                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        Select Case _looks(_currentStage).BE.TestDirection

                            Case 1 'upper line

                                _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                ' Nominal levels are derived from the Z bounds with the normal
                                ' CDF. An upper-side bound uses 1 - CDF(z), so z = 1.96 gives
                                ' about 0.025. A lower-side bound uses CDF(z), so z = -1.96 also
                                ' gives about 0.025.
                                _looks(_currentStage).BE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(I))

                            Case 0 'lower line

                                _looks(_currentStage).BE.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.HiBndZ(I) = -SpFun(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                _looks(_currentStage).BE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(I))

                        End Select
                    Next I

                Next

            Case 5

                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType

                CopyLooks(_lastIndex + 1, 2.0, _looks, SpFun)

                CopyFutilityLooks(_lastIndex + 1, 2.0, _looks, SpFun2)

                ReDim Indices(_looks(0).NumStages)
                For Index = 0 To _looks(0).NumStages
                    Indices(Index) = 0
                Next
                ' When KeepOverlapped is 0, the tables are solved once. Then, for each look up to
                ' Span, the interim stages 1 to NumStages - 1 are scanned in order. Each negative
                ' efficacy lower bound adds 1 to that look's Indices entry and triggers a new
                ' solve, and the first non-negative bound ends the scan for that look. If the
                ' bounds read after each solve are negative, negative and then positive, the entry
                ' ends at 2.
                If SpFun2(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                    For _currentStage = 0 To Span
                        For Index = 1 To _looks(0).NumStages - 1
                            If SpFun(_currentStage).Del(1).EffBndLow(Index) < 0 Then
                                Indices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                End If

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone

                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 2.0

                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        ' Design 5 runs no separate harm solve. BH and BFH are the negated mirrors
                        ' of the efficacy upper bound and the futility lower bound, and the Sides
                        ' value restored on every look is 2.0.
                        _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                        _looks(_currentStage).BFE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndLow(I)

                        _looks(_currentStage).BH.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)

                        _looks(_currentStage).BFH.HiBndZ(I) = -SpFun(_currentStage).Del(1).EffBndLow(I)

                        PowerBoundaryTools.DoubleLoIntoTotal(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                        PowerBoundaryTools.DoubleLoIntoTotal(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(I) = SpFun(_currentStage).Del(1).AlphaNom(I)

                        ' The futility nominal level is 1 - CDF of the lower bound as stored, so a
                        ' bound of 0.5 gives about 0.3085.
                        _looks(_currentStage).BFE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(SpFun(_currentStage).Del(1).EffBndLow(I))

                    Next I

                Next

            Case 6

                ' Design 6 fills four scratch arrays, for efficacy, futility, harm and harm
                ' futility. The first pair is solved with code 1 and the second with code 2, and
                ' only SpFun is cloned back into _looks.
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun3(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun4(_lastIndex + 1) As GroupSequentialModule.LookType

                CopyLooks(_lastIndex + 1, 2.0, _looks, SpFun)

                CopyFutilityLooks(_lastIndex + 1, 2.0, _looks, SpFun2)

                CopyHarmLooks(_lastIndex + 1, 2.0, _looks, SpFun3)

                CopyHarmFutilityLooks(_lastIndex + 1, 2.0, _looks, SpFun4)

                ReDim Indices(_looks(0).NumStages)
                For Index = 0 To _looks(0).NumStages
                    Indices(Index) = 0
                Next

                ' The overlap scan skips any entry whose absolute value equals MissingValue. With
                ' direction 1 it keeps stepping while the efficacy lower bound lies below the
                ' negated harm lower bound: an efficacy bound of -0.5 against a harm bound of 0.2
                ' gives -0.5 < -0.2, so both pairs are solved again. A bound at MissingValue or a
                ' failed comparison ends the scan for that look.
                If SpFun2(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, SpFun3, SpFun4, Indices, PanelForm)
                    For _currentStage = 0 To Span
                        For Index = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Abs(SpFun(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And Not (Abs(SpFun3(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And SpFun(_currentStage).Del(1).EffBndLow(Index) < -SpFun3(_currentStage).Del(1).EffBndLow(Index) Then
                                        Indices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, SpFun3, SpFun4, Indices, PanelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    ' This test is algebraically the same as the one for direction
                                    ' 1, since -a > b holds exactly when a < -b, so both
                                    ' directions step on the same condition.
                                    If Not (Abs(SpFun(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And Not (Abs(SpFun3(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And -SpFun(_currentStage).Del(1).EffBndLow(Index) > SpFun3(_currentStage).Del(1).EffBndLow(Index) Then
                                        Indices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, SpFun3, SpFun4, Indices, PanelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, SpFun, SpFun2, Indices, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, SpFun3, SpFun4, Indices, PanelForm)
                End If

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone

                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 1.0

                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        Select Case _looks(_currentStage).BE.TestDirection

                            Case 1 'upper line

                                ' Each boundary takes its Z value from its own scratch array,
                                ' negated when it moves from the upper side to the lower side. BE
                                ' and BH are then merged into BE, and BFH and BFE into BFE, with
                                ' the upper-side boundary passed first in every merge.
                                _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndLow(I)

                                _looks(_currentStage).BH.LoBndZ(I) = -SpFun3(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFH.HiBndZ(I) = -SpFun3(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun3(_currentStage).BE, _looks(_currentStage).BH)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun4(_currentStage).BE, _looks(_currentStage).BFH)
                                'now have all. Need to merge

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE) 'merge the two

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)

                                ' Nominal levels follow the same rule as in design 4, with 1 - CDF
                                ' for upper-side bounds and CDF for lower-side bounds. They are
                                ' computed after the merges, so they use the merged Z values.
                                _looks(_currentStage).BE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(I))

                                _looks(_currentStage).BH.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(I))

                                _looks(_currentStage).BFH.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(I))

                            Case 0 'lower line

                                _looks(_currentStage).BE.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.HiBndZ(I) = -SpFun(_currentStage).Del(1).EffBndLow(I)

                                _looks(_currentStage).BH.HiBndZ(I) = SpFun3(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFH.LoBndZ(I) = SpFun3(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun3(_currentStage).BE, _looks(_currentStage).BH)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun4(_currentStage).BE, _looks(_currentStage).BFH)
                                'now have all. Need to merge

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE) 'merge the two

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)

                                _looks(_currentStage).BE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(I))

                                _looks(_currentStage).BH.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(I))

                                _looks(_currentStage).BFH.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(I))

                        End Select

                    Next I

                Next

            ' Design 7 follows design 4 step by step, except that the tables are solved with
            ' ApplyDualSpendingTablesStage instead of ApplyDualSpendingTables.
            Case 7
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(_lastIndex + 1, 1.0, _looks, SpFun)

                CopyFutilityLooks(_lastIndex + 1, 1.0, _looks, SpFun2)
                ReDim Indices(_looks(0).NumStages)
                For Index = 0 To _looks(0).NumStages
                    Indices(Index) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone

                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 1.0

                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        Select Case _looks(_currentStage).BE.TestDirection

                            Case 1 'upper

                                _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                _looks(_currentStage).BE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(I))

                            Case 0

                                _looks(_currentStage).BE.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.HiBndZ(I) = -SpFun(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                _looks(_currentStage).BE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(I))

                        End Select
                    Next I

                Next

            ' Design 8 follows design 5, including the overlap scan that steps Indices while the
            ' efficacy lower bound is negative, but it solves with ApplyDualSpendingTablesStage.
            Case 8
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(_lastIndex + 1, 2.0, _looks, SpFun)

                CopyFutilityLooks(_lastIndex + 1, 2.0, _looks, SpFun2)

                ReDim Indices(_looks(0).NumStages)
                For Index = 0 To _looks(0).NumStages
                    Indices(Index) = 0
                Next

                If SpFun2(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                    For _currentStage = 0 To Span
                        For Index = 1 To _looks(0).NumStages - 1
                            If SpFun(_currentStage).Del(1).EffBndLow(Index) < 0 Then
                                Indices(_currentStage) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                End If

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone
                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 2.0

                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                        _looks(_currentStage).BFE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndLow(I)

                        _looks(_currentStage).BH.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)

                        _looks(_currentStage).BFH.HiBndZ(I) = -SpFun(_currentStage).Del(1).EffBndLow(I)

                        PowerBoundaryTools.DoubleLoIntoTotal(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                        PowerBoundaryTools.DoubleLoIntoTotal(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(I) = SpFun(_currentStage).Del(1).AlphaNom(I)

                        ' Unlike design 5, the futility level here uses the absolute lower bound,
                        ' so bounds of -0.5 and 0.5 both give 1 - CDF(0.5), about 0.3085.
                        _looks(_currentStage).BFE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(Abs(SpFun(_currentStage).Del(1).EffBndLow(I)))

                    Next I

                Next

            ' Design 9 follows design 6, with the same four scratch arrays, overlap rule, merges
            ' and nominal-level formulas, but it solves every table with
            ' ApplyDualSpendingTablesStage.
            Case 9
                Dim SpFun(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun2(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun3(_lastIndex + 1) As GroupSequentialModule.LookType
                Dim SpFun4(_lastIndex + 1) As GroupSequentialModule.LookType
                CopyLooks(_lastIndex + 1, 2.0, _looks, SpFun)

                CopyFutilityLooks(_lastIndex + 1, 2.0, _looks, SpFun2)

                CopyHarmLooks(_lastIndex + 1, 2.0, _looks, SpFun3)

                CopyHarmFutilityLooks(_lastIndex + 1, 2.0, _looks, SpFun4)

                ReDim Indices(_looks(0).NumStages)
                For Index = 0 To _looks(0).NumStages
                    Indices(Index) = 0
                Next

                If SpFun2(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, SpFun3, SpFun4, Indices, PanelForm)
                    For _currentStage = 0 To Span
                        For Index = 1 To _looks(0).NumStages - 1
                            Select Case _looks(_currentStage).BE.TestDirection
                                Case 1
                                    If Not (Abs(SpFun(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And Not (Abs(SpFun3(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And SpFun(_currentStage).Del(1).EffBndLow(Index) < -SpFun3(_currentStage).Del(1).EffBndLow(Index) Then
                                        Indices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, SpFun3, SpFun4, Indices, PanelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Abs(SpFun(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And Not (Abs(SpFun3(_currentStage).Del(1).EffBndLow(Index)) = MissingValue) And -SpFun(_currentStage).Del(1).EffBndLow(Index) > SpFun3(_currentStage).Del(1).EffBndLow(Index) Then
                                        Indices(_currentStage) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, SpFun3, SpFun4, Indices, PanelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, SpFun, SpFun2, Indices, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, SpFun3, SpFun4, Indices, PanelForm)
                End If

                For I As Integer = 0 To _lastIndex + 1

                    _looks(I) = SpFun(I).Clone

                    _looks(I).AlternativeHypo = _looks(I).AlternativeHypoHold

                    _looks(I).TestAlpha = _looks(I).TestAlphaHold

                    _looks(I).TestBeta = _looks(I).TestBetaHold

                    _looks(I).Sides = 1.0

                Next I

                For _currentStage = 0 To Span

                    For I As Integer = 1 To _looks(_currentStage).NumStages

                        Select Case _looks(_currentStage).BE.TestDirection

                            Case 1 'upper line

                                _looks(_currentStage).BE.HiBndZ(I) = SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.LoBndZ(I) = SpFun(_currentStage).Del(1).EffBndLow(I)

                                _looks(_currentStage).BH.LoBndZ(I) = -SpFun3(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFH.HiBndZ(I) = -SpFun3(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun3(_currentStage).BE, _looks(_currentStage).BH)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun4(_currentStage).BE, _looks(_currentStage).BFH)
                                'now have all. Need to merge

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE) 'merge the two

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)

                                _looks(_currentStage).BE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(I))

                                _looks(_currentStage).BH.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(I))

                                _looks(_currentStage).BFH.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(I))

                            Case 0 'lower line

                                _looks(_currentStage).BE.LoBndZ(I) = -SpFun(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFE.HiBndZ(I) = -SpFun(_currentStage).Del(1).EffBndLow(I)

                                _looks(_currentStage).BH.HiBndZ(I) = SpFun3(_currentStage).Del(1).EffBndUp(I)

                                _looks(_currentStage).BFH.LoBndZ(I) = SpFun3(_currentStage).Del(1).EffBndLow(I)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun(_currentStage).BE, _looks(_currentStage).BE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun2(_currentStage).BE, _looks(_currentStage).BFE)

                                PowerBoundaryTools.AssignHiFromLo(I, SpFun3(_currentStage).BE, _looks(_currentStage).BH)

                                PowerBoundaryTools.CopyLoSpending(I, SpFun4(_currentStage).BE, _looks(_currentStage).BFH)
                                'now have all. Need to merge

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE) 'merge the two

                                PowerBoundaryTools.CombineSpendingBounds(I, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)

                                _looks(_currentStage).BE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(I))

                                _looks(_currentStage).BFE.NominalLevel(I) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(I))

                                _looks(_currentStage).BH.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(I))

                                _looks(_currentStage).BFH.NominalLevel(I) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(I))

                        End Select
                    Next I

                Next
        End Select

        ' Output is produced only after every design branch has filled the boundary records of the
        ' looks up to Span. SetFinalStages runs after it, and both run before the optional
        ' futility sampling and the report.
        Call OutputRoutine()

        Call SetFinalStages()

        ' The futility sample step runs only when the simulation flag is on and output is not
        ' suppressed.
        If _simulationFlag <> 0 Then
            If SuppressOutput = 0 Then
                SampFutility()
            End If
        End If

        Call BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

        ' The two summary strings each wrap a value formatted with the same pattern between a
        ' leading and a trailing string-table piece. They are built after BuildReport has run.
        GroupSeq.AlphaStr = StringTable.ReadString(37525) &
            ListSamples.FormatNumberValue(GroupSeq.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        GroupSeq.DecisionStr = StringTable.ReadString(939328) &
            ListSamples.FormatNumberValue(GroupSeq.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        ReportSheet.Ptt.Title = StringTable.ReadString(1117394) '"Detailed Output"

        ReportSheet.FirstTopTitle = 1

        PanelForm.BuildProcSettingsReport(1, ReportSheet)

' Finish is the shared exit for the normal path and for ErrorHandler. It restores the output view
' and the default cursor before leaving.
Finish:
        AutoReportModule.RestoreOutputView(True)

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Resume Finish clears the pending error and continues at Finish, so a runtime error still
' restores the output view after its message is shown.
ErrorHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume Finish

' This handler is reached only by an explicit GoTo, after Keyword has been set, so no Resume is
' needed. It shows Keyword as a fatal message and then runs to End Sub without passing through
' Finish, so RestoreOutputView is not called on this path.
ErrorHandler2:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(Keyword)

    End Sub
End Class
End Namespace
