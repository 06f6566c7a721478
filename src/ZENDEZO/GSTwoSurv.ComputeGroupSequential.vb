' Runs a group sequential analysis for two groups: it reads a settings panel into class fields,
' checks each setting, builds spending-function bound sets for one of nine designs, computes
' per-look statistics from sheet rows and renders the report. Control runs top to bottom through
' one method. Each failed check puts its message text in OutputPath and jumps to ErrorMessage.
' Runtime errors raised after the On Error statement go to ErrorHandler instead. Shared state
' lives in class fields, chiefly the _looks array: element 0 is the design template and higher
' elements hold per-look data. Order therefore matters: looks are analysed before
' ComputeCumulativeStages and RecalculateLooks, and bound arrays are allocated before the chosen
' design copies, computes and writes back its efficacy, harm and futility sets (BE, BH, BFE, BFH).
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv
    ''' <summary>
    ''' Every setting is read from PTypes by fixed index as PanelObjects(n).V(0), so the meaning of
    ''' each index comes from whatever builds PTypes, and some indices are read more than once (69
    ''' feeds Mean1Design, Mean, Sig1K and Sigma1). There are three exits. Success leaves through
    ''' ExitProcedure. A runtime error leaves through ErrorHandler, which resumes at ExitProcedure.
    ''' A failed check shows OutputPath at ErrorMessage and then reaches End Sub directly, so it
    ''' does not pass through AutoReportModule.RestoreOutputView.
    ''' </summary>
    Friend Sub ComputeGroupSequential(ByRef PResults As Integer, ByRef PTypes() As Reporting2.PanelObjType, ByRef Pfrm As PanelFrm)
        Dim sampleOption As Integer
        Dim lastStage As Integer
        Dim timeCount As Integer
        Dim procedureId As Integer = 503
        Dim roundedCount As Integer
        Dim factorSpec As Object
        Dim factorCount As Integer
        Dim numStages As Integer
        Dim settingA As Double
        Dim settingB As Double
        Dim customIndex As Integer
        Dim errorText1 As String
        Dim errorText2 As String
        Dim numCustom As Integer
        Dim count1 As Integer
        Dim count2 As Integer
        Dim spareValues() As Double
        Dim values1() As Double
        Dim values2() As Double
        Dim spec1 As String
        Dim spec2 As String
        Dim errorCode As Integer
        Dim lineSpec As Object
        Dim sidesSpec As Object
        ' Work copies of the look array for the design blocks further down. Only the arrays named
        ' for the chosen GSDesign are allocated. Each gets LastIndex + 2 elements (0 to numStages
        ' + 1), matching _looks, so element-by-element copies and clones line up.
        Dim stageLooks1() As GroupSequentialModule.LookType
        Dim stageLooks2() As GroupSequentialModule.LookType
        Dim effLooks3() As GroupSequentialModule.LookType
        Dim hiLooks3() As GroupSequentialModule.LookType
        Dim effLooks4() As GroupSequentialModule.LookType
        Dim futLooks4() As GroupSequentialModule.LookType
        Dim effLooks5() As GroupSequentialModule.LookType
        Dim futLooks5() As GroupSequentialModule.LookType
        Dim effLooks6() As GroupSequentialModule.LookType
        Dim futLooks6() As GroupSequentialModule.LookType
        Dim hiLooks6() As GroupSequentialModule.LookType
        Dim hiFutLooks6() As GroupSequentialModule.LookType
        Dim effLooks7() As GroupSequentialModule.LookType
        Dim futLooks7() As GroupSequentialModule.LookType
        Dim effLooks8() As GroupSequentialModule.LookType
        Dim futLooks8() As GroupSequentialModule.LookType
        Dim effLooks9() As GroupSequentialModule.LookType
        Dim futLooks9() As GroupSequentialModule.LookType
        Dim hiLooks9() As GroupSequentialModule.LookType
        Dim hiFutLooks9() As GroupSequentialModule.LookType

        ' The panel array and form go into class fields. Later lines, and the helpers called
        ' without arguments further down, work on this same instance state.
        PanelObjects = PTypes
        PanelForm = Pfrm
        AutoReportModule.InitRuler(ReportBuffer.TitleRuler)
        ' New String(4) creates five headers, indexed 0 to 4.
        ColumnHeaders = New String(4) {}

        numStages = CInt(PanelObjects(54).V(0))
        ' _looks has numStages + 2 elements. With numStages = 3 the indices run 0 to 4: index 0 is
        ' the template that is later copied into looks 1 to numStages, and the top index matches
        ' the LastIndex + 1 bound used by CopyLooks and the clone loops.
        _looks = New GroupSequentialModule.LookType(numStages + 1) {}
        StartIndex = CInt(PanelObjects(337).V(0))
        ' StartIndex sets how many sheet rows are read and how many looks are analysed, so it must
        ' lie in 1 to numStages. With numStages = 3, a value of 0 or 4 stops here with the range
        ' message.
        If StartIndex < 1 Or StartIndex > numStages Then
            OutputPath = StringTable.ReadString(1129572)
            GoTo ErrorMessage
        End If

        ' The alpha and power entries are read only when _stageIndex is 11. Both must be numeric
        ' and at least 0. IsNumeric is tested before CDbl, so text such as "abc" gives the
        ' specific message rather than a conversion error; at this point that error would not
        ' reach ErrorHandler, because On Error is set further down. For any other _stageIndex,
        ' _alpha and _power stay 0.
        _stageIndex = CInt(PanelObjects(338).V(0))
        _alpha = 0
        _power = 0
        If _stageIndex = 11 Then
            If IsNumeric(PanelObjects(339).V(0)) Then
                If CDbl(PanelObjects(339).V(0)) >= 0 Then
                    _alpha = CDbl(PanelObjects(339).V(0))
                Else
                    OutputPath = StringTable.ReadString(1137823)
                    GoTo ErrorMessage
                End If
            Else
                OutputPath = StringTable.ReadString(1137823)
                GoTo ErrorMessage
            End If
            If IsNumeric(PanelObjects(340).V(0)) Then
                If CDbl(PanelObjects(340).V(0)) >= 0 Then
                    _power = CDbl(PanelObjects(340).V(0))
                Else
                    OutputPath = StringTable.ReadString(1137918)
                    GoTo ErrorMessage
                End If
            Else
                OutputPath = StringTable.ReadString(1137918)
                GoTo ErrorMessage
            End If
        End If

        ' MissingValue is compared with the absolute value of lower efficacy and harm bounds in
        ' designs 6 and 9. A bound whose magnitude is exactly 10 stops the overlap adjustment for
        ' that layer.
        MissingValue = 10
        ' Both factor tables hold six entries (0 to 5). The code tables are two-dimensional object
        ' arrays that MLBreaks fills and that get the response and treatment labels afterwards.
        _factors = New Factors.FactorType(5) {}
        _factorCodes = New Object(1, 1) {}
        _factorsB = New Factors.FactorType(5) {}
        _factorCodesB = New Object(1, 1) {}
        SectionLists = New Reporting2.SectionListType(1) {}

        ' These pattern calls all pass PageHeight before it is reassigned further down, so they
        ' see the value it held on entry. Moving that assignment above them would change every
        ' pattern built here.
        ValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), PageHeight)
        FooterText = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), PageHeight)
        NoteText = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), PageHeight)
        HeaderText = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), PageHeight)
        CountFormat = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), PageHeight)
        InfoFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), PageHeight)
        PropsFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), PageHeight)
        ReportTitle = ListSamples.BuildPatternForLevel(PanelObjects(370).V(0), PageHeight)
        AccumulatedFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), PageHeight)
        UnitText = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), PageHeight)
        ColorName = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), PageHeight)
        _ciFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), PageHeight)
        ExportPath = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), PageHeight)

        _meanType.VarEstType = 1
        _meanType.CCType = CInt(PanelObjects(331).V(0))
        _meanType.ZeroMethod = CInt(PanelObjects(333).V(0))
        _meanType.ZeroValue = SpecialFunctions.ParseNumber(PanelObjects(334).V(0))
        _hideDetails = CInt(PanelObjects(315).V(0))
        _meanType.RemainLookProps = CInt(PanelObjects(10).V(0))
        ' The panel value is zero-based and GSDesign is one-based: a panel choice of 0 gives
        ' design 1 and 8 gives design 9. A value outside 1 to 9 matches no Case in the design
        ' Select blocks below, so no spending function is built and no bounds are written.
        _looks(0).GSDesign = CInt(PanelObjects(41).V(0) + 1)

        settingA = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
        settingB = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
        Weight = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
        Tolerance2 = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
        _studyTitle = ListSamples.FormatNumberValue(Tolerance2, StringTable.ReadString(119942))
        sampleOption = CInt(PanelObjects(146).V(0))

        ' Display and simulation switches are kept as integers, and any nonzero value counts as on
        ' where this method tests them. SimulationFlag, for example, gates ComputeEffectSizes near
        ' the end.
        ShowBoundaries = CInt(PanelObjects(171).V(0))
        ShowFutility = CInt(PanelObjects(172).V(0))
        SimulationFlag = CInt(PanelObjects(173).V(0))
        ShowSampleSize = CInt(PanelObjects(174).V(0))
        ShowPower = CInt(PanelObjects(175).V(0))
        ShowAlpha = CInt(PanelObjects(176).V(0))
        ShowStopping = CInt(PanelObjects(177).V(0))
        ' Panels 17, 18 and 19 are the same switches that later set DelDesignFlag, DelDataFlag and
        ' DelCustomFlag. ShowConditionalPower and ShowNotes are read only when at least one of
        ' them is on. Otherwise the two fields keep whatever values they held before this call.
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            ShowConditionalPower = CInt(PanelObjects(178).V(0))
            ShowNotes = CInt(PanelObjects(312).V(0))
        End If

        SimulationCount = CInt(PanelObjects(320).V(0))
        ' Any count below two is replaced by 1000, so an entry of 0 or 1 runs 1000 simulations,
        ' while 2 is kept as given.
        If SimulationCount < 2 Then
            SimulationCount = 1000
        End If

        Offset = CInt(PanelObjects(321).V(0))
        TopBoundaryFlag = CInt(PanelObjects(302).V(0))
        TopFutilityFlag = CInt(PanelObjects(303).V(0))
        TopEffectSizeFlag = CInt(PanelObjects(304).V(0))
        TopPowerFlag = CInt(PanelObjects(305).V(0))
        TopAlphaFlag = CInt(PanelObjects(306).V(0))
        TopStoppingFlag = CInt(PanelObjects(307).V(0))
        ' Same guard as for ShowNotes: TopNotesFlag changes only when panel 17, 18 or 19 is
        ' nonzero. It joins ShowNotes and PlotOtherFlag in the seed check further down.
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            TopNotesFlag = CInt(PanelObjects(313).V(0))
        End If

        PlotBoundaryFlag = CInt(PanelObjects(181).V(0))
        PlotFutilityFlag = CInt(PanelObjects(236).V(0))
        PlotEffectSizeFlag = CInt(PanelObjects(182).V(0))
        PlotSampleSizeFlag = CInt(PanelObjects(183).V(0))
        PlotPowerFlag = CInt(PanelObjects(184).V(0))
        PlotAlphaFlag = CInt(PanelObjects(185).V(0))
        Hits = CInt(PanelObjects(206).V(0))
        PlotStoppingFlag = CInt(PanelObjects(186).V(0))
        PlotConditionalPowerFlag = CInt(PanelObjects(187).V(0))
        ' PlotNotesFlag and PlotOtherFlag share the guard. If all three switches are off,
        ' PlotOtherFlag keeps its earlier value, and that value still feeds the seed check.
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            PlotNotesFlag = CInt(PanelObjects(188).V(0))
            PlotOtherFlag = CInt(PanelObjects(314).V(0))
        End If

        Left = CInt(PanelObjects(127).V(0))
        Gap = CInt(PanelObjects(128).V(0))
        Bin = CInt(PanelObjects(155).V(0))
        Cell = CInt(PanelObjects(156).V(0))

        ' The design number fixes the alternative direction and SortKey in a repeating pattern of
        ' three. Designs 1, 4 and 7 take panel 64 plus one, use SortKey 1 and copy the direction
        ' into AltHypoBasic. Designs 2, 5 and 8 force direction 0 with SortKey 2. Designs 3, 6 and
        ' 9 take panel 65 plus one with SortKey 2. AltHypoBasic is nonzero only in the first
        ' group.
        Select Case _looks(0).GSDesign
            Case 1
                _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                SortKey = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 2
                _looks(0).AlternativeHypo = 0
                SortKey = 2
                _meanType.AltHypoBasic = 0
            Case 3
                _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                SortKey = 2
                _meanType.AltHypoBasic = 0
            Case 4
                _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                SortKey = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 5
                _looks(0).AlternativeHypo = 0
                SortKey = 2
                _meanType.AltHypoBasic = 0
            Case 6
                _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                SortKey = 2
                _meanType.AltHypoBasic = 0
            Case 7
                _looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
                SortKey = 1
                _meanType.AltHypoBasic = _looks(0).AlternativeHypo
            Case 8
                _looks(0).AlternativeHypo = 0
                SortKey = 2
                _meanType.AltHypoBasic = 0
            Case 9
                _looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
                SortKey = 2
                _meanType.AltHypoBasic = 0
        End Select

        ' The held copy survives the boundary work. After a design block replaces _looks with
        ' clones of its work copies, AlternativeHypo is restored from AlternativeHypoHold.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

        ' Direction 0 gives a two-sided test and directions 1 and 2 give one-sided tests, each
        ' with its own label. Any other direction leaves Sides and AltHypoStr unchanged.
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = StringTable.ReadString(1138013)
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1138082)
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = StringTable.ReadString(1138129)
        End Select

        ' Designs 3, 6 and 9 replace the label chosen above. Design 3 reuses the direction-0
        ' label, and designs 6 and 9 share a label of their own.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = StringTable.ReadString(1138013)
            Case 6
                _looks(0).AltHypoStr = StringTable.ReadString(1138176)
            Case 9
                _looks(0).AltHypoStr = StringTable.ReadString(1138176)
        End Select

        Bottom = CInt(PanelObjects(129).V(0))
        [Step] = CInt(PanelObjects(137).V(0))
        Tier = CInt(PanelObjects(130).V(0))
        Pass = CInt(PanelObjects(138).V(0))
        Cycle = CInt(PanelObjects(139).V(0))
        MinCount = CInt(PanelObjects(132).V(0))
        Spacing = CInt(PanelObjects(131).V(0))

        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
            ' The design difference is mean 1 minus mean 2, so means 12 and 10 give DeltaDesign =
            ' 2. DeltaData starts equal to it, so Del(1) and Del(2) hold the same numbers unless
            ' later code changes them.
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            numCustom = 0
            count1 = 0
            count2 = 0
            spareValues = New Double() {0, 0}
            values1 = New Double() {0, 0}
            values2 = New Double() {0, 0}
            errorText1 = ""
            errorText2 = ""
            spec1 = CStr(PanelObjects(20).V(0))
            spec2 = CStr(PanelObjects(21).V(0))
            ' Each spec string is resolved into a count and a value array that the cross-product
            ' loop below reads from index 1 upward. Both calls use the same label and the full
            ' Double range as limits.
            SeriesModule.ResolveValueSpec(spec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, count1, values1, errorText1)
            SeriesModule.ResolveValueSpec(spec2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, count2, values2, errorText2)

            .iDelRptId = 1
            ' The custom deltas are the full cross product of the two lists. Two values against
            ' three give numCustom = 6, and with panel 19 on, NumDels = 2 + 6 = 8.
            numCustom = count1 * count2
            If PanelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + numCustom
            Else
                .NumDels = 2
            End If

            ' Del gets NumDels + 1 slots so it can be indexed 1 to NumDels. Slot 1 holds the
            ' design means, slot 2 the data means and slots 3 onward the custom pairs. Slot 0 is
            ' not filled here. The later boundary transfers read Del(1) only.
            .Del = New GroupSequentialModule.PowerSpendType(.NumDels) {}
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design

            If PanelObjects(19).V(0) <> 0 Then
                customIndex = 0
                ' values1 varies in the outer loop, and slot numbers are offset by two past the
                ' fixed entries. With values1 = {10, 12} and values2 = {5, 6, 7}, Del(3) is 10 - 5
                ' = 5, Del(5) is 10 - 7 = 3, Del(6) is 12 - 5 = 7 and Del(8) is 12 - 7 = 5.
                For idx1 As Integer = 1 To count1
                    For idx2 As Integer = 1 To count2
                        customIndex = customIndex + 1
                        .Del(customIndex + 2).Delta = values1(idx1) - values2(idx2)
                        .Del(customIndex + 2).M1 = values1(idx1)
                        .Del(customIndex + 2).M2 = values2(idx2)
                    Next
                Next
            End If

            ' Each of panels 17, 18 and 19 independently turns on one Del group: design, data or
            ' custom. The flags are only ever set to 1 here, never cleared.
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

        ' The working Delta of the template look starts at the design difference.
        _looks(0).Delta = _looks(0).DeltaDesign

        Padding = CInt(PanelObjects(43).V(0))
        Right = CInt(PanelObjects(76).V(0))
        ListSamples.LoadDefaultSizes(VariableLabelSetting, _flagCode)
        Fold = CInt(PanelObjects(77).V(0))
        Margin = CInt(PanelObjects(78).V(0))
        MaxCount = CInt(PanelObjects(75).V(0))
        Segment = CInt(PanelObjects(103).V(0))
        InputKind = PanelObjects(122).V(0)
        roundedCount = CInt(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
        ' Mean reads panel 69, the same entry as Mean1Design.
        Mean = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))

        PageHeight = 0
        If PageHeight = 1 Then
            PageHeight = 0
        Else
            PageHeight = 2
        End If

        ' The panel value is a percentage. Tolerance2 = 95 gives CIAlpha = 1 - 95 / 100 = 0.05,
        ' and 90 gives 0.10.
        _looks(0).CIAlpha = 1 - Tolerance2 / 100
        _studyTitle = ListSamples.FormatNumberValue(Tolerance2, StringTable.ReadString(119942))

        ' NumStages on the template look is what the stage loops, the array allocations and
        ' LastIndex use from here on.
        _looks(0).NumStages = numStages

        ' BE is built for every design. Design 3 also builds BH, designs 4, 5, 7 and 8 build BFE,
        ' and designs 6 and 9 build BH, BFE and BFH. Panel 70 is passed for the BE and BH sets and
        ' panel 71 for the BFE and BFH sets, the same panels read into TestAlpha and TestBeta
        ' further down. Any problem comes back through OutputPath.
        Select Case _looks(0).GSDesign
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, SortKey, OutputPath)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SortKey, OutputPath)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SortKey, OutputPath)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, SortKey, OutputPath)
            Case 7
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SortKey, OutputPath)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SortKey, OutputPath)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SortKey, OutputPath)
                PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, SortKey, OutputPath)
        End Select

        ' Any nonempty message compares greater than the empty string, so text left in OutputPath
        ' by the spending-function calls aborts before any data is read.
        If OutputPath > "" Then
            GoTo ErrorMessage
        End If

        ' FuncID is re-read from panel 85 after the spending function is built. FuncParm comes
        ' from panel 86 for ID 0 and from panel 87 for ID 6, and is 0 for every other ID.
        _looks(0).BE.FuncID = CInt(PanelObjects(85).V(0))
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
        End Select

        ' The display name is picked by function ID. IDs 0 and 6 append the parameter between two
        ' table strings, using Double.ToString in the current culture, so 2.5 shows as "2.5" or
        ' "2,5" depending on locale. ID 7 and unknown IDs leave Name as it was.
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

        ' From here on, runtime errors jump to ErrorHandler, which shows a generic message and
        ' resumes at ExitProcedure so the cursor and output view are restored. Errors raised above
        ' this line are not routed there.
        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor
        ' UpdateErrorCode is reset before any analysis runs, so a value left from an earlier run
        ' does not carry into this one.
        GlobalSettings.UpdateErrorCode = 0

        ' The flags are combined with a bitwise Or, so any nonzero flag triggers the seed
        ' check.
        If (ShowNotes Or TopNotesFlag Or PlotOtherFlag) <> 0 Then
            ' The seed comes from panel 39 and is passed to CheckVariance together with
            ' SeedWasGenerated and OutputPath. Only OutputPath is examined here: any text aborts.
            RandomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
            TextBuilder.CheckVariance(RandomSeed, SeedWasGenerated, OutputPath)
            If OutputPath <> "" Then
                GoTo ErrorMessage
            End If
        End If

        InitializeReport()
        ' SectionTitles is sized for 96 entries, indices 0 to 95.
        SectionTitles = New String(95) {}

        ' The four trimmed names are used as labels for the break tables. The first pair goes to
        ' the primary breaks and the second pair to the secondary breaks, and each pair is written
        ' into its factor-code table after MLBreaks.
        ResponseName = Trim(CStr(PanelObjects(7).V(0)))
        TreatmentName = Trim(CStr(PanelObjects(8).V(0)))
        ZName = Trim(CStr(PanelObjects(327).V(0)))
        Prefix = Trim(CStr(PanelObjects(328).V(0)))

        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportBuffer)
        ' The report title set here is replaced near the end before the settings report is built.
        ReportBuffer.Ptt.Title = StringTable.ReadString(1138247)

        ' TestAlpha and TestBeta come from panels 70 and 71. Their Hold copies keep the entered
        ' values so they can be restored after each design block replaces _looks with clones.
        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
        AccumulatedValue = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
        Boundary = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
        _looks(0).TestAlpha = AccumulatedValue
        _looks(0).TestAlphaHold = AccumulatedValue
        _looks(0).TestBeta = Boundary
        _looks(0).TestBetaHold = Boundary

        ' The per-stage arrays hold numStages + 1 entries, so stage k is index k, and index 0
        ' carries a starting value where one is set below.
        _looks(0).Sig1K = New Double(numStages) {}
        _looks(0).Sig2K = New Double(numStages) {}
        _looks(0).Sig1Stg = New Double(numStages) {}
        _looks(0).Sig2Stg = New Double(numStages) {}
        _looks(0).Sig1KIn = New String(numStages) {}
        _looks(0).Sig2KIn = New String(numStages) {}
        _looks(0).Sig1StgIn = New String(numStages) {}
        _looks(0).Sig2StgIn = New String(numStages) {}
        _looks(0).N1 = New Double(numStages) {}
        _looks(0).N2 = New Double(numStages) {}
        _looks(0).N1In = New Double(numStages) {}
        _looks(0).N2In = New Double(numStages) {}

        ' Only stage 0 and the final stage get the planned group sizes; intermediate stages stay 0
        ' at this point. Math.Abs turns an entry such as -50 into 50.
        _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
        _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
        _looks(0).N1(numStages) = _looks(0).N1(0)
        _looks(0).N2(numStages) = _looks(0).N2(0)

        ' Called before the Sigma1 and Sigma2 element writes just below, which index into
        ' _meanType's arrays.
        _meanType.AllocateArrays()

        ' The stage-0 sigmas read panels 69 and 74, the same entries as Mean1Design and
        ' Mean2Design, taken as absolute values. The same numbers go to the look and to _meanType.
        _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
        _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))

        _looks(0).InfoVal = New Double(numStages) {}
        _looks(0).TimeVal = New Double(numStages) {}
        _looks(0).InfoPropsAct = New Double(numStages) {}
        _looks(0).InfoPropsActTime = New Double(numStages) {}

        ' Panel 6 chooses how the information times are set. Choice 0 spaces them evenly. Choice 1
        ' reads them from the text in panel 5. Any other value leaves every InfoPropsActTime entry
        ' at 0.
        Select Case PanelObjects(6).V(0)
            Case 0
                For k As Integer = 1 To numStages - 1
                    ' Stage k gets k / numStages and the last stage is set to exactly 1. With 4
                    ' stages the times are 0.25, 0.5, 0.75 and 1.
                    _looks(0).InfoPropsActTime(k) = k / numStages
                Next
                _looks(0).InfoPropsActTime(numStages) = 1
            Case 1
                errorCode = 0
                ' ReadNormalizedCoefficients reports problems as error codes 1, 2 or 3, and each
                ' code has its own message. Code 0 means the entered times were accepted into
                ' InfoPropsActTime.
                SeriesModule.ReadNormalizedCoefficients(numStages, Trim(CStr(PanelObjects(5).V(0))), _looks(0).InfoPropsActTime, errorCode)
                If errorCode = 1 Then
                    OutputPath = StringTable.ReadString(1130071)
                    GoTo ErrorMessage
                End If
                If errorCode = 2 Then
                    OutputPath = StringTable.ReadString(1130182)
                    GoTo ErrorMessage
                End If
                If errorCode = 3 Then
                    OutputPath = StringTable.ReadString(1130249)
                    GoTo ErrorMessage
                End If
        End Select

        Deviations = New Double(numStages) {}
        MaxTime = SpecialFunctions.ParseNumber(PanelObjects(349).V(0))
        For k As Integer = 1 To numStages
            ' Each stage's proportion is scaled by MaxTime. With times 0.25, 0.5, 0.75 and 1 and
            ' MaxTime = 24, Deviations(1..4) become 6, 12, 18 and 24.
            Deviations(k) = _looks(0).InfoPropsActTime(k) * MaxTime
        Next

        ' The treatment column is resolved from panel 121. InitializeFactors must come back with
        ' exactly one factor, whose VarNo is then used to read the per-row times.
        FactorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
        factorSpec = FactorVarNo.ToString()
        factorCount = 1
        ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, factorCount, TreatmentFactors)
        If factorCount <> 1 Then
            OutputPath = StringTable.ReadString(1128272)
            GoTo ErrorMessage
        End If

        ' _observedTimes(0) is never assigned, so it stays 0 and acts as the baseline: the first
        ' observed time must be greater than 0.
        _observedTimes = New Double(StartIndex) {}
        SecondaryValue.VarNo = TreatmentFactors(1).Var.VarNo
        SecondaryValue.InternalType = Enums._InternalType.Numeric
        timeCount = 0
        For _currentRow = 1 To StartIndex
            ' Rows 1 to StartIndex are read in order, and every one must pass the row filter. A
            ' row that fails stops the run rather than being skipped, so timeCount ends equal to
            ' StartIndex.
            If FilterEvaluator.CanShowRow(_currentRow, True) And Not SecondaryValue.IsMissing Then
                SecondaryValue.Row = _currentRow
                timeCount = timeCount + 1
                _observedTimes(timeCount) = CDbl(ProcDataHelpers.GetSheetValue(SecondaryValue))
                ' Times must rise strictly, and a value of -1.7E+308 is rejected. Times 0.5, 1.0
                ' and 0.8 fail at the third row, and so do 0.5 followed by 0.5.
                If _observedTimes(timeCount) = -1.7E+308 Or _observedTimes(timeCount) <= _observedTimes(timeCount - 1) Then
                    OutputPath = StringTable.ReadString(1130340)
                    GoTo ErrorMessage
                End If
            Else
                OutputPath = StringTable.ReadString(1130644)
                GoTo ErrorMessage
            End If
        Next

        Boundary1 = SpecialFunctions.ParseNumber(PanelObjects(347).V(0))
        Boundary2 = SpecialFunctions.ParseNumber(PanelObjects(348).V(0))
        Increment = SpecialFunctions.ParseNumber(PanelObjects(342).V(0))
        ' A step of 0 is rejected. The other grid settings are taken as given, with Tolerance read
        ' through Val.
        If Increment = 0 Then
            OutputPath = StringTable.ReadString(1130745)
            GoTo ErrorMessage
        End If
        Precision = CInt(PanelObjects(343).V(0))
        Epsilon = SpecialFunctions.ParseNumber(PanelObjects(344).V(0))
        Tolerance = Val(PanelObjects(345).V(0))

        ' One slot per analysed look plus slot 0.
        _eventsA = New Double(StartIndex) {}
        _eventsB = New Double(StartIndex) {}

        ' One pass per analysed look. The factor lists and break tables are rebuilt inside the
        ' loop on every pass, so all looks use the same panel settings.
        For _analysisIndex = 1 To StartIndex
            ' The row count never goes below 1, even on an empty sheet.
            _lastRowIndex = ProcDataHelpers.GetNonEmptyRowCount()
            If _lastRowIndex < 1 Then
                _lastRowIndex = 1
            End If

            ' Position and Length are set to 1 before each InitializeFactors call, and a result of
            ' 0 afterwards stops the run with its own message.
            Sides = SpecParser.ParseSingleIndex(0, PanelObjects(334).V(0))
            sidesSpec = Sides.ToString()
            Position = 1
            ProcDataHelpers.InitializeFactors(sidesSpec, 0, 0, Position, _factorsPrimary)
            If Position = 0 Then
                OutputPath = StringTable.ReadString(1131071)
                GoTo ErrorMessage
            End If

            LineCount = SpecParser.ParseSingleIndex(0, PanelObjects(335).V(0))
            lineSpec = LineCount.ToString()
            Length = 1
            ProcDataHelpers.InitializeFactors(lineSpec, 0, 0, Length, _factorsSecondary)
            If Length = 0 Then
                OutputPath = StringTable.ReadString(1131166)
                GoTo ErrorMessage
            End If

            ' Sequence receives the factor count from panel 63. The loop bound comes from
            ' CountCombinations of that count, and the Varin entries in _factorsB are filled
            ' before Sequence is checked to be positive.
            ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, Sequence, _factorsMain)
            _breakParmsB.MaxBreaks = SpecialFunctions.CountCombinations(5, Sequence)
            For _factorIndex = 1 To _breakParmsB.MaxBreaks
                _factorsB(_factorIndex).Varin = SpecParser.ParseSingleIndex(0, _factorsMain(_factorIndex).Var.VarNo.ToString())
            Next
            If Sequence <= 0 Then
                OutputPath = StringTable.ReadString(1131257)
                GoTo ErrorMessage
            End If

            ' The model factors from panel 126 follow the same pattern, filling _factors before
            ' Order is checked to be positive.
            ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, Order, ModelFactors)
            BreakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, Order)
            For _factorIndex = 1 To BreakParams.MaxBreaks
                _factors(_factorIndex).Varin = SpecParser.ParseSingleIndex(0, ModelFactors(_factorIndex).Var.VarNo.ToString())
            Next
            If Order <= 0 Then
                OutputPath = StringTable.ReadString(1138338)
                GoTo ErrorMessage
            End If

            ' The primary break table must contain at least two breaks or the run stops. The
            ' response and treatment names are then written into the code table.
            CellClassifier.MLBreaks(ResponseName, TreatmentName, BreakParams, _factors, _factorCodes, False, False, 0)
            _factorCodes(1, 1) = ResponseName
            _factorCodes(1, 2) = TreatmentName
            If BreakParams.NumBreaks < 2 Then
                OutputPath = StringTable.ReadString(1138407)
                GoTo ErrorMessage
            End If

            CellClassifier.MLBreaks(ZName, Prefix, _breakParmsB, _factorsB, _factorCodesB, False, False, 0)
            ' Unlike the primary table, a secondary table with fewer than two breaks is not an
            ' error: NumBreaks is raised to 2.
            If _breakParmsB.NumBreaks < 2 Then
                _breakParmsB.NumBreaks = 2
            End If
            _factorCodesB(1, 1) = ZName
            _factorCodesB(1, 2) = Prefix

            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ' Gives the user a chance to cancel before the analysis loops, which call RunAnalysis
            ' many times.
            ChartHelpers.PollForCancel()

            ' The loop counters are class fields. For each factor, every pair of break levels with
            ' the second above the first is visited, and RunAnalysis runs with control level 1 and
            ' treatment level 2. With three breaks the pairs are (1,2), (1,3) and (2,3), so
            ' RunAnalysis runs three times per factor.
            For _factorIndex = 1 To Sequence
                For _groupLevelA = 1 To BreakParams.NumBreaks
                    For _groupIndexB = _groupLevelA + 1 To BreakParams.NumBreaks
                        _controlLevel = 1
                        _treatmentLevel = 2
                        RunAnalysis()
                        ' After each RunAnalysis call, both groups of the current look must have
                        ' at least one observation. The message ends with the look number, so an
                        ' empty first group in look 3 reports look 3.
                        If _looks(_analysisIndex).M1.N < 1 Then
                            OutputPath = StringTable.ReadString(1138526) & _analysisIndex.ToString()
                            GoTo ErrorMessage
                        End If
                        If _looks(_analysisIndex).M2.N < 1 Then
                            OutputPath = StringTable.ReadString(1138603) & _analysisIndex.ToString()
                            GoTo ErrorMessage
                        End If
                    Next
                Next
            Next
        Next

        ' Looks 1 to StartIndex are checked for a Z of -1.7E+308 before the cumulative step. Any
        ' match stops the run.
        For k As Integer = 1 To StartIndex
            If _looks(k).Z = -1.7E+308 Then
                OutputPath = StringTable.ReadString(1138680)
                GoTo ErrorMessage
            End If
        Next

        ' LastIndex fixes the bound for all look copies below. ComputeCumulativeStages then sets
        ' NumStagesData, which becomes both CurrentLook and LayerIndex. RecalculateLooks runs
        ' last, so it sees those values.
        LastIndex = _looks(0).NumStages
        ComputeCumulativeStages(_looks, _meanType)
        CurrentLook = _looks(0).NumStagesData
        LayerIndex = CurrentLook
        RecalculateLooks()

        ' Information proportions must rise strictly from stage to stage in every look from 0 to
        ' StartIndex. Values 0.3 and 0.3 at stages 1 and 2 fail, and the message names stage 2.
        For lookIndex As Integer = 0 To StartIndex
            For k As Integer = 2 To _looks(0).NumStages
                If _looks(lookIndex).InfoPropsAct(k) <= _looks(lookIndex).InfoPropsAct(k - 1) Then
                    OutputPath = StringTable.ReadString(1131707) & k.ToString() & StringTable.ReadString(1131953)
                    GoTo ErrorMessage
                End If
            Next
        Next

        ' If data covers every stage, the final stage is excluded from the next check. With
        ' NumStages = 4, NumStagesData = 4 gives lastStage 3, and NumStagesData = 2 gives
        ' lastStage 2.
        If _looks(0).NumStagesData = _looks(0).NumStages Then
            lastStage = _looks(0).NumStagesData - 1
        Else
            lastStage = _looks(0).NumStagesData
        End If
        For k As Integer = 1 To lastStage
            ' Look k is tested at its own stage k, and a proportion of 1 or more stops the run.
            ' With 4 planned stages, 1.0 reached at stage 2 of look 2 fails.
            If _looks(k).InfoPropsAct(k) >= 1 Then
                OutputPath = StringTable.ReadString(1116899) & k.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo ErrorMessage
            End If
        Next

        ' Looks 1 to NumStages take their settings from the template look 0.
        For k As Integer = 1 To _looks(0).NumStages
            CopyLookSettings(_looks(0), _looks(k))
        Next

        ' Bound-level arrays are allocated for looks 0 to LayerIndex, each with NumStages + 1
        ' entries, before any design block writes per-stage bounds into them.
        For CurrentStage = 0 To LayerIndex
            _looks(CurrentStage).BE.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BE.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BH.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BH.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFE.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFE.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFH.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFH.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
        Next

        ' Design 1 runs the spending tables on a one-sided copy. The copy is taken because
        ' ApplySpendingTablesRepeat works on a separate array of looks.
        Select Case _looks(0).GSDesign
            Case 1
                stageLooks1 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, _looks, stageLooks1)
                PowerBoundaryTools.ApplySpendingTablesRepeat(stageLooks1, PanelForm)
                ' After copying back, stages 1 to NumStages of each computed layer take BE's lower
                ' and upper Z bounds and nominal level from Del(1) only. The other Del entries are
                ' not transferred.
                CopyLooks(LastIndex + 1, 1, stageLooks1, _looks)
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.LoBndZ(stage) = _looks(CurrentStage).Del(1).EffBndLow(stage)
                        _looks(CurrentStage).BE.HiBndZ(stage) = _looks(CurrentStage).Del(1).EffBndUp(stage)
                        _looks(CurrentStage).BE.NominalLevel(stage) = _looks(CurrentStage).Del(1).AlphaNom(stage)
                    Next
                Next

            ' Design 2 starts its stage loop at index 0. BE and BH get the same lower bound, and
            ' BE's nominal level is half of AlphaNom: 0.05 becomes 0.025. DoubleLoIntoTotal is
            ' then applied with BE as both source and target.
            Case 2
                stageLooks2 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, _looks, stageLooks2)
                PowerBoundaryTools.ApplySpendingTablesRepeat(stageLooks2, PanelForm)
                CopyLooks(LastIndex + 1, 1, stageLooks2, _looks)
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 0 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.LoBndZ(stage) = _looks(CurrentStage).Del(1).EffBndLow(stage)
                        _looks(CurrentStage).BH.LoBndZ(stage) = _looks(CurrentStage).Del(1).EffBndLow(stage)
                        _looks(CurrentStage).BE.HiBndZ(stage) = _looks(CurrentStage).Del(1).EffBndUp(stage)
                        _looks(CurrentStage).BE.NominalLevel(stage) = _looks(CurrentStage).Del(1).AlphaNom(stage) / 2
                        PowerBoundaryTools.DoubleLoIntoTotal(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                    Next
                Next

            ' Design 3 computes efficacy and harm separately on two two-sided copies. The harm
            ' copy is built by CopyHarmLooks, so each set has its own spending function.
            Case 3
                effLooks3 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                hiLooks3 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, _looks, effLooks3)
                CopyHarmLooks(LastIndex + 1, 2, _looks, hiLooks3)
                PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks3, PanelForm)
                PowerBoundaryTools.ApplySpendingTablesRepeat(hiLooks3, PanelForm)
                ' Each look is replaced by a clone of the efficacy copy. The direction, TestAlpha
                ' and TestBeta are then restored from their Hold values, and Sides is forced to 2.
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks3(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        ' TestDirection 1 puts efficacy on the upper side and harm on the lower
                        ' side, and 0 reverses them. In every design block, a set whose HiBndZ is
                        ' written gets AssignHiFromLo, and a set whose LoBndZ is written gets
                        ' CopyLoSpending.
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(stage) = effLooks3(CurrentStage).Del(1).EffBndUp(stage)
                                ' The harm bound is the harm copy's upper bound, negated when
                                ' _hideDetails is 0 and taken as is otherwise. An upper bound of
                                ' 2.2 gives -2.2 or 2.2.
                                If _hideDetails = 0 Then
                                    _looks(CurrentStage).BH.LoBndZ(stage) = -hiLooks3(CurrentStage).Del(1).EffBndUp(stage)
                                Else
                                    _looks(CurrentStage).BH.LoBndZ(stage) = hiLooks3(CurrentStage).Del(1).EffBndUp(stage)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(stage, effLooks3(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stage, hiLooks3(CurrentStage).BE, _looks(CurrentStage).BH)
                                ' CombineSpendingBounds always receives first the set whose upper
                                ' bound was just written, then the lower-side set, and writes into
                                ' BE. That is why the order is BE, BH here and BH, BE in direction
                                ' 0.
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                            Case 0
                                If _hideDetails = 0 Then
                                    _looks(CurrentStage).BE.LoBndZ(stage) = -effLooks3(CurrentStage).Del(1).EffBndUp(stage)
                                Else
                                    _looks(CurrentStage).BE.LoBndZ(stage) = effLooks3(CurrentStage).Del(1).EffBndUp(stage)
                                End If
                                _looks(CurrentStage).BH.HiBndZ(stage) = hiLooks3(CurrentStage).Del(1).EffBndUp(stage)
                                PowerBoundaryTools.CopyLoSpending(stage, effLooks3(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stage, hiLooks3(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                        End Select
                        ' The nominal levels are copied directly from each copy's Del(1).AlphaNom,
                        ' for either direction.
                        _looks(CurrentStage).BE.NominalLevel(stage) = effLooks3(CurrentStage).Del(1).AlphaNom(stage)
                        _looks(CurrentStage).BH.NominalLevel(stage) = hiLooks3(CurrentStage).Del(1).AlphaNom(stage)
                    Next
                Next

            ' Design 4 pairs a one-sided efficacy copy with a futility copy, and
            ' ApplyDualSpendingTables computes both together.
            Case 4
                effLooks4 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                futLooks4 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, _looks, effLooks4)
                CopyFutilityLooks(LastIndex + 1, 1, _looks, futLooks4)
                ' SubjectIds has one counter per stage index, explicitly zeroed. This design
                ' passes it unchanged; designs 5, 6, 8 and 9 increment it in their overlap loops.
                SubjectIds = New Integer(_looks(0).NumStages) {}
                For ObservationCount = 0 To _looks(0).NumStages
                    SubjectIds(ObservationCount) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks4, futLooks4, SubjectIds, PanelForm)
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks4(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(stage) = effLooks4(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.LoBndZ(stage) = effLooks4(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.AssignHiFromLo(stage, effLooks4(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stage, futLooks4(CurrentStage).BE, _looks(CurrentStage).BFE)
                                ' An upper bound gives an upper-tail level and a lower bound a
                                ' lower-tail level: a Z of 1.96 gives 1 - NormalCdf(1.96), about
                                ' 0.025. In direction 1 both BE and BFE use the upper tail, and in
                                ' direction 0 both use NormalCdf.
                                _looks(CurrentStage).BE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage))
                            ' Direction 0 mirrors direction 1. Both bounds are negated, so an
                            ' upper bound of 2.5 becomes BE's lower bound of -2.5, and the
                            ' spending helpers swap roles.
                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(stage) = -effLooks4(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.HiBndZ(stage) = -effLooks4(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.CopyLoSpending(stage, effLooks4(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stage, futLooks4(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))
                        End Select
                    Next
                Next

            ' Design 5 builds two-sided efficacy and futility copies and may rerun the dual
            ' spending tables several times.
            Case 5
                effLooks5 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                futLooks5 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, _looks, effLooks5)
                CopyFutilityLooks(LastIndex + 1, 2, _looks, futLooks5)
                SubjectIds = New Integer(_looks(0).NumStages) {}
                For ObservationCount = 0 To _looks(0).NumStages
                    SubjectIds(ObservationCount) = 0
                Next
                ' When KeepOverlapped is 0, each layer is walked from stage 1 to NumStages - 1.
                ' While the efficacy lower bound is negative, that layer's counter in SubjectIds
                ' goes up and the tables are recomputed. The walk stops at the first stage whose
                ' bound is not negative.
                If futLooks5(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks5, futLooks5, SubjectIds, PanelForm)
                    For CurrentStage = 0 To LayerIndex
                        For ObservationCount = 1 To _looks(0).NumStages - 1
                            ' Example: if stage 1's lower bound is -0.3, the layer's counter
                            ' becomes 1 and the tables are recomputed. If stage 2 then reads 0.1,
                            ' the loop exits, so that layer ends with one adjustment.
                            If effLooks5(CurrentStage).Del(1).EffBndLow(ObservationCount) < 0 Then
                                SubjectIds(CurrentStage) = SubjectIds(CurrentStage) + 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks5, futLooks5, SubjectIds, PanelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks5, futLooks5, SubjectIds, PanelForm)
                End If
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks5(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        ' The two-sided bounds are mirrored. EffBndUp = 2.5 and EffBndLow = 0.4
                        ' give a BE upper bound of 2.5, a BH lower bound of -2.5, a BFE lower
                        ' bound of 0.4 and a BFH upper bound of -0.4.
                        _looks(CurrentStage).BE.HiBndZ(stage) = effLooks5(CurrentStage).Del(1).EffBndUp(stage)
                        _looks(CurrentStage).BFE.LoBndZ(stage) = effLooks5(CurrentStage).Del(1).EffBndLow(stage)
                        _looks(CurrentStage).BH.LoBndZ(stage) = -effLooks5(CurrentStage).Del(1).EffBndUp(stage)
                        _looks(CurrentStage).BFH.HiBndZ(stage) = -effLooks5(CurrentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.DoubleLoIntoTotal(stage, effLooks5(CurrentStage).BE, _looks(CurrentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(stage, futLooks5(CurrentStage).BE, _looks(CurrentStage).BFE)
                        _looks(CurrentStage).BE.NominalLevel(stage) = effLooks5(CurrentStage).Del(1).AlphaNom(stage)
                        ' The futility level is the upper tail at the lower bound, with its sign
                        ' kept: -0.4 gives 1 - NormalCdf(-0.4), about 0.655.
                        _looks(CurrentStage).BFE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(effLooks5(CurrentStage).Del(1).EffBndLow(stage))
                    Next
                Next

            ' Design 6 runs efficacy with its futility copy (mode 1) and harm with its futility
            ' copy (mode 2). Both calls share SubjectIds, so one adjustment counter moves both
            ' pairs together.
            Case 6
                effLooks6 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                futLooks6 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                hiLooks6 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                hiFutLooks6 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, _looks, effLooks6)
                CopyFutilityLooks(LastIndex + 1, 2, _looks, futLooks6)
                CopyHarmLooks(LastIndex + 1, 2, _looks, hiLooks6)
                CopyHarmFutilityLooks(LastIndex + 1, 2, _looks, hiFutLooks6)
                SubjectIds = New Integer(_looks(0).NumStages) {}
                For ObservationCount = 0 To _looks(0).NumStages
                    SubjectIds(ObservationCount) = 0
                Next
                If futLooks6(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks6, futLooks6, SubjectIds, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, hiLooks6, hiFutLooks6, SubjectIds, PanelForm)
                    For CurrentStage = 0 To LayerIndex
                        For ObservationCount = 1 To _looks(0).NumStages - 1
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    ' Both lower bounds must differ in magnitude from
                                    ' MissingValue, and the efficacy lower bound must be below the
                                    ' negated harm lower bound. Efficacy -1.0 against harm 0.8
                                    ' passes, since -1.0 < -0.8, while -0.5 against 0.8 ends the
                                    ' walk. Direction 0 writes the same inequality in rearranged
                                    ' form.
                                    If Not (Math.Abs(effLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And Not (Math.Abs(hiLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And effLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount) < -hiLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount) Then
                                        SubjectIds(CurrentStage) = SubjectIds(CurrentStage) + 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks6, futLooks6, SubjectIds, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, hiLooks6, hiFutLooks6, SubjectIds, PanelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And Not (Math.Abs(hiLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And -effLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount) > hiLooks6(CurrentStage).Del(1).EffBndLow(ObservationCount) Then
                                        SubjectIds(CurrentStage) = SubjectIds(CurrentStage) + 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks6, futLooks6, SubjectIds, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, hiLooks6, hiFutLooks6, SubjectIds, PanelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks6, futLooks6, SubjectIds, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, hiLooks6, hiFutLooks6, SubjectIds, PanelForm)
                End If
                ' As in design 3, the clones come from the efficacy copy, with the held values
                ' restored. Sides is forced to 1 here.
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks6(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(stage) = effLooks6(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.LoBndZ(stage) = effLooks6(CurrentStage).Del(1).EffBndLow(stage)
                                _looks(CurrentStage).BH.LoBndZ(stage) = -hiLooks6(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFH.HiBndZ(stage) = -hiLooks6(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.AssignHiFromLo(stage, effLooks6(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stage, futLooks6(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(stage, hiLooks6(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(stage, hiFutLooks6(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
                                ' The tails follow the side each set was written on. In direction
                                ' 1, BE and BFE use 1 - NormalCdf while BH and BFH use NormalCdf,
                                ' and direction 0 swaps the two.
                                _looks(CurrentStage).BE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage))
                                _looks(CurrentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(stage))
                                _looks(CurrentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(stage))
                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(stage) = -effLooks6(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.HiBndZ(stage) = -effLooks6(CurrentStage).Del(1).EffBndLow(stage)
                                _looks(CurrentStage).BH.HiBndZ(stage) = hiLooks6(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFH.LoBndZ(stage) = hiLooks6(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.CopyLoSpending(stage, effLooks6(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stage, futLooks6(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(stage, hiLooks6(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(stage, hiFutLooks6(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))
                                _looks(CurrentStage).BH.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(stage))
                                _looks(CurrentStage).BFH.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(stage))
                        End Select
                    Next
                Next

            ' Design 7 mirrors design 4 but calls ApplyDualSpendingTablesStage. The bound transfer
            ' and the nominal-level formulas are the same as in design 4.
            Case 7
                effLooks7 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                futLooks7 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, _looks, effLooks7)
                CopyFutilityLooks(LastIndex + 1, 1, _looks, futLooks7)
                SubjectIds = New Integer(_looks(0).NumStages) {}
                For ObservationCount = 0 To _looks(0).NumStages
                    SubjectIds(ObservationCount) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks7, futLooks7, SubjectIds, PanelForm)
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks7(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(stage) = effLooks7(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.LoBndZ(stage) = effLooks7(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.AssignHiFromLo(stage, effLooks7(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stage, futLooks7(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage))
                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(stage) = -effLooks7(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.HiBndZ(stage) = -effLooks7(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.CopyLoSpending(stage, effLooks7(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stage, futLooks7(CurrentStage).BE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))
                        End Select
                    Next
                Next

            ' Design 8 mirrors design 5, with the Stage variant used for every recompute in the
            ' overlap loop.
            Case 8
                effLooks8 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                futLooks8 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, _looks, effLooks8)
                CopyFutilityLooks(LastIndex + 1, 2, _looks, futLooks8)
                SubjectIds = New Integer(_looks(0).NumStages) {}
                For ObservationCount = 0 To _looks(0).NumStages
                    SubjectIds(ObservationCount) = 0
                Next
                If futLooks8(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks8, futLooks8, SubjectIds, PanelForm)
                    For CurrentStage = 0 To LayerIndex
                        For ObservationCount = 1 To _looks(0).NumStages - 1
                            If effLooks8(CurrentStage).Del(1).EffBndLow(ObservationCount) < 0 Then
                                SubjectIds(CurrentStage) = SubjectIds(CurrentStage) + 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks8, futLooks8, SubjectIds, PanelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks8, futLooks8, SubjectIds, PanelForm)
                End If
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks8(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 2
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.HiBndZ(stage) = effLooks8(CurrentStage).Del(1).EffBndUp(stage)
                        _looks(CurrentStage).BFE.LoBndZ(stage) = effLooks8(CurrentStage).Del(1).EffBndLow(stage)
                        _looks(CurrentStage).BH.LoBndZ(stage) = -effLooks8(CurrentStage).Del(1).EffBndUp(stage)
                        _looks(CurrentStage).BFH.HiBndZ(stage) = -effLooks8(CurrentStage).Del(1).EffBndLow(stage)
                        PowerBoundaryTools.DoubleLoIntoTotal(stage, effLooks8(CurrentStage).BE, _looks(CurrentStage).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(stage, futLooks8(CurrentStage).BE, _looks(CurrentStage).BFE)
                        _looks(CurrentStage).BE.NominalLevel(stage) = effLooks8(CurrentStage).Del(1).AlphaNom(stage)
                        ' Unlike design 5, the futility level takes the absolute value of the
                        ' lower bound: -0.4 gives 1 - NormalCdf(0.4), about 0.345, rather than
                        ' 0.655.
                        _looks(CurrentStage).BFE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(Math.Abs(effLooks8(CurrentStage).Del(1).EffBndLow(stage)))
                    Next
                Next

            ' Design 9 mirrors design 6, including the shared SubjectIds counters and the
            ' MissingValue test, using the Stage variant of the dual spending tables.
            Case 9
                effLooks9 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                futLooks9 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                hiLooks9 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                hiFutLooks9 = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, _looks, effLooks9)
                CopyFutilityLooks(LastIndex + 1, 2, _looks, futLooks9)
                CopyHarmLooks(LastIndex + 1, 2, _looks, hiLooks9)
                CopyHarmFutilityLooks(LastIndex + 1, 2, _looks, hiFutLooks9)
                SubjectIds = New Integer(_looks(0).NumStages) {}
                For ObservationCount = 0 To _looks(0).NumStages
                    SubjectIds(ObservationCount) = 0
                Next
                If futLooks9(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks9, futLooks9, SubjectIds, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, hiLooks9, hiFutLooks9, SubjectIds, PanelForm)
                    For CurrentStage = 0 To LayerIndex
                        For ObservationCount = 1 To _looks(0).NumStages - 1
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(effLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And Not (Math.Abs(hiLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And effLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount) < -hiLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount) Then
                                        SubjectIds(CurrentStage) = SubjectIds(CurrentStage) + 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks9, futLooks9, SubjectIds, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, hiLooks9, hiFutLooks9, SubjectIds, PanelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(effLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And Not (Math.Abs(hiLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount)) = MissingValue) And -effLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount) > hiLooks9(CurrentStage).Del(1).EffBndLow(ObservationCount) Then
                                        SubjectIds(CurrentStage) = SubjectIds(CurrentStage) + 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks9, futLooks9, SubjectIds, PanelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, hiLooks9, hiFutLooks9, SubjectIds, PanelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks9, futLooks9, SubjectIds, PanelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, hiLooks9, hiFutLooks9, SubjectIds, PanelForm)
                End If
                For k As Integer = 0 To LastIndex + 1
                    _looks(k) = CType(effLooks9(k).Clone(), GroupSequentialModule.LookType)
                    _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                    _looks(k).TestAlpha = _looks(k).TestAlphaHold
                    _looks(k).TestBeta = _looks(k).TestBetaHold
                    _looks(k).Sides = 1
                Next
                For CurrentStage = 0 To LayerIndex
                    For stage As Integer = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(stage) = effLooks9(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.LoBndZ(stage) = effLooks9(CurrentStage).Del(1).EffBndLow(stage)
                                _looks(CurrentStage).BH.LoBndZ(stage) = -hiLooks9(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFH.HiBndZ(stage) = -hiLooks9(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.AssignHiFromLo(stage, effLooks9(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CopyLoSpending(stage, futLooks9(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.CopyLoSpending(stage, hiLooks9(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.AssignHiFromLo(stage, hiFutLooks9(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage))
                                _looks(CurrentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(stage))
                                _looks(CurrentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(stage))
                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(stage) = -effLooks9(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFE.HiBndZ(stage) = -effLooks9(CurrentStage).Del(1).EffBndLow(stage)
                                _looks(CurrentStage).BH.HiBndZ(stage) = hiLooks9(CurrentStage).Del(1).EffBndUp(stage)
                                _looks(CurrentStage).BFH.LoBndZ(stage) = hiLooks9(CurrentStage).Del(1).EffBndLow(stage)
                                PowerBoundaryTools.CopyLoSpending(stage, effLooks9(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.AssignHiFromLo(stage, futLooks9(CurrentStage).BE, _looks(CurrentStage).BFE)
                                PowerBoundaryTools.AssignHiFromLo(stage, hiLooks9(CurrentStage).BE, _looks(CurrentStage).BH)
                                PowerBoundaryTools.CopyLoSpending(stage, hiFutLooks9(CurrentStage).BE, _looks(CurrentStage).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
                                _looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
                                _looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))
                                _looks(CurrentStage).BH.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(stage))
                                _looks(CurrentStage).BFH.NominalLevel(stage) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(stage))
                        End Select
                    Next
                Next
        End Select

        ' Runs after every design block has written its bounds into _looks, and before the final
        ' stage counts are set.
        FinishBoundaries()
        SetFinalStageCounts()

        ' Effect sizes are computed only when the simulation flag is set and when _hideDetails is 0.
        If SimulationFlag <> 0 Then
            If _hideDetails = 0 Then
                ComputeEffectSizes()
            End If
        End If

        ' The second argument is CInt of the same alpha, so a TestAlpha of 0.05 is passed as 0.
        RenderReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

        ' Both strings wrap a number formatted with the same table pattern between a leading table
        ' string and the closing string used for the spending-function names.
        GroupSeq.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSeq.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        GroupSeq.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSeq.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        ReportBuffer.Ptt.Title = StringTable.ReadString(1117394)
        ReportBuffer.FirstTopTitle = 1
        ' The title is switched before the settings report is built into the same ReportBuffer
        ' used for the results.
        PanelForm.BuildProcSettingsReport(1, ReportBuffer)

' Normal completion and ErrorHandler both end here, which restores the output view and the default
' cursor.
ExitProcedure:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

' Reached only through On Error. It shows a generic message, then Resume moves execution to
' ExitProcedure.
ErrorHandler:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ExitProcedure

' Reached only by GoTo from a failed check. OutputPath holds the message text to show, and the
' method ends right after.
ErrorMessage:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(OutputPath)
    End Sub
End Class
End Namespace
