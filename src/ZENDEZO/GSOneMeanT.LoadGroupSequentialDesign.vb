' Configures and computes a group sequential boundary report for a one-mean t design. It copies
' settings from the panel array into class state, builds spending functions for each boundary the
' chosen design uses, gathers stage data, and derives cumulative information for the looks. It
' then solves the boundaries through temporary LookType arrays handed to PowerBoundaryTools,
' writes the results back into _looks, and builds the report. The work is strictly ordered,
' because later stages read the _looks fields set by earlier ones. Validation failures put a
' message in UserName and jump to ShowError; runtime errors raised after On Error is armed go to
' ErrorHandler.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Reporting
Imports Reporting.Reporting2
Imports Reporting.GroupSequentialModule

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

    ''' <summary>
    ''' Fills the class-level state from panel array A and form F, then runs the whole design and
    ''' report pipeline. iSamp is not read in this body. Every exit goes through one of the three
    ''' labels at the end.
    ''' </summary>
    Friend Sub LoadGroupSequentialDesign(ByRef iSamp As Integer, ByRef A() As PanelObjType, ByRef F As PanelFrm)
        Dim Fin As Integer
        Dim NumSim As Integer
        Dim i As Integer
        Dim k As Integer
        Dim z As Integer
        Dim DelIndex As Integer
        Dim ErrMsg1 As String
        Dim ErrMsg2 As String
        Dim NumCustom As Integer
        Dim Del10 As Integer
        Dim Del20 As Integer
        Dim Mean1Spec As String
        Dim Mean2Spec As String
        Dim ReturnCode As Integer
        Dim MethodSpec As Object
        Dim HypoCode As Integer
        Dim jj As Integer

        Dim NS As Integer = 518  ' change per specific procedure

        ' Arrays are reference types, so Panels refers to the caller's array itself rather than to
        ' a copy of its elements.
        Panels = A
        _panelFrm = F
        Call AutoReportModule.InitRuler(Report.TitleRuler)
        ReDim Labels(4)

        ' kInfo is the stage count. _looks is sized kInfo + 1, giving indexes 0..kInfo+1. Index 0
        ' is the template look, and the later copy loops run to ItemCount + 1, which equals kInfo
        ' + 1.
        Dim kInfo As Integer = CInt(Panels(54).V(0))
        ReDim _looks(kInfo + 1)   ' max number of stages

        ' 10 serves as the magnitude that marks a missing effective bound in the overlap checks of
        ' designs 6 and 9. Those checks compare Abs(bound) with this value.
        _missingValue = 10.0#
        ReDim FactorList(5)
        ReDim Grid(1, 1)
        ReDim Sections(1)

        Dim DeltaDesign As Double
        Dim DeltaData As Double

        ' Each pattern is built from a panel value using the Precision held on entry to this
        ' method. Precision is not set until further down.
        _diffFormat = ListSamples.BuildPatternForLevel(Panels(151).V(0), Precision)
        FooterText = ListSamples.BuildPatternForLevel(Panels(153).V(0), Precision)
        NoteText = ListSamples.BuildPatternForLevel(Panels(154).V(0), Precision)
        DfFormat = ListSamples.BuildPatternForLevel(Panels(327).V(0), Precision)
        Sig1Format = ListSamples.BuildPatternForLevel(Panels(152).V(0), Precision)
        N1Format = ListSamples.BuildPatternForLevel(Panels(155).V(0), Precision)
        MaxValFormat = ListSamples.BuildPatternForLevel(Panels(156).V(0), Precision)
        PropsActFormat = ListSamples.BuildPatternForLevel(Panels(157).V(0), Precision)
        CumulativeFormat = ListSamples.BuildPatternForLevel(Panels(158).V(0), Precision)
        TableName = ListSamples.BuildPatternForLevel(Panels(161).V(0), Precision)
        ReportName = ListSamples.BuildPatternForLevel(Panels(159).V(0), Precision)
        _levelFormat = ListSamples.BuildPatternForLevel(Panels(162).V(0), Precision)
        FileName = ListSamples.BuildPatternForLevel(Panels(160).V(0), Precision)

        ' _outputMode decides the sign given to harm bounds in design 3. It also decides whether
        ' AdjustFutilityBounds runs near the end.
        _outputMode = CInt(Panels(315).V(0))
        MeanSettings.RemainLookProps = CInt(Panels(10).V(0))
        MeanSettings.tType = 0
        ' The panel stores a zero-based choice, so adding 1 maps panel values 0..8 onto design
        ' codes 1..9. Those codes drive every Select Case on GSDesign below.
        _looks(0).GSDesign = CInt(Panels(41).V(0) + 1)

        DeltaDesign = SpecialFunctions.ToDouble2(Panels(140).V(0))
        DeltaData = SpecialFunctions.ToDouble2(Panels(141).V(0))
        Beta = SpecialFunctions.ToDouble2(Panels(149).V(0))
        UpperLimit = SpecialFunctions.ToDouble2(Panels(142).V(0))
        ' The same formatting is repeated later, after the precision block. The later call leaves
        ' an identical value, because both use UpperLimit and the same pattern.
        _sampleName = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))

        Dim ReadVerbose As Integer = CInt(Panels(146).V(0))
        ShowStageLines = CInt(Panels(322).V(0))
        ShowUpperBounds = CInt(Panels(172).V(0))
        ShowLowerBounds = CInt(Panels(171).V(0))
        SimulationFlag = CInt(Panels(173).V(0))
        ShowSampleSizes = CInt(Panels(174).V(0))
        ShowSpendingValues = CInt(Panels(175).V(0))
        ShowTestStatistics = CInt(Panels(176).V(0))
        ShowCriticalValues = CInt(Panels(177).V(0))

        ' Panels 17, 18 and 19 are the same switches that set DelDesignFlag, DelDataFlag and
        ' DelCustomFlag further down. Probability and information-rate display is read only when
        ' at least one delta set is enabled; otherwise these fields keep their previous values.
        If Panels(17).V(0) <> 0 Or Panels(18).V(0) <> 0 Or Panels(19).V(0) <> 0 Then
            ShowProbabilities = CInt(Panels(178).V(0))
            ShowInformationRates = CInt(Panels(312).V(0))
        End If

        SimulationCount = CInt(Panels(320).V(0))
        ' Any count below 2, including 0 or a negative entry, is replaced with 1000. A run
        ' therefore never uses fewer than two replications.
        If SimulationCount < 2 Then SimulationCount = 1000

        Direction = CInt(Panels(321).V(0))
        ShowFirstStageLines = CInt(Panels(323).V(0))
        ShowFirstPanels = CInt(Panels(303).V(0))
        ShowFirstUpperBounds = CInt(Panels(304).V(0))
        ShowFirstLowerBounds = CInt(Panels(302).V(0))
        ShowFirstSpending = CInt(Panels(305).V(0))
        ShowFirstStatistics = CInt(Panels(306).V(0))
        ShowFirstCritical = CInt(Panels(307).V(0))

        If Panels(17).V(0) <> 0 Or Panels(18).V(0) <> 0 Or Panels(19).V(0) <> 0 Then
            ShowFirstInformation = CInt(Panels(313).V(0))
        End If

        ' Saved Reports Raw Data Indexes 
        ShowMultiStageLines = CInt(Panels(324).V(0))
        ShowMultiPanels = CInt(Panels(236).V(0))
        ShowMultiUpperBounds = CInt(Panels(182).V(0))

        ' Get Verbose Keys for Boundary Table Columns
        ShowMultiLowerBounds = CInt(Panels(181).V(0))
        ShowMultiFutility = CInt(Panels(183).V(0))
        ShowMultiSampleSizes = CInt(Panels(184).V(0))
        ShowMultiSpending = CInt(Panels(185).V(0))
        Offset2 = CInt(Panels(206).V(0))
        ShowMultiStatistics = CInt(Panels(186).V(0))
        ShowMultiCritical = CInt(Panels(187).V(0))

        If Panels(17).V(0) <> 0 Or Panels(18).V(0) <> 0 Or Panels(19).V(0) <> 0 Then
            ShowMultiProbabilities = CInt(Panels(188).V(0))
            ShowMultiInformation = CInt(Panels(314).V(0))
        End If

        Gap = CInt(Panels(127).V(0))
        TopMargin = CInt(Panels(128).V(0))

        ' [Step] and Count read panels 155 and 156, the same panels that supplied N1Format and
        ' MaxValFormat above. Here they are converted to integers instead.
        [Step] = CInt(Panels(155).V(0))
        Count = CInt(Panels(156).V(0))

        ' The design code sets the hypothesis direction and ItemCount2. Designs with a "negative
        ' bound" take the direction from panel 64 + 1, "two bound" designs take it from panel 65 +
        ' 1, and "positive bound" designs force 0. ItemCount2 is 1 only for the negative-bound
        ' designs 1, 4 and 7, and it is passed to every BuildSpendingFunction call. An
        ' out-of-range code leaves both values unchanged.
        Select Case _looks(0).GSDesign
            Case 1  '"One Sided Upper vs Lower Negative Bound"
                _looks(0).AlternativeHypo = CInt(Panels(64).V(0) + 1)
                ItemCount2 = 1

            Case 2  'One Sided Upper vs Lower Positive Bound"
                _looks(0).AlternativeHypo = 0
                ItemCount2 = 2

            Case 3  '"One Sided Upper vs Lower Two Bound"
                _looks(0).AlternativeHypo = CInt(Panels(65).V(0) + 1)
                ItemCount2 = 2

            Case 4  '"One Sided Lower vs Upper Negative Bound"
                _looks(0).AlternativeHypo = CInt(Panels(64).V(0) + 1)
                ItemCount2 = 1

            Case 5  'One Sided Lower vs Upper Positive Bound"
                _looks(0).AlternativeHypo = 0
                ItemCount2 = 2

            Case 6  '"One Sided Lower vs Upper Two Bound"
                _looks(0).AlternativeHypo = CInt(Panels(65).V(0) + 1)
                ItemCount2 = 2

            Case 7  '"Two Sided Negative Bound"
                _looks(0).AlternativeHypo = CInt(Panels(64).V(0) + 1)
                ItemCount2 = 1

            Case 8  'Two Sided Positive Bound"
                _looks(0).AlternativeHypo = 0
                ItemCount2 = 2

            Case 9  '"Two Sided Two Bound"
                _looks(0).AlternativeHypo = CInt(Panels(65).V(0) + 1)
                ItemCount2 = 2
        End Select

        ' The Hold copy survives the clone loops further down. Each cloned look gets its
        ' AlternativeHypo restored from it, whatever the boundary tools left in that field.
        _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
        ' Hypothesis code 0 means two-sided; 1 and 2 are the one-sided directions. For example,
        ' panel 64 = 1 gives AlternativeHypo 2, so Sides = 1 and the label is "More".
        Select Case _looks(0).AlternativeHypo
            Case 0
                _looks(0).Sides = 2
                _looks(0).AltHypoStr = "Up/Dn"
            Case 1
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = "Less"
            Case 2
                _looks(0).Sides = 1
                _looks(0).AltHypoStr = "More"
        End Select

        ' For designs 3, 6 and 9 this replaces the label chosen above, whatever direction was
        ' picked, because these designs carry both an efficacy and a harm boundary.
        Select Case _looks(0).GSDesign
            Case 3
                _looks(0).AltHypoStr = "Up/Dn"
            Case 6, 9
                _looks(0).AltHypoStr = "2-Sided"
        End Select

        Offset = CInt(Panels(129).V(0))
        Columns = CInt(Panels(137).V(0))
        Total = CInt(Panels(130).V(0))
        Level = CInt(Panels(138).V(0))
        Minimum = CInt(Panels(139).V(0))
        Height = CInt(Panels(132).V(0))
        SectionCount = CInt(Panels(131).V(0))

        ' Builds the delta list on the template look. Del(1) holds the design difference and
        ' Del(2) holds the data difference, which is set equal to the design difference here. When
        ' custom deltas are enabled (panel 19), Del(3) onward holds every pairing of the custom
        ' mean-1 values with the mean-2 values.
        With _looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(Panels(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(Panels(74).V(0))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            NumCustom = 0
            Del10 = 0
            Del20 = 0
            Dim Del0() As Double = {0.0#, 0.0#}
            Dim Del1() As Double = {0.0#, 0.0#}
            Dim Del2() As Double = {0.0#, 0.0#}
            ErrMsg1 = ""
            ErrMsg2 = ""
            Mean1Spec = CStr(Panels(20).V(0))
            Mean2Spec = .Mean2Design.ToString()
            ' Each spec is parsed into a 1-based value array (Del1 or Del2) with its count in
            ' Del10 or Del20. ErrMsg1 and ErrMsg2 receive any parse message, but they are not
            ' checked in this method.
            Call SeriesModule.ResolveValueSpec(Mean1Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, Del10, Del1, ErrMsg1)
            Call SeriesModule.ResolveValueSpec(Mean2Spec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, Del20, Del2, ErrMsg2)
            .iDelRptId = 1
            ' Every mean-1 value is paired with every mean-2 value. For example, 3 resolved mean-1
            ' values and 2 mean-2 values give NumCustom = 6, and NumDels = 8 when panel 19 is on.
            NumCustom = Del10 * Del20
            If Panels(19).V(0) <> 0 Then
                .NumDels = 2 + NumCustom
            Else
                .NumDels = 2
            End If
            ' ReDim sizes Del as 0..NumDels. Slot 0 is left at its default, and the entries
            ' actually used start at 1.
            ReDim .Del(.NumDels)
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design
            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design
            If Panels(19).V(0) <> 0 Then
                DelIndex = 0
                ' DelIndex counts pairings in row-major order, offset by 2 past the design and
                ' data entries. With Del10 = 2 and Del20 = 2, the pairs (1,1), (1,2), (2,1) and
                ' (2,2) land in Del(3), Del(4), Del(5) and Del(6).
                For k = 1 To Del10
                    For z = 1 To Del20
                        DelIndex = DelIndex + 1
                        .Del(DelIndex + 2).Delta = Del1(k) - Del2(z)
                        .Del(DelIndex + 2).M1 = Del1(k)
                        .Del(DelIndex + 2).M2 = Del2(z)
                    Next
                Next
            End If
            ' The flags are set to 1 when their panel is nonzero. Nothing here sets them back to
            ' 0, so a flag is cleared only if it already was 0.
            If Panels(17).V(0) <> 0 Then
                .DelDesignFlag = 1
            End If
            If Panels(18).V(0) <> 0 Then
                .DelDataFlag = 1
            End If
            If Panels(19).V(0) <> 0 Then
                .DelCustomFlag = 1
            End If
        End With

        ' The working delta starts from the design difference computed in the With block.
        _looks(0).Delta = _looks(0).DeltaDesign
        LeftMargin = CInt(Panels(43).V(0))
        Width = CInt(Panels(76).V(0))
        Call ListSamples.LoadDefaultSizes(_variableLabelSet, Choice)
        Depth = CInt(Panels(77).V(0))
        RightMargin = CInt(Panels(78).V(0))
        Rows = CInt(Panels(75).V(0))
        Index = CInt(Panels(103).V(0))
        InputType = CType(CInt(Panels(122).V(0)), Enums._InputType)
        ' Abs turns a negative simulation count into its magnitude; CInt then rounds it to an
        ' integer.
        NumSim = CInt(Abs(SpecialFunctions.ToDouble2(Panels(104).V(0))))
        Sigma = SpecialFunctions.ToDouble2(Panels(69).V(0))
        ' Precision is set to 0 just before the test, so the Else branch always runs and Precision
        ' leaves this block as 2.
        Precision = 0
        If Precision = 1 Then
            Precision = 0
        Else
            Precision = 2
        End If
        ' UpperLimit is a percentage. For example, 95 gives CIAlpha = 1 - 0.95 = 0.05.
        _looks(0).CIAlpha = 1 - UpperLimit / 100
        _sampleName = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))
        ' NumStages is the planned stage count that bounds the stage loops below. The count of
        ' stages with data comes later from ComputeCumulativeStages.
        _looks(0).NumStages = kInfo

        ' Builds spending functions for the boundary records the design uses. The second and third
        ' arguments pair with the target record: (1,0) fills BE, (1,1) fills BH, (2,2) fills BFE
        ' and (2,3) fills BFH. Designs 1 and 2 build BE only, design 3 adds BH, designs 4, 5, 7
        ' and 8 add BFE, and designs 6 and 9 build all four. Any error text comes back through
        ' UserName.
        Select Case _looks(0).GSDesign
            Case 1
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
            Case 2
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
            Case 3
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, Panels(55), Panels(56), Panels(57), Panels(202), Panels(70), Panels(59), Panels(0), Panels(0), Panels(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ItemCount2, UserName)
            Case 4
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, Panels(88), Panels(89), Panels(90), Panels(203), Panels(71), Panels(60), Panels(102), Panels(101), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount2, UserName)
            Case 5
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, Panels(88), Panels(89), Panels(90), Panels(203), Panels(71), Panels(60), Panels(102), Panels(101), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount2, UserName)
            Case 6
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, Panels(55), Panels(56), Panels(57), Panels(202), Panels(70), Panels(59), Panels(0), Panels(0), Panels(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, Panels(88), Panels(89), Panels(90), Panels(203), Panels(71), Panels(60), Panels(102), Panels(101), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, Panels(96), Panels(97), Panels(98), Panels(204), Panels(71), Panels(61), Panels(100), Panels(101), Panels(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, ItemCount2, UserName)
            Case 7
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, Panels(88), Panels(89), Panels(90), Panels(203), Panels(71), Panels(60), Panels(102), Panels(101), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount2, UserName)
            Case 8
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, Panels(88), Panels(89), Panels(90), Panels(203), Panels(71), Panels(60), Panels(102), Panels(101), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount2, UserName)
            Case 9
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, Panels(85), Panels(86), Panels(87), Panels(201), Panels(70), Panels(58), Panels(0), Panels(0), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, Panels(55), Panels(56), Panels(57), Panels(202), Panels(70), Panels(59), Panels(0), Panels(0), Panels(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, Panels(88), Panels(89), Panels(90), Panels(203), Panels(71), Panels(60), Panels(102), Panels(101), Panels(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ItemCount2, UserName)
                Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, Panels(96), Panels(97), Panels(98), Panels(204), Panels(71), Panels(61), Panels(100), Panels(101), Panels(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, ItemCount2, UserName)
        End Select

        ' UserName carries validation messages through this method. Any non-empty text compares
        ' greater than "" and aborts to ShowError. On Error is not yet active at this point.
        If UserName > "" Then GoTo ShowError

        ' FuncParm is reset to 0 and then read from a panel only for function ids 0 and 6. Those
        ' are the two ids whose display name embeds the parameter below.
        _looks(0).BE.FuncID = CInt(Panels(85).V(0))
        _looks(0).BE.FuncParm = 0
        Select Case _looks(0).BE.FuncID
            Case 0
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(Panels(86).V(0))
            Case 6
                _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(Panels(87).V(0))
        End Select
        ' Ids 0 and 6 build the name as prefix, parameter and suffix. Id 7 and any id not listed
        ' leave the existing name unchanged.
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

        ' From here on, runtime errors go to ErrorHandler. Errors raised earlier in the method
        ' propagate to the caller.
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' The flags are combined with a bitwise Or, so the seed is read and checked when any
        ' one of them is nonzero.
        If (ShowInformationRates Or ShowFirstInformation Or ShowMultiInformation) <> 0 Then
            ' The seed is read and validated only when information rates are displayed.
            ' CheckVariance can report that the seed was generated, and it reports failures
            ' through UserName.
            RandomSeed = SpecialFunctions.ToDouble2(Panels(39).V(0))
            Call TextBuilder.CheckVariance(RandomSeed, SeedWasGenerated, UserName)
            If UserName <> "" Then GoTo ShowError
        End If
        ' The report is initialised before any page content or titles are written. PageNames is
        ' then sized to indexes 0..95.
        Call InitializeReport()
        ReDim PageNames(95)
        SymbolText = Trim(CStr(Panels(7).V(0)))
        UnitText = Trim(CStr(Panels(8).V(0)))
        Call StyleMapper.AppendLine(_panelFrm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        Call AutoReportModule.ResetDocumentState(Report)
        Report.Ptt.Title = StringTable.ReadString(1116379)

        ' The Hold copies of alpha and beta are restored into every look after the clone loops
        ' below. This keeps the user's values even if the boundary tools change TestAlpha or
        ' TestBeta.
        _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(Panels(119).V(0)))
        CumulativeValue = SpecialFunctions.ToDouble2(Panels(70).V(0))
        Power = SpecialFunctions.ToDouble2(Panels(71).V(0))
        _looks(0).TestAlpha = CumulativeValue
        _looks(0).TestAlphaHold = CumulativeValue
        _looks(0).TestBeta = Power
        _looks(0).TestBetaHold = Power

        ' Each per-stage array is sized 0..kInfo, with stage k at index k. Index 0 holds the
        ' panel-entered value where one is set below.
        ReDim _looks(0).Sig1K(kInfo)
        ReDim _looks(0).Sig2K(kInfo)
        ReDim _looks(0).Sig1Stg(kInfo)
        ReDim _looks(0).Sig2Stg(kInfo)

        ReDim _looks(0).Sig1KIn(kInfo)
        ReDim _looks(0).Sig2KIn(kInfo)
        ReDim _looks(0).Sig1StgIn(kInfo)
        ReDim _looks(0).Sig2StgIn(kInfo)

        ReDim _looks(0).N1(kInfo)
        ReDim _looks(0).N2(kInfo)
        ReDim _looks(0).N1In(kInfo)
        ReDim _looks(0).N2In(kInfo)

        ' Index 0 holds the entered total sample size, and the final-stage slot is set to the same
        ' total. For example, 120 entered for group 1 makes N1(0) = N1(kInfo) = 120. Abs accepts a
        ' negative entry as its magnitude.
        _looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(Panels(116).V(0)))
        _looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(Panels(117).V(0)))
        _looks(0).N1(kInfo) = _looks(0).N1(0)
        _looks(0).N2(kInfo) = _looks(0).N2(0)
        ' The call comes before the MeanSettings.Sigma1 and Sigma2 entries below are written.
        Call MeanSettings.AllocateArrays()

        ' Sig1K(0) and MeanSettings.Sigma1(0) take the same panel value. The first is what
        ' ComputeLookInformation receives; the second is kept in MeanSettings.
        _looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(Panels(114).V(0)))
        _looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(Panels(115).V(0)))

        MeanSettings.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(Panels(114).V(0)))
        MeanSettings.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(Panels(115).V(0)))

        ReDim _looks(0).InfoVal(kInfo)
        ReDim _looks(0).InfoPropsAct(kInfo)

        ' Information proportions per stage. Type 0 spaces them equally and pins the last one to
        ' exactly 1; for example, kInfo = 4 gives 0.25, 0.5, 0.75 and 1. Type 1 parses user text.
        ' Any other type leaves the array at its zero defaults.
        Select Case Panels(6).V(0)   ' Info Prop Type
            Case 0
                For k = 1 To kInfo - 1
                    _looks(0).InfoPropsAct(k) = k / kInfo
                Next
                _looks(0).InfoPropsAct(kInfo) = 1
            Case 1  'User Specified
                ReturnCode = 0
                ' ReturnCode selects the message: 1 is a bad K or bad proportions, 2 is bad alpha
                ' information, 3 is a non-increasing sequence. Any other code, including 0, is
                ' treated as success.
                Call SeriesModule.ReadNormalizedCoefficients(kInfo, Trim(CStr(Panels(5).V(0))), _looks(0).InfoPropsAct, ReturnCode)
                If ReturnCode = 1 Then
                    UserName = "Improper values for K and/or the Test Time Proportions in the Test Time Panel box. "
                    GoTo ShowError
                ElseIf ReturnCode = 2 Then
                    UserName = "Improper values for Alpha Information in the Test Time Panel box. "
                    GoTo ShowError
                ElseIf ReturnCode = 3 Then
                    UserName = "Test Time Proportions in the Test Time Panel box must be increasing; that is, each subsequent value must be larger than the previous one. "
                    GoTo ShowError
                End If
        End Select

        ' FirstStage, Column3Index, Column5Index, Option2 and FactorVarNo are not declared in this
        ' method. Their last values stay visible to other members after the loop ends.
        For FirstStage = 1 To _looks(0).NumStages

            ' Row count of the data, floored at 1 so that an empty sheet still yields one row
            ' index for CollectOneMeanStage.
            Column3Index = ProcDataHelpers.GetNonEmptyRowCount()
            If Column3Index < 1 Then Column3Index = 1
            ' Parses the panel 63 specification into the level count Column5Index and the
            ' FactorLevels entries. Each level is collected separately further down.
            Call ProcDataHelpers.InitializeFactors(Panels(63).V(0), 0, 0, Column5Index, FactorLevels)
            FactorVarNo = SpecParser.ParseSingleIndex(1, Panels(121).V(0))
            MethodSpec = FactorVarNo.ToString()
            ' HypoCode is preset to 1 and must still be 1 after the call. Any other value is
            ' treated as an invalid hypothesis specification.
            HypoCode = 1
            Call ProcDataHelpers.InitializeFactors(MethodSpec, 0, 0, HypoCode, FactorTable)

            If HypoCode <> 1 Then
                UserName = "Improper Specification of Hypotheses in the Test Time Panel. "
                GoTo ShowError
            End If

            ' A level count of zero or less means there is nothing to collect for this stage, so
            ' the run stops with a message.
            If Column5Index <= 0 Then
                UserName = "Improper value for Simulated Sample Size in the Test Time Panel. "
                GoTo ShowError
            End If

            ' PollForCancel runs once per stage, before that stage's data collection.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            Call ChartHelpers.PollForCancel()

            ' Collects one level's data for this stage into _looks. Each pass pairs the single
            ' hypothesis variable (FactorTable(1)) with the current level's variable.
            For Option2 = 1 To Column5Index
                Call CollectOneMeanStage(_looks, FirstStage, Column3Index, FactorTable(1).Var.VarNo, FactorLevels(Option2).Var.VarNo, 0)
            Next Option2

        Next FirstStage

        ItemCount = _looks(0).NumStages

        ' Runs after every stage and level has been collected. It fills the cumulative fields,
        ' including NumStagesData, which is read on the next line.
        Call ComputeCumulativeStages(_looks, MeanSettings)

        MaxStages = _looks(0).NumStagesData

        ' PageWidth is the number of stages with data. It bounds every CurrentStage loop below, so
        ' looks 0..PageWidth are processed.
        PageWidth = MaxStages

        ' Information for each look is computed through the RENLEVO.ComputeInformation delegate,
        ' using the group-1 sigmas and the RemainLookProps setting read from panel 10.
        Call ComputeLookInformation(_looks, MaxStages, MeanSettings.RemainLookProps, _looks(0).Sig1K, AddressOf RENLEVO.ComputeInformation, True)

        ' If every planned stage has data, the check below skips the final stage; otherwise it
        ' covers all data stages. For example, 4 planned with 4 observed gives Fin = 3, and 4
        ' planned with 2 observed gives Fin = 2.
        Select Case _looks(0).NumStagesData
            Case _looks(0).NumStages
                Fin = _looks(0).NumStagesData - 1
            Case Else
                Fin = _looks(0).NumStagesData
        End Select

        Dim Inv As Integer
        ' Make sure enough stages to display information

        For Inv = 1 To Fin
            ' An interim look whose own information proportion has already reached 1 leaves no
            ' information for later stages, so the run stops with a message naming that stage.
            If _looks(Inv).InfoPropsAct(Inv) >= 1 Then
                UserName = "Not enough stages have completed to display all requested information for Stages 1 to " & Inv.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo ShowError
            End If
        Next

        Dim JJJ As Integer

        ' Copies the template look's settings into each stage look. The boundary allocation and
        ' the spending tools below expect every look to carry these settings.
        For JJJ = 1 To _looks(0).NumStages
            Call CopyLookSettings(_looks(0), _looks(JJJ))
        Next

        ' calculate boundary values

        For CurrentStage = 0 To PageWidth
            _looks(CurrentStage).BE.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BE.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BE.LoBndT = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BH.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BH.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BH.LoBndT = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFE.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFE.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFE.LoBndT = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFH.NominalLevel = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFH.LoBndZ = New Double(_looks(CurrentStage).NumStages) {}
            _looks(CurrentStage).BFH.LoBndT = New Double(_looks(CurrentStage).NumStages) {}
        Next

        ' Scratch look arrays for the spending tools. GSLT/GSLTU carry efficacy, GSLTL futility,
        ' GSLTUL harm and GSLTUU harm-futility. Only the arrays a design case ReDims are used.
        Dim GSLT() As LookType
        Dim GSLTU() As LookType
        Dim GSLTL() As LookType
        Dim GSLTUU() As LookType
        Dim GSLTUL() As LookType


        Select Case _looks(0).GSDesign
            Case 1 '"One Sided Upper vs Lower Negative Bound"
                ' Single efficacy boundary: copy the looks with factor 1, solve, and copy back.
                ' After that, _looks(·).Del(1) holds the effective bounds, which are moved into
                ' BE.
                ReDim GSLT(ItemCount + 1)
                Call CopyLooks(ItemCount + 1, 1.0#, _looks, GSLT)

                Call PowerBoundaryTools.ApplySpendingTablesRepeat(GSLT, _panelFrm)

                'original bounds: ascending infinite bounds
                Call CopyLooks(ItemCount + 1, 1.0#, GSLT, _looks)

                ' Stages 1..NumStages are filled; index 0 of each array keeps its default.
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.LoBndZ(i) = _looks(CurrentStage).Del(1).EffBndLow(i)
                        _looks(CurrentStage).BE.HiBndZ(i) = _looks(CurrentStage).Del(1).EffBndUp(i)
                        _looks(CurrentStage).BE.NominalLevel(i) = _looks(CurrentStage).Del(1).AlphaNom(i)
                    Next
                Next


            Case 2 '"One Sided Upper vs Lower Positive Bound"
                ' Positive bound with one scratch array at factor 1. Unlike design 1, the transfer
                ' runs from stage 0.
                ReDim GSLTU(ItemCount + 1)
                Call CopyLooks(ItemCount + 1, 1.0#, _looks, GSLTU)

                Call PowerBoundaryTools.ApplySpendingTablesRepeat(GSLTU, _panelFrm)

                'original bounds: ascending, zero-based infinite bounds 
                Call CopyLooks(ItemCount + 1, 1.0#, GSLTU, _looks)

                For CurrentStage = 0 To PageWidth
                    For i = 0 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.LoBndZ(i) = _looks(CurrentStage).Del(1).EffBndLow(i)
                        ' BH receives the same lower effective bound as BE.
                        _looks(CurrentStage).BH.LoBndZ(i) = _looks(CurrentStage).Del(1).EffBndLow(i)
                        _looks(CurrentStage).BE.HiBndZ(i) = _looks(CurrentStage).Del(1).EffBndUp(i)
                        ' The nominal level is halved, so AlphaNom 0.05 is stored as 0.025.
                        ' DoubleLoIntoTotal then works from the updated BE at the same stage.
                        _looks(CurrentStage).BE.NominalLevel(i) = _looks(CurrentStage).Del(1).AlphaNom(i) / 2.0#
                        Call PowerBoundaryTools.DoubleLoIntoTotal(i, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                    Next
                Next


            Case 3 '"One Sided Upper vs Lower Two Bound"
                ' Efficacy and harm are solved in separate arrays, each copied with factor 2.
                ' GSLTU becomes the base of _looks, and its bounds are merged with those from
                ' GSLTL by test direction.
                ReDim GSLTU(ItemCount + 1)
                ReDim GSLTL(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 2.0#, _looks, GSLTU)

                Call CopyHarmLooks(ItemCount + 1, 2.0#, _looks, GSLTL)


                Call PowerBoundaryTools.ApplySpendingTablesRepeat(GSLTU, _panelFrm)
                Call PowerBoundaryTools.ApplySpendingTablesRepeat(GSLTL, _panelFrm)

                ' Each look becomes a clone of the solved efficacy look, not the GSLTU element
                ' itself. The held hypothesis, alpha and beta are then restored. Sides is forced
                ' to 2 whatever the hypothesis code is.
                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLTU(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 2
                Next

                'original bounds
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        ' TestDirection 1 puts efficacy on the high side and harm on the low side;
                        ' direction 0 mirrors this. A direction value other than 0 or 1 writes no
                        ' bounds for that stage, although the nominal levels below are still set.
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                ' In output mode 0 the harm bound is negated onto the lower side.
                                ' In any other mode the solved value is stored unchanged.
                                If _outputMode = 0 Then
                                    _looks(CurrentStage).BH.LoBndZ(i) = -GSLTL(CurrentStage).Del(1).EffBndUp(i)
                                Else
                                    _looks(CurrentStage).BH.LoBndZ(i) = GSLTL(CurrentStage).Del(1).EffBndUp(i)

                                End If

                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BH)

                                ' The argument order carries the side. Under direction 1 the BE
                                ' record is passed first, and under direction 0 BH is passed
                                ' first, with BE receiving the result in both cases.
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)

                            Case 0
                                If _outputMode = 0 Then
                                    _looks(CurrentStage).BE.LoBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                Else
                                    _looks(CurrentStage).BE.LoBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                End If

                                _looks(CurrentStage).BH.HiBndZ(i) = GSLTL(CurrentStage).Del(1).EffBndUp(i)

                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BH)

                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)

                        End Select

                        ' Nominal levels come directly from each solver's AlphaNom, not from the
                        ' normal-CDF conversion used by designs 4 to 9.
                        _looks(CurrentStage).BE.NominalLevel(i) = GSLTU(CurrentStage).Del(1).AlphaNom(i)
                        _looks(CurrentStage).BH.NominalLevel(i) = GSLTL(CurrentStage).Del(1).AlphaNom(i)

                    Next
                Next


            Case 4 '"One Sided Lower vs Upper Negative Bound"
                ' Efficacy plus futility, both copied with factor 1 and solved together by
                ' ApplyDualSpendingTables. PlotOrder is all zeros here, so no overlap passes are
                ' made.
                ReDim GSLTU(ItemCount + 1)
                ReDim GSLTL(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 1.0#, _looks, GSLTU)

                Call CopyFutilityLooks(ItemCount + 1, 1.0#, _looks, GSLTL)

                ' PlotOrder holds one counter per stage and is reset to 0 before solving. The
                ' shared Sides field is used only as the loop counter here.
                ReDim PlotOrder(_looks(0).NumStages)
                For Sides = 0 To _looks(0).NumStages
                    PlotOrder(Sides) = 0
                Next

                Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)

                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLTU(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 1
                Next

                'original bounds
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.LoBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)

                                ' Upper-tail nominal level from the z bound. For example, HiBndZ =
                                ' 1.96 gives 1 - Φ(1.96) ≈ 0.025.
                                _looks(CurrentStage).BE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(i))

                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.HiBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndLow(i)


                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)

                                ' With the sides mirrored, the lower tail is used. For example,
                                ' LoBndZ = -1.96 gives Φ(-1.96) ≈ 0.025.
                                _looks(CurrentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(i))

                        End Select

                    Next
                Next


            Case 5 '"One Sided Lower vs Upper Positive Bound"
                ' Efficacy and futility are copied with factor 2. Unless the futility record keeps
                ' overlapped bounds, the pair is re-solved while interim lower bounds are
                ' negative.
                ReDim GSLTU(ItemCount + 1)
                ReDim GSLTL(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 2.0#, _looks, GSLTU)

                Call CopyFutilityLooks(ItemCount + 1, 2.0#, _looks, GSLTL)

                ReDim PlotOrder(_looks(0).NumStages)
                For Sides = 0 To _looks(0).NumStages
                    PlotOrder(Sides) = 0
                Next

                ' For each look, interim stages are walked in order. Each negative lower bound
                ' raises that look's PlotOrder and triggers a full re-solve, and the walk ends at
                ' the first stage whose bound is not negative. For example, stages 1 and 2
                ' negative and stage 3 not negative leave PlotOrder = 2.
                If GSLTL(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                    For CurrentStage = 0 To PageWidth
                        For Sides = 1 To _looks(0).NumStages - 1
                            If GSLTU(CurrentStage).Del(1).EffBndLow(Sides) < 0.0# Then
                                PlotOrder(CurrentStage) += 1
                                Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)

                            Else
                                Exit For
                            End If
                        Next
                    Next

                Else
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                End If

                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLTU(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 2
                Next

                'original bounds
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.HiBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                        _looks(CurrentStage).BFE.LoBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndLow(i)
                        ' The two-sided layout is symmetric. The harm and harm-futility bounds are
                        ' the negated efficacy and futility bounds from the same solve, so no
                        ' separate harm arrays are needed.
                        _looks(CurrentStage).BH.LoBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndUp(i)
                        _looks(CurrentStage).BFH.HiBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndLow(i)

                        Call PowerBoundaryTools.DoubleLoIntoTotal(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                        Call PowerBoundaryTools.DoubleLoIntoTotal(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)

                        _looks(CurrentStage).BE.NominalLevel(i) = GSLTU(CurrentStage).Del(1).AlphaNom(i)
                        ' The futility level is the upper tail beyond the lower effective bound.
                        ' For example, a bound of 0.5 gives 1 - Φ(0.5) ≈ 0.309.
                        _looks(CurrentStage).BFE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(GSLTU(CurrentStage).Del(1).EffBndLow(i))

                    Next
                Next


            Case 6 '"One Sided Lower vs Upper Two Bound"
                ' All four boundaries are copied with factor 2 and solved as two pairs. The first
                ' argument, 1 or 2, selects the efficacy/futility pair or the harm pair.
                ReDim GSLTU(ItemCount + 1)
                ReDim GSLTL(ItemCount + 1)
                ReDim GSLTUL(ItemCount + 1)
                ReDim GSLTUU(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 2.0#, _looks, GSLTU)

                Call CopyFutilityLooks(ItemCount + 1, 2.0#, _looks, GSLTL)

                Call CopyHarmLooks(ItemCount + 1, 2.0#, _looks, GSLTUL)

                Call CopyHarmFutilityLooks(ItemCount + 1, 2.0#, _looks, GSLTUU)

                ReDim PlotOrder(_looks(0).NumStages)
                For Sides = 0 To _looks(0).NumStages
                    PlotOrder(Sides) = 0
                Next

                ' The re-solve rule counts an overlap only when neither lower bound sits at the
                ' _missingValue magnitude. Under direction 1, an overlap means the efficacy-side
                ' lower bound is below the negated harm-side lower bound; for example, -0.5 < -0.2
                ' when the harm bound is 0.2. Each overlap raises PlotOrder and re-solves both
                ' pairs; the first stage without one ends the walk.
                If GSLTL(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                    Call PowerBoundaryTools.ApplyDualSpendingTables(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                    For CurrentStage = 0 To PageWidth
                        For Sides = 1 To _looks(0).NumStages - 1
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    If Not (Abs(GSLTU(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And Not (Abs(GSLTUL(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And GSLTU(CurrentStage).Del(1).EffBndLow(Sides) < -GSLTUL(CurrentStage).Del(1).EffBndLow(Sides) Then
                                        PlotOrder(CurrentStage) += 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Abs(GSLTU(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And Not (Abs(GSLTUL(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And -GSLTU(CurrentStage).Del(1).EffBndLow(Sides) > GSLTUL(CurrentStage).Del(1).EffBndLow(Sides) Then
                                        PlotOrder(CurrentStage) += 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTables(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next

                Else

                    Call PowerBoundaryTools.ApplyDualSpendingTables(1, GSLTU, GSLTL, PlotOrder, _panelFrm)

                    Call PowerBoundaryTools.ApplyDualSpendingTables(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)
                End If

                ' The clone keeps the efficacy array's boundary records. Bounds from the other
                ' three arrays are copied into them below. Sides is set to 1 for this design.
                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLTU(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 1
                Next

                'original bounds
                For CurrentStage = 0 To PageWidth
                    ' Each of the four records takes its z bound from its own solve, negating the
                    ' harm side so that it lies opposite efficacy for the chosen direction.
                    For i = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.LoBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndLow(i)

                                _looks(CurrentStage).BH.LoBndZ(i) = -GSLTUL(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFH.HiBndZ(i) = -GSLTUL(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTUL(CurrentStage).BE, _looks(CurrentStage).BH)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTUU(CurrentStage).BE, _looks(CurrentStage).BFH)
                                ' Efficacy merges with harm, and futility merges with
                                ' harm-futility. The record placed first in each call depends on
                                ' direction, and BE and BFE receive the results.
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)

                                ' Levels use the upper tail for high-side bounds and the lower
                                ' tail for low-side bounds. This keeps every level as a tail
                                ' probability of the side each bound sits on.
                                _looks(CurrentStage).BE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(i))
                                _looks(CurrentStage).BH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(i))
                                _looks(CurrentStage).BFH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(i))

                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.HiBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndLow(i)

                                _looks(CurrentStage).BH.HiBndZ(i) = GSLTUL(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFH.LoBndZ(i) = GSLTUL(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTUL(CurrentStage).BE, _looks(CurrentStage).BH)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTUU(CurrentStage).BE, _looks(CurrentStage).BFH)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)

                                _looks(CurrentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(i))
                                _looks(CurrentStage).BH.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(i))
                                _looks(CurrentStage).BFH.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(i))

                        End Select
                    Next
                Next

            Case 7 '"Two Sided Negative Bound"
                ' Same structure as design 4, but solved with the stage-based dual tool. Because
                ' PlotOrder stays at zero, no overlap passes are made.
                ReDim GSLT(ItemCount + 1)
                ReDim GSLTU(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 1.0#, _looks, GSLT)

                Call CopyFutilityLooks(ItemCount + 1, 1.0#, _looks, GSLTU)

                ReDim PlotOrder(_looks(0).NumStages)
                For Sides = 0 To _looks(0).NumStages
                    PlotOrder(Sides) = 0
                Next

                Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLT, GSLTU, PlotOrder, _panelFrm)

                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLT(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 1
                Next


                'original bounds
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(i) = GSLT(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.LoBndZ(i) = GSLT(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLT(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BFE)

                                _looks(CurrentStage).BE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(i))

                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(i) = -GSLT(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.HiBndZ(i) = -GSLT(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.CopyLoSpending(i, GSLT(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BFE)

                                _looks(CurrentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(i))

                        End Select

                    Next
                Next


            Case 8 '"Two Sided Positive Bound"
                ' Same overlap re-solve as design 5, using the stage-based dual tool instead.
                ReDim GSLTU(ItemCount + 1)
                ReDim GSLTL(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 2.0#, _looks, GSLTU)
                Call CopyFutilityLooks(ItemCount + 1, 2.0#, _looks, GSLTL)

                ReDim PlotOrder(_looks(0).NumStages)
                For Sides = 0 To _looks(0).NumStages
                    PlotOrder(Sides) = 0
                Next


                If GSLTL(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                    For CurrentStage = 0 To PageWidth
                        For Sides = 1 To _looks(0).NumStages - 1
                            If GSLTU(CurrentStage).Del(1).EffBndLow(Sides) < 0.0# Then
                                PlotOrder(CurrentStage) += 1
                                Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)

                            Else
                                Exit For
                            End If
                        Next
                    Next

                Else
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)

                End If

                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLTU(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 2
                Next

                'original bounds
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        _looks(CurrentStage).BE.HiBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                        _looks(CurrentStage).BFE.LoBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndLow(i)
                        _looks(CurrentStage).BH.LoBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndUp(i)
                        _looks(CurrentStage).BFH.HiBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndLow(i)

                        Call PowerBoundaryTools.DoubleLoIntoTotal(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                        Call PowerBoundaryTools.DoubleLoIntoTotal(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)

                        _looks(CurrentStage).BE.NominalLevel(i) = GSLTU(CurrentStage).Del(1).AlphaNom(i)
                        ' Abs makes the level independent of the bound's sign. For example, -1.0
                        ' and 1.0 both give 1 - Φ(1) ≈ 0.159.
                        _looks(CurrentStage).BFE.NominalLevel(i) = 1.0# - DistributionFunctions.NormalCdf(Abs(GSLTU(CurrentStage).Del(1).EffBndLow(i)))

                    Next
                Next


            Case 9 '"Two Sided Two Bound"
                ' Same four-array layout and overlap rule as design 6, with every solve done by
                ' the stage-based dual tool.
                ReDim GSLTU(ItemCount + 1)
                ReDim GSLTL(ItemCount + 1)
                ReDim GSLTUL(ItemCount + 1)
                ReDim GSLTUU(ItemCount + 1)

                Call CopyLooks(ItemCount + 1, 2.0#, _looks, GSLTU)

                Call CopyFutilityLooks(ItemCount + 1, 2.0#, _looks, GSLTL)
                Call CopyHarmLooks(ItemCount + 1, 2.0#, _looks, GSLTUL)
                Call CopyHarmFutilityLooks(ItemCount + 1, 2.0#, _looks, GSLTUU)

                ReDim PlotOrder(_looks(0).NumStages)
                For Sides = 0 To _looks(0).NumStages
                    PlotOrder(Sides) = 0
                Next

                If GSLTL(0).BFE.KeepOverlapped = 0 Then
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                    For CurrentStage = 0 To PageWidth
                        For Sides = 1 To _looks(0).NumStages - 1
                            Select Case _looks(CurrentStage).BE.TestDirection
                                Case 1
                                    If Not (Abs(GSLTU(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And Not (Abs(GSLTUL(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And GSLTU(CurrentStage).Del(1).EffBndLow(Sides) < -GSLTUL(CurrentStage).Del(1).EffBndLow(Sides) Then
                                        PlotOrder(CurrentStage) += 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Abs(GSLTU(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And Not (Abs(GSLTUL(CurrentStage).Del(1).EffBndLow(Sides)) = _missingValue) And -GSLTU(CurrentStage).Del(1).EffBndLow(Sides) > GSLTUL(CurrentStage).Del(1).EffBndLow(Sides) Then
                                        PlotOrder(CurrentStage) += 1
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)
                                        Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next

                Else

                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, GSLTU, GSLTL, PlotOrder, _panelFrm)

                    Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, GSLTUL, GSLTUU, PlotOrder, _panelFrm)

                End If

                ' As in design 6, the efficacy clone becomes the base look with one side, and the
                ' held hypothesis, alpha and beta are restored.
                For jj = 0 To ItemCount + 1
                    _looks(jj) = CType(GSLTU(jj).Clone(), LookType)
                    _looks(jj).AlternativeHypo = _looks(jj).AlternativeHypoHold
                    _looks(jj).TestAlpha = _looks(jj).TestAlphaHold
                    _looks(jj).TestBeta = _looks(jj).TestBetaHold
                    _looks(jj).Sides = 1
                Next

                'inverted bounds
                For CurrentStage = 0 To PageWidth
                    For i = 1 To _looks(CurrentStage).NumStages
                        Select Case _looks(CurrentStage).BE.TestDirection
                            Case 1
                                _looks(CurrentStage).BE.HiBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.LoBndZ(i) = GSLTU(CurrentStage).Del(1).EffBndLow(i)

                                _looks(CurrentStage).BH.LoBndZ(i) = -GSLTUL(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFH.HiBndZ(i) = -GSLTUL(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTUL(CurrentStage).BE, _looks(CurrentStage).BH)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTUU(CurrentStage).BE, _looks(CurrentStage).BFH)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)

                                _looks(CurrentStage).BE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(i))
                                _looks(CurrentStage).BH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(i))
                                _looks(CurrentStage).BFH.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(i))

                            Case 0
                                _looks(CurrentStage).BE.LoBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFE.HiBndZ(i) = -GSLTU(CurrentStage).Del(1).EffBndLow(i)

                                _looks(CurrentStage).BH.HiBndZ(i) = GSLTUL(CurrentStage).Del(1).EffBndUp(i)
                                _looks(CurrentStage).BFH.LoBndZ(i) = GSLTUL(CurrentStage).Del(1).EffBndLow(i)

                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTU(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTL(CurrentStage).BE, _looks(CurrentStage).BFE)
                                Call PowerBoundaryTools.AssignHiFromLo(i, GSLTUL(CurrentStage).BE, _looks(CurrentStage).BH)
                                Call PowerBoundaryTools.CopyLoSpending(i, GSLTUU(CurrentStage).BE, _looks(CurrentStage).BFH)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
                                Call PowerBoundaryTools.CombineSpendingBounds(i, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)


                                _looks(CurrentStage).BE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(i))
                                _looks(CurrentStage).BFE.NominalLevel(i) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(i))
                                _looks(CurrentStage).BH.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(i))
                                _looks(CurrentStage).BFH.NominalLevel(i) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(i))

                        End Select
                    Next
                Next

        End Select


        ' convert the delta based boundaries to zBounds
        Call ConvertBoundsToZ()


        ' Called after the bounds are converted to z, so it works from the converted values.
        Call SetFinalStageCount()


        ' adjust boundaries for incremental futility
        If SimulationFlag <> 0 Then
            ' AdjustFutilityBounds runs only when SimulationFlag is set and the output mode is 0.
            If _outputMode = 0 Then
                Call AdjustFutilityBounds()
            End If
        End If


        ' The second argument is CInt of the alpha. For a typical alpha such as 0.05 it rounds to
        ' 0.
        Call BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

        ' These summary strings are set after BuildReport and before the settings report built
        ' below.
        SequentialSettings.AlphaStr = "Alpha: " & ListSamples.FormatNumberValue(SequentialSettings.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        SequentialSettings.DecisionStr = "Alpha Assumptions: " & ListSamples.FormatNumberValue(SequentialSettings.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        ' The settings report gets its own title and is flagged as the first top-level title
        ' before the form builds it.
        Report.Ptt.Title = StringTable.ReadString(1117394)
        Report.FirstTopTitle = 1
        Call _panelFrm.BuildProcSettingsReport(1, Report)

' Both normal completion and ErrorHandler end here, restoring the output view and the default
' cursor.
ExitPoint:
        Call AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

' Handles runtime errors raised after On Error was armed. Resume clears the error state before the
' shared exit runs.
ErrorHandler:
        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        Resume ExitPoint

' Validation failures land here with their message in UserName. After the message is shown the
' method returns directly, without passing through ExitPoint, so RestoreOutputView is not called
' on this path.
ShowError:
        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowFatalMessage(UserName)

    End Sub

End Class
End Namespace
