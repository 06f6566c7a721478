' Reads a group-sequential survival design from the panel settings into class fields and the
' shared Looks array. It checks the data-driven interim looks, works out the BE, BH, BFE and BFH
' stopping boundaries for the chosen design, and writes the report. Panel values are read by fixed
' index of PanelObjects and land mostly in Looks(0), which serves as the template that
' CopyLookSettings later copies to each look. Data collection runs once per look through
' CollectOneSurvivalStage, and then ComputeCumulativeStages and ComputeInterimInfo run. Only after
' that are the spending tables applied, because the boundary copying reads NumStagesData and
' InfoPropsAct. Validation failures put a message in _watermarkText and jump to L4; runtime errors
' after the On Error statement go to L3 and then L2; a successful run ends at L2.
Option Strict Off
Option Explicit On
Imports System.Collections.Concurrent

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System
Imports System.Drawing.Printing
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ' Run the Power Report
    Friend Sub LoadDesign(ByRef DeltaCount As Integer, ByRef PanelObj() As Reporting2.PanelObjType, ByRef PanelForm As PanelFrm)
        ' This routine writes its results into class fields such as Looks, _meanResults and the
        ' Output document rather than into its ByRef parameters, which it only reads.
        Dim ReportOption As Integer
        Dim LastStage As Integer
        Dim ValueCount As Integer
        Dim ThisFileNum As Integer = 534
        Dim AbsValue As Integer
        Dim FactorSpec As Object
        Dim FactorStatus As Integer
        Dim DesignValue1 As Double
        Dim DesignValue2 As Double
        Dim Count As Integer
        Dim iMean1Count As Integer
        Dim iMean2Count As Integer
        Dim sMean1Msg As String
        Dim sMean2Msg As String
        Dim DelCount As Integer
        Dim M1Count As Integer
        Dim M2Count As Integer
        ' DeltaValues, sMean1 and sMean2 start as two-element arrays and are handed to
        ' ResolveValueSpec; the loop further down reads sMean1 and sMean2 from index 1 up to the
        ' counts returned in M1Count and M2Count.
        Dim DeltaValues() As Double
        Dim sMean1() As Double
        Dim sMean2() As Double
        Dim sMean1String As String
        Dim sMean2String As String
        Dim StageNo As Integer
        Dim ListStatus As Integer
        Dim FactorSpec2 As Object
        Dim FactorSpec3 As Object
        Dim LookIdx As Integer
        ' The four LookType working arrays are used only inside the design Select Case. Each is
        ' sized LastIndex+2, so it covers Looks(0) through Looks(LastIndex+1), the same range the
        ' copy-back loops walk.
        Dim EffLooks() As GroupSequentialModule.LookType
        Dim FutLooks() As GroupSequentialModule.LookType
        Dim HarmLooks() As GroupSequentialModule.LookType
        Dim HarmFutLooks() As GroupSequentialModule.LookType

        ' PanelObjects and _panelForm are class fields, so the arguments must be stored first;
        ' every later step reads panel values or writes to the form through these fields.
        PanelObjects = PanelObj
        _panelForm = PanelForm
        ' The title ruler is reset and a fresh five-slot label array (indexes 0 to 4) is created
        ' before any report text is produced.
        AutoReportModule.InitRuler(Output.TitleRuler)
        _labelArrayOne = New String(4) {}

        ' NumStages is the planned number of looks. Looks is resized to indexes 0 through
        ' NumStages+1: slot 0 holds the design settings later copied to looks 1..NumStages, and
        ' the copy-back loops in the design cases reach index NumStages+1, which is LastIndex+1.
        Dim NumStages As Integer = PanelObjects(54).V(0)
        ReDim Looks(NumStages + 1)

        ' _warningCount is the number of looks that carry data and must lie in 1..NumStages. For
        ' example, with NumStages 5, a value of 0 or 6 stops here with a fatal message. It later
        ' bounds the data loop, the _scatterX array and the Z check.
        _warningCount = PanelObjects(337).V(0)
        If _warningCount < 1 Or _warningCount > NumStages Then
            _watermarkText = StringTable.ReadString(1129572)
            GoTo L4
        End If

        ' Initialize variables
        _missingValue = 10
        ' Fresh factor holders, data grids and the section list replace whatever these fields held
        ' before this run.
        _factorItems = New Factors.FactorType(5) {}
        _dataGrid = New Object(1, 1) {}
        _secondFactorItems = New Factors.FactorType(5) {}
        _secondDataGrid = New Object(1, 1) {}
        Sections = New Reporting2.SectionListType(1) {}

        ' Each format pattern is built from one panel value, all with the same _endYear argument.
        Sig1Format = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), _endYear)
        _investigatorName = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), _endYear)
        _reportFileName = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), _endYear)
        Sig2KFormat = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), _endYear)
        N1Format = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), _endYear)
        MaxValFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), _endYear)
        PropsActFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), _endYear)
        _axisXLabel = ListSamples.BuildPatternForLevel(PanelObjects(370).V(0), _endYear)
        StatFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), _endYear)
        _legendText = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), _endYear)
        _unitText = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), _endYear)
        _percentFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), _endYear)
        _conclusionText = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), _endYear)

        ' VarEstType is fixed at 1, while CCType, ZeroMethod and ZeroValue come from the panel;
        ' ZeroValue goes through ParseValue instead of a direct conversion.
        _meanResults.VarEstType = 1
        _meanResults.CCType = PanelObjects(331).V(0)
        _meanResults.ZeroMethod = PanelObjects(333).V(0)
        _meanResults.ZeroValue = SpecialFunctions.ParseValue(PanelObjects(334).V(0))
        HideDetails = PanelObjects(315).V(0)
        _meanResults.RemainLookProps = PanelObjects(10).V(0)

        ' The panel stores a zero-based choice, so adding 1 maps it onto the design numbers 1 to 9
        ' handled below; a panel value of 3 becomes design 4.
        Looks(0).GSDesign = PanelObjects(41).V(0) + 1

        ' _varianceEstimate is reused below to derive Looks(0).CIAlpha, where it is divided by
        ' 100.
        DesignValue1 = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
        DesignValue2 = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
        _effectSize = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
        _varianceEstimate = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
        _surveyName = ListSamples.FormatNumberValue(_varianceEstimate, StringTable.ReadString(119942))

        ' Report section switches are copied straight from the panel; for the curve switches, the
        ' test against 0 further down shows that any nonzero value counts as on.
        ReportOption = PanelObjects(146).V(0)
        IncludeStageSummary = PanelObjects(171).V(0)
        IncludeProfile = PanelObjects(172).V(0)
        SimulationFlag = PanelObjects(173).V(0)
        IncludeBoundary = PanelObjects(174).V(0)
        IncludeFutility = PanelObjects(175).V(0)
        IncludeSpending = PanelObjects(176).V(0)
        IncludeRatio = PanelObjects(177).V(0)
        ' The second summary and the curve are picked up only when at least one of entries 17, 18
        ' or 19 is nonzero. The same three entries set DelDesignFlag, DelDataFlag and
        ' DelCustomFlag later. When none of them is set, these fields are not assigned here.
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            IncludeSummaryB = PanelObjects(178).V(0)
            IncludeCurve = PanelObjects(312).V(0)
        End If
        ' Fewer than 2 simulations is treated as unset: 0 or 1 becomes 1000, while 2 or more is
        ' kept as entered.
        _simulationCount = PanelObjects(320).V(0)
        If _simulationCount < 2 Then
            _simulationCount = 1000
        End If
        _stageCount = PanelObjects(321).V(0)

        ' The part-one display switches follow the include switches above, with the curve again
        ' gated by entries 17 to 19.
        ShowPartOneSummary = PanelObjects(302).V(0)
        ShowPartOneDetail = PanelObjects(303).V(0)
        ShowPartOneProfile = PanelObjects(304).V(0)
        ShowPartOneFutility = PanelObjects(305).V(0)
        ShowPartOneSpending = PanelObjects(306).V(0)
        ShowPartOneRatio = PanelObjects(307).V(0)
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            ShowPartOneCurve = PanelObjects(313).V(0)
        End If

        ' The part-two switches follow the same pattern; _noteIndex is read in the middle of the
        ' group but does not depend on the gate.
        ShowPartTwoSummary = PanelObjects(181).V(0)
        ShowPartTwoDetail = PanelObjects(236).V(0)
        ShowPartTwoProfile = PanelObjects(182).V(0)
        ShowPartTwoTrend = PanelObjects(183).V(0)
        ShowPartTwoBoundary = PanelObjects(184).V(0)
        ShowPartTwoFutility = PanelObjects(185).V(0)
        _noteIndex = PanelObjects(206).V(0)
        ShowPartTwoSpending = PanelObjects(186).V(0)
        ShowPartTwoRatio = PanelObjects(187).V(0)
        If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
            ShowPartTwoSummaryB = PanelObjects(188).V(0)
            ShowPartTwoCurve = PanelObjects(314).V(0)
        End If

        ' These layout values are taken as entered, without range checks.
        _dpiResolution = PanelObjects(127).V(0)
        _lineWeight = PanelObjects(128).V(0)
        _legendColumns = PanelObjects(155).V(0)
        _legendRows = PanelObjects(156).V(0)

        ' The designs fall into three groups of three. Designs 1, 4 and 7 set AlternativeHypo to
        ' entry 64 plus 1 and use export format 1. Designs 2, 5 and 8 force it to 0. Designs 3, 6
        ' and 9 use entry 65 plus 1. Only the first group copies the value into
        ' _meanResults.AltHypoBasic. For example, entry 64 = 1 gives AlternativeHypo 2.
        Select Case Looks(0).GSDesign
            Case 1
                Looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
                _exportFormat = 1
                _meanResults.AltHypoBasic = Looks(0).AlternativeHypo
            Case 2
                Looks(0).AlternativeHypo = 0
                _exportFormat = 2
                _meanResults.AltHypoBasic = 0
            Case 3
                Looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
                _exportFormat = 2
                _meanResults.AltHypoBasic = 0
            Case 4
                Looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
                _exportFormat = 1
                _meanResults.AltHypoBasic = Looks(0).AlternativeHypo
            Case 5
                Looks(0).AlternativeHypo = 0
                _exportFormat = 2
                _meanResults.AltHypoBasic = 0
            Case 6
                Looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
                _exportFormat = 2
                _meanResults.AltHypoBasic = 0
            Case 7
                Looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
                _exportFormat = 1
                _meanResults.AltHypoBasic = Looks(0).AlternativeHypo
            Case 8
                Looks(0).AlternativeHypo = 0
                _exportFormat = 2
                _meanResults.AltHypoBasic = 0
            Case 9
                Looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
                _exportFormat = 2
                _meanResults.AltHypoBasic = 0
        End Select
        ' The Hold copy keeps the chosen hypothesis so it can be put back after the design cases
        ' replace Looks with clones of the working arrays.
        Looks(0).AlternativeHypoHold = Looks(0).AlternativeHypo

        ' AlternativeHypo 0 gives Sides 2, and 1 or 2 gives Sides 1, each with its own label; any
        ' other value leaves Sides and AltHypoStr unchanged here.
        Select Case Looks(0).AlternativeHypo
            Case 0
                Looks(0).Sides = 2
                Looks(0).AltHypoStr = StringTable.ReadString(1129756)
            Case 1
                Looks(0).Sides = 1
                Looks(0).AltHypoStr = StringTable.ReadString(1129823)
            Case 2
                Looks(0).Sides = 1
                Looks(0).AltHypoStr = StringTable.ReadString(1129868)
        End Select

        ' For designs 3, 6 and 9, the label is replaced whatever AlternativeHypo is. Design 3
        ' reuses the Sides-2 label; designs 6 and 9 share a different one.
        Select Case Looks(0).GSDesign
            Case 3
                Looks(0).AltHypoStr = StringTable.ReadString(1129756)
            Case 6
                Looks(0).AltHypoStr = StringTable.ReadString(1129913)
            Case 9
                Looks(0).AltHypoStr = StringTable.ReadString(1129913)
        End Select

        _bandCount = PanelObjects(129).V(0)
        _fontStyle = PanelObjects(137).V(0)
        _seriesCount = PanelObjects(130).V(0)
        _borderWidth = PanelObjects(138).V(0)
        _scaleMode = PanelObjects(139).V(0)
        _labelDecimals = PanelObjects(132).V(0)
        _printCopies = PanelObjects(131).V(0)

        ' Mean1Design and Mean2Design come from entries 69 and 74, and their difference is the
        ' design delta: 10 and 7 give DeltaDesign 3. DeltaData starts equal to it.
        With Looks(0)
            .Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
            .Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
            .DeltaDesign = .Mean1Design - .Mean2Design
            .DeltaData = .DeltaDesign

            DelCount = 0
            M1Count = 0
            M2Count = 0
            DeltaValues = New Double() {0, 0}
            sMean1 = New Double() {0, 0}
            sMean2 = New Double() {0, 0}
            sMean1Msg = ""
            sMean2Msg = ""
            ' The first list is text from entry 20, while the second is built from the single
            ' Mean2Design value. Both are parsed with the same label and the full range from
            ' Double.MinValue to Double.MaxValue.
            sMean1String = CStr(PanelObjects(20).V(0))
            sMean2String = .Mean2Design.ToString()
            SeriesModule.ResolveValueSpec(sMean1String, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, M1Count, sMean1, sMean1Msg)
            SeriesModule.ResolveValueSpec(sMean2String, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, M2Count, sMean2, sMean2Msg)

            .iDelRptId = 1
            ' Every pairing of a first mean with a second mean becomes one custom delta, so 3
            ' first means and 2 second means give DelCount 6. With entry 19 set, NumDels is 2 + 6
            ' = 8 and Del spans indexes 0..8; otherwise only the two fixed slots are kept.
            DelCount = M1Count * M2Count

            If PanelObjects(19).V(0) <> 0 Then
                .NumDels = 2 + DelCount
            Else
                .NumDels = 2
            End If
            .Del = New GroupSequentialModule.PowerSpendType(.NumDels) {}

            ' Del(1) is the entry that every design case later reads for bounds and nominal
            ' levels. Del(2) holds DeltaData, which equals DeltaDesign at this point.
            .Del(1).Delta = .DeltaDesign
            .Del(1).M1 = .Mean1Design
            .Del(1).M2 = .Mean2Design

            .Del(2).Delta = .DeltaData
            .Del(2).M1 = .Mean1Design
            .Del(2).M2 = .Mean2Design

            ' Custom deltas fill Del(3) onward in first-mean-major order. With first means a and b
            ' and second means x and y, the slots get a-x, a-y, b-x, b-y. Count starts at 0 and is
            ' offset by 2 to skip the two fixed slots.
            If PanelObjects(19).V(0) <> 0 Then
                Count = 0
                For iMean1Count = 1 To M1Count
                    For iMean2Count = 1 To M2Count
                        Count = Count + 1
                        .Del(Count + 2).Delta = sMean1(iMean1Count) - sMean2(iMean2Count)
                        .Del(Count + 2).M1 = sMean1(iMean1Count)
                        .Del(Count + 2).M2 = sMean2(iMean2Count)
                    Next iMean2Count
                Next iMean1Count
            End If

            ' Each of entries 17, 18 and 19 turns on one delta flag on Looks(0) when nonzero; a
            ' zero entry sets no flag here.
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
        Looks(0).Delta = Looks(0).DeltaDesign

        _zoomPercent = PanelObjects(43).V(0)
        _tickCount = PanelObjects(76).V(0)
        ListSamples.LoadDefaultSizes(_variableLabels, _pendingCount)
        _paddingSize = PanelObjects(77).V(0)
        _gridSpacing = PanelObjects(78).V(0)
        _fontSize = PanelObjects(75).V(0)
        _shadowOffset = PanelObjects(103).V(0)
        _inputType = PanelObjects(122).V(0)
        AbsValue = CInt(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
        _hazardValue = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))

        ' With _endYear just set to 0, the test fails and it leaves this block as 2.
        _endYear = 0
        If _endYear = 1 Then
            _endYear = 0
        Else
            _endYear = 2
        End If
        ' CIAlpha is the complement of _varianceEstimate read as a percentage: 95 gives 1 - 0.95 =
        ' 0.05.
        Looks(0).CIAlpha = 1 - _varianceEstimate / 100
        _surveyName = ListSamples.FormatNumberValue(_varianceEstimate, StringTable.ReadString(119942))

        ' Looks(0).NumStages must be set before the BuildSpendingFunction calls below, which
        ' receive it.
        Looks(0).NumStages = NumStages

        ' Every design builds BE from entries 85 to 87, 201, 70 and 58. Designs 3, 6 and 9 add BH
        ' from 55 to 57, 202 and 59. Designs 4 to 9 add BFE from 88 to 90, 203, 71, 60, 102 and
        ' 101. Designs 6 and 9 add BFH from 96 to 98, 204, 71, 61, 100 and 101. Each call may
        ' leave a message in _watermarkText.
        Select Case Looks(0).GSDesign
            Case 1
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
            Case 2
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
            Case 3
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _exportFormat, _watermarkText)
            Case 4
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _exportFormat, _watermarkText)
            Case 5
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _exportFormat, _watermarkText)
            Case 6
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, _exportFormat, _watermarkText)
            Case 7
                ' From design 7 on, BE receives entry 318 where designs 1 to 6 pass 316, and
                ' design 9 passes 319 for BH where designs 3 and 6 pass 317.
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _exportFormat, _watermarkText)
            Case 8
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _exportFormat, _watermarkText)
            Case 9
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BH, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFE, _exportFormat, _watermarkText)
                PowerBoundaryTools.BuildSpendingFunction(HideDetails, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), Looks(0).AlternativeHypo, Looks(0).NumStages, Looks(0).BFH, _exportFormat, _watermarkText)
        End Select

        ' Any message left in _watermarkText by the spending setup stops the run at L4, which
        ' shows it as a fatal message; unlike L2, L4 does not restore the output view.
        If _watermarkText > "" Then GoTo L4

        ' FuncID comes from entry 85, the same entry passed first to the BE spending calls. Only
        ' IDs 0 and 6 carry a parameter, taken from entry 86 or 87; every other ID leaves FuncParm
        ' at 0.
        Looks(0).BE.FuncID = PanelObjects(85).V(0)
        Looks(0).BE.FuncParm = 0
        Select Case Looks(0).BE.FuncID
            Case 0
                Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
            Case 6
                Looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
        End Select

        ' For IDs 0 and 6, the display name places the parameter between a prefix and a shared
        ' suffix, so a parameter of 2 appears as "2" inside the name; ID 7 and unlisted IDs set no
        ' name here.
        Select Case Looks(0).BE.FuncID
            Case 3
                Looks(0).BE.Name = StringTable.ReadString(1116142)
            Case 4
                Looks(0).BE.Name = StringTable.ReadString(1116167)
            Case 5
                Looks(0).BE.Name = StringTable.ReadString(1116202)
            Case 6
                Looks(0).BE.Name = StringTable.ReadString(1116233) & Looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
            Case 0
                Looks(0).BE.Name = StringTable.ReadString(1116260) & Looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
            Case 1
                Looks(0).BE.Name = StringTable.ReadString(1116307)
            Case 2
                Looks(0).BE.Name = StringTable.ReadString(1116352)
            Case 7
        End Select

        ' From here on, a runtime error jumps to L3, which resets the cursor, reports the error
        ' and resumes at L2 for the normal exit.
        On Error GoTo L3

        ' The wait cursor is put back to the default on each of the three exits; UpdateErrorCode
        ' is cleared before any calculation runs.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' The three curve switches are combined with a bitwise Or, so any nonzero switch requires
        ' a seed. The seed is read and checked only in that case, and a message from CheckValue
        ' ends the run.
        If (IncludeCurve Or ShowPartOneCurve Or ShowPartTwoCurve) <> 0 Then
            _randomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
            TextBuilder.CheckValue(_randomSeed, _seedWasGenerated, _watermarkText)
            If _watermarkText <> "" Then GoTo L4
        End If

        ' ResetReportState runs after the design settings pass validation but before any output is
        ' written. SectionTitles gets 96 slots, indexes 0 to 95.
        ResetReportState()
        SectionTitles = New String(95) {}

        ' Both paths are trimmed here; they are later passed to MLBreaks and written into the
        ' second data grid.
        _outputPath = Trim(CStr(PanelObjects(327).V(0)))
        _backupPath = Trim(CStr(PanelObjects(328).V(0)))

        ' The progress note is appended to the form's notes box before the document state is reset
        ' and given its title.
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

        AutoReportModule.ResetDocumentState(Output)
        Output.Ptt.Title = StringTable.ReadString(1129982)

        ' TestAlpha and TestBeta come from entries 70 and 71, together with Hold copies, because
        ' the design cases rebuild Looks from clones and then restore these values from the Hold
        ' fields. CurrentValue and _hazardRatio keep the same numbers in class fields.
        Looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
        CurrentValue = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
        _hazardRatio = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
        Looks(0).TestAlpha = CurrentValue
        Looks(0).TestAlphaHold = CurrentValue
        Looks(0).TestBeta = _hazardRatio
        Looks(0).TestBetaHold = _hazardRatio

        ' Per-stage arrays use indexes 0..NumStages, so NumStages 4 gives five slots each; slot 0
        ' holds the overall value and slots 1..NumStages the looks.
        Looks(0).Sig1K = New Double(NumStages) {}
        Looks(0).Sig2K = New Double(NumStages) {}
        Looks(0).Sig1Stg = New Double(NumStages) {}
        Looks(0).Sig2Stg = New Double(NumStages) {}
        Looks(0).Sig1KIn = New String(NumStages) {}
        Looks(0).Sig2KIn = New String(NumStages) {}
        Looks(0).Sig1StgIn = New String(NumStages) {}
        Looks(0).Sig2StgIn = New String(NumStages) {}
        Looks(0).N1 = New Double(NumStages) {}
        Looks(0).N2 = New Double(NumStages) {}
        Looks(0).N1In = New Double(NumStages) {}
        Looks(0).N2In = New Double(NumStages) {}

        ' Sample sizes are stored as absolute values, so -120 becomes 120. The total goes into
        ' both slot 0 and the final-stage slot, while the interim slots stay 0 here.
        Looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
        Looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
        Looks(0).N1(NumStages) = Looks(0).N1(0)
        Looks(0).N2(NumStages) = Looks(0).N2(0)

        ' AllocateArrays must run before Sigma1 and Sigma2 are written.
        _meanResults.AllocateArrays()

        ' Entries 69 and 74, which also gave Mean1Design and Mean2Design, are stored here as
        ' absolute values in slot 0 of Sig1K, Sig2K, Sigma1 and Sigma2.
        Looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        Looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))
        _meanResults.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        _meanResults.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(74).V(0)))

        ' The information and time arrays are allocated fresh for this run, with indexes
        ' 0..NumStages.
        Looks(0).InfoVal = New Double(NumStages) {}
        Looks(0).TimeVal = New Double(NumStages) {}
        Looks(0).InfoPropsAct = New Double(NumStages) {}
        Looks(0).InfoPropsActTime = New Double(NumStages) {}

        ' Entry 6 chooses how the planned information times are spaced; a value other than 0 or 1
        ' leaves InfoPropsActTime at the zeros of the new array.
        Select Case PanelObjects(6).V(0)
            Case 0      ' Linear
                ' With equal spacing and NumStages 4, the times are 0.25, 0.5 and 0.75. The loop
                ' stops one stage short, and the final stage is then set to 1 directly.
                For StageNo = 1 To NumStages - 1
                    Looks(0).InfoPropsActTime(StageNo) = StageNo / NumStages
                Next StageNo
                Looks(0).InfoPropsActTime(NumStages) = 1
            Case 1      ' List
                ' ListStatus starts at 0 and ReadNormalizedCoefficients reports problems through
                ' it. Statuses 1, 2 and 3 each end the run with their own message; any other
                ' status is accepted.
                ListStatus = 0
                SeriesModule.ReadNormalizedCoefficients(NumStages, Trim(CStr(PanelObjects(5).V(0))), Looks(0).InfoPropsActTime, ListStatus)
                If ListStatus = 1 Then
                    _watermarkText = StringTable.ReadString(1130071)
                    GoTo L4
                End If
                If ListStatus = 2 Then
                    _watermarkText = StringTable.ReadString(1130182)
                    GoTo L4
                End If
                If ListStatus = 3 Then
                    _watermarkText = StringTable.ReadString(1130249)
                    GoTo L4
                End If
        End Select

        ' _scatterY scales each planned time by entry 349, so time 0.5 and ratio 24 give 12; slot
        ' 0 stays 0.
        _scatterY = New Double(NumStages) {}
        _scatterRatio = SpecialFunctions.ParseValue(PanelObjects(349).V(0))
        For StageNo = 1 To NumStages
            _scatterY(StageNo) = Looks(0).InfoPropsActTime(StageNo) * _scatterRatio
        Next StageNo

        ' The variable index parsed from entry 121 is turned back into text for InitializeFactors.
        ' FactorStatus is preset to 1, and any other value afterwards ends the run. The first
        ' factor's VarNo then names the column that supplies the look values.
        _factorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
        FactorSpec = _factorVarNo.ToString()
        FactorStatus = 1
        ProcDataHelpers.InitializeFactors(FactorSpec, 0, 0, FactorStatus, _factorMatrix)
        If FactorStatus <> 1 Then
            _watermarkText = StringTable.ReadString(1128272)
            GoTo L4
        End If

        ' _scatterX has one slot per data look plus slot 0, which stays 0 and acts as the floor
        ' for the first comparison.
        _scatterX = New Double(_warningCount) {}
        _valueLimit.VarNo = _factorMatrix(1).Var.VarNo
        _valueLimit.InternalType = Enums._InternalType.Numeric
        ValueCount = 0
        ' Every data row must pass the filter and the missing test. The first row that fails ends
        ' the run, so ValueCount equals _yearCount inside the loop.
        For _yearCount = 1 To _warningCount
            If FilterEvaluator.CanShowRow(_yearCount, True) And Not _valueLimit.IsMissing Then
                _valueLimit.Row = _yearCount
                ValueCount = ValueCount + 1
                _scatterX(ValueCount) = ProcDataHelpers.GetSheetValue(_valueLimit)
                ' Values must rise strictly from 0. For example, 3, 6, 9 passes, while a first
                ' value of 0 or below, a repeat such as 6, 6, or a drop stops the run, as does a
                ' value equal to -1.7E+308.
                If _scatterX(ValueCount) = -1.7E+308 Or _scatterX(ValueCount) <= _scatterX(ValueCount - 1) Then
                    _watermarkText = StringTable.ReadString(1130340)
                    GoTo L4
                End If
            Else
                _watermarkText = StringTable.ReadString(1130644)
                GoTo L4
            End If
        Next

        ' The limits and search settings are read here, and only _betaLevel = 0 is rejected.
        ' _alphaLevel goes through Val, which reads a leading number and ignores trailing text, so
        ' "12abc" gives 12.
        _lowerLimit = SpecialFunctions.ParseValue(PanelObjects(347).V(0))
        _upperLimit = SpecialFunctions.ParseValue(PanelObjects(348).V(0))
        _betaLevel = SpecialFunctions.ParseValue(PanelObjects(342).V(0))
        If _betaLevel = 0 Then
            _watermarkText = StringTable.ReadString(1130745)
            GoTo L4
        End If
        _iterationStep = PanelObjects(343).V(0)
        _precision = SpecialFunctions.ParseValue(PanelObjects(344).V(0))
        _alphaLevel = Val(PanelObjects(345).V(0))

        ' The bound arrays have one slot per data look; CollectOneSurvivalStage fills them through
        ' the _maxIterations index.
        _lowerBounds = New Double(_warningCount) {}
        _upperBounds = New Double(_warningCount) {}

        ' The data loop runs once per data look, with the class field _maxIterations as the look
        ' number. _columnWidth comes from GetNonEmptyRowCount and is raised to at least 1.
        For _maxIterations = 1 To _warningCount
            _columnWidth = ProcDataHelpers.GetNonEmptyRowCount()
            If _columnWidth < 1 Then
                _columnWidth = 1
            End If

            ' Two more factors are parsed from entries 334 and 335. Their status fields are preset
            ' to 1, and a 0 afterwards ends the run. Their first VarNo values are passed on to
            ' CollectOneSurvivalStage.
            _scatterCount = SpecParser.ParseSingleIndex(0, PanelObjects(334).V(0))
            FactorSpec2 = _scatterCount.ToString()
            _marginRight = 1
            ProcDataHelpers.InitializeFactors(FactorSpec2, 0, 0, _marginRight, _factorArrayTwo)
            If _marginRight = 0 Then
                _watermarkText = StringTable.ReadString(1131071)
                GoTo L4
            End If

            _digitPrecision = SpecParser.ParseSingleIndex(0, PanelObjects(335).V(0))
            FactorSpec3 = _digitPrecision.ToString()
            _marginTop = 1
            ProcDataHelpers.InitializeFactors(FactorSpec3, 0, 0, _marginTop, _factorArrayThree)
            If _marginTop = 0 Then
                _watermarkText = StringTable.ReadString(1131166)
                GoTo L4
            End If

            ' The factor list from entry 63 sets _marginLeft. MaxBreaks is CountCombinations(5,
            ' _marginLeft), and each of those slots in _secondFactorItems gets the parsed VarNo of
            ' the matching factor. A count of 0 or less then stops the run.
            ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, _marginLeft, _factorArrayOne)
            _secondBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, _marginLeft)
            For _scatterLimit = 1 To _secondBreakParameter.MaxBreaks
                _secondFactorItems(_scatterLimit).Varin = SpecParser.ParseSingleIndex(0, _factorArrayOne(_scatterLimit).Var.VarNo.ToString())
            Next
            If _marginLeft <= 0 Then
                _watermarkText = StringTable.ReadString(1131257)
                GoTo L4
            End If

            ' MLBreaks receives the two paths, the break settings and the factor items. A result
            ' below 2 breaks is raised to 2, and the two paths are then stored in row 1 of the
            ' second data grid.
            CellClassifier.MLBreaks(_outputPath, _backupPath, _secondBreakParameter, _secondFactorItems, _secondDataGrid, False, False, 0)
            If _secondBreakParameter.NumBreaks < 2 Then
                _secondBreakParameter.NumBreaks = 2
            End If
            _secondDataGrid(1, 1) = _outputPath
            _secondDataGrid(1, 2) = _backupPath

            ' ExtraRows is fixed at 100, and PollForCancel is called once per data look before the
            ' collection step.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()

            ' CollectOneSurvivalStage fills Looks(_maxIterations) with _censoredLevel 1 and
            ' _eventLevel 2, the look's value from _scatterX and its two bound slots. A look whose
            ' M1.N is below 1 ends the run, with the look number appended to the message: look 3
            ' adds "3".
            For _scatterLimit = 1 To _marginLeft
                _censoredLevel = 1
                _eventLevel = 2
                CollectOneSurvivalStage(Looks, _maxIterations, _columnWidth, _factorArrayTwo(1).Var.VarNo, _factorArrayThree(1).Var.VarNo, _secondBreakParameter, _secondFactorItems, _secondDataGrid, _censoredLevel, _eventLevel, _scatterX(_maxIterations), _lowerBounds(_maxIterations), _upperBounds(_maxIterations), 0)
                If Looks(_maxIterations).M1.N < 1 Then
                    _watermarkText = StringTable.ReadString(1131348) & _maxIterations.ToString()
                    GoTo L4
                End If
            Next
        Next

        ' Any data look whose Z equals -1.7E+308 after collection stops the run.
        For LookIdx = 1 To _warningCount
            If Looks(LookIdx).Z = -1.7E+308 Then
                _watermarkText = StringTable.ReadString(1131403)
                GoTo L4
            End If
        Next LookIdx

        ' LastIndex keeps the planned stage count for sizing the working arrays.
        ' ComputeCumulativeStages then sets NumStagesData; FirstIndex and _followUpMonths copy it,
        ' and _followUpMonths bounds the StageIndex loops that copy boundaries.
        LastIndex = Looks(0).NumStages
        ComputeCumulativeStages(Looks, _meanResults)
        FirstIndex = Looks(0).NumStagesData
        _followUpMonths = FirstIndex
        ' ComputeInterimInfo runs before the checks below because they read InfoPropsAct.
        ComputeInterimInfo()

        ' Information proportions must rise strictly from stage to stage for Looks(0) and each
        ' data look. For example, 0.3, 0.5, 0.5 fails at stage 3, and the message names that
        ' stage.
        For LookIdx = 0 To _warningCount
            For StageNo = 2 To Looks(0).NumStages
                If Looks(LookIdx).InfoPropsAct(StageNo) <= Looks(LookIdx).InfoPropsAct(StageNo - 1) Then
                    _watermarkText = StringTable.ReadString(1131707) & StageNo.ToString() & StringTable.ReadString(1131953)
                    GoTo L4
                End If
            Next StageNo
        Next LookIdx

        ' Each checked look's own proportion must stay below 1. When every planned stage has data,
        ' the last look is left out of the check. For example, 4 planned and 4 with data check
        ' looks 1 to 3, while 4 planned and 2 with data check looks 1 and 2.
        If Looks(0).NumStagesData = Looks(0).NumStages Then
            LastStage = Looks(0).NumStagesData - 1
        Else
            LastStage = Looks(0).NumStagesData
        End If
        For LookIdx = 1 To LastStage
            If Looks(LookIdx).InfoPropsAct(LookIdx) >= 1 Then
                _watermarkText = StringTable.ReadString(1116899) & LookIdx.ToString() & StringTable.ReadString(1116980) & Looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                GoTo L4
            End If
        Next LookIdx

        ' Looks(0) serves as the template: its settings are copied into each planned look
        ' 1..NumStages.
        For LookIdx = 1 To Looks(0).NumStages
            CopyLookSettings(Looks(0), Looks(LookIdx))
        Next LookIdx

        ' NominalLevel and LoBndZ arrays for BE, BH, BFE and BFH are allocated for Looks(0) and
        ' each look up to NumStagesData, sized by that look's NumStages, before the design cases
        ' write into them.
        For StageIndex = 0 To _followUpMonths
            Looks(StageIndex).BE.NominalLevel = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BE.LoBndZ = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BH.NominalLevel = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BH.LoBndZ = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BFE.NominalLevel = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BFE.LoBndZ = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BFH.NominalLevel = New Double(Looks(StageIndex).NumStages) {}
            Looks(StageIndex).BFH.LoBndZ = New Double(Looks(StageIndex).NumStages) {}
        Next

        ' Each design runs its spending calculation on working copies, then moves the Del(1)
        ' results into the BE, BH, BFE and BFH sets of looks 0 to _followUpMonths.
        Select Case Looks(0).GSDesign
            Case 1
                ' For design 1, the copies are built, the spending tables applied and the results
                ' copied back into Looks. Each stage's BE bounds and nominal level come straight
                ' from Del(1).
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, Looks, EffLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _panelForm)
                CopyLooks(LastIndex + 1, 1, EffLooks, Looks)
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        Looks(StageIndex).BE.LoBndZ(StageNo) = Looks(StageIndex).Del(1).EffBndLow(StageNo)
                        Looks(StageIndex).BE.HiBndZ(StageNo) = Looks(StageIndex).Del(1).EffBndUp(StageNo)
                        Looks(StageIndex).BE.NominalLevel(StageNo) = Looks(StageIndex).Del(1).AlphaNom(StageNo)
                    Next StageNo
                Next

            ' Design 2 also fills stage 0 and halves the nominal level, so an AlphaNom of 0.01 is
            ' stored as 0.005. BH.LoBndZ takes the same lower bound as BE, and DoubleLoIntoTotal
            ' uses BE as both source and target.
            Case 2
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, Looks, EffLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _panelForm)
                CopyLooks(LastIndex + 1, 1, EffLooks, Looks)
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 0 To Looks(StageIndex).NumStages
                        Looks(StageIndex).BE.LoBndZ(StageNo) = Looks(StageIndex).Del(1).EffBndLow(StageNo)
                        Looks(StageIndex).BH.LoBndZ(StageNo) = Looks(StageIndex).Del(1).EffBndLow(StageNo)
                        Looks(StageIndex).BE.HiBndZ(StageNo) = Looks(StageIndex).Del(1).EffBndUp(StageNo)
                        Looks(StageIndex).BE.NominalLevel(StageNo) = Looks(StageIndex).Del(1).AlphaNom(StageNo) / 2
                        PowerBoundaryTools.DoubleLoIntoTotal(StageNo, Looks(StageIndex).BE, Looks(StageIndex).BE)
                    Next StageNo
                Next

            ' Design 3 works on separate BE and BH copies. Looks is then rebuilt as clones of the
            ' BE copies, AlternativeHypo, TestAlpha and TestBeta are restored from their Hold
            ' fields, and Sides is fixed at 2.
            Case 3
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                HarmLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, Looks, EffLooks)
                CopyHarmLooks(LastIndex + 1, 2, Looks, HarmLooks)
                PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _panelForm)
                PowerBoundaryTools.ApplySpendingTablesRepeat(HarmLooks, _panelForm)
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 2
                Next LookIdx
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        ' BE.TestDirection sets the orientation. With 1, the BE bound is the upper
                        ' one and the BH bound is the negated harm bound, unless HideDetails is
                        ' nonzero, in which case the harm bound keeps its sign. With 0, the roles
                        ' swap. CombineSpendingBounds then merges both sets into BE.
                        Select Case Looks(StageIndex).BE.TestDirection
                            Case 1
                                Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                If HideDetails = 0 Then
                                    Looks(StageIndex).BH.LoBndZ(StageNo) = -HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Else
                                    Looks(StageIndex).BH.LoBndZ(StageNo) = HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                End If
                                PowerBoundaryTools.AssignHiFromLo(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, HarmLooks(StageIndex).BE, Looks(StageIndex).BH)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BE, Looks(StageIndex).BH, Looks(StageIndex).BE)
                            Case 0
                                If HideDetails = 0 Then
                                    Looks(StageIndex).BE.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Else
                                    Looks(StageIndex).BE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                End If
                                Looks(StageIndex).BH.HiBndZ(StageNo) = HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                PowerBoundaryTools.CopyLoSpending(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, HarmLooks(StageIndex).BE, Looks(StageIndex).BH)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BH, Looks(StageIndex).BE, Looks(StageIndex).BE)
                        End Select
                        ' For both directions, nominal levels are copied from each working copy's
                        ' AlphaNom.
                        Looks(StageIndex).BE.NominalLevel(StageNo) = EffLooks(StageIndex).Del(1).AlphaNom(StageNo)
                        Looks(StageIndex).BH.NominalLevel(StageNo) = HarmLooks(StageIndex).Del(1).AlphaNom(StageNo)
                    Next StageNo
                Next

            ' Design 4 runs both sets in one ApplyDualSpendingTables call with every
            ' _subjectIndexes entry at 0, then rebuilds Looks from the BE copies with Sides 1.
            Case 4
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                FutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, Looks, EffLooks)
                CopyFutilityLooks(LastIndex + 1, 1, Looks, FutLooks)
                _subjectIndexes = New Integer(Looks(0).NumStages) {}
                For _iterationCount = 0 To Looks(0).NumStages
                    _subjectIndexes(_iterationCount) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 1
                Next LookIdx
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        ' Nominal levels come from the standard normal tail beyond each bound. An
                        ' upper bound of 1.96 gives 1 - Phi(1.96), about 0.025, and a lower bound
                        ' of -1.96 gives Phi(-1.96), also about 0.025.
                        Select Case Looks(StageIndex).BE.TestDirection
                            Case 1
                                Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BE.HiBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.LoBndZ(StageNo))
                            Case 0
                                Looks(StageIndex).BE.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.HiBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.CopyLoSpending(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BE.LoBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.HiBndZ(StageNo))
                        End Select
                    Next StageNo
                Next

            ' When KeepOverlapped is 0, design 5 walks stages 1..NumStages-1 for each look. While
            ' the Del(1) lower bound is below 0, it adds 1 to that look's _subjectIndexes entry
            ' and repeats the dual calculation. The first stage with a lower bound of 0 or more
            ' ends that look's walk.
            Case 5
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                FutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, Looks, EffLooks)
                CopyFutilityLooks(LastIndex + 1, 2, Looks, FutLooks)
                _subjectIndexes = New Integer(Looks(0).NumStages) {}
                For _iterationCount = 0 To Looks(0).NumStages
                    _subjectIndexes(_iterationCount) = 0
                Next
                If FutLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                    For StageIndex = 0 To _followUpMonths
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            If EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount) < 0 Then
                                _subjectIndexes(StageIndex) += 1
                                PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                End If
                ' The rebuilt looks use Sides 2. BH and BFH take the negated BE and BFE bounds, so
                ' an upper bound of 2.5 gives a BH bound of -2.5.
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 2
                Next LookIdx
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                        Looks(StageIndex).BFE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                        Looks(StageIndex).BH.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                        Looks(StageIndex).BFH.HiBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                        PowerBoundaryTools.DoubleLoIntoTotal(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                        Looks(StageIndex).BE.NominalLevel(StageNo) = EffLooks(StageIndex).Del(1).AlphaNom(StageNo)
                        ' The BFE level is the upper tail above the lower bound: a bound of 0.5
                        ' gives 1 - Phi(0.5), about 0.31.
                        Looks(StageIndex).BFE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(EffLooks(StageIndex).Del(1).EffBndLow(StageNo))
                    Next StageNo
                Next

            ' Design 6 computes four working sets, BE with BFE and BH with BFH, each pair through
            ' one ApplyDualSpendingTables call numbered 1 or 2.
            Case 6
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                FutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                HarmLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                HarmFutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, Looks, EffLooks)
                CopyFutilityLooks(LastIndex + 1, 2, Looks, FutLooks)
                CopyHarmLooks(LastIndex + 1, 2, Looks, HarmLooks)
                CopyHarmFutilityLooks(LastIndex + 1, 2, Looks, HarmFutLooks)
                _subjectIndexes = New Integer(Looks(0).NumStages) {}
                For _iterationCount = 0 To Looks(0).NumStages
                    _subjectIndexes(_iterationCount) = 0
                Next
                If FutLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                    For StageIndex = 0 To _followUpMonths
                        ' The walk continues only while neither lower bound equals ±_missingValue
                        ' (10) and the two sets overlap. With direction 1, a BE lower bound of
                        ' -1.0 and a BH lower bound of 0.8 give -1.0 < -0.8, so the index is
                        ' raised and both pairs are recomputed; -0.5 against 0.8 stops the walk.
                        ' Direction 0 applies the mirrored test.
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            Select Case Looks(StageIndex).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And Not (Math.Abs(HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount) < -HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount) Then
                                        _subjectIndexes(StageIndex) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And Not (Math.Abs(HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And -EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount) > HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount) Then
                                        _subjectIndexes(StageIndex) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                End If
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 1
                Next LookIdx
                ' With direction 1, BE and BFE keep their signs, BH and BFH are negated, BE and
                ' BFE levels use 1 - Phi, and BH and BFH levels use Phi. Direction 0 reverses the
                ' signs and the tails.
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        Select Case Looks(StageIndex).BE.TestDirection
                            Case 1
                                Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                Looks(StageIndex).BH.LoBndZ(StageNo) = -HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFH.HiBndZ(StageNo) = -HarmLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, HarmLooks(StageIndex).BE, Looks(StageIndex).BH)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, HarmFutLooks(StageIndex).BE, Looks(StageIndex).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BE, Looks(StageIndex).BH, Looks(StageIndex).BE)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BFH, Looks(StageIndex).BFE, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BE.HiBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.LoBndZ(StageNo))
                                Looks(StageIndex).BH.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BH.LoBndZ(StageNo))
                                Looks(StageIndex).BFH.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BFH.HiBndZ(StageNo))
                            Case 0
                                Looks(StageIndex).BE.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.HiBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                Looks(StageIndex).BH.HiBndZ(StageNo) = HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFH.LoBndZ(StageNo) = HarmLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.CopyLoSpending(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, HarmLooks(StageIndex).BE, Looks(StageIndex).BH)
                                PowerBoundaryTools.CopyLoSpending(StageNo, HarmFutLooks(StageIndex).BE, Looks(StageIndex).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BH, Looks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BFE, Looks(StageIndex).BFH, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BE.LoBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.HiBndZ(StageNo))
                                Looks(StageIndex).BH.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BH.HiBndZ(StageNo))
                                Looks(StageIndex).BFH.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BFH.LoBndZ(StageNo))
                        End Select
                    Next StageNo
                Next

            ' Design 7 follows design 4 step for step but uses ApplyDualSpendingTablesStage.
            Case 7
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                FutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 1, Looks, EffLooks)
                CopyFutilityLooks(LastIndex + 1, 1, Looks, FutLooks)
                _subjectIndexes = New Integer(Looks(0).NumStages) {}
                For _iterationCount = 0 To Looks(0).NumStages
                    _subjectIndexes(_iterationCount) = 0
                Next
                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 1
                Next LookIdx
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        Select Case Looks(StageIndex).BE.TestDirection
                            Case 1
                                Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BE.HiBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.LoBndZ(StageNo))
                            Case 0
                                Looks(StageIndex).BE.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.HiBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.CopyLoSpending(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BE.LoBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.HiBndZ(StageNo))
                        End Select
                    Next StageNo
                Next

            ' Design 8 follows design 5 with the Stage variant, including the overlap walk when
            ' KeepOverlapped is 0.
            Case 8
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                FutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, Looks, EffLooks)
                CopyFutilityLooks(LastIndex + 1, 2, Looks, FutLooks)
                _subjectIndexes = New Integer(Looks(0).NumStages) {}
                For _iterationCount = 0 To Looks(0).NumStages
                    _subjectIndexes(_iterationCount) = 0
                Next
                If FutLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                    For StageIndex = 0 To _followUpMonths
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            If EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount) < 0 Then
                                _subjectIndexes(StageIndex) += 1
                                PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                            Else
                                Exit For
                            End If
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                End If
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 2
                Next LookIdx
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                        Looks(StageIndex).BFE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                        Looks(StageIndex).BH.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                        Looks(StageIndex).BFH.HiBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                        PowerBoundaryTools.DoubleLoIntoTotal(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                        PowerBoundaryTools.DoubleLoIntoTotal(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                        Looks(StageIndex).BE.NominalLevel(StageNo) = EffLooks(StageIndex).Del(1).AlphaNom(StageNo)
                        ' Unlike design 5, the BFE level uses the absolute lower bound, so -0.5
                        ' and 0.5 both give 1 - Phi(0.5), about 0.31.
                        Looks(StageIndex).BFE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Math.Abs(EffLooks(StageIndex).Del(1).EffBndLow(StageNo)))
                    Next StageNo
                Next

            ' Design 9 follows design 6 with the Stage variant of the dual calculation, including
            ' the same overlap test against ±_missingValue.
            Case 9
                EffLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                FutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                HarmLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                HarmFutLooks = New GroupSequentialModule.LookType(LastIndex + 1) {}
                CopyLooks(LastIndex + 1, 2, Looks, EffLooks)
                CopyFutilityLooks(LastIndex + 1, 2, Looks, FutLooks)
                CopyHarmLooks(LastIndex + 1, 2, Looks, HarmLooks)
                CopyHarmFutilityLooks(LastIndex + 1, 2, Looks, HarmFutLooks)
                _subjectIndexes = New Integer(Looks(0).NumStages) {}
                For _iterationCount = 0 To Looks(0).NumStages
                    _subjectIndexes(_iterationCount) = 0
                Next
                If FutLooks(0).BFE.KeepOverlapped = 0 Then
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                    For StageIndex = 0 To _followUpMonths
                        For _iterationCount = 1 To Looks(0).NumStages - 1
                            Select Case Looks(StageIndex).BE.TestDirection
                                Case 1
                                    If Not (Math.Abs(EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And Not (Math.Abs(HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount) < -HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount) Then
                                        _subjectIndexes(StageIndex) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                                    Else
                                        Exit For
                                    End If
                                Case 0
                                    If Not (Math.Abs(EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And Not (Math.Abs(HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount)) = _missingValue) And -EffLooks(StageIndex).Del(1).EffBndLow(_iterationCount) > HarmLooks(StageIndex).Del(1).EffBndLow(_iterationCount) Then
                                        _subjectIndexes(StageIndex) += 1
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                                    Else
                                        Exit For
                                    End If
                            End Select
                        Next
                    Next
                Else
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _subjectIndexes, _panelForm)
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _subjectIndexes, _panelForm)
                End If
                For LookIdx = 0 To LastIndex + 1
                    Looks(LookIdx) = CType(EffLooks(LookIdx).Clone(), GroupSequentialModule.LookType)
                    Looks(LookIdx).AlternativeHypo = Looks(LookIdx).AlternativeHypoHold
                    Looks(LookIdx).TestAlpha = Looks(LookIdx).TestAlphaHold
                    Looks(LookIdx).TestBeta = Looks(LookIdx).TestBetaHold
                    Looks(LookIdx).Sides = 1
                Next LookIdx
                For StageIndex = 0 To _followUpMonths
                    For StageNo = 1 To Looks(StageIndex).NumStages
                        Select Case Looks(StageIndex).BE.TestDirection
                            Case 1
                                Looks(StageIndex).BE.HiBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.LoBndZ(StageNo) = EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                Looks(StageIndex).BH.LoBndZ(StageNo) = -HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFH.HiBndZ(StageNo) = -HarmLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                PowerBoundaryTools.CopyLoSpending(StageNo, HarmLooks(StageIndex).BE, Looks(StageIndex).BH)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, HarmFutLooks(StageIndex).BE, Looks(StageIndex).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BE, Looks(StageIndex).BH, Looks(StageIndex).BE)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BFH, Looks(StageIndex).BFE, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BE.HiBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.LoBndZ(StageNo))
                                Looks(StageIndex).BH.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BH.LoBndZ(StageNo))
                                Looks(StageIndex).BFH.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BFH.HiBndZ(StageNo))
                            Case 0
                                Looks(StageIndex).BE.LoBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFE.HiBndZ(StageNo) = -EffLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                Looks(StageIndex).BH.HiBndZ(StageNo) = HarmLooks(StageIndex).Del(1).EffBndUp(StageNo)
                                Looks(StageIndex).BFH.LoBndZ(StageNo) = HarmLooks(StageIndex).Del(1).EffBndLow(StageNo)
                                PowerBoundaryTools.CopyLoSpending(StageNo, EffLooks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, FutLooks(StageIndex).BE, Looks(StageIndex).BFE)
                                PowerBoundaryTools.AssignHiFromLo(StageNo, HarmLooks(StageIndex).BE, Looks(StageIndex).BH)
                                PowerBoundaryTools.CopyLoSpending(StageNo, HarmFutLooks(StageIndex).BE, Looks(StageIndex).BFH)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BH, Looks(StageIndex).BE, Looks(StageIndex).BE)
                                PowerBoundaryTools.CombineSpendingBounds(StageNo, Looks(StageIndex).BFE, Looks(StageIndex).BFH, Looks(StageIndex).BFE)
                                Looks(StageIndex).BE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BE.LoBndZ(StageNo))
                                Looks(StageIndex).BFE.NominalLevel(StageNo) = DistributionFunctions.NormalCdf(Looks(StageIndex).BFE.HiBndZ(StageNo))
                                Looks(StageIndex).BH.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BH.HiBndZ(StageNo))
                                Looks(StageIndex).BFH.NominalLevel(StageNo) = 1 - DistributionFunctions.NormalCdf(Looks(StageIndex).BFH.LoBndZ(StageNo))
                        End Select
                    Next StageNo
                Next
        End Select

        ' The further boundary work and final stage setup run on Looks as filled by the design
        ' case.
        RunBoundaryCalculations()
        SetFinalStages()

        ' ComputeTrend runs only when SimulationFlag is nonzero and HideDetails is 0.
        If SimulationFlag <> 0 Then
            If HideDetails = 0 Then
                ComputeTrend()
            End If
        End If

        ' WriteReport gets TestAlpha twice, once as a Double and once through CInt, which rounds
        ' to the nearest integer, so 0.05 becomes 0.
        WriteReport(Looks(0).TestAlpha, CInt(Looks(0).TestAlpha))

        ' Both summary strings put a formatted number between a prefix and the suffix also used in
        ' the BE name.
        GroupSeqParams.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSeqParams.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
        GroupSeqParams.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSeqParams.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

        ' The settings report is built last, after its title is set and FirstTopTitle is 1.
        Output.Ptt.Title = StringTable.ReadString(1117394)
        Output.FirstTopTitle = 1
        _panelForm.BuildProcSettingsReport(1, Output)

' L2 is the normal exit and the target of Resume from L3; it restores the output view before
' resetting the cursor.
L2:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' L3 handles runtime errors raised after On Error is set; Resume L2 clears the error state and
' continues at the normal exit.
L3:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L2

' L4 handles validation stops. It resets the cursor, shows _watermarkText as a fatal message and
' falls through to End Sub without restoring the output view.
L4:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(_watermarkText)
    End Sub
End Class
End Namespace
