' Turns the settings in a panel object array into a group sequential design and carries it through
' to the report. Values are read by index from _panelObjects(i).V(0) into class fields and into
' _looks(0), which serves as the template look. The method then builds the spending functions,
' checks the factor specifications and information fractions, and copies _looks(0) into each stage
' look. Stage boundaries are computed through PowerBoundaryTools for one of nine design codes held
' in GSDesign, and these feed ComputePowerCurves, SetFinalStageCount, BuildSectionPages and the
' settings report, in that order. A failed check leaves a message in AuthorName and jumps to
' BuildDesign_Fail, while a runtime error after the handler is armed goes to BuildDesign_Error.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPropsSM

        ''' <summary>
        ''' Every setting below is read as _panelObjects(i).V(0) for a fixed index i, so the panel
        ''' array passed in must hold entries up to the highest index used here. PF becomes
        ''' _panelForm, which is handed to the boundary routines and used for the notes box and the
        ''' final settings report.
        ''' </summary>
        Friend Sub BuildDesign(ByRef NumTablesOut As Integer, ByRef PanelObjOut() As Reporting2.PanelObjType, ByRef PF As PanelFrm)
            Dim sampleCount As Integer
            Dim lastStage As Integer
            Dim numDecimals As Integer
            Dim p1, p2 As Double
            Dim counter As Integer
            Dim uniqueCount, rowCount, colCount As Integer
            Dim rowMsg, colMsg As String
            Dim rowValues(), colValues() As Double
            Dim rowSpec, colSpec As String
            Dim propCount As Integer
            Dim stageSpec As Object
            Dim stageFactorCount As Integer
            Dim sideSpec As Object
            Dim sideFactorCount As Integer

            ' Both references are kept in class fields so that helper methods such as
            ' ComputeInformation, RunTwoProportionTest and BuildSectionPages, which take no
            ' arguments, can work on the same panel data and form.
            _panelObjects = PanelObjOut
            _panelForm = PF

            AutoReportModule.InitRuler(Report.TitleRuler)

            ReDim LabelsA(4)
            ' The stage total sizes most arrays that follow. _looks gets indices 0 to stageTotal +
            ' 1: index 0 is the template, and 1 to stageTotal receive copies of it later. For
            ' example, a stage total of 3 gives _looks(0..4), which matches the StageCount + 1
            ' upper bound of the temporary look arrays used in the boundary step.
            Dim stageTotal As Integer = CInt(_panelObjects(54).V(0))
            ReDim _looks(stageTotal + 1)
            ' In designs 6 and 9 this value is compared with Math.Abs of a lower bound, so a bound
            ' of exactly plus or minus 10 is treated as absent when checking for overlap.
            MissingValue = 10.0
            ReDim Factors(5)
            ReDim ResultGrid(1, 1)
            ReDim PendingFactors(5)
            ReDim PendingResultGrid(1, 1)
            ReDim _sectionLists(1)

            ' Each display pattern is built from one panel value at the FontSize held when the
            ' method is entered. FontSize is only reassigned further down, after all twelve
            ' patterns have been built.
            NumberFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), FontSize)
            FooterText = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), FontSize)
            LegendText = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), FontSize)
            HeaderText = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), FontSize)
            _meanFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), FontSize)
            _deltaFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), FontSize)
            _propsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), FontSize)
            _powerFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), FontSize)
            Comment = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), FontSize)
            ConclusionText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), FontSize)
            PercentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), FontSize)
            SummaryText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), FontSize)

            ' VarEstType is fixed at 1 for every design. The other _meanType settings come from
            ' the panel and are read before AllocateArrays runs further down.
            _meanType.VarEstType = 1
            _meanType.CCType = CInt(_panelObjects(331).V(0))
            _meanType.ZeroMethod = CInt(_panelObjects(333).V(0))
            _meanType.ZeroValue = SpecialFunctions.ToValue(_panelObjects(334).V(0))
            OutputMode = CInt(_panelObjects(315).V(0))
            _meanType.RemainLookProps = CInt(_panelObjects(10).V(0))

            ' Panel 41 holds a zero-based choice, so adding 1 and remapping turns 0, 1 and 2 into
            ' design codes 1, 4 and 7. For example, a panel value of 2 gives 3, which becomes 7.
            ' Any other value passes through unchanged, and only those values can reach the other
            ' codes handled by the later Select blocks.
            _looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).GSDesign = 1
                Case 2
                    _looks(0).GSDesign = 4
                Case 3
                    _looks(0).GSDesign = 7
            End Select

            p1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
            p2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
            Power = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
            UpperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
            ReportLabel = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))
            sampleCount = CInt(_panelObjects(146).V(0))
            _includeHeader = CInt(_panelObjects(171).V(0))
            _includeSummary = CInt(_panelObjects(172).V(0))
            _simulationFlag = CInt(_panelObjects(173).V(0))
            _includeCurves = CInt(_panelObjects(174).V(0))
            _includeTables = CInt(_panelObjects(175).V(0))
            _includeNotes = CInt(_panelObjects(176).V(0))
            _includeAppendix = CInt(_panelObjects(177).V(0))

            ' Panels 17, 18 and 19 are the same entries that later set DelDesignFlag, DelDataFlag
            ' and DelCustomFlag. This test, and the two identical tests below, read the legend,
            ' axis and grid options only when at least one of them is nonzero.
            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _includeLegend = CInt(_panelObjects(178).V(0))
                _includeAxes = CInt(_panelObjects(312).V(0))
            End If

            SimulationCount = CInt(_panelObjects(320).V(0))
            ' Any count below 2 is replaced by 1000, so a value of 0, 1 or a negative count from
            ' the panel becomes 1000, while 2 is kept as 2.
            If SimulationCount < 2 Then SimulationCount = 1000
            LabelOffset = CInt(_panelObjects(321).V(0))

            _titleHeaderFlag = CInt(_panelObjects(302).V(0))
            _titleRulerFlag = CInt(_panelObjects(303).V(0))
            _titleTableFlag = CInt(_panelObjects(304).V(0))
            _titleCurveFlag = CInt(_panelObjects(305).V(0))
            _titleNoteFlag = CInt(_panelObjects(306).V(0))
            _titleAppendixFlag = CInt(_panelObjects(307).V(0))

            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _titleLegendFlag = CInt(_panelObjects(313).V(0))
            End If

            _repeatHeaderFlag = CInt(_panelObjects(181).V(0))
            _repeatRulerFlag = CInt(_panelObjects(236).V(0))
            _repeatTableFlag = CInt(_panelObjects(182).V(0))
            _repeatDetailFlag = CInt(_panelObjects(183).V(0))
            _repeatCurveFlag = CInt(_panelObjects(184).V(0))
            _repeatNoteFlag = CInt(_panelObjects(185).V(0))
            ReadOrder = CInt(_panelObjects(206).V(0))
            _repeatAppendixFlag = CInt(_panelObjects(186).V(0))
            _repeatLegendFlag = CInt(_panelObjects(187).V(0))

            If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
                _repeatAxisFlag = CInt(_panelObjects(188).V(0))
                _repeatGridFlag = CInt(_panelObjects(314).V(0))
            End If

            LineStyle = CInt(_panelObjects(127).V(0))
            ShadeIndex = CInt(_panelObjects(128).V(0))
            IterationCount = CInt(_panelObjects(155).V(0))
            CycleCount = CInt(_panelObjects(156).V(0))

            ' The nine codes fall into three groups of three. Codes 1, 4 and 7 read panel 64 plus
            ' 1, use OrderIndex 1, and copy the result into AltHypoBasic. Codes 2, 5 and 8 force
            ' AlternativeHypo to 0 with OrderIndex 2. Codes 3, 6 and 9 read panel 65 plus 1 with
            ' OrderIndex 2 and set AltHypoBasic to 0. A code outside 1 to 9 leaves all three
            ' values unchanged.
            Select Case _looks(0).GSDesign
                Case 1
                    _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                    OrderIndex = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 2
                    _looks(0).AlternativeHypo = 0
                    OrderIndex = 2
                    _meanType.AltHypoBasic = 0
                Case 3
                    _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                    OrderIndex = 2
                    _meanType.AltHypoBasic = 0
                Case 4
                    _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                    OrderIndex = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 5
                    _looks(0).AlternativeHypo = 0
                    OrderIndex = 2
                    _meanType.AltHypoBasic = 0
                Case 6
                    _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                    OrderIndex = 2
                    _meanType.AltHypoBasic = 0
                Case 7
                    _looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
                    OrderIndex = 1
                    _meanType.AltHypoBasic = _looks(0).AlternativeHypo
                Case 8
                    _looks(0).AlternativeHypo = 0
                    OrderIndex = 2
                    _meanType.AltHypoBasic = 0
                Case 9
                    _looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
                    OrderIndex = 2
                    _meanType.AltHypoBasic = 0
            End Select
            ' A copy is kept because each boundary branch below overwrites _looks with clones of
            ' its temporary look arrays. The hold value is then written back into every look so
            ' that AlternativeHypo again matches the panel.
            _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

            ' A value of 0 gives two sides, and 1 or 2 gives one side, each with its own text. Any
            ' other value leaves Sides and AltHypoStr as they were.
            Select Case _looks(0).AlternativeHypo
                Case 0
                    _looks(0).Sides = 2
                    _looks(0).AltHypoStr = StringTable.ReadString(1136829)
                Case 1
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = StringTable.ReadString(1137575)
                Case 2
                    _looks(0).Sides = 1
                    _looks(0).AltHypoStr = StringTable.ReadString(1137606)
            End Select

            ' Codes 3, 6 and 9 replace the text chosen just above, whatever AlternativeHypo is.
            ' Code 3 reuses the two-sided text, and codes 6 and 9 share a different string.
            Select Case _looks(0).GSDesign
                Case 3
                    _looks(0).AltHypoStr = StringTable.ReadString(1136829)
                Case 6
                    _looks(0).AltHypoStr = StringTable.ReadString(1136992)
                Case 9
                    _looks(0).AltHypoStr = StringTable.ReadString(1136992)
            End Select

            FillIndex = CInt(_panelObjects(129).V(0))
            LabelIndex = CInt(_panelObjects(137).V(0))
            OffsetX = CInt(_panelObjects(130).V(0))
            TickIndex = CInt(_panelObjects(138).V(0))
            OffsetY = CInt(_panelObjects(139).V(0))
            AxisIndex = CInt(_panelObjects(132).V(0))
            SectionIndex = CInt(_panelObjects(131).V(0))

            ' The design difference is Mean1Design minus Mean2Design, for example 0.6 - 0.4 = 0.2.
            ' DeltaData starts equal to it, so Del(1) and Del(2) below begin with the same
            ' numbers.
            With _looks(0)
                .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
                .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
                .SM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(336).V(0)))
                .DeltaDesign = .Mean1Design - .Mean2Design
                .DeltaData = .DeltaDesign

                ' Counts, values and messages start cleared before each specification is resolved.
                ' The counts and value arrays read in the loop below are the ones returned by
                ' ResolveValueSpec for the row and column specifications. Both calls pass the full
                ' Double range as limits.
                uniqueCount = 0
                rowCount = 0
                colCount = 0
                rowValues = New Double() {0.0, 0.0}
                colValues = New Double() {0.0, 0.0}
                rowMsg = ""
                colMsg = ""
                rowSpec = CStr(_panelObjects(20).V(0))
                colSpec = CStr(_panelObjects(21).V(0))
                SeriesModule.ResolveValueSpec(rowSpec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, rowCount, rowValues, rowMsg)
                SeriesModule.ResolveValueSpec(colSpec, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, colCount, colValues, colMsg)
                .iDelRptId = 1
                ' Every row value is paired with every column value. For example, 2 row values and
                ' 3 column values give 6 pairs, so NumDels becomes 8 when panel 19 is nonzero and
                ' stays 2 otherwise.
                uniqueCount = rowCount * colCount
                If _panelObjects(19).V(0) <> 0 Then
                    .NumDels = 2 + uniqueCount
                Else
                    .NumDels = 2
                End If
                ' ReDim without Preserve creates fresh entries 0 to NumDels. Slot 1 holds the
                ' design difference, slot 2 the data difference, and slots 3 onward the custom
                ' pairs. Slot 0 is not filled here.
                ReDim .Del(.NumDels)

                .Del(1).Delta = .DeltaDesign
                .Del(1).M1 = .Mean1Design
                .Del(1).M2 = .Mean2Design
                .Del(2).Delta = .DeltaData
                .Del(2).M1 = .Mean1Design
                .Del(2).M2 = .Mean2Design

                ' The pairs are stored row by row, starting at slot 3. For example, rows 0.5 and
                ' 0.6 against columns 0.3 and 0.4 give Del(3) = 0.2, Del(4) = 0.1, Del(5) = 0.3
                ' and Del(6) = 0.2. The value arrays are read from index 1, so index 0 is never
                ' used.
                If _panelObjects(19).V(0) <> 0 Then
                    counter = 0
                    For rowIdx As Integer = 1 To rowCount
                        For colIdx As Integer = 1 To colCount
                            counter = counter + 1
                            .Del(counter + 2).Delta = rowValues(rowIdx) - colValues(colIdx)
                            .Del(counter + 2).M1 = rowValues(rowIdx)
                            .Del(counter + 2).M2 = colValues(colIdx)
                        Next colIdx
                    Next rowIdx
                End If

                ' Each flag is only ever set to 1 here. A zero panel value leaves the flag at
                ' whatever the look already held.
                If _panelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
                If _panelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
                If _panelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
            End With
            _looks(0).Delta = _looks(0).DeltaDesign

            ColorIndex = CInt(_panelObjects(43).V(0))
            MarkerIndex = CInt(_panelObjects(76).V(0))

            ListSamples.LoadDefaultSizes(VariableLabels, CounterA)

            PrecisionDigits = CInt(_panelObjects(77).V(0))
            FontIndex = CInt(_panelObjects(78).V(0))
            GridIndex = CInt(_panelObjects(75).V(0))
            RepeatCount = CInt(_panelObjects(103).V(0))
            ' The panel value is converted straight to the _InputType enumeration, so it must be
            ' one of that enumeration's numeric values.
            InputMode = CType(_panelObjects(122).V(0), Enums._InputType)
            numDecimals = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
            ' Panel 69 is the same entry read into Mean1Design above, and it also supplies
            ' Sig1K(0) and Sigma1(0) further down.
            EffectSize = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

            FontSize = 0
            If FontSize = 1 Then FontSize = 0 Else FontSize = 2

            ' The percentage in UpperLimit becomes a tail probability. For example, 95 gives 1 -
            ' 95 / 100 = 0.05.
            _looks(0).CIAlpha = 1.0 - UpperLimit / 100.0
            ReportLabel = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))

            ' NumStages must be set before the spending functions are built, because each call
            ' receives it. Codes 1 and 2 build only the BE function. Code 3 adds BH, codes 4, 5, 7
            ' and 8 add BFE, and codes 6 and 9 build BE, BH, BFE and BFH. A problem is reported
            ' through AuthorName, which the check that follows turns into BuildDesign_Fail.
            _looks(0).NumStages = stageTotal
            Select Case _looks(0).GSDesign
                Case 1
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                Case 2
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                Case 3
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, OrderIndex, AuthorName)
                Case 4
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, OrderIndex, AuthorName)
                Case 5
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, OrderIndex, AuthorName)
                Case 6
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, OrderIndex, AuthorName)
                Case 7
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, OrderIndex, AuthorName)
                Case 8
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, OrderIndex, AuthorName)
                Case 9
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, OrderIndex, AuthorName)
                    PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, OrderIndex, AuthorName)
            End Select

            'error checking
            If AuthorName > "" Then GoTo BuildDesign_Fail

            ' Reaching this point means no spending call left a message. The function id is read
            ' again from panel 85. Only ids 0 and 6 take a parameter, from panels 86 and 87
            ' respectively, and every other id keeps a parameter of 0.
            _looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
            _looks(0).BE.FuncParm = 0.0
            Select Case _looks(0).BE.FuncID
                Case 0
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
                Case 6
                    _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
            End Select
            ' Ids 0 and 6 add the parameter to the display name. For example, id 6 with a panel 87
            ' value of 2 produces the prefix text, then "2", then the closing text. Id 7 and any
            ' unlisted id leave Name unchanged.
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

            ' From here on, runtime errors go to BuildDesign_Error. Errors raised in the
            ' statements above are not routed through that handler.
            On Error GoTo BuildDesign_Error
            ' Every exit path below sets the cursor back to Default, so the wait cursor lasts only
            ' while this method runs.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' The three flags are combined with bitwise Or, so any nonzero flag triggers the seed
            ' check. These flags are only read when one of panels 17, 18 or 19 is nonzero;
            ' otherwise they keep the value they already had.
            If (_includeAxes Or _titleLegendFlag Or _repeatGridFlag) <> 0 Then
                RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                TextBuilder.EvaluateExpression(RandomSeed, SeedWasGenerated, AuthorName)
                ' A message left in AuthorName by the expression evaluation stops the build before
                ' any report state is reset.
                If AuthorName <> "" Then GoTo BuildDesign_Fail
            End If

            ' InitializeReport runs before the section title array is sized to indices 0 to 95 and
            ' before the labels that follow are read.
            InitializeReport()
            ReDim _sectionTitles(95)

            ' These four trimmed labels are later passed to MLBreaks and written into the first
            ' row of ResultGrid and PendingResultGrid.
            ReferenceLabel = Trim(CStr(_panelObjects(7).V(0)))
            SecondaryLabel = Trim(CStr(_panelObjects(8).V(0)))
            VersionLabel = Trim(CStr(_panelObjects(327).V(0)))
            ProjectCode = Trim(CStr(_panelObjects(328).V(0)))

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            ' The document state is reset before the first title is assigned. The title is
            ' replaced by a second one just before the settings report is built.
            AutoReportModule.ResetDocumentState(Report)
            Report.Ptt.Title = StringTable.ReadString(1137635)

            ' CInt rounds the panel value to the nearest integer rather than truncating it, so 2.6
            ' becomes 3.
            _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

            ' The panel values are stored twice: once in the working fields and once in hold
            ' fields. After the boundary step replaces _looks with clones, the hold fields restore
            ' TestAlpha and TestBeta in every look.
            _baseValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
            Tolerance = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            _looks(0).TestAlpha = _baseValue
            _looks(0).TestAlphaHold = _baseValue
            _looks(0).TestBeta = Tolerance
            _looks(0).TestBetaHold = Tolerance
            ' Every per-stage array is sized from 0 to stageTotal, so index 0 and the final stage
            ' index are both valid. The arrays that follow rely on the same bound.
            ReDim _looks(0).Sig1K(stageTotal)
            ReDim _looks(0).Sig2K(stageTotal)
            ReDim _looks(0).Sig1Stg(stageTotal)
            ReDim _looks(0).Sig2Stg(stageTotal)
            ReDim _looks(0).Sig1KIn(stageTotal)
            ReDim _looks(0).Sig2KIn(stageTotal)
            ReDim _looks(0).Sig1StgIn(stageTotal)
            ReDim _looks(0).Sig2StgIn(stageTotal)
            ReDim _looks(0).N1(stageTotal)
            ReDim _looks(0).N2(stageTotal)
            ReDim _looks(0).N1In(stageTotal)
            ReDim _looks(0).N2In(stageTotal)

            ' The absolute panel values go into index 0 and are copied to the final stage index,
            ' so both ends of each array hold the same value.
            _looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
            _looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
            _looks(0).N1(stageTotal) = _looks(0).N1(0)
            _looks(0).N2(stageTotal) = _looks(0).N2(0)

            ' AllocateArrays must run before Sigma1(0) and Sigma2(0) are assigned, because those
            ' arrays are written straight after it.
            _meanType.AllocateArrays()

            _looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            _meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
            _meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

            ReDim _looks(0).InfoVal(stageTotal)
            ReDim _looks(0).InfoPropsAct(stageTotal)

            ' Panel 6 chooses how the fractions are set. With 0 they are equally spaced, k /
            ' stageTotal; for example, 4 stages give 0.25, 0.5, 0.75 and 1.0. The last fraction is
            ' written as exactly 1.0 rather than computed. With 1 they are read from the panel 5
            ' text. Any other value leaves every fraction at 0.
            Select Case _panelObjects(6).V(0)
                Case 0
                    For k As Integer = 1 To stageTotal - 1
                        _looks(0).InfoPropsAct(k) = k / stageTotal
                    Next k
                    _looks(0).InfoPropsAct(stageTotal) = 1.0
                Case 1
                    propCount = 0
                    ' A returned count of 1, 2 or 3 is treated as an error code, and each one has
                    ' its own message. Any other count lets the build continue with the fractions
                    ' that were read.
                    SeriesModule.ReadNormalizedCoefficients(stageTotal, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, propCount)
                    If propCount = 1 Then
                        AuthorName = StringTable.ReadString(1116454)
                        GoTo BuildDesign_Fail
                    End If
                    If propCount = 2 Then
                        AuthorName = StringTable.ReadString(1116555)
                        GoTo BuildDesign_Fail
                    End If
                    If propCount = 3 Then
                        AuthorName = StringTable.ReadString(1116636)
                        GoTo BuildDesign_Fail
                    End If
            End Select

            ' The loop runs once per stage and uses the class field WidthPixels as its counter.
            ' Each pass re-parses the factor specifications and runs the pairwise tests. Only the
            ' class fields these steps set carry over to later passes.
            For WidthPixels = 1 To _looks(0).NumStages
                GridLines = ProcDataHelpers.GetNonEmptyRowCount()
                ' The row count is clamped to at least 1, so a table with no non-empty rows is
                ' still handled as a single row.
                If GridLines < 1 Then GridLines = 1

                ' The panel 63 specification fills ExtraFactors and sets LineWidth. MaxBreaks is
                ' CountCombinations(5, LineWidth), and each of those entries copies one parsed
                ' variable number into PendingFactors.
                ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, LineWidth, ExtraFactors)
                PendingBreakParameters.MaxBreaks = SpecialFunctions.CountCombinations(5, LineWidth)
                For Attempts = 1 To PendingBreakParameters.MaxBreaks
                    PendingFactors(Attempts).Varin = SpecParser.ParseSingleIndex(0, ExtraFactors(Attempts).Var.VarNo.ToString())
                Next

                FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
                stageSpec = FactorVarNo.ToString()
                stageFactorCount = 1
                ProcDataHelpers.InitializeFactors(stageSpec, 0, 0, stageFactorCount, TertiaryFactors)
                ' The panel 121 entry must resolve to exactly one factor, and LineWidth must be
                ' positive. Either failure stops the build with its own message.
                If stageFactorCount <> 1 Then
                    AuthorName = StringTable.ReadString(1128272)
                    GoTo BuildDesign_Fail
                End If
                If LineWidth <= 0 Then
                    AuthorName = StringTable.ReadString(1116824)
                    GoTo BuildDesign_Fail
                End If

                ' The panel 126 specification is handled the same way as panel 63, filling
                ' FactorLevels and Factors and setting _breakParams.MaxBreaks from MinimumIndex.
                ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, MinimumIndex, FactorLevels)
                _breakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, MinimumIndex)
                For Attempts = 1 To _breakParams.MaxBreaks
                    Factors(Attempts).Varin = SpecParser.ParseSingleIndex(0, FactorLevels(Attempts).Var.VarNo.ToString())
                Next

                SpendingIndex = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
                sideSpec = SpendingIndex.ToString()
                sideFactorCount = 1
                ProcDataHelpers.InitializeFactors(sideSpec, 0, 0, sideFactorCount, SecondaryFactors)
                ' SubjectIndex records whether the panel 323 entry resolved to exactly one factor
                ' (1) or not (0). This result does not stop the build.
                If sideFactorCount = 1 Then
                    SubjectIndex = 1
                Else
                    SubjectIndex = 0
                End If

                ' The labels are written into the first row after MLBreaks returns, so they
                ' replace whatever MLBreaks put in those cells.
                CellClassifier.MLBreaks(ReferenceLabel, SecondaryLabel, _breakParams, Factors, ResultGrid, False, False, 0)
                ResultGrid(1, 1) = ReferenceLabel
                ResultGrid(1, 2) = SecondaryLabel
                CellClassifier.MLBreaks(VersionLabel, ProjectCode, PendingBreakParameters, PendingFactors, PendingResultGrid, False, False, 0)
                PendingResultGrid(1, 1) = VersionLabel
                PendingResultGrid(1, 2) = ProjectCode

                ' ExtraRows is set before the pairwise tests run. PollForCancel is called once per
                ' stage pass, before the test loop starts.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                ChartHelpers.PollForCancel()

                ' For each of the LineWidth entries, RunTwoProportionTest runs once for every pair
                ' of breaks in which ColumnIndex is below SelectedStage. For example, 3 breaks
                ' give the pairs (1,2), (1,3) and (2,3), which is 3 calls per entry. The test
                ' takes its inputs from class fields such as EnrollmentCount and DropoutCount, not
                ' from arguments.
                For Attempts = 1 To LineWidth
                    For ColumnIndex = 1 To _breakParams.NumBreaks
                        For SelectedStage = ColumnIndex + 1 To _breakParams.NumBreaks
                            EnrollmentCount = 1
                            DropoutCount = 2
                            RunTwoProportionTest()
                        Next
                    Next
                Next
            Next

            ' ComputeCumulativeStages updates _looks and _meanType, and the NumStagesData it
            ' leaves sets _finalStage and MarginTop. MarginTop is the upper look index used by
            ' every per-look loop below, and ComputeInformation runs after it.
            StageCount = _looks(0).NumStages
            ComputeCumulativeStages(_looks, _meanType)
            _finalStage = _looks(0).NumStagesData
            MarginTop = _finalStage
            ComputeInformation()

            ' When the data cover every stage, the final stage is left out of the check below,
            ' since its fraction is 1.0. For example, 4 stages with NumStagesData 4 check looks 1
            ' to 3, and NumStagesData 2 checks looks 1 to 2.
            If _looks(0).NumStagesData = _looks(0).NumStages Then
                lastStage = _looks(0).NumStagesData - 1
            Else
                lastStage = _looks(0).NumStagesData
            End If

            ' Any checked look whose own information fraction is 1.0 or more stops the build. The
            ' message is assembled from the look number and the stage total.
            For k As Integer = 1 To lastStage
                If _looks(k).InfoPropsAct(k) >= 1.0 Then
                    AuthorName = StringTable.ReadString(1116899) & k.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
                    GoTo BuildDesign_Fail
                End If
            Next k

            ' CopyLookSettings is called only after the fractions have been checked. It copies the
            ' template into each stage look, 1 to NumStages, before the boundary arrays are sized.
            For k As Integer = 1 To _looks(0).NumStages
                CopyLookSettings(_looks(0), _looks(k))
            Next k

            ' For each look from 0 to MarginTop, the NominalLevel and LoBndZ arrays of all four
            ' boundary sets are recreated with indices 0 to that look's NumStages. ReDim without
            ' Preserve clears anything they held before.
            For _stageCount = 0 To MarginTop
                ReDim _looks(_stageCount).BE.NominalLevel(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BE.LoBndZ(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BH.NominalLevel(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BH.LoBndZ(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BFE.NominalLevel(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BFE.LoBndZ(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BFH.NominalLevel(_looks(_stageCount).NumStages)
                ReDim _looks(_stageCount).BFH.LoBndZ(_looks(_stageCount).NumStages)
            Next

            ' Every branch follows the same pattern: copy _looks into temporary arrays with a
            ' factor, run the spending tables on those arrays, bring the results back into _looks,
            ' and then move each stage's computed bounds into the BE, BH, BFE and BFH sets. The
            ' factor is 1.0 for codes 1, 2, 4 and 7 and 2.0 for codes 3, 5, 6, 8 and 9.
            Select Case _looks(0).GSDesign
                Case 1
                    ' Code 1 copies the results back with CopyLooks rather than by cloning. The
                    ' hold fields are therefore not restored here, and stage bounds and nominal
                    ' levels are copied straight from Del(1) for stages 1 to NumStages.
                    Dim boundLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 1.0, _looks, boundLooks)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(boundLooks, _panelForm)
                    CopyLooks(StageCount + 1, 1.0, boundLooks, _looks)
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            _looks(_stageCount).BE.LoBndZ(k) = _looks(_stageCount).Del(1).EffBndLow(k)
                            _looks(_stageCount).BE.HiBndZ(k) = _looks(_stageCount).Del(1).EffBndUp(k)
                            _looks(_stageCount).BE.NominalLevel(k) = _looks(_stageCount).Del(1).AlphaNom(k)
                        Next k
                    Next

                Case 2
                    ' Code 2 starts at stage 0 and gives BH the same lower bound as BE. The
                    ' nominal level stored is half of AlphaNom; for example, 0.02 becomes 0.01.
                    ' DoubleLoIntoTotal is then applied to BE at each stage.
                    Dim boundLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 1.0, _looks, boundLooks)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(boundLooks, _panelForm)
                    CopyLooks(StageCount + 1, 1.0, boundLooks, _looks)
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 0 To _looks(_stageCount).NumStages
                            _looks(_stageCount).BE.LoBndZ(k) = _looks(_stageCount).Del(1).EffBndLow(k)
                            _looks(_stageCount).BH.LoBndZ(k) = _looks(_stageCount).Del(1).EffBndLow(k)
                            _looks(_stageCount).BE.HiBndZ(k) = _looks(_stageCount).Del(1).EffBndUp(k)
                            _looks(_stageCount).BE.NominalLevel(k) = _looks(_stageCount).Del(1).AlphaNom(k) / 2.0
                            PowerBoundaryTools.DoubleLoIntoTotal(k, _looks(_stageCount).BE, _looks(_stageCount).BE)
                        Next k
                    Next

                Case 3
                    ' Code 3 runs two separate spending passes, one on the effLooks copy and one
                    ' on the harmLooks copy. _looks is then replaced by clones of effLooks, the
                    ' hold values are restored, and Sides is set to 2.
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim harmLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 2.0, _looks, effLooks)
                    CopyHarmLooks(StageCount + 1, 2.0, _looks, harmLooks)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, _panelForm)
                    PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, _panelForm)
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 2
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            ' TestDirection decides which side each source fills. With 1, effLooks
                            ' gives the BE upper bound and harmLooks gives the BH lower bound.
                            ' With 0 the roles are mirrored. When OutputMode is 0, the bound taken
                            ' from harmLooks (direction 1) or effLooks (direction 0) has its sign
                            ' flipped; for example, an upper bound of 2.1 is stored as a lower
                            ' bound of -2.1.
                            Select Case _looks(_stageCount).BE.TestDirection
                                Case 1
                                    _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                                    If OutputMode = 0 Then
                                        _looks(_stageCount).BH.LoBndZ(k) = -harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    Else
                                        _looks(_stageCount).BH.LoBndZ(k) = harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    End If
                                    ' The single-stage transfers must come before
                                    ' CombineSpendingBounds, so that the combine step sees this
                                    ' stage's values and not ones left from the previous stage.
                                    PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CopyLoSpending(k, harmLooks(_stageCount).BE, _looks(_stageCount).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BE, _looks(_stageCount).BH, _looks(_stageCount).BE)
                                Case 0
                                    If OutputMode = 0 Then
                                        _looks(_stageCount).BE.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                                    Else
                                        _looks(_stageCount).BE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                                    End If
                                    _looks(_stageCount).BH.HiBndZ(k) = harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_stageCount).BE, _looks(_stageCount).BH)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BH, _looks(_stageCount).BE, _looks(_stageCount).BE)
                            End Select
                            _looks(_stageCount).BE.NominalLevel(k) = effLooks(_stageCount).Del(1).AlphaNom(k)
                            _looks(_stageCount).BH.NominalLevel(k) = harmLooks(_stageCount).Del(1).AlphaNom(k)
                        Next k
                    Next

                Case 4
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 1.0, _looks, effLooks)
                    CopyFutilityLooks(StageCount + 1, 1.0, _looks, futLooks)
                    ' StageSizes gets one zeroed entry per index from 0 to NumStages and is passed
                    ' to every dual spending call in this branch.
                    ReDim StageSizes(_looks(0).NumStages)
                    For MaxStages = 0 To _looks(0).NumStages
                        StageSizes(MaxStages) = 0
                    Next
                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 1
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            Select Case _looks(_stageCount).BE.TestDirection
                                Case 1
                                    _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    ' Nominal levels are normal tail probabilities of the stored
                                    ' bounds: the upper tail 1 - NormalCdf(z) for direction 1 and
                                    ' the lower tail NormalCdf(z) for direction 0. For example, an
                                    ' upper bound of 1.96 gives 1 - 0.975 = 0.025.
                                    _looks(_stageCount).BE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BE.HiBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.LoBndZ(k))
                                Case 0
                                    _looks(_stageCount).BE.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.HiBndZ(k) = -effLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BE.LoBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.HiBndZ(k))
                            End Select
                        Next k
                    Next

                Case 5
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 2.0, _looks, effLooks)
                    CopyFutilityLooks(StageCount + 1, 2.0, _looks, futLooks)
                    ReDim StageSizes(_looks(0).NumStages)
                    For MaxStages = 0 To _looks(0).NumStages
                        StageSizes(MaxStages) = 0
                    Next
                    ' When overlap is not kept, the bounds are recomputed while interim lower
                    ' bounds stay negative. Each negative bound raises StageSizes for the current
                    ' look by 1, recomputes, and then tests the next stage against the new bounds.
                    ' The first non-negative stage ends the loop. The final stage is never tested.
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                        For _stageCount = 0 To MarginTop
                            For MaxStages = 1 To _looks(0).NumStages - 1
                                If effLooks(_stageCount).Del(1).EffBndLow(MaxStages) < 0.0 Then
                                    StageSizes(_stageCount) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                    End If
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 2
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            ' Code 5 sets the BH and BFH bounds as mirror images of the effLooks
                            ' bounds. For example, an upper bound of 2.4 gives a BH lower bound of
                            ' -2.4.
                            _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                            _looks(_stageCount).BFE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndLow(k)
                            _looks(_stageCount).BH.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                            _looks(_stageCount).BFH.HiBndZ(k) = -effLooks(_stageCount).Del(1).EffBndLow(k)
                            PowerBoundaryTools.DoubleLoIntoTotal(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                            _looks(_stageCount).BE.NominalLevel(k) = effLooks(_stageCount).Del(1).AlphaNom(k)
                            ' BFE's nominal level is the upper tail above the interim lower bound.
                            ' For example, a bound of 0.5 gives 1 - NormalCdf(0.5), about 0.309.
                            _looks(_stageCount).BFE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(effLooks(_stageCount).Del(1).EffBndLow(k))
                        Next k
                    Next

                Case 6
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim harmLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim harmFutLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 2.0, _looks, effLooks)
                    CopyFutilityLooks(StageCount + 1, 2.0, _looks, futLooks)
                    CopyHarmLooks(StageCount + 1, 2.0, _looks, harmLooks)
                    CopyHarmFutilityLooks(StageCount + 1, 2.0, _looks, harmFutLooks)
                    ReDim StageSizes(_looks(0).NumStages)
                    For MaxStages = 0 To _looks(0).NumStages
                        StageSizes(MaxStages) = 0
                    Next
                    ' Code 6 recomputes both pairs, passing 1 for effLooks with futLooks and 2 for
                    ' harmLooks with harmFutLooks, while both lower bounds are present and
                    ' overlap. The two direction cases test the same inequality with the signs
                    ' moved. For example, an effLooks lower bound of -0.5 and a harmLooks lower
                    ' bound of 0.2 give -0.5 < -0.2, so StageSizes is raised by 1.
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                        For _stageCount = 0 To MarginTop
                            For MaxStages = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_stageCount).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(effLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And Not (Math.Abs(harmLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And effLooks(_stageCount).Del(1).EffBndLow(MaxStages) < -harmLooks(_stageCount).Del(1).EffBndLow(MaxStages) Then
                                            StageSizes(_stageCount) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(effLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And Not (Math.Abs(harmLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And -effLooks(_stageCount).Del(1).EffBndLow(MaxStages) > harmLooks(_stageCount).Del(1).EffBndLow(MaxStages) Then
                                            StageSizes(_stageCount) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, StageSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                    End If
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 1
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            Select Case _looks(_stageCount).BE.TestDirection
                                Case 1
                                    ' Four bound sets are filled from the two spending results.
                                    ' The BH and BFH values taken from harmLooks are negated for
                                    ' direction 1, while direction 0 takes them unchanged and
                                    ' negates the effLooks values instead.
                                    _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndLow(k)
                                    _looks(_stageCount).BH.LoBndZ(k) = -harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFH.HiBndZ(k) = -harmLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    PowerBoundaryTools.CopyLoSpending(k, harmLooks(_stageCount).BE, _looks(_stageCount).BH)
                                    PowerBoundaryTools.AssignHiFromLo(k, harmFutLooks(_stageCount).BE, _looks(_stageCount).BFH)
                                    ' Each CombineSpendingBounds call pairs a set with its
                                    ' counterpart and writes into BE or BFE. This is why the
                                    ' single-set transfers above it must come first.
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BE, _looks(_stageCount).BH, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BFH, _looks(_stageCount).BFE, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BE.HiBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.LoBndZ(k))
                                    _looks(_stageCount).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BH.LoBndZ(k))
                                    _looks(_stageCount).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BFH.HiBndZ(k))
                                Case 0
                                    _looks(_stageCount).BE.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.HiBndZ(k) = -effLooks(_stageCount).Del(1).EffBndLow(k)
                                    _looks(_stageCount).BH.HiBndZ(k) = harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFH.LoBndZ(k) = harmLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_stageCount).BE, _looks(_stageCount).BH)
                                    PowerBoundaryTools.CopyLoSpending(k, harmFutLooks(_stageCount).BE, _looks(_stageCount).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BH, _looks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BFE, _looks(_stageCount).BFH, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BE.LoBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.HiBndZ(k))
                                    _looks(_stageCount).BH.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BH.HiBndZ(k))
                                    _looks(_stageCount).BFH.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BFH.LoBndZ(k))
                            End Select
                        Next k
                    Next

                Case 7
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 1.0, _looks, effLooks)
                    CopyFutilityLooks(StageCount + 1, 1.0, _looks, futLooks)
                    ReDim StageSizes(_looks(0).NumStages)
                    For MaxStages = 0 To _looks(0).NumStages
                        StageSizes(MaxStages) = 0
                    Next
                    ' Code 7 matches code 4 except that it calls the Stage variant of the dual
                    ' spending routine.
                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 1
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            Select Case _looks(_stageCount).BE.TestDirection
                                Case 1
                                    _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BE.HiBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.LoBndZ(k))
                                Case 0
                                    _looks(_stageCount).BE.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.HiBndZ(k) = -effLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BE.LoBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.HiBndZ(k))
                            End Select
                        Next k
                    Next

                Case 8
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 2.0, _looks, effLooks)
                    CopyFutilityLooks(StageCount + 1, 2.0, _looks, futLooks)
                    ReDim StageSizes(_looks(0).NumStages)
                    For MaxStages = 0 To _looks(0).NumStages
                        StageSizes(MaxStages) = 0
                    Next
                    ' Code 8 follows the same overlap loop as code 5, using the Stage variant of
                    ' the dual spending routine.
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                        For _stageCount = 0 To MarginTop
                            For MaxStages = 1 To _looks(0).NumStages - 1
                                If effLooks(_stageCount).Del(1).EffBndLow(MaxStages) < 0.0 Then
                                    StageSizes(_stageCount) += 1
                                    PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                                Else
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                    End If
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 2
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                            _looks(_stageCount).BFE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndLow(k)
                            _looks(_stageCount).BH.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                            _looks(_stageCount).BFH.HiBndZ(k) = -effLooks(_stageCount).Del(1).EffBndLow(k)
                            PowerBoundaryTools.DoubleLoIntoTotal(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                            PowerBoundaryTools.DoubleLoIntoTotal(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                            _looks(_stageCount).BE.NominalLevel(k) = effLooks(_stageCount).Del(1).AlphaNom(k)
                            ' Code 8 takes the absolute value of the lower bound, so a bound of
                            ' -0.8 gives the same nominal level as 0.8: 1 - NormalCdf(0.8), about
                            ' 0.212.
                            _looks(_stageCount).BFE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(Math.Abs(effLooks(_stageCount).Del(1).EffBndLow(k)))
                        Next k
                    Next

                Case 9
                    Dim effLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim futLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim harmLooks(StageCount + 1) As GroupSequentialModule.LookType
                    Dim harmFutLooks(StageCount + 1) As GroupSequentialModule.LookType
                    CopyLooks(StageCount + 1, 2.0, _looks, effLooks)
                    CopyFutilityLooks(StageCount + 1, 2.0, _looks, futLooks)
                    CopyHarmLooks(StageCount + 1, 2.0, _looks, harmLooks)
                    CopyHarmFutilityLooks(StageCount + 1, 2.0, _looks, harmFutLooks)
                    ReDim StageSizes(_looks(0).NumStages)
                    For MaxStages = 0 To _looks(0).NumStages
                        StageSizes(MaxStages) = 0
                    Next
                    ' Code 9 follows code 6 step for step, including the overlap test and the
                    ' four-set transfer, but calls the Stage variant of the dual spending routine.
                    If futLooks(0).BFE.KeepOverlapped = 0 Then
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                        For _stageCount = 0 To MarginTop
                            For MaxStages = 1 To _looks(0).NumStages - 1
                                Select Case _looks(_stageCount).BE.TestDirection
                                    Case 1
                                        If Not (Math.Abs(effLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And Not (Math.Abs(harmLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And effLooks(_stageCount).Del(1).EffBndLow(MaxStages) < -harmLooks(_stageCount).Del(1).EffBndLow(MaxStages) Then
                                            StageSizes(_stageCount) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                    Case 0
                                        If Not (Math.Abs(effLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And Not (Math.Abs(harmLooks(_stageCount).Del(1).EffBndLow(MaxStages)) = MissingValue) And -effLooks(_stageCount).Del(1).EffBndLow(MaxStages) > harmLooks(_stageCount).Del(1).EffBndLow(MaxStages) Then
                                            StageSizes(_stageCount) += 1
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                                            PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                                        Else
                                            Exit For
                                        End If
                                End Select
                            Next
                        Next
                    Else
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, StageSizes, _panelForm)
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, StageSizes, _panelForm)
                    End If
                    For idx As Integer = 0 To StageCount + 1
                        _looks(idx) = CType(effLooks(idx).Clone(), GroupSequentialModule.LookType)
                        _looks(idx).AlternativeHypo = _looks(idx).AlternativeHypoHold
                        _looks(idx).TestAlpha = _looks(idx).TestAlphaHold
                        _looks(idx).TestBeta = _looks(idx).TestBetaHold
                        _looks(idx).Sides = 1
                    Next idx
                    For _stageCount = 0 To MarginTop
                        For k As Integer = 1 To _looks(_stageCount).NumStages
                            Select Case _looks(_stageCount).BE.TestDirection
                                Case 1
                                    _looks(_stageCount).BE.HiBndZ(k) = effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.LoBndZ(k) = effLooks(_stageCount).Del(1).EffBndLow(k)
                                    _looks(_stageCount).BH.LoBndZ(k) = -harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFH.HiBndZ(k) = -harmLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.AssignHiFromLo(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CopyLoSpending(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    PowerBoundaryTools.CopyLoSpending(k, harmLooks(_stageCount).BE, _looks(_stageCount).BH)
                                    PowerBoundaryTools.AssignHiFromLo(k, harmFutLooks(_stageCount).BE, _looks(_stageCount).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BE, _looks(_stageCount).BH, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BFH, _looks(_stageCount).BFE, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BE.HiBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.LoBndZ(k))
                                    _looks(_stageCount).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BH.LoBndZ(k))
                                    _looks(_stageCount).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BFH.HiBndZ(k))
                                Case 0
                                    _looks(_stageCount).BE.LoBndZ(k) = -effLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFE.HiBndZ(k) = -effLooks(_stageCount).Del(1).EffBndLow(k)
                                    _looks(_stageCount).BH.HiBndZ(k) = harmLooks(_stageCount).Del(1).EffBndUp(k)
                                    _looks(_stageCount).BFH.LoBndZ(k) = harmLooks(_stageCount).Del(1).EffBndLow(k)
                                    PowerBoundaryTools.CopyLoSpending(k, effLooks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.AssignHiFromLo(k, futLooks(_stageCount).BE, _looks(_stageCount).BFE)
                                    PowerBoundaryTools.AssignHiFromLo(k, harmLooks(_stageCount).BE, _looks(_stageCount).BH)
                                    PowerBoundaryTools.CopyLoSpending(k, harmFutLooks(_stageCount).BE, _looks(_stageCount).BFH)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BH, _looks(_stageCount).BE, _looks(_stageCount).BE)
                                    PowerBoundaryTools.CombineSpendingBounds(k, _looks(_stageCount).BFE, _looks(_stageCount).BFH, _looks(_stageCount).BFE)
                                    _looks(_stageCount).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BE.LoBndZ(k))
                                    _looks(_stageCount).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_stageCount).BFE.HiBndZ(k))
                                    _looks(_stageCount).BH.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BH.HiBndZ(k))
                                    _looks(_stageCount).BFH.NominalLevel(k) = 1.0 - DistributionFunctions.NormalCdf(_looks(_stageCount).BFH.LoBndZ(k))
                            End Select
                        Next k
                    Next
            End Select

            ' The power curves and final stage count are computed only after every look has its
            ' bounds and nominal levels, since both steps read _looks.
            ComputePowerCurves()
            SetFinalStageCount()

            ' Beta boundaries are leveled only when the simulation flag is on and OutputMode is 0.
            If _simulationFlag <> 0 Then
                If OutputMode = 0 Then LevelBetaBoundaries()
            End If

            ' The second argument is TestAlpha rounded by CInt. For example, an alpha of 0.05 is
            ' passed as 0.
            BuildSectionPages(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

            ' Both display strings wrap a formatted Design value between fixed prefix and closing
            ' texts, using the same number pattern.
            Design.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(Design.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            Design.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(Design.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' The second title replaces the one set after the document reset, and FirstTopTitle is
            ' set before the settings report is built.
            Report.Ptt.Title = StringTable.ReadString(1117394)
            Report.FirstTopTitle = 1
            _panelForm.BuildProcSettingsReport(1, Report)

' The successful path falls through to this block, and the error handler reaches it through
' Resume. The output view is restored and the cursor reset on both routes.
BuildDesign_Exit:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' Resume clears the pending error and continues at BuildDesign_Exit, so the output view is still
' restored after the error message is shown.
BuildDesign_Error:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume BuildDesign_Exit

' Reached only by GoTo, with AuthorName holding the message to show. The method ends here without
' running the BuildDesign_Exit block.
BuildDesign_Fail:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(AuthorName)
        End Sub

    End Class
End Namespace
