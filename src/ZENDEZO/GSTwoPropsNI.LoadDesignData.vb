' Reads a group sequential design from the panel settings array and turns it into boundary records
' and a report. Values come from `_panelObjects(n).V(0)` and go into class fields, `_meanType` and
' the template look `_looks(0)`. A design code from 1 to 9 decides which spending functions are
' built and which boundary path runs. Each boundary path copies the looks into scratch arrays,
' runs the spending tables on them, and copies the results back into `_looks`. The report is built
' after that. Checked problems go to `ErrorTran` with a message in `SheetName`, and runtime errors
' after `On Error` go to `ErrorHandler`.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPropsNI

        ''' <summary>
        ''' `Sections` and `My_GSFrm` are kept in class fields, so every later step in this sub
        ''' reads the panel values and the form through `_panelObjects` and `_panelForm`.
        ''' </summary>
        Friend Sub LoadDesignData(ByRef NumStg As Integer, ByRef Sections() As Reporting2.PanelObjType, ByRef My_GSFrm As PanelFrm)

            Dim sampleOption, lastStage As Integer
            Dim procId As Integer = 508
            ' This stores a reference to the caller's array, not a copy. Every
            ' `_panelObjects(n).V(0)` read below sees the caller's current panel values.
            _panelObjects = Sections
            _panelForm = My_GSFrm
            AutoReportModule.InitRuler(Report.TitleRuler)
            ReDim Lines(4)
            Dim adjustment As Integer
            ' The stage count comes from entry 54. `_looks` gets indices 0 to nStages+1. Index 0
            ' is the template that is filled first and later copied to looks 1..NumStages. The
            ' extra top slot matches the EntryCount+1 bound used by the copy steps.
            Dim nStages As Integer = _panelObjects(54).V(0)
            ReDim _looks(nStages + 1)
            ' This is a sentinel for the overlap loops of designs 6 and 9. A lower bound whose
            ' absolute value equals 10.0 is treated as missing and ends the adjustment at that
            ' stage.
            _missingValue = 10.0#
            ' `Factors` and `SecondFactors` get indices 0..5, and `Grid` and `SecondGrid` start as
            ' 2x2. The per-stage loop below fills them through `MLBreaks` and the factor parsers.
            ReDim Factors(5)
            ReDim Grid(1, 1)
            ReDim SecondFactors(5)
            ReDim SecondGrid(1, 1)
            ReDim _sectionList(1)
            Dim mean1, mean2 As Double
            Dim responseSpec, extraSpec As Object
            Dim responseCount, extraCount As Integer

            ' Each text element gets its display pattern from its panel entry plus
            ' `PageCountLimit`. `PageCountLimit` is only assigned further down, so these twelve
            ' calls use whatever value it held when the sub was entered.
            ValueFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), PageCountLimit)
            Footnote = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), PageCountLimit)
            Units = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), PageCountLimit)
            Caption = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), PageCountLimit)
            CountFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), PageCountLimit)
            InfoFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), PageCountLimit)
            PropsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), PageCountLimit)
            CarriedFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), PageCountLimit)
            Category = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), PageCountLimit)
            Subtitle = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), PageCountLimit)
            _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), PageCountLimit)
            Footer = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), PageCountLimit)

            ' The variance estimate type is fixed at 1. The continuity-correction type, zero
            ' method and zero value come from entries 331, 333 and 334, with the zero value parsed
            ' from text.
            _meanType.VarEstType = 1
            _meanType.CCType = _panelObjects(331).V(0)
            _meanType.ZeroMethod = _panelObjects(333).V(0)
            _meanType.ZeroValue = SpecialFunctions.ParseDoubleValue(_panelObjects(334).V(0))

            _displayMode = _panelObjects(315).V(0)
            _meanType.RemainLookProps = _panelObjects(10).V(0)

            ' Entry 41 is a zero-based choice, so 1 is added first. The Select then remaps 1, 2
            ' and 3 to design codes 1, 4 and 7. For example, entry 41 = 1 gives 2, which becomes
            ' 4. Any other sum passes through unchanged: entry 41 = 5 gives design 6.
            _looks(0).GSDesign = _panelObjects(41).V(0) + 1

            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).GSDesign = 1
                Case 2
                    _looks(0).GSDesign = 4
                Case 3
                    _looks(0).GSDesign = 7
            End Select

            mean1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
            mean2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
            Threshold = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
            Maximum = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
            ' `_groupOneLabel` is formatted from `Maximum` with a stored pattern. The same
            ' assignment is repeated just before `CIAlpha` is set.
            _groupOneLabel = ListSamples.FormatNumberValue(Maximum, StringTable.ReadString(119942))

            ' These report switches are copied straight from their entries as integers. Later code
            ' tests them against zero.
            sampleOption = _panelObjects(146).V(0)
            _withOpeningPage = _panelObjects(171).V(0)
            _withBreakNotes = _panelObjects(172).V(0)
            _simulationFlag = _panelObjects(173).V(0)
            _withAppendix = _panelObjects(174).V(0)
            _withFigures = _panelObjects(175).V(0)
            _withTables = _panelObjects(176).V(0)
            _withCharts = _panelObjects(177).V(0)

            ' The map and notes switches are only loaded when at least one of entries 17, 18 or 19
            ' is nonzero. The same three entries set the design, data and custom delta flags
            ' further down. When all three are zero, these fields keep the values they had before
            ' the call.
            If _panelObjects(17).V(0) <> 0 Or
               _panelObjects(18).V(0) <> 0 Or
               _panelObjects(19).V(0) <> 0 Then
                _withMaps = _panelObjects(178).V(0)
                _withNotes = _panelObjects(312).V(0)
            End If

            SimulationCount = _panelObjects(320).V(0)
            ' A simulation count below 2 falls back to 1000. For example, 0 or 1 becomes 1000,
            ' while 2 is kept.
            If SimulationCount < 2 Then SimulationCount = 1000
            Offset = _panelObjects(321).V(0)
            _withTitleBlockA = _panelObjects(302).V(0)
            _withLookBlock = _panelObjects(303).V(0)
            _withTopTitleB = _panelObjects(304).V(0)
            _withTopTitleC = _panelObjects(305).V(0)
            _withTopTitleD = _panelObjects(306).V(0)
            _withTopTitleE = _panelObjects(307).V(0)

            ' This uses the same three-entry gate as the map and notes switches. The sixth
            ' top-title switch is read only when a design, data or custom delta entry is set.
            If _panelObjects(17).V(0) <> 0 Or
               _panelObjects(18).V(0) <> 0 Or
               _panelObjects(19).V(0) <> 0 Then
                _withTopTitleF = _panelObjects(313).V(0)
            End If

            _withSubtitleA = _panelObjects(181).V(0)
            _withSubtitleB = _panelObjects(236).V(0)
            _withSubtitleC = _panelObjects(182).V(0)
            _withSubtitleD = _panelObjects(183).V(0)
            _withSubtitleE = _panelObjects(184).V(0)
            _withSubtitleF = _panelObjects(185).V(0)
            Lag = _panelObjects(206).V(0)
            _withSubtitleG = _panelObjects(186).V(0)
            _withSubtitleH = _panelObjects(187).V(0)

            ' The last two subtitle switches share the same gate on entries 17, 18 and 19.
            If _panelObjects(17).V(0) <> 0 Or
               _panelObjects(18).V(0) <> 0 Or
               _panelObjects(19).V(0) <> 0 Then
                _withSubtitleI = _panelObjects(188).V(0)
                _withSubtitleJ = _panelObjects(314).V(0)
            End If

            Spacing = _panelObjects(127).V(0)
            BottomMargin = _panelObjects(128).V(0)
            ' Entries 155 and 156 were also used above for the count and info patterns. Here their
            ' raw values go into `Ordinal` and `Turns`.
            Ordinal = _panelObjects(155).V(0)
            Turns = _panelObjects(156).V(0)

            ' The design codes fall into three groups that repeat every three codes. Designs 1, 4
            ' and 7 take a one-based hypothesis from entry 64, set `Flags` to 1, and copy that
            ' hypothesis to `AltHypoBasic`. Designs 2, 5 and 8 force hypothesis 0 and `Flags` 2.
            ' Designs 3, 6 and 9 take entry 65 plus one, with `Flags` 2 and `AltHypoBasic` 0.
            ' Codes outside 1..9 leave all three unset.
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    Flags = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 2
                    _looks(0).AlternativeHypo = 0
                    Flags = 2
                    _meanType.AltHypoBasic = 0
                Case 3
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    Flags = 2
                    _meanType.AltHypoBasic = 0
                Case 4
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    Flags = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 5
                    _looks(0).AlternativeHypo = 0
                    Flags = 2
                    _meanType.AltHypoBasic = 0
                Case 6
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    Flags = 2
                    _meanType.AltHypoBasic = 0
                Case 7
                    _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
                    Flags = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 8
                    _looks(0).AlternativeHypo = 0
                    Flags = 2
                    _meanType.AltHypoBasic = 0
                Case 9
                    _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
                    Flags = 2
                    _meanType.AltHypoBasic = 0
            End Select

            ' This keeps the chosen hypothesis so it can be restored. Each boundary path below
            ' replaces the looks with clones of scratch copies and then writes
            ' `AlternativeHypoHold` back into `AlternativeHypo`.
            _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
            ' Hypothesis 0 is two-sided, and 1 or 2 is one-sided. For example, entry 64 = 1 in
            ' design 1 gives hypothesis 2, which sets one side and the third label. Values outside
            ' 0..2 leave `Sides` and `AltHypoStr` at their defaults.
            Select Case _looks(0).AlternativeHypo
                Case 0
                    _looks(0).Sides = 2
                    _looks(0).AltHypoStr = "Non-zero"
                Case 1
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = "Less than"
                Case 2
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = "Greater than"
            End Select

            ' For designs 3, 6 and 9, the label is overwritten after the previous Select, whatever
            ' hypothesis was chosen.
            Select Case _looks(0).GSDesign
                Case 3
                    _looks(0).AltHypoStr = "Non-zero"
                Case 6
                    _looks(0).AltHypoStr = "Less than"
                Case 9
                    _looks(0).AltHypoStr = "Less than"
            End Select

            Stride = _panelObjects(129).V(0)
            Position = _panelObjects(137).V(0)
            Sweeps = _panelObjects(130).V(0)
            Slot = _panelObjects(138).V(0)
            Passes = _panelObjects(139).V(0)
            Level = _panelObjects(132).V(0)
            LeftMargin = _panelObjects(131).V(0)

            ' Entries 69 and 74 are read as the two design means. The design delta is their
            ' difference: for example, 0.6 and 0.4 give 0.2. The data delta starts equal to it.
            ' The same two entries are reused further down, in absolute value, as the stage-0
            ' sigmas and for `Scale`.
            _looks(0).Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
            _looks(0).Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
            _looks(0).NIM = Abs(SpecialFunctions.ToDouble2(_panelObjects(336).V(0)))
            _looks(0).DeltaDesign = _looks(0).Mean1Design - _looks(0).Mean2Design
            _looks(0).DeltaData = _looks(0).DeltaDesign

            Dim IDs1 As Integer
            Dim delRptCnt, delRptCnt1 As Integer

            IDs1 = 0
            delRptCnt = 0
            delRptCnt1 = 0
            ' These two-element arrays are passed to `ResolveValueSpec`, and the parsed values are
            ' then read as `ds(1..delRptCnt)` and `deltas(1..delRptCnt1)`. Each array must
            ' therefore come back with at least count+1 elements.
            Dim baseDeltas() As Double = {0.0#, 0.0#}
            Dim ds() As Double = {0.0#, 0.0#}
            Dim deltas() As Double = {0.0#, 0.0#}
            Dim MultDelRptCnt As String = ""
            Dim MultDelRptCnt1 As String = ""
            Dim DelStr As String = _panelObjects(20).V(0)
            Dim DelStr1 As String = _panelObjects(21).V(0)
            ' Entries 20 and 21 are parsed as value lists with no lower or upper limit. Each call
            ' returns its item count in `delRptCnt` or `delRptCnt1` and the values in `ds` or
            ' `deltas`.
            SeriesModule.ResolveValueSpec(DelStr, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, delRptCnt, ds, MultDelRptCnt)

            SeriesModule.ResolveValueSpec(DelStr1, StringTable.ReadString(533686),
                                          Double.MinValue, Double.MaxValue, delRptCnt1, deltas, MultDelRptCnt1)

            _looks(0).iDelRptId = 1
            ' Each value of the first list is paired with each value of the second. Three values
            ' and two values give six pairs. With entry 19 set, `NumDels` becomes 8 and `Del` is
            ' sized 0..8. Without it, only slots 1 and 2 are made.
            IDs1 = delRptCnt * delRptCnt1
            If _panelObjects(19).V(0) <> 0 Then
                _looks(0).NumDels = 2 + IDs1

            Else
                _looks(0).NumDels = 2
            End If

            ReDim _looks(0).Del(_looks(0).NumDels)

            ' Slot 1 holds the design delta and slot 2 the data delta. Both use the same two means
            ' here because `DeltaData` was just set equal to `DeltaDesign`. Slot 0 is not written.
            _looks(0).Del(1).Delta = _looks(0).DeltaDesign
            _looks(0).Del(1).M1 = _looks(0).Mean1Design
            _looks(0).Del(1).M2 = _looks(0).Mean2Design
            _looks(0).Del(2).Delta = _looks(0).DeltaData
            _looks(0).Del(2).M1 = _looks(0).Mean1Design
            _looks(0).Del(2).M2 = _looks(0).Mean2Design

            ' The custom pairs fill slots 3 onward, with `kk` counting 1..IDs1 in row order. For
            ' example, `ds(1)` = 0.5 and `deltas(1)` = 0.3 give `Del(3)` with means 0.5 and 0.3
            ' and delta 0.2.
            If _panelObjects(19).V(0) <> 0 Then
                Dim kk = 0
                For i As Integer = 1 To delRptCnt
                    For j As Integer = 1 To delRptCnt1
                        kk = kk + 1
                        _looks(0).Del(kk + 2).Delta = ds(i) - deltas(j)
                        _looks(0).Del(kk + 2).M1 = ds(i)
                        _looks(0).Del(kk + 2).M2 = deltas(j)

                    Next
                Next
            End If

            ' `_looks` was freshly ReDim'd at the top, so each of these three flags stays 0 unless
            ' its entry is nonzero.
            If _panelObjects(17).V(0) <> 0 Then _looks(0).DelDesignFlag = 1
            If _panelObjects(18).V(0) <> 0 Then _looks(0).DelDataFlag = 1
            If _panelObjects(19).V(0) <> 0 Then _looks(0).DelCustomFlag = 1

            _looks(0).Delta = _looks(0).DeltaDesign

            RightMargin = _panelObjects(43).V(0)

            Padding = _panelObjects(76).V(0)

            ' The default sizes are loaded into `_variableLabels` for the current `Version`. This
            ' happens before the remaining layout values are read.
            ListSamples.LoadDefaultSizes(_variableLabels, Version)

            Majors = _panelObjects(77).V(0)
            TopMargin = _panelObjects(78).V(0)

            Rank = _panelObjects(75).V(0)
            Minors = _panelObjects(103).V(0)
            ' Entry 122 is converted directly into the input-type enum. No range check is made
            ' here.
            InputKind = CType(_panelObjects(122).V(0), Enums._InputType)

            adjustment = CInt(Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))

            Scale = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

            ' This sequence always ends with `PageCountLimit` equal to 2, because the test sees
            ' the 0 assigned just before it.
            PageCountLimit = 0
            If PageCountLimit = 1 Then PageCountLimit = 0 Else PageCountLimit = 2

            ' `Maximum` is a percentage. For example, 95 gives a confidence alpha of 1 − 0.95 =
            ' 0.05.
            _looks(0).CIAlpha = 1.0# - (Maximum / 100)
            _groupOneLabel = ListSamples.FormatNumberValue(Maximum, StringTable.ReadString(119942))

            _looks(0).NumStages = nStages

            ' `BuildSpendingFunction` is called once per boundary record the design needs, and
            ' each call fills the record passed last but three. Designs 1 and 2 build `BE`, design
            ' 3 adds `BH`, designs 4, 5, 7 and 8 add `BFE`, and designs 6 and 9 build all four.
            ' The second and third arguments pair as 1/0 for `BE`, 1/1 for `BH`, 2/2 for `BFE` and
            ' 2/3 for `BFH`. Failures are reported by text left in `SheetName`.
            Select Case _looks(0).GSDesign
                Case 1
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                Case 2
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                Case 3
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Flags, SheetName)
                Case 4
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Flags, SheetName)
                Case 5
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Flags, SheetName)
                Case 6
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Flags, SheetName)
                Case 7
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Flags, SheetName)
                Case 8
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Flags, SheetName)
                Case 9
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Flags, SheetName)
                    PowerBoundaryTools.BuildSpendingFunction(_displayMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Flags, SheetName)
            End Select

            ' Any text left in `SheetName` by the spending-function calls aborts the load.
            ' `ErrorTran` shows that text, and nothing after this point runs.
            If SheetName > "" Then GoTo ErrorTran

            ' The function id is read again from entry 85 to set its parameter and display name.
            ' Only ids 0 and 6 take a parameter, from entries 86 and 87. Every other id keeps the
            ' parameter at 0.
            _looks(0).BE.FuncID = _panelObjects(85).V(0)
            _looks(0).BE.FuncParm = 0
            Select Case _looks(0).BE.FuncID
                Case 0
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
                Case 6
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
            End Select

            ' Ids 0 and 6 build their name from a prefix, the parameter and a closing piece. For
            ' example, id 6 with parameter 2 puts "2" between the two stored strings. Id 7, and
            ' any id not listed, leaves `Name` as it was.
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

            ' From here on, runtime errors jump to `ErrorHandler`. Errors raised earlier in the
            ' sub are not caught by this handler.
            On Error GoTo ErrorHandler

            ' The wait cursor is set here, and each exit path below resets it to the default.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' The three switches are combined with a bitwise `Or`, so the seed is read only when
            ' at least one of them is nonzero. `CheckNumber` reports a bad seed through
            ' `SheetName`, which aborts.
            If (_withNotes Or _withTopTitleF Or _withSubtitleJ) <> 0 Then
                RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                TextBuilder.CheckNumber(RandomSeed, SeedWasGenerated, SheetName)
                If SheetName <> "" Then GoTo ErrorTran
            End If

            ResetOutput()
            ' Output is reset, and the page title list is resized to indices 0..95 before any
            ' titles are produced.
            ReDim _pageTitles(95)

            ' The project title, note, tooltip and hint are trimmed. The per-stage loop then
            ' places them into `Grid` and `SecondGrid` after `MLBreaks` runs.
            ProjectTitle = Trim(_panelObjects(7).V(0))
            ProjectNote = Trim(_panelObjects(8).V(0))
            Tooltip = Trim(_panelObjects(327).V(0))
            Hint = Trim(_panelObjects(328).V(0))

            ' A status line from the update message table is appended to the form's notes box
            ' before the document state is reset.
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            AutoReportModule.ResetDocumentState(Report)
            Report.Ptt.Title = StringTable.ReadString(1137400)

            _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

            ' Entries 70 and 71 become the test alpha and beta. Both are also kept in `Hold`
            ' fields, because each boundary path clones new looks and then writes these `Hold`
            ' values back.
            CarriedValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            Fraction = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            _looks(0).TestAlpha = CarriedValue
            _looks(0).TestAlphaHold = CarriedValue
            _looks(0).TestBeta = Fraction
            _looks(0).TestBetaHold = Fraction

            ' All per-stage sigma and sample-size arrays get indices 0..nStages. Index 0 carries
            ' the values read from the panel.
            ReDim _looks(0).Sig1K(nStages)
            ReDim _looks(0).Sig2K(nStages)
            ReDim _looks(0).Sig1Stg(nStages)
            ReDim _looks(0).Sig2Stg(nStages)

            ReDim _looks(0).Sig1KIn(nStages)
            ReDim _looks(0).Sig2KIn(nStages)
            ReDim _looks(0).Sig1StgIn(nStages)
            ReDim _looks(0).Sig2StgIn(nStages)

            ReDim _looks(0).N1(nStages)
            ReDim _looks(0).N2(nStages)
            ReDim _looks(0).N1In(nStages)
            ReDim _looks(0).N2In(nStages)

            ' The two sample sizes are taken in absolute value. Each is stored at index 0 and
            ' again at index nStages, so the first and last entries match.
            _looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
            _looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
            _looks(0).N1(nStages) = _looks(0).N1(0)
            _looks(0).N2(nStages) = _looks(0).N2(0)

            ' `AllocateArrays` runs before the first writes to `_meanType.Sigma1(0)` and
            ' `Sigma2(0)` just below.
            _meanType.AllocateArrays()

            ' The stage-0 sigmas reuse entries 69 and 74, the same entries read as the design
            ' means, here in absolute value.
            _looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
            _meanType.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _meanType.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            ReDim _looks(0).InfoVal(nStages)
            ReDim _looks(0).InfoPropsAct(nStages)

            ' Entry 6 picks how the information proportions are set. With 0 they are equally
            ' spaced: 4 stages give 0.25, 0.5, 0.75 and then exactly 1.0. With 1 stage the loop is
            ' skipped and only 1.0 is set. Any value other than 0 or 1 leaves them all at 0.
            Select Case _panelObjects(6).V(0)
                Case 0
                    For i As Integer = 1 To nStages - 1
                        _looks(0).InfoPropsAct(i) = i / nStages
                    Next

                    _looks(0).InfoPropsAct(nStages) = 1.0#

                Case 1
                    Dim Error1 As Integer = 0
                    ' With choice 1, the list in entry 5 is parsed into `InfoPropsAct` for nStages
                    ' stages. Error codes 1, 2 and 3 each map to their own message and abort. Any
                    ' other code lets the load continue.
                    SeriesModule.ReadNormalizedCoefficients(nStages, Trim(_panelObjects(5).V(0)), _looks(0).InfoPropsAct, Error1)

                    If Error1 = 1 Then
                        SheetName = "Error: Error in the information amounts."
                        GoTo ErrorTran
                    End If
                    If Error1 = 2 Then
                        SheetName = "Error: The information proportions must be between 0 and 1."
                        GoTo ErrorTran
                    End If
                    If Error1 = 3 Then
                        SheetName = "Your single Information Proportions must be less than one."
                        GoTo ErrorTran
                    End If
            End Select

            ' `Rows`, `Anchor`, `ColumnTotal` and the other loop counters here are not locals of
            ' this sub. The loop runs once per stage, from 1 to `NumStages`.
            For Rows = 1 To _looks(0).NumStages
                ' The row count is clamped to at least 1. A value of 0 or less becomes 1.
                Marks = ProcDataHelpers.GetNonEmptyRowCount()
                If Marks < 1 Then Marks = 1

                ' Entry 63 is parsed into `AllFactors`, with the parsed count in `Cycles`.
                ' `MaxBreaks` is the combination count of 5 with `Cycles`. The next loop fills
                ' `SecondFactors`, which was sized 0..5 at the top.
                ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, Cycles, AllFactors)
                SecondBreakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, Cycles)

                For Anchor = 1 To SecondBreakParams.MaxBreaks
                    SecondFactors(Anchor).Varin = SpecParser.ParseSingleIndex(0, AllFactors(Anchor).Var.VarNo.ToString())
                Next

                ' The response variable number from entry 121 is turned back into text and parsed
                ' again as a single factor. Any count other than exactly 1 aborts with a message.
                FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
                responseSpec = FactorVarNo.ToString()
                responseCount = 1
                ProcDataHelpers.InitializeFactors(responseSpec, 0, 0, responseCount, ResponseFactors)
                If responseCount <> 1 Then
                    SheetName = "Error: Incorrect CIHypothesisStr parsing."
                    GoTo ErrorTran
                End If

                ' A transformation count of zero or less aborts before the break grids are built.
                If Cycles <= 0 Then
                    SheetName = "Error: The number of transformations must be positive."
                    GoTo ErrorTran
                End If

                ' Entry 126 is parsed into `ModelFactors`, with its count in `[Step]`. The
                ' brackets are needed because `Step` is a keyword. The break limit is again the
                ' combination count of 5 with that count.
                ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, [Step], ModelFactors)
                _breakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, [Step])

                For Anchor = 1 To _breakParams.MaxBreaks
                    Factors(Anchor).Varin = SpecParser.ParseSingleIndex(0, ModelFactors(Anchor).Var.VarNo.ToString())
                Next

                ' The extra spec from entry 323 is parsed the same way. `SubjectCount` becomes 1
                ' only when exactly one factor is found, and 0 otherwise.
                ResultCode = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
                extraSpec = ResultCode.ToString()
                extraCount = 1
                ProcDataHelpers.InitializeFactors(extraSpec, 0, 0, extraCount, ExtraFactors)
                If extraCount = 1 Then
                    SubjectCount = 1
                Else
                    SubjectCount = 0
                End If

                ' `MLBreaks` builds the break grid. Cells (1,1) and (1,2) are then overwritten
                ' with the title pair. `Grid` was created as 2x2 (indices 0..1) at the top, so
                ' column 2 only exists if `MLBreaks` has enlarged it.
                CellClassifier.MLBreaks(ProjectTitle, ProjectNote, _breakParams, Factors, Grid, False, False, 0)
                Grid(1, 1) = ProjectTitle
                Grid(1, 2) = ProjectNote

                CellClassifier.MLBreaks(Tooltip, Hint, SecondBreakParams, SecondFactors, SecondGrid, False, False, 0)
                SecondGrid(1, 1) = Tooltip
                SecondGrid(1, 2) = Hint

                ' The sheet format gets 100 extra rows. `PollForCancel` runs once per stage,
                ' before the heavy pairwise loop.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ChartHelpers.PollForCancel()

                ' Each unordered pair of breaks is visited once per cycle. For example, 3 breaks
                ' give the pairs (1,2), (1,3) and (2,3), so 2 cycles make six
                ' `ComputeTwoProportionStats` calls. `LookIndex` and `DigitCount` are set to 1 and
                ' 2 before every call.
                For Anchor = 1 To Cycles
                    For ColumnTotal = 1 To _breakParams.NumBreaks
                        For TotalCount = ColumnTotal + 1 To _breakParams.NumBreaks
                            LookIndex = 1
                            DigitCount = 2
                            ComputeTwoProportionStats()
                        Next
                    Next
                Next

            Next

            ' `EntryCount` fixes the size of the scratch look arrays (0..EntryCount+1).
            ' `NumStagesData` from `ComputeCumulativeStages` becomes `Height`, the last look index
            ' the boundary loops visit.
            EntryCount = _looks(0).NumStages
            ComputeCumulativeStages(_looks, _meanType)
            BaseIndex = _looks(0).NumStagesData
            Height = BaseIndex
            ComputeInformation()

            ' When all stages have data, the final stage is excluded from the check. With 4 stages
            ' and 4 data stages, stages 1..3 are checked. With 2 data stages, stages 1..2 are
            ' checked. Any checked stage whose proportion is 1 or more aborts with a message that
            ' names the stage and the total.
            If _looks(0).NumStagesData = _looks(0).NumStages Then
                lastStage = _looks(0).NumStagesData - 1
            Else
                lastStage = _looks(0).NumStagesData
            End If

            For stage As Integer = 1 To lastStage
                If _looks(stage).InfoPropsAct(stage) >= 1.0# Then
                    SheetName = StringTable.ReadString(1116899) & stage.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo ErrorTran
                End If
            Next

            ' The template settings in look 0 are copied into each stage look, 1..NumStages,
            ' before the boundary arrays are sized.
            For stage As Integer = 1 To _looks(0).NumStages
                CopyLookSettings(_looks(0), _looks(stage))
            Next

            ' For each look 0..Height, the nominal-level and lower-bound arrays of all four
            ' boundary records are sized to that look's stage count. `ReDim` without `Preserve`
            ' clears any earlier contents.
            For _stageNumber = 0 To Height
                ReDim _looks(_stageNumber).BE.NominalLevel(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BE.LoBndZ(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BH.NominalLevel(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BH.LoBndZ(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BFE.NominalLevel(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BFE.LoBndZ(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BFH.NominalLevel(_looks(_stageNumber).NumStages)
                ReDim _looks(_stageNumber).BFH.LoBndZ(_looks(_stageNumber).NumStages)
            Next

            ' Each design copies the looks into scratch arrays, runs the spending tables on them,
            ' and writes the resulting bounds into the boundary records. Designs 1, 2, 4 and 7
            ' copy with factor 1.0. Designs 3, 5, 6, 8 and 9 copy with 2.0.
            Select Case _looks(0).GSDesign
                Case 1
                    ' Design 1 copies the looks out and back with factor 1.0. It then takes stages
                    ' 1..NumStages from `Del(1)` into `BE`'s low bound, high bound and nominal
                    ' level.
                    Dim looksCopy(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 1.0#, _looks, looksCopy)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(looksCopy, _panelForm)
                    CopyLooks(EntryCount + 1, 1.0#, looksCopy, _looks)
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                .BE.LoBndZ(k) = .Del(1).EffBndLow(k)
                                .BE.HiBndZ(k) = .Del(1).EffBndUp(k)
                                .BE.NominalLevel(k) = .Del(1).AlphaNom(k)
                            Next
                        End With
                    Next

                Case 2
                    Dim looksCopy(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 1.0#, _looks, looksCopy)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(looksCopy, _panelForm)
                    CopyLooks(EntryCount + 1, 1.0#, looksCopy, _looks)
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            ' Unlike design 1, this loop starts at index 0. The low bound goes
                            ' into both `BE` and `BH`, and the nominal level is halved: `AlphaNom`
                            ' 0.01 gives 0.005. `DoubleLoIntoTotal` then runs on `BE` for each
                            ' index.
                            For k As Integer = 0 To .NumStages
                                .BE.LoBndZ(k) = .Del(1).EffBndLow(k)
                                .BH.LoBndZ(k) = .Del(1).EffBndLow(k)
                                .BE.HiBndZ(k) = .Del(1).EffBndUp(k)
                                .BE.NominalLevel(k) = .Del(1).AlphaNom(k) / 2.0#
                                PowerBoundaryTools.DoubleLoIntoTotal(k, .BE, .BE)
                            Next
                        End With
                    Next

                Case 3
                    ' Design 3 builds two scratch sets, both with factor 2.0. Each set gets its
                    ' own spending-table run before the results are merged.
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim harmLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 2.0#, _looks, effLooks)
                    CopyHarmLooks(EntryCount + 1, 2.0#, _looks, harmLooks)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, _panelForm)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, _panelForm)
                    For k As Integer = 0 To EntryCount + 1
                        ' Cloning replaces each whole look, including the arrays sized above, with
                        ' the scratch look. Hypothesis, alpha and beta are then restored from
                        ' their `Hold` fields, and `Sides` is forced to 2.
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        _looks(k).Sides = 2
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                ' `TestDirection` 1 takes the upper bound from `effLooks` and puts
                                ' the harm upper bound into `BH`'s low side. That value is negated
                                ' when `_displayMode` is 0, so 2.5 becomes −2.5 in mode 0 and
                                ' stays 2.5 otherwise. Direction 0 mirrors this onto the other
                                ' sides. `CombineSpendingBounds` runs last, once both records are
                                ' filled for stage k.
                                Select Case .BE.TestDirection
                                    Case 1
                                        .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        If _displayMode = 0 Then
                                            .BH.LoBndZ(k) = -harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        Else
                                            .BH.LoBndZ(k) = harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        End If
                                        PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.CopyLoSpending(k, harmLooks(_stageNumber).BE, .BH)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BE, .BH, .BE)
                                    Case 0
                                        If _displayMode = 0 Then
                                            .BE.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        Else
                                            .BE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        End If
                                        .BH.HiBndZ(k) = harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_stageNumber).BE, .BH)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BH, .BE, .BE)
                                End Select
                                .BE.NominalLevel(k) = effLooks(_stageNumber).Del(1).AlphaNom(k)
                                .BH.NominalLevel(k) = harmLooks(_stageNumber).Del(1).AlphaNom(k)
                            Next
                        End With
                    Next

                Case 4
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    ' Design 4 copies an efficacy set and a futility set with factor 1.0.
                    ' `SubjectIds` gets indices 0..NumStages and is set to 0, then passed to the
                    ' dual spending table run.
                    CopyLooks(EntryCount + 1, 1.0#, _looks, effLooks)
                    CopyFutilityLooks(EntryCount + 1, 1.0#, _looks, futLooks)
                    ReDim SubjectIds(_looks(0).NumStages)
                    For Seed = 0 To _looks(0).NumStages
                        SubjectIds(Seed) = 0
                    Next
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                    For k As Integer = 0 To EntryCount + 1
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        _looks(k).Sides = 1
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                ' Nominal levels come from the normal tail beyond each bound.
                                ' Direction 1 uses the upper tail: z = 1.96 gives about 0.025.
                                ' Direction 0 uses the lower tail, where z = −1.96 also gives
                                ' about 0.025.
                                Select Case .BE.TestDirection
                                    Case 1
                                        .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageNumber).BE, .BFE)
                                        .BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BE.HiBndZ(k))
                                        .BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BFE.LoBndZ(k))
                                    Case 0
                                        .BE.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.HiBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageNumber).BE, .BFE)
                                        .BE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BE.LoBndZ(k))
                                        .BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BFE.HiBndZ(k))
                                End Select
                            Next
                        End With
                    Next

                Case 5
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 2.0#, _looks, effLooks)
                    CopyFutilityLooks(EntryCount + 1, 2.0#, _looks, futLooks)
                    ReDim SubjectIds(_looks(0).NumStages)
                    For Seed = 0 To _looks(0).NumStages
                        SubjectIds(Seed) = 0
                    Next
                    ' When `KeepOverlapped` is 0, each look walks stages 1..NumStages−1. While the
                    ' lower bound is negative, the look's `SubjectIds` counter goes up by one and
                    ' the tables are rerun. The first stage whose recomputed bound is 0 or more
                    ' ends that look's walk.
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                        For _stageNumber = 0 To Height
                            For Seed = 1 To _looks(0).NumStages - 1
                                If effLooks(_stageNumber).Del(1).EffBndLow(Seed) < 0.0# Then
                                    SubjectIds(_stageNumber) = SubjectIds(_stageNumber) + 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                    End If
                    For k As Integer = 0 To EntryCount + 1
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        ' Design 5 forces two sides after restoring the `Hold` values.
                        _looks(k).Sides = 2
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                ' One scratch set gives both sides by mirroring. The harm-side
                                ' records take the negated efficacy bounds: an upper bound of 2.2
                                ' gives a `BH` low bound of −2.2. The futility nominal level is
                                ' the upper tail above the lower bound.
                                .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                .BFE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndLow(k)
                                .BH.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                .BFH.HiBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndLow(k)
                                PowerBoundaryTools.DoubleLoIntoTotal(k, effLooks(_stageNumber).BE, .BE)
                                PowerBoundaryTools.DoubleLoIntoTotal(k, futLooks(_stageNumber).BE, .BFE)
                                .BE.NominalLevel(k) = effLooks(_stageNumber).Del(1).AlphaNom(k)
                                .BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(effLooks(_stageNumber).Del(1).EffBndLow(k))
                            Next
                        End With
                    Next

                Case 6
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim harmLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim harmFutLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    ' Design 6 builds four scratch sets with factor 2.0: efficacy, futility, harm
                    ' and harm-futility. The dual tables run with mode 1 for the efficacy pair and
                    ' mode 2 for the harm pair.
                    CopyLooks(EntryCount + 1, 2.0#, _looks, effLooks)
                    CopyFutilityLooks(EntryCount + 1, 2.0#, _looks, futLooks)
                    CopyHarmLooks(EntryCount + 1, 2.0#, _looks, harmLooks)
                    CopyHarmFutilityLooks(EntryCount + 1, 2.0#, _looks, harmFutLooks)
                    ReDim SubjectIds(_looks(0).NumStages)
                    For Seed = 0 To _looks(0).NumStages
                        SubjectIds(Seed) = 0
                    Next
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                        For _stageNumber = 0 To Height
                            For Seed = 1 To _looks(0).NumStages - 1
                                ' Both directions test the same overlap, written two ways: the
                                ' efficacy lower bound lies below the negated harm lower bound.
                                ' For example, −0.5 < −0.2 raises the counter and reruns both
                                ' table pairs. A bound with absolute value 10, the missing
                                ' sentinel, stops the walk for that look.
                                Select Case _looks(_stageNumber).BE.TestDirection
                                    Case 1
                                        If Not (Abs(effLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And Not (Abs(harmLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And effLooks(_stageNumber).Del(1).EffBndLow(Seed) < -harmLooks(_stageNumber).Del(1).EffBndLow(Seed) Then
                                            SubjectIds(_stageNumber) = SubjectIds(_stageNumber) + 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Abs(effLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And Not (Abs(harmLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And -effLooks(_stageNumber).Del(1).EffBndLow(Seed) > harmLooks(_stageNumber).Del(1).EffBndLow(Seed) Then
                                            SubjectIds(_stageNumber) = SubjectIds(_stageNumber) + 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, SubjectIds, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                    End If
                    ' Design 6 forces one side after the clones and `Hold` restores.
                    For k As Integer = 0 To EntryCount + 1
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        _looks(k).Sides = 1
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                ' Direction 1 puts efficacy and harm-futility on the upper side
                                ' and futility and harm on the lower side. Direction 0 swaps the
                                ' sides. Each `CombineSpendingBounds` pairs a record with the one
                                ' on its opposite side. Nominal levels then use the upper tail for
                                ' upper bounds and the lower tail for lower bounds.
                                Select Case .BE.TestDirection
                                    Case 1
                                        .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        .BH.LoBndZ(k) = -harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFH.HiBndZ(k) = -harmLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageNumber).BE, .BFE)
                                        PowerBoundaryTools.CopyLoSpending(k, harmLooks(_stageNumber).BE, .BH)
                                        PowerBoundaryTools.AssignHiFromLo(k, harmFutLooks(_stageNumber).BE, .BFH)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BE, .BH, .BE)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BFH, .BFE, .BFE)
                                        .BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BE.HiBndZ(k))
                                        .BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BFE.LoBndZ(k))
                                        .BH.NominalLevel(k) = DistributionFunctions.NormalCdf(.BH.LoBndZ(k))
                                        .BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(.BFH.HiBndZ(k))
                                    Case 0
                                        .BE.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.HiBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        .BH.HiBndZ(k) = harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFH.LoBndZ(k) = harmLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageNumber).BE, .BFE)
                                        PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_stageNumber).BE, .BH)
                                        PowerBoundaryTools.CopyLoSpending(k, harmFutLooks(_stageNumber).BE, .BFH)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BH, .BE, .BE)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BFE, .BFH, .BFE)
                                        .BE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BE.LoBndZ(k))
                                        .BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BFE.HiBndZ(k))
                                        .BH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BH.HiBndZ(k))
                                        .BFH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BFH.LoBndZ(k))
                                End Select
                            Next
                        End With
                    Next

                Case 7
                    ' Design 7 follows design 4 but calls the stage-based dual table routine.
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 1.0#, _looks, effLooks)
                    CopyFutilityLooks(EntryCount + 1, 1.0#, _looks, futLooks)
                    ReDim SubjectIds(_looks(0).NumStages)
                    For Seed = 0 To _looks(0).NumStages
                        SubjectIds(Seed) = 0
                    Next
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                    For k As Integer = 0 To EntryCount + 1
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        _looks(k).Sides = 1
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                Select Case .BE.TestDirection
                                    Case 1
                                        .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageNumber).BE, .BFE)
                                        .BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BE.HiBndZ(k))
                                        .BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BFE.LoBndZ(k))
                                    Case 0
                                        .BE.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.HiBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageNumber).BE, .BFE)
                                        .BE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BE.LoBndZ(k))
                                        .BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BFE.HiBndZ(k))
                                End Select
                            Next
                        End With
                    Next

                ' Design 8 follows design 5's negative-bound walk and mirroring, using the
                ' stage-based dual table routine.
                Case 8
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 2.0#, _looks, effLooks)
                    CopyFutilityLooks(EntryCount + 1, 2.0#, _looks, futLooks)
                    ReDim SubjectIds(_looks(0).NumStages)
                    For Seed = 0 To _looks(0).NumStages
                        SubjectIds(Seed) = 0
                    Next
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                        For _stageNumber = 0 To Height
                            For Seed = 1 To _looks(0).NumStages - 1
                                If effLooks(_stageNumber).Del(1).EffBndLow(Seed) < 0.0# Then
                                    SubjectIds(_stageNumber) = SubjectIds(_stageNumber) + 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                    End If
                    For k As Integer = 0 To EntryCount + 1
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        _looks(k).Sides = 2
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                .BFE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndLow(k)
                                .BH.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                .BFH.HiBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndLow(k)
                                PowerBoundaryTools.DoubleLoIntoTotal(k, effLooks(_stageNumber).BE, .BE)
                                PowerBoundaryTools.DoubleLoIntoTotal(k, futLooks(_stageNumber).BE, .BFE)
                                .BE.NominalLevel(k) = effLooks(_stageNumber).Del(1).AlphaNom(k)
                                ' The futility nominal level uses the absolute lower bound. For
                                ' example, −1.2 gives 1 − Φ(1.2), about 0.115.
                                .BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(Abs(effLooks(_stageNumber).Del(1).EffBndLow(k)))
                            Next
                        End With
                    Next

                ' Design 9 follows design 6's four-set overlap walk, using the stage-based dual
                ' table routine.
                Case 9
                    Dim effLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim harmLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    Dim harmFutLooks(EntryCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(EntryCount + 1, 2.0#, _looks, effLooks)
                    CopyFutilityLooks(EntryCount + 1, 2.0#, _looks, futLooks)
                    CopyHarmLooks(EntryCount + 1, 2.0#, _looks, harmLooks)
                    CopyHarmFutilityLooks(EntryCount + 1, 2.0#, _looks, harmFutLooks)
                    ReDim SubjectIds(_looks(0).NumStages)
                    For Seed = 0 To _looks(0).NumStages
                        SubjectIds(Seed) = 0
                    Next
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                        For _stageNumber = 0 To Height
                            For Seed = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_stageNumber).BE.TestDirection
                                    Case 1
                                        If Not (Abs(effLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And Not (Abs(harmLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And effLooks(_stageNumber).Del(1).EffBndLow(Seed) < -harmLooks(_stageNumber).Del(1).EffBndLow(Seed) Then
                                            SubjectIds(_stageNumber) = SubjectIds(_stageNumber) + 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Abs(effLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And Not (Abs(harmLooks(_stageNumber).Del(1).EffBndLow(Seed)) = _missingValue) And -effLooks(_stageNumber).Del(1).EffBndLow(Seed) > harmLooks(_stageNumber).Del(1).EffBndLow(Seed) Then
                                            SubjectIds(_stageNumber) = SubjectIds(_stageNumber) + 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, SubjectIds, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, SubjectIds, _panelForm)
                    End If
                    For k As Integer = 0 To EntryCount + 1
                        _looks(k) = CType(effLooks(k).Clone(), GroupSequentialModule.LookType)
                        _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
                        _looks(k).TestAlpha = _looks(k).TestAlphaHold
                        _looks(k).TestBeta = _looks(k).TestBetaHold
                        _looks(k).Sides = 1
                    Next
                    For _stageNumber = 0 To Height
                        With _looks(_stageNumber)
                            For k As Integer = 1 To .NumStages
                                Select Case .BE.TestDirection
                                    Case 1
                                        .BE.HiBndZ(k) = effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.LoBndZ(k) = effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        .BH.LoBndZ(k) = -harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFH.HiBndZ(k) = -harmLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageNumber).BE, .BFE)
                                        PowerBoundaryTools.CopyLoSpending(k, harmLooks(_stageNumber).BE, .BH)
                                        PowerBoundaryTools.AssignHiFromLo(k, harmFutLooks(_stageNumber).BE, .BFH)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BE, .BH, .BE)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BFH, .BFE, .BFE)
                                        .BE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BE.HiBndZ(k))
                                        .BFE.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BFE.LoBndZ(k))
                                        .BH.NominalLevel(k) = DistributionFunctions.NormalCdf(.BH.LoBndZ(k))
                                        .BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(.BFH.HiBndZ(k))
                                    Case 0
                                        .BE.LoBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFE.HiBndZ(k) = -effLooks(_stageNumber).Del(1).EffBndLow(k)
                                        .BH.HiBndZ(k) = harmLooks(_stageNumber).Del(1).EffBndUp(k)
                                        .BFH.LoBndZ(k) = harmLooks(_stageNumber).Del(1).EffBndLow(k)
                                        PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageNumber).BE, .BE)
                                        PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageNumber).BE, .BFE)
                                        PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_stageNumber).BE, .BH)
                                        PowerBoundaryTools.CopyLoSpending(k, harmFutLooks(_stageNumber).BE, .BFH)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BH, .BE, .BE)
                                        PowerBoundaryTools.CombineSpendingBounds(k, .BFE, .BFH, .BFE)
                                        .BE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BE.LoBndZ(k))
                                        .BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(.BFE.HiBndZ(k))
                                        .BH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BH.HiBndZ(k))
                                        .BFH.NominalLevel(k) = 1.0# - DistributionFunctions.NormalCdf(.BFH.LoBndZ(k))
                                End Select
                            Next
                        End With
                    Next
            End Select

            ' Cross powers and final stages are computed only after every look has its boundary
            ' records.
            ComputeCrossPowers()
            SetFinalStages()

            ' The summary table is built only when the simulation flag is nonzero and
            ' `_displayMode` is 0.
            If _simulationFlag <> 0 Then
                If _displayMode = 0 Then
                    BuildSummaryTable()
                End If
            End If

            ' The second argument is `CInt` of the alpha. It rounds to an integer, so an alpha of
            ' 0.05 passes 0.
            BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

            ' The alpha and decision strings are each built as a stored prefix, a formatted value
            ' and a closing piece.
            _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The report title is switched to a different stored string, and the first top title
            ' is enabled, before the settings report is appended.
            Report.Ptt.Title = StringTable.ReadString(1117394)
            Report.FirstTopTitle = 1

            _panelForm.BuildProcSettingsReport(1, Report)

' The normal finish, and the return point after a runtime error, restore the output view and the
' default cursor.
LabelDone:

            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' Reached only through the `On Error` set above. The error message is shown, and `Resume` clears
' the error and continues at `LabelDone`.
ErrorHandler:

            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume LabelDone

' Reached only by `GoTo`, since `LabelDone` exits first. The message in `SheetName` is shown, but
' the output view is not restored on this path.
ErrorTran:

            Cursor.Current = Cursors.Default

            SeriesModule.ShowFatalMessage(SheetName)

        End Sub

    End Class
End Namespace
