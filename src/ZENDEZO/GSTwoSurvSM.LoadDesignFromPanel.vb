' Reads a two-group survival group-sequential design from a panel of input objects, checks it,
' collects per-stage data from the sheet, computes the stopping boundaries and renders a report.
' Panel values go into class fields and into _looks. Entry 0 holds the design. Entries from 1
' upward hold one look per data stage; each is filled by CollectTwoSurvivalStage and later
' receives look 0's settings through CopyLookSettings. The design number selects which spending
' functions are built and which boundary solver runs. Solved tables are cloned back into _looks,
' and their bounds are mapped onto the BE, BH, BFE and BFH sets. A failed check stores a message
' in _resultText and jumps to ExitWithErrorJ0; runtime errors after the handler is armed go to
' GroupSeqLoopErrorChk.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

   ''' <summary>
   ''' panels must hold every entry read below, from index 0 up to 372. The panels and panelForm
   ''' arguments are kept in fields, so the helpers called without arguments further down share the
   ''' same objects through class state.
   ''' </summary>
   Friend Sub LoadDesignFromPanel(
     ByRef stages As Integer,
     ByRef panels() As Reporting2.PanelObjType,
     ByRef panelForm As PanelFrm
   )

      Dim stageChoice As Integer
      Dim lastPropStage As Integer
      Dim rowIndex As Integer
      Dim sectionSize As Integer
      Dim zTol As Double
      Dim frmZTol As Double
      Dim factorSpec As Object
      Dim factorCount As Integer
      Dim pointSpec As Object
      Dim seedSpec As Object
      Dim infoCheck As Integer
      Dim delIndex As Integer
      Dim totalDels As Integer
      Dim rowCount As Integer
      Dim columnCount As Integer
      Dim rowVarText As String
      Dim colVarText As String
      Dim rowValues() As Double
      Dim columnValues() As Double
      Dim rowVarName As String
      Dim colVarName As String

      ' These are stored first because every read below goes through _panelObjects. Parameterless
      ' helpers such as ReadAlphaBetaValues, ComputeStages and ComputeStagePower can reach this
      ' data only through fields.
      _panelObjects = panels
      _panelForm = panelForm

      AutoReportModule.InitRuler(_report.TitleRuler)
      ReDim _labelsA(4)

      ' maxLooks is the planned number of looks. _looks is sized 0 to maxLooks + 1: entry 0 holds
      ' the design, entries 1 to maxLooks hold the stages, and the top entry is also written by
      ' the clone loops that run to LookCount + 1. For example, 4 planned looks give 6 entries.
      Dim maxLooks As Integer = _panelObjects(54).V(0)
      ReDim _looks(maxLooks + 1)
      DataStages = _panelObjects(337).V(0)
      ' DataStages, the number of looks whose data is read from the sheet, must lie in 1 to
      ' maxLooks. With 4 planned looks, a value of 0 or 5 is rejected before the working arrays
      ' below are allocated.
      If (DataStages < 1) Or (DataStages > maxLooks) Then
         _resultText = StringTable.ReadString(1129572)
         GoTo ExitWithErrorJ0
      End If

      _numberOfLooks = 0
      ' Designs 6 and 9 later compare MissingValue with the magnitude of interim lower bounds. A
      ' bound whose absolute value equals 10 is left out of their overlap test.
      MissingValue = 10

      ' These placeholder arrays are replaced or filled later. _factorsA and _factorsB get slots 0
      ' to 5, and the break loops index them from 1 up to MaxBreaks.
      ReDim _factorsA(5)
      ReDim _gridCells(1, 1)
      ReDim _factorsB(5)
      ReDim _gridValues(1, 1)
      ReDim _sectionLists(1)

      ' Each report text or number pattern comes from its own panel entry, passed through
      ' ListSamples.BuildPatternForLevel together with the current _maxIterations.
      _meanFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), _maxIterations)
      _yAxisTitle = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), _maxIterations)
      _headerText = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), _maxIterations)
      _footerText = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), _maxIterations)
      _nFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), _maxIterations)
      _diffFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), _maxIterations)
      _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), _maxIterations)
      _treatmentName = ListSamples.BuildPatternForLevel(_panelObjects(370).V(0), _maxIterations)
      _powerFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), _maxIterations)
      _endpointName = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), _maxIterations)
      _caption = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), _maxIterations)
      _percentFormat2 = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), _maxIterations)
      _dateText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), _maxIterations)

      _meanSpec.VarEstType = 1
      _meanSpec.CCType = _panelObjects(331).V(0)
      _meanSpec.ZeroMethod = _panelObjects(333).V(0)
      _meanSpec.ZeroValue = SpecialFunctions.ToDoubleValue(_panelObjects(334).V(0))

      _hideDetails = _panelObjects(315).V(0)

      _meanSpec.RemainLookProps = _panelObjects(10).V(0)

      ' The panel stores the design family as 0, 1 or 2. Adding 1 and remapping gives 1, 4 or 7,
      ' so panel value 1 becomes 2 and then 4. Any other panel value keeps its value plus 1, so
      ' designs 2, 3, 5, 6, 8 and 9 arise only that way.
      _looks(0).GSDesign = _panelObjects(41).V(0) + 1

      Select Case _looks(0).GSDesign
         Case 1
            _looks(0).GSDesign = 1
         Case 2
            _looks(0).GSDesign = 4
         Case 3
            _looks(0).GSDesign = 7
      End Select

      zTol = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
      frmZTol = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))

      _hazardRatio = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))

      _upperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))

      _designLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))

      stageChoice = _panelObjects(146).V(0)

      _hasFirstPanel = _panelObjects(171).V(0)
      _hasSecondPanel = _panelObjects(172).V(0)
      _simulationFlag = _panelObjects(173).V(0)
      _hasFourthPanel = _panelObjects(174).V(0)
      _hasFifthPanel = _panelObjects(175).V(0)
      _hasSixthPanel = _panelObjects(176).V(0)
      _hasSeventhPanel = _panelObjects(177).V(0)

      ' Entries 17, 18 and 19 are the same three entries that set DelDesignFlag, DelDataFlag and
      ' DelCustomFlag below. The eighth and ninth panel options are read only when at least one of
      ' them is nonzero; otherwise those fields keep the values they had before this call.
      If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
         _hasEighthPanel = _panelObjects(178).V(0)
         _hasNinthPanel = _panelObjects(312).V(0)
      End If

      ' A simulation count below two is treated as unset. A count of 0 or 1 becomes 1000, while 2
      ' or more is kept as entered.
      _simulationCount = _panelObjects(320).V(0)

      If _simulationCount < 2 Then
         _simulationCount = 1000
      End If

      _groupIndex = _panelObjects(321).V(0)
      _topOptionA = _panelObjects(302).V(0)
      _topOptionB = _panelObjects(303).V(0)
      _topOptionC = _panelObjects(304).V(0)
      _topOptionD = _panelObjects(305).V(0)
      _topOptionE = _panelObjects(306).V(0)
      _topOptionF = _panelObjects(307).V(0)

      ' This uses the same three-entry guard as above, here for _topOptionG alone.
      If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
         _topOptionG = _panelObjects(313).V(0)
      End If

      _repeatOptionA = _panelObjects(181).V(0)
      _repeatOptionB = _panelObjects(236).V(0)
      _repeatOptionC = _panelObjects(182).V(0)

      _repeatOptionD = _panelObjects(183).V(0)
      _repeatOptionE = _panelObjects(184).V(0)
      _repeatOptionF = _panelObjects(185).V(0)
      _arrowSize = _panelObjects(206).V(0)
      _repeatOptionG = _panelObjects(186).V(0)
      _repeatOptionH = _panelObjects(187).V(0)

      ' The same guard applies to _repeatOptionI and _repeatOptionJ. The seed check further down
      ' combines _repeatOptionJ with _hasNinthPanel and _topOptionG, so all three depend on this
      ' guard.
      If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
         _repeatOptionI = _panelObjects(188).V(0)
         _repeatOptionJ = _panelObjects(314).V(0)
      End If

      _cellSpacing = _panelObjects(127).V(0)
      _cellHeight = _panelObjects(128).V(0)

      _anchorIndex = _panelObjects(155).V(0)
      _focusIndex = _panelObjects(156).V(0)

      ' begin design information inputs

      Select Case _looks(0).GSDesign
         ' Each family of three designs (1 to 3, 4 to 6, 7 to 9) repeats one pattern. The first
         ' design takes its alternative from entry 64 plus one and sets _itemCount to 1. The
         ' second forces alternative 0 with two items. The third takes entry 65 plus one with two
         ' items. Only the first design of each family copies the alternative into
         ' _meanSpec.AltHypoBasic.
         Case 1
            _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
            _itemCount = 1
            _meanSpec.AltHypoBasic = _looks(0).AlternativeHypo
         Case 2
            _looks(0).AlternativeHypo = 0
            _itemCount = 2
            _meanSpec.AltHypoBasic = 0
         Case 3
            _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
            _itemCount = 2
            _meanSpec.AltHypoBasic = 0
         Case 4
            _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
            _itemCount = 1
            _meanSpec.AltHypoBasic = _looks(0).AlternativeHypo
         Case 5
            _looks(0).AlternativeHypo = 0
            _itemCount = 2
            _meanSpec.AltHypoBasic = 0
         Case 6
            _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
            _itemCount = 2
            _meanSpec.AltHypoBasic = 0
         Case 7
            _looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
            _itemCount = 1
            _meanSpec.AltHypoBasic = _looks(0).AlternativeHypo
         Case 8
            _looks(0).AlternativeHypo = 0
            _itemCount = 2
            _meanSpec.AltHypoBasic = 0
         Case 9
            _looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
            _itemCount = 2
            _meanSpec.AltHypoBasic = 0
      End Select

      ' The chosen alternative is saved because every solver path later replaces whole _looks
      ' entries with clones of the solver tables. This saved value is written back into each
      ' clone.
      _looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
      ' Alternative 0 gives two sides. Alternatives 1 and 2 each give one side, with their own
      ' description. Any other value leaves Sides and AltHypoStr unset.
      Select Case _looks(0).AlternativeHypo
         Case 0
            _looks(0).Sides = 2
            _looks(0).AltHypoStr = StringTable.ReadString(1138013)
         Case 1
            _looks(0).Sides = 1
            _looks(0).AltHypoStr = StringTable.ReadString(1139594)
         Case 2
            _looks(0).Sides = 1
            _looks(0).AltHypoStr = StringTable.ReadString(1139625)
      End Select

      ' Designs 3, 6 and 9 replace the description chosen above, whatever the alternative was.
      ' Design 3 reuses the two-sided text, and designs 6 and 9 share a text of their own.
      Select Case _looks(0).GSDesign
         Case 3
            _looks(0).AltHypoStr = StringTable.ReadString(1138013)
         Case 6
            _looks(0).AltHypoStr = StringTable.ReadString(1138176)
         Case 9
            _looks(0).AltHypoStr = StringTable.ReadString(1138176)
      End Select

      _headerHeight = _panelObjects(129).V(0)

      _highlightIndex = _panelObjects(137).V(0)

      _undoDepth = _panelObjects(130).V(0)

      _selectedIndex = _panelObjects(138).V(0)

      _redoDepth = _panelObjects(139).V(0)

      _columnWidth = _panelObjects(132).V(0)

      _listIndex = _panelObjects(131).V(0)

      ' The list of differences is built on look 0. Slots 1 and 2 start from the design means, and
      ' when entry 19 is set a grid of custom differences follows them.
      With _looks(0)
         .Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
         .Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
         .SM = Abs(SpecialFunctions.ToDouble2(_panelObjects(372).V(0)))
         ' For example, means of 10 and 7 give a DeltaDesign of 3, and DeltaData starts equal to
         ' it. SM is stored as an absolute value, so -4 and 4 give the same result.
         .DeltaDesign = .Mean1Design - .Mean2Design
         .DeltaData = .DeltaDesign

         totalDels = 0
         rowCount = 0
         columnCount = 0
         rowValues = New Double() {0, 0}
         columnValues = New Double() {0, 0}
         rowVarText = ""
         colVarText = ""
         rowVarName = CStr(_panelObjects(20).V(0))
         colVarName = CStr(_panelObjects(21).V(0))
         ' Each call parses the text from entry 20 or 21 into a count, a value array and a
         ' description. The value array is read from index 1 below. No range limit applies,
         ' because the bounds passed are Double.MinValue and Double.MaxValue.
         SeriesModule.ResolveValueSpec(rowVarName, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, rowCount, rowValues, rowVarText)
         SeriesModule.ResolveValueSpec(colVarName, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, columnCount, columnValues, colVarText)

         .iDelRptId = 1

         ' The custom grid pairs every row value with every column value. For example, 2 row
         ' values and 3 column values give 6 differences.
         totalDels = rowCount * columnCount

         ' With the custom grid on, Del needs two fixed slots plus the grid, so the example above
         ' gives 2 + 6 = 8. ReDim gives indices 0 to NumDels, and slot 0 is not filled here.
         If _panelObjects(19).V(0) <> 0 Then
            .NumDels = 2 + totalDels
         Else
            .NumDels = 2
         End If
         ReDim .Del(.NumDels)

         ' Slots 1 and 2 both carry the design means. Slot 2 takes DeltaData, which still equals
         ' DeltaDesign at this point.
         .Del(1).Delta = .DeltaDesign
         .Del(1).M1 = .Mean1Design
         .Del(1).M2 = .Mean2Design

         .Del(2).Delta = .DeltaData

         .Del(2).M1 = .Mean1Design
         .Del(2).M2 = .Mean2Design

         ' Grid entries start at slot 3 and fill row by row. With rows r1, r2 and columns c1 to
         ' c3, slots 3 to 5 hold r1 minus each column, and slots 6 to 8 hold r2 minus each column.
         ' M1 and M2 keep the two values that formed each difference.
         If _panelObjects(19).V(0) <> 0 Then
            delIndex = 0
            For row As Integer = 1 To rowCount
               For col As Integer = 1 To columnCount
                  delIndex = delIndex + 1
                  .Del(delIndex + 2).Delta = rowValues(row) - columnValues(col)
                  .Del(delIndex + 2).M1 = rowValues(row)
                  .Del(delIndex + 2).M2 = columnValues(col)
               Next col
            Next row
         End If

         ' Each flag is set to 1 when its entry is nonzero. Otherwise it is left as it already was
         ' on look 0.
         If _panelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1

         If _panelObjects(18).V(0) <> 0 Then .DelDataFlag = 1

         If _panelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
      End With

      _looks(0).Delta = _looks(0).DeltaDesign

      _listCount = _panelObjects(43).V(0)

      _footerHeight = _panelObjects(76).V(0)

      ListSamples.LoadDefaultSizes(VariableLabelId, _tempIndex)

      _hoverIndex = _panelObjects(77).V(0)

      _cellWidth = _panelObjects(78).V(0)

      _rowHeight = _panelObjects(75).V(0)

      _dragIndex = _panelObjects(103).V(0)

      _inputType = CType(_panelObjects(122).V(0), Enums._InputType)

      ' Abs followed by CInt makes sectionSize a non-negative whole number. CInt rounds halves to
      ' the nearest even number, so 2.5 becomes 2 and 3.5 becomes 4.
      sectionSize = CInt(Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))

      _meanValue = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

      _maxIterations = 0
      If _maxIterations = 1 Then
         _maxIterations = 0
      Else
         _maxIterations = 2
      End If

      ' CIAlpha is the complement of the confidence percentage: 95 gives 1 - 0.95 = 0.05.
      _looks(0).CIAlpha = 1 - _upperLimit / 100
      _designLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))

      ' NumStages is the planned look count, not DataStages. The boundary arrays and solver tables
      ' below are sized from it.
      _looks(0).NumStages = maxLooks

      ' Spending functions are built before any sheet data is read. Designs 1 and 2 build one set
      ' (BE). Designs 3, 4, 5, 7 and 8 build two sets (BE with BH or BFE). Designs 6 and 9 build
      ' all four sets. The second and third numeric arguments and the panel entries differ for
      ' each set, and any failure leaves a message in _resultText.
      Select Case _looks(0).GSDesign

         Case 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)

         Case 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)

         Case 3
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _itemCount, _resultText)

         Case 4
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _itemCount, _resultText)

         Case 5
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _itemCount, _resultText)

         Case 6
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _itemCount, _resultText)
            ' test 3
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _itemCount, _resultText)
            ' test 4
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _itemCount, _resultText)

         Case 7
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _itemCount, _resultText)

         Case 8
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _itemCount, _resultText)

         Case 9
            ' test 1
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _itemCount, _resultText)
            ' test 2
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _itemCount, _resultText)
            ' test 3
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _itemCount, _resultText)
            ' test 4
            PowerBoundaryTools.BuildSpendingFunction(_hideDetails, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319),
               _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _itemCount, _resultText)
      End Select

      ' The messages from all the builder calls are checked once, here. String comparison makes
      ' any non-empty text greater than "", so any failure aborts before the wait cursor is set or
      ' the error handler is armed.
      If _resultText > "" Then GoTo ExitWithErrorJ0

      ' BE's function is read again from entry 85, the same entry passed to its builder. Only
      ' function IDs 0 and 6 take a parameter, from entries 86 and 87 respectively; every other ID
      ' keeps FuncParm at 0.
      _looks(0).BE.FuncID = _panelObjects(85).V(0)
      _looks(0).BE.FuncParm = 0
      Select Case _looks(0).BE.FuncID
         Case 0
            _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
         Case 6
            _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
      End Select
      ' The display name follows the same IDs. For IDs 0 and 6 the parameter is placed between a
      ' prefix text and the closing text, so a parameter of 2 appears as "2" inside the name. ID 7
      ' and any unlisted ID leave Name as it was.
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

      ' From here on, a runtime error jumps to GroupSeqLoopErrorChk, which shows the error and
      ' resumes at ExitJ0. Errors raised before this line are not caught by that handler.
      On Error GoTo GroupSeqLoopErrorChk

      ' The wait cursor set here is reset on each exit path below: ExitJ0, the error handler and
      ' ExitWithErrorJ0.
      Windows.Forms.Cursor.Current = Cursors.WaitCursor

      GlobalSettings.UpdateErrorCode = 0

      ' The three flags are combined with a bitwise Or, so the seed is read and validated when any
      ' of them is nonzero. ValidateCustomInput reports a problem through _resultText, which
      ' aborts the run.
      If (_hasNinthPanel Or _topOptionG Or _repeatOptionJ) <> 0 Then
         _randomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
         TextBuilder.ValidateCustomInput(_randomSeed, _seedWasGenerated, _resultText)
         If _resultText <> "" Then GoTo ExitWithErrorJ0
      End If

      Call ReadAlphaBetaValues()

      ' _rulerLabels gets slots 0 to 95. The four trimmed names read here are passed later to
      ' CellClassifier.MLBreaks: the first pair for the main break table and the second pair for
      ' the alternate one. They are also written into row 1 of the two grids.
      ReDim _rulerLabels(95)
      _methodName = Trim(CStr(_panelObjects(7).V(0)))
      _sourceName = Trim(CStr(_panelObjects(8).V(0)))
      _rulerLabel = Trim(CStr(_panelObjects(327).V(0)))
      _sectionLabel = Trim(CStr(_panelObjects(328).V(0)))

      ' A status line goes to the form's notes box. The report document is then reset and given a
      ' working title, which is replaced at the end once the report is complete.
      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

      AutoReportModule.ResetDocumentState(_report)
      _report.Ptt.Title = StringTable.ReadString(1139654)

      ' k0 is read as a double and converted with CInt, so a fractional entry is rounded to the
      ' nearest integer, with halves going to the even one.
      _looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

      ' _lastValue and _sigma become the test alpha and beta of look 0. The Hold copies keep these
      ' entered values so they can be written back after each solver clone replaces the _looks
      ' entries.
      _lastValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))

      _sigma = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))

      _looks(0).TestAlpha = _lastValue
      _looks(0).TestAlphaHold = _lastValue
      _looks(0).TestBeta = _sigma
      _looks(0).TestBetaHold = _sigma
      ' prep for dimensioning of solution array
      ReDim _looks(0).Sig1K(maxLooks)
      ' Every per-stage array is sized 0 to maxLooks, so that index k matches look k. Index 0
      ' takes the entered values set below.
      ReDim _looks(0).Sig2K(maxLooks)
      ReDim _looks(0).Sig1Stg(maxLooks)
      ReDim _looks(0).Sig2Stg(maxLooks)
      ReDim _looks(0).Sig1KIn(maxLooks)
      ReDim _looks(0).Sig2KIn(maxLooks)
      ReDim _looks(0).Sig1StgIn(maxLooks)
      ReDim _looks(0).Sig2StgIn(maxLooks)
      ReDim _looks(0).N1(maxLooks)
      ReDim _looks(0).N2(maxLooks)
      ReDim _looks(0).N1In(maxLooks)
      ReDim _looks(0).N2In(maxLooks)

      ' Sample sizes are stored as absolute values in two places, index 0 and the final look. With
      ' 4 looks, N1(0) and N1(4) hold the same number.
      _looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
      _looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
      _looks(0).N1(maxLooks) = _looks(0).N1(0)
      _looks(0).N2(maxLooks) = _looks(0).N2(0)

      ' _meanSpec's Sigma1 and Sigma2 are written only after AllocateArrays has run, and only
      ' their index 0 is set here.
      _meanSpec.AllocateArrays()

      _looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
      _looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
      _meanSpec.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
      _meanSpec.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
      ReDim _looks(0).InfoVal(maxLooks)
      ReDim _looks(0).TimeVal(maxLooks)
      ReDim _looks(0).InfoPropsAct(maxLooks)
      ReDim _looks(0).InfoPropsActTime(maxLooks)
      ' Entry 6 chooses how the planned information times are produced. Values other than 0 and 1
      ' leave InfoPropsActTime all zero, as ReDim left it.
      Select Case _panelObjects(6).V(0)
         Case 0
            ' equally spaced information times
            For k As Integer = 1 To maxLooks - 1
               _looks(0).InfoPropsActTime(k) = k / maxLooks
            Next k
            _looks(0).InfoPropsActTime(maxLooks) = 1
         Case 1
            ' infoCheck is cleared first. The parser reports 1, 2 or 3 for three distinct problems
            ' with the list in entry 5, and each code maps to its own message. A result of 0 means
            ' the list was accepted into InfoPropsActTime.
            infoCheck = 0
            SeriesModule.ReadNormalizedCoefficients(maxLooks, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsActTime, infoCheck)

            If infoCheck = 1 Then
               _resultText = StringTable.ReadString(1130071)
               GoTo ExitWithErrorJ0
            End If
            If infoCheck = 2 Then
               _resultText = StringTable.ReadString(1130182)
               GoTo ExitWithErrorJ0
            End If
            If infoCheck = 3 Then
               _resultText = StringTable.ReadString(1130249)
               GoTo ExitWithErrorJ0
            End If
      End Select

      ' _yValues scales the information proportions by the factor in entry 349. With equal spacing
      ' over 4 looks and a scale of 12, the values are 3, 6, 9 and 12.
      ReDim _yValues(maxLooks)
      _timeScale = SpecialFunctions.ToDoubleValue(_panelObjects(349).V(0))
      For k As Integer = 1 To maxLooks
         _yValues(k) = _looks(0).InfoPropsActTime(k) * _timeScale
      Next k

      ' The single time variable is parsed from entry 121 and passed to InitializeFactors as text.
      ' Any result other than exactly one factor is rejected.
      _factorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
      factorSpec = _factorVarNo.ToString()
      factorCount = 1
      ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, factorCount, _factorsD)

      If factorCount <> 1 Then
         _resultText = StringTable.ReadString(1128272) ' expression improperly formed.
         GoTo ExitWithErrorJ0
      End If

      ' _stageTimes is filled for indices 1 to DataStages. Index 0 stays 0 and serves as the floor
      ' for the increasing-time check below.
      ReDim _stageTimes(DataStages)

      _valueTwo.VarNo = _factorsD(1).Var.VarNo
      _valueTwo.InternalType = Enums._InternalType.Numeric
      rowIndex = 0
      ' Every row from 1 to DataStages must pass the filter and must not be missing. A hidden or
      ' missing row aborts the run rather than being skipped, so rowIndex always equals CurrentRow
      ' inside this loop.
      For CurrentRow = 1 To DataStages
         If FilterEvaluator.CanShowRow(CurrentRow, True) And Not _valueTwo.IsMissing Then
            _valueTwo.Row = CurrentRow
            rowIndex = rowIndex + 1
            _stageTimes(rowIndex) = CDbl(ProcDataHelpers.GetSheetValue(_valueTwo))
            ' Stage times must be positive and strictly increasing. The sequence 3, 6, 9 passes,
            ' while 3 followed by 3, or a first value of 0, fails. A value equal to -1.7E+308 also
            ' fails.
            If (_stageTimes(rowIndex) = -1.7E+308) Or (_stageTimes(rowIndex) <= _stageTimes(rowIndex - 1)) Then
               _resultText = StringTable.ReadString(1130340)
               GoTo ExitWithErrorJ0
            End If
         Else
            _resultText = StringTable.ReadString(1130644)
            GoTo ExitWithErrorJ0
         End If
      Next

      ' Of the values read here, only _alpha is checked, and a value of 0 aborts the run.
      _boundary1 = SpecialFunctions.ToDoubleValue(_panelObjects(347).V(0))

      _boundary2 = SpecialFunctions.ToDoubleValue(_panelObjects(348).V(0))
      _alpha = SpecialFunctions.ToDoubleValue(_panelObjects(342).V(0))

      If _alpha = 0 Then
         _resultText = StringTable.ReadString(1130745)
         GoTo ExitWithErrorJ0
      End If

      _iterations = _panelObjects(343).V(0)
      _increment = SpecialFunctions.ToDoubleValue(_panelObjects(344).V(0))
      _tolerance = Val(_panelObjects(345).V(0))

      ReDim _survivalEstimates(DataStages)
      ReDim _hazardEstimates(DataStages)

      ' There is one pass per data stage. _levelCount is the index of the look being filled and
      ' also of its stage time and its survival and hazard estimates.
      For _levelCount = 1 To DataStages

         ' The non-empty row count is floored at 1, so an empty sheet still gives a spacing of 1.
         _spacing = ProcDataHelpers.GetNonEmptyRowCount()
         If _spacing < 1 Then
            _spacing = 1
         End If

         ' The point and seed variables are each parsed to a single index and must resolve to at
         ' least one factor. A count of zero aborts, with a separate message for each variable.
         _pointIndex = SpecParser.ParseSingleIndex(0, _panelObjects(334).V(0))
         pointSpec = _pointIndex.ToString()
         _marginRight = 1
         ProcDataHelpers.InitializeFactors(pointSpec, 0, 0, _marginRight, _factorsF)
         If _marginRight = 0 Then
            _resultText = StringTable.ReadString(1131071)
            GoTo ExitWithErrorJ0
         End If

         _seedValue = SpecParser.ParseSingleIndex(0, _panelObjects(335).V(0))
         seedSpec = _seedValue.ToString()
         _marginTop = 1
         ProcDataHelpers.InitializeFactors(seedSpec, 0, 0, _marginTop, _factorsG)
         If _marginTop = 0 Then
            _resultText = StringTable.ReadString(1131166)
            GoTo ExitWithErrorJ0
         End If

         ' Entries 63 and 126 each list the variables for one break table. InitializeFactors
         ' returns their counts in _marginLeft and _colorIndex. Each parsed variable index is
         ' copied into _factorsB or _factorsA, up to MaxBreaks. A count of zero or less aborts the
         ' run.
         ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, _marginLeft, _factorsE)
         _breakParmAlt.MaxBreaks = SpecialFunctions.CountCombinations(5, _marginLeft)

         For _pointRank = 1 To _breakParmAlt.MaxBreaks
            _factorsB(_pointRank).Varin = SpecParser.ParseSingleIndex(0, _factorsE(_pointRank).Var.VarNo.ToString())
         Next
         If _marginLeft <= 0 Then
            _resultText = StringTable.ReadString(1131257)
            GoTo ExitWithErrorJ0
         End If

         ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, _colorIndex, _factorsC)
         _breakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, _colorIndex)

         For _pointRank = 1 To _breakParams.MaxBreaks
            _factorsA(_pointRank).Varin = SpecParser.ParseSingleIndex(0, _factorsC(_pointRank).Var.VarNo.ToString())
         Next

         If _colorIndex <= 0 Then
            _resultText = StringTable.ReadString(1138338)
            GoTo ExitWithErrorJ0
         End If

         ' MLBreaks builds the main break table from the method and source names. It must yield at
         ' least two breaks, because the pair loops below compare each break with every later one
         ' and would otherwise run zero times.
         CellClassifier.MLBreaks(_methodName, _sourceName, _breakParams, _factorsA, _gridCells, False, False, 0)

         ' Row 1 of each grid is overwritten with the names after MLBreaks returns, replacing
         ' whatever those cells held.
         _gridCells(1, 1) = _methodName
         _gridCells(1, 2) = _sourceName

         If _breakParams.NumBreaks < 2 Then
            _resultText = StringTable.ReadString(1138407)
            GoTo ExitWithErrorJ0
         End If

         ' The alternate table is not rejected when it is short: fewer than two breaks is raised
         ' to 2.
         CellClassifier.MLBreaks(_rulerLabel, _sectionLabel, _breakParmAlt, _factorsB, _gridValues, False, False, 0)

         If _breakParmAlt.NumBreaks < 2 Then
            _breakParmAlt.NumBreaks = 2
         End If

         _gridValues(1, 1) = _rulerLabel
         _gridValues(1, 2) = _sectionLabel

         ' The extra sheet rows and a cancel poll happen once per stage, before the pair loops.
         GlobalSettings.CurrentSheetFormat.ExtraRows = 100

         ChartHelpers.PollForCancel()

         ' For each alternate factor, every pair of breaks in which the first comes before the
         ' second is passed to CollectTwoSurvivalStage, with censored level 1 and event level 2.
         ' With 3 breaks, the pairs are (1,2), (1,3) and (2,3). After each call, M1.N and M2.N of
         ' the stage look must both be at least 1, and the message names the stage.
         For _pointRank = 1 To _marginLeft
            For _columnCount = 1 To _breakParams.NumBreaks
               For _tableRows = _columnCount + 1 To _breakParams.NumBreaks
                  _censoredLevel = 1
                  _eventLevel = 2
                  CollectTwoSurvivalStage(_looks, _levelCount, _spacing, _factorsF(1).Var.VarNo, _factorsG(1).Var.VarNo, _columnCount, _tableRows, _breakParams, _factorsA, _gridCells, _breakParmAlt, _factorsB, _gridValues, _censoredLevel, _eventLevel, _stageTimes(_levelCount), _survivalEstimates(_levelCount), _hazardEstimates(_levelCount))
                  If _looks(_levelCount).M1.N < 1 Then
                     _resultText = StringTable.ReadString(1138526) & _levelCount.ToString()
                     GoTo ExitWithErrorJ0
                  End If
                  If _looks(_levelCount).M2.N < 1 Then
                     _resultText = StringTable.ReadString(1138603) & _levelCount.ToString()
                     GoTo ExitWithErrorJ0
                  End If
               Next
            Next
         Next
      Next

      ' Every data stage look needs a Z value. A look whose Z equals -1.7E+308 aborts the run
      ' before the cumulative step.
      For k As Integer = 1 To DataStages
         If _looks(k).Z = -1.7E+308 Then
            _resultText = StringTable.ReadString(1138680)
            GoTo ExitWithErrorJ0
         End If
      Next k

      ' LookCount is taken before ComputeCumulativeStages runs. It sizes every solver table below
      ' as 0 to LookCount + 1.
      LookCount = _looks(0).NumStages

      ComputeCumulativeStages(_looks, _meanSpec)

      ' _minTick is the number of looks with data after the cumulative step. The boundary loops
      ' below visit looks 0 to _minTick, which is look 0 plus one look per data stage.
      _finalRow = _looks(0).NumStagesData
      _minTick = _finalRow

      ComputeStages()

      For lookIndex As Integer = 0 To DataStages
         For stage As Integer = 2 To _looks(0).NumStages
            ' Information proportions must increase strictly within every look from 0 to
            ' DataStages. The pair 0.25, 0.5 passes, while 0.5, 0.5 fails with a message that
            ' names the stage.
            If _looks(lookIndex).InfoPropsAct(stage) <= _looks(lookIndex).InfoPropsAct(stage - 1) Then
               _resultText = StringTable.ReadString(1131707) & stage.ToString() & StringTable.ReadString(1131953)
               GoTo ExitWithErrorJ0
            End If
         Next
      Next

      ' The check below rejects an interim proportion of 1 or more. When every planned stage has
      ' data, the last stage is excluded because it may reach 1. With 4 planned stages, 4 stages
      ' with data means stages 1 to 3 are checked, and 2 stages with data means stages 1 and 2 are
      ' checked.
      If _looks(0).NumStagesData = _looks(0).NumStages Then
         lastPropStage = _looks(0).NumStagesData - 1
      Else
         lastPropStage = _looks(0).NumStagesData
      End If
      For k As Integer = 1 To lastPropStage
         If _looks(k).InfoPropsAct(k) >= 1 Then
            _resultText = StringTable.ReadString(1116899) & k.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
            GoTo ExitWithErrorJ0
         End If
      Next

      ' Look 0's design settings are copied to each stage look only after all the checks, so every
      ' stage enters the solvers with the same design.
      For k As Integer = 1 To _looks(0).NumStages
         CopyLookSettings(_looks(0), _looks(k))
      Next k

      ' NominalLevel and LoBndZ of all four sets are sized 0 to NumStages for each look that the
      ' boundary loops visit.
      For _currentStage = 0 To _minTick
         ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
         ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
      Next

      ' Now calculate the boundaries
      Select Case _looks(0).GSDesign

         ' Design 1 has one-sided efficacy only. The table is solved on a copy and copied back,
         ' then Del(1)'s efficacy bounds and nominal levels become BE for stages 1 to NumStages.
         Case 1
            'look table array
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 1, _looks, lookA)

            PowerBoundaryTools.ApplySpendingTablesRepeat(lookA, _panelForm)

            CopyLooks(LookCount + 1, 1, lookA, _looks)

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                  _looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
                  _looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k)
               Next k
            Next

         ' This is the same solve as design 1, with three differences: the loop starts at stage 0,
         ' BE and BH both take the lower bound, and the nominal level is halved, so an AlphaNom of
         ' 0.05 gives 0.025. DoubleLoIntoTotal then runs on BE for each stage.
         Case 2
            'look table array
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 1, _looks, lookA)

            PowerBoundaryTools.ApplySpendingTablesRepeat(lookA, _panelForm)

            CopyLooks(LookCount + 1, 1, lookA, _looks)

            For _currentStage = 0 To _minTick
               For k As Integer = 0 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                  _looks(_currentStage).BH.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
                  _looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
                  _looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k) / 2
                  PowerBoundaryTools.DoubleLoIntoTotal(k, _looks(_currentStage).BE, _looks(_currentStage).BE)
               Next k
            Next

         ' Two separate tables are solved: lookA from CopyLooks and lookB from CopyHarmLooks. Only
         ' lookA is cloned back into _looks; lookB contributes only through the per-stage
         ' transfers below.
         Case 3
            'look table arrays
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 2, _looks, lookA)
            CopyHarmLooks(LookCount + 1, 2, _looks, lookB)

            PowerBoundaryTools.ApplySpendingTablesRepeat(lookA, _panelForm)
            PowerBoundaryTools.ApplySpendingTablesRepeat(lookB, _panelForm)

            ' Each clone replaces the whole entry, so the held alternative, alpha and beta are
            ' written back, and Sides is fixed to this design's value.
            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 2
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages

                  ' With TestDirection 1, efficacy comes from lookA's upper bound and harm from
                  ' lookB's; with direction 0 the roles are mirrored. The harm or efficacy lower
                  ' bound is negated only when _hideDetails is 0. Any other direction leaves the
                  ' stage's bounds unchanged, but the nominal levels after End Select are still
                  ' set.
                  Select Case _looks(_currentStage).BE.TestDirection

                     ' ascending sequence
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)

                        If _hideDetails = 0 Then
                           _looks(_currentStage).BH.LoBndZ(k) = -lookB(_currentStage).Del(1).EffBndUp(k)
                        Else
                           _looks(_currentStage).BH.LoBndZ(k) = lookB(_currentStage).Del(1).EffBndUp(k)
                        End If

                        PowerBoundaryTools.AssignHiFromLo(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(k, lookB(_currentStage).BE, _looks(_currentStage).BH)

                        ' CombineSpendingBounds merges BE and BH into BE after both have their
                        ' stage-k values. The argument order is reversed between the two
                        ' directions.
                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)

                     ' descending sequence
                     Case 0
                        If _hideDetails = 0 Then
                           _looks(_currentStage).BE.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                        Else
                           _looks(_currentStage).BE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                        End If

                        _looks(_currentStage).BH.HiBndZ(k) = lookB(_currentStage).Del(1).EffBndUp(k)

                        PowerBoundaryTools.CopyLoSpending(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookB(_currentStage).BE, _looks(_currentStage).BH)

                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)

                  End Select
                  _looks(_currentStage).BE.NominalLevel(k) = lookA(_currentStage).Del(1).AlphaNom(k)
                  _looks(_currentStage).BH.NominalLevel(k) = lookB(_currentStage).Del(1).AlphaNom(k)
               Next k
            Next

         ' The efficacy and futility tables are solved together by ApplyDualSpendingTables, with
         ' every _sampleSizes entry at 0, so no re-solving takes place in this design.
         Case 4
            'look table arrays
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 1, _looks, lookA)
            CopyFutilityLooks(LookCount + 1, 1, _looks, lookB)
            ReDim _sampleSizes(_looks(0).NumStages)

            For _rankIndex = 0 To _looks(0).NumStages
               _sampleSizes(_rankIndex) = 0
            Next

            PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)

            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 1
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages

                  Select Case _looks(_currentStage).BE.TestDirection

                     ' ascending sequence
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.AssignHiFromLo(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)

                        ' Nominal levels are the standard normal tail beyond each bound. An upper
                        ' bound of 1.96 gives 1 - NormalCdf(1.96), about 0.025. In the descending
                        ' case, a lower bound of -1.96 gives NormalCdf(-1.96), the same 0.025.
                        _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))

                     ' descending sequence
                     Case 0
                        ' In the descending case, lookA's bounds are negated, so an upper bound of
                        ' 2.1 becomes a lower bound of -2.1 and a futility lower bound of 0.4
                        ' becomes an upper bound of -0.4.
                        _looks(_currentStage).BE.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.HiBndZ(k) = -lookA(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.CopyLoSpending(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))

                  End Select

               Next k

            Next

         ' Design 5 is two-sided efficacy with futility. When overlapping bounds are not kept, the
         ' solve is repeated, raising _sampleSizes for the look, while an interim lower bound is
         ' still negative.
         Case 5
            'look table arrays
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 2, _looks, lookA)
            CopyFutilityLooks(LookCount + 1, 2, _looks, lookB)
            ReDim _sampleSizes(_looks(0).NumStages)
            For _rankIndex = 0 To _looks(0).NumStages
               _sampleSizes(_rankIndex) = 0
            Next

            ' For each look, stages 1 to NumStages - 1 are scanned in order. Each negative lower
            ' bound adds 1 to that look's _sampleSizes entry and re-solves both tables, and the
            ' next stage is then tested against the new result. The scan for that look stops at
            ' the first non-negative bound, and the final stage is never scanned.
            If lookB(0).BFE.KeepOverlapped = 0 Then
               PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
               For _currentStage = 0 To _minTick
                  For _rankIndex = 1 To _looks(0).NumStages - 1
                     If lookA(_currentStage).Del(1).EffBndLow(_rankIndex) < 0 Then
                        _sampleSizes(_currentStage) = _sampleSizes(_currentStage) + 1
                        PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
                     Else
                        Exit For
                     End If
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
            End If

            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 2
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages
                  ' The harm bounds are the efficacy bounds with their signs flipped. An upper
                  ' bound of 2.5 and a lower bound of 0.3 give a BH lower bound of -2.5 and a BFH
                  ' upper bound of -0.3.
                  _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                  _looks(_currentStage).BFE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndLow(k)
                  _looks(_currentStage).BH.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                  _looks(_currentStage).BFH.HiBndZ(k) = -lookA(_currentStage).Del(1).EffBndLow(k)

                  PowerBoundaryTools.DoubleLoIntoTotal(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                  PowerBoundaryTools.DoubleLoIntoTotal(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)

                  _looks(_currentStage).BE.NominalLevel(k) = lookA(_currentStage).Del(1).AlphaNom(k)
                  ' BE keeps the solver's AlphaNom. BFE's level is the upper tail beyond the
                  ' futility bound, so a bound of 0.3 gives about 0.38.
                  _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(lookA(_currentStage).Del(1).EffBndLow(k))
               Next k
            Next

         ' Four tables are solved in two pairs that share _sampleSizes: efficacy with futility as
         ' group 1, and harm with harm futility as group 2.
         Case 6
            'look table arrays
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookC(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookD(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 2, _looks, lookA)
            CopyFutilityLooks(LookCount + 1, 2, _looks, lookB)
            CopyHarmLooks(LookCount + 1, 2, _looks, lookC)
            CopyHarmFutilityLooks(LookCount + 1, 2, _looks, lookD)
            ReDim _sampleSizes(_looks(0).NumStages)
            For _rankIndex = 0 To _looks(0).NumStages
               _sampleSizes(_rankIndex) = 0
            Next

            If lookB(0).BFE.KeepOverlapped = 0 Then
               PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
               PowerBoundaryTools.ApplyDualSpendingTables(2, lookC, lookD, _sampleSizes, _panelForm)
               For _currentStage = 0 To _minTick
                  For _rankIndex = 1 To _looks(0).NumStages - 1
                     ' An adjustment is made only when neither lower bound has magnitude
                     ' MissingValue and the two bounds cross. In the ascending case, the efficacy
                     ' lower bound must lie below the negated harm lower bound: -0.4 against a
                     ' harm bound of 0.2 crosses, since -0.4 < -0.2. The descending case tests
                     ' whether the negated efficacy bound lies above the harm bound. Each
                     ' adjustment re-solves both pairs.
                     Select Case _looks(_currentStage).BE.TestDirection
                        Case 1
                           If Abs(lookA(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And Abs(lookC(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And lookA(_currentStage).Del(1).EffBndLow(_rankIndex) < -lookC(_currentStage).Del(1).EffBndLow(_rankIndex) Then
                              _sampleSizes(_currentStage) = _sampleSizes(_currentStage) + 1
                              PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
                              PowerBoundaryTools.ApplyDualSpendingTables(2, lookC, lookD, _sampleSizes, _panelForm)
                           Else
                              Exit For
                           End If
                        Case 0
                           If Abs(lookA(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And Abs(lookC(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And -lookA(_currentStage).Del(1).EffBndLow(_rankIndex) > lookC(_currentStage).Del(1).EffBndLow(_rankIndex) Then
                              _sampleSizes(_currentStage) = _sampleSizes(_currentStage) + 1
                              PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
                              PowerBoundaryTools.ApplyDualSpendingTables(2, lookC, lookD, _sampleSizes, _panelForm)
                           Else
                              Exit For
                           End If
                     End Select
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTables(1, lookA, lookB, _sampleSizes, _panelForm)
               PowerBoundaryTools.ApplyDualSpendingTables(2, lookC, lookD, _sampleSizes, _panelForm)
            End If

            ' lookB, lookC and lookD are not cloned back. Their results reach _looks only through
            ' the per-stage transfers below.
            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 1
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages

                  Select Case _looks(_currentStage).BE.TestDirection

                     ' ascending sequence
                     Case 1
                        ' In the ascending case, efficacy and futility come directly from lookA,
                        ' while harm and harm futility come from lookC with signs flipped.
                        ' Spending for each set is taken from its own table before BE is combined
                        ' with BH and BFE with BFH.
                        _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = -lookC(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.HiBndZ(k) = -lookC(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.AssignHiFromLo(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.CopyLoSpending(k, lookC(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.AssignHiFromLo(k, lookD(_currentStage).BE, _looks(_currentStage).BFH)

                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)

                        ' Upper bounds use the upper tail and lower bounds the lower tail, so each
                        ' level is the standard normal probability of lying beyond that bound.
                        _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                        _looks(_currentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
                        _looks(_currentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))

                     ' descending sequence
                     Case 0
                        ' The descending case mirrors the ascending one: lookA's bounds are
                        ' negated, lookC's are used as they stand, and CombineSpendingBounds
                        ' receives its first two sets in the reverse order.
                        _looks(_currentStage).BE.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.HiBndZ(k) = -lookA(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.HiBndZ(k) = lookC(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.LoBndZ(k) = lookC(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.CopyLoSpending(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookC(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.CopyLoSpending(k, lookD(_currentStage).BE, _looks(_currentStage).BFH)

                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
                        _looks(_currentStage).BH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
                        _looks(_currentStage).BFH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))

                  End Select

               Next k
            Next

         ' Design 7 works like design 4 but uses the staged solver ApplyDualSpendingTablesStage.
         ' The bound mapping and nominal levels are the same.
         Case 7
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 1, _looks, lookA)
            CopyFutilityLooks(LookCount + 1, 1, _looks, lookB)
            ReDim _sampleSizes(_looks(0).NumStages)
            For _rankIndex = 0 To _looks(0).NumStages
               _sampleSizes(_rankIndex) = 0
            Next

            PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)

            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 1
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages

                  Select Case _looks(_currentStage).BE.TestDirection

                     ' ascending sequence
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.AssignHiFromLo(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))

                     ' descending sequence
                     Case 0
                        _looks(_currentStage).BE.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.HiBndZ(k) = -lookA(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.CopyLoSpending(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))

                  End Select

               Next k

            Next

         ' Design 8 works like design 5 with the staged solver, including the re-solve loop for
         ' negative interim lower bounds.
         Case 8
            'look table arrays
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 2, _looks, lookA)
            CopyFutilityLooks(LookCount + 1, 2, _looks, lookB)
            ReDim _sampleSizes(_looks(0).NumStages)
            For _rankIndex = 0 To _looks(0).NumStages
               _sampleSizes(_rankIndex) = 0
            Next

            If lookB(0).BFE.KeepOverlapped = 0 Then
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
               For _currentStage = 0 To _minTick
                  For _rankIndex = 1 To _looks(0).NumStages - 1
                     If lookA(_currentStage).Del(1).EffBndLow(_rankIndex) < 0 Then
                        _sampleSizes(_currentStage) = _sampleSizes(_currentStage) + 1
                        PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
                     Else
                        Exit For
                     End If
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
            End If

            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 2
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages
                  _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                  _looks(_currentStage).BFE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndLow(k)
                  _looks(_currentStage).BH.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                  _looks(_currentStage).BFH.HiBndZ(k) = -lookA(_currentStage).Del(1).EffBndLow(k)

                  PowerBoundaryTools.DoubleLoIntoTotal(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                  PowerBoundaryTools.DoubleLoIntoTotal(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)

                  _looks(_currentStage).BE.NominalLevel(k) = lookA(_currentStage).Del(1).AlphaNom(k)
                  ' Unlike design 5, the futility level here uses the magnitude of the lower
                  ' bound, so -0.3 and 0.3 both give about 0.38.
                  _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(Abs(lookA(_currentStage).Del(1).EffBndLow(k)))
               Next k
            Next

         ' Design 9 works like design 6 with the staged solver for both pairs, and it uses the
         ' same crossing test before each re-solve.
         Case 9
            'look table arrays
            Dim lookA(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookB(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookC(LookCount + 1) As GroupSequentialModule.LookType
            Dim lookD(LookCount + 1) As GroupSequentialModule.LookType

            CopyLooks(LookCount + 1, 2, _looks, lookA)
            CopyFutilityLooks(LookCount + 1, 2, _looks, lookB)
            CopyHarmLooks(LookCount + 1, 2, _looks, lookC)
            CopyHarmFutilityLooks(LookCount + 1, 2, _looks, lookD)
            ReDim _sampleSizes(_looks(0).NumStages)
            For _rankIndex = 0 To _looks(0).NumStages
               _sampleSizes(_rankIndex) = 0
            Next

            If lookB(0).BFE.KeepOverlapped = 0 Then
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
               PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookC, lookD, _sampleSizes, _panelForm)
               For _currentStage = 0 To _minTick
                  For _rankIndex = 1 To _looks(0).NumStages - 1
                     Select Case _looks(_currentStage).BE.TestDirection
                        Case 1
                           If Abs(lookA(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And Abs(lookC(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And lookA(_currentStage).Del(1).EffBndLow(_rankIndex) < -lookC(_currentStage).Del(1).EffBndLow(_rankIndex) Then
                              _sampleSizes(_currentStage) = _sampleSizes(_currentStage) + 1
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookC, lookD, _sampleSizes, _panelForm)
                           Else
                              Exit For
                           End If
                        Case 0
                           If Abs(lookA(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And Abs(lookC(_currentStage).Del(1).EffBndLow(_rankIndex)) <> MissingValue And -lookA(_currentStage).Del(1).EffBndLow(_rankIndex) > lookC(_currentStage).Del(1).EffBndLow(_rankIndex) Then
                              _sampleSizes(_currentStage) = _sampleSizes(_currentStage) + 1
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
                              PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookC, lookD, _sampleSizes, _panelForm)
                           Else
                              Exit For
                           End If
                     End Select
                  Next
               Next
            Else
               PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lookA, lookB, _sampleSizes, _panelForm)
               PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lookC, lookD, _sampleSizes, _panelForm)
            End If

            For k As Integer = 0 To LookCount + 1
               _looks(k) = CType(lookA(k).Clone(), GroupSequentialModule.LookType)
               _looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
               _looks(k).TestAlpha = _looks(k).TestAlphaHold
               _looks(k).TestBeta = _looks(k).TestBetaHold
               _looks(k).Sides = 1
            Next k

            For _currentStage = 0 To _minTick
               For k As Integer = 1 To _looks(_currentStage).NumStages

                  Select Case _looks(_currentStage).BE.TestDirection

                     ' ascending sequence
                     Case 1
                        _looks(_currentStage).BE.HiBndZ(k) = lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.LoBndZ(k) = lookA(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.LoBndZ(k) = -lookC(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.HiBndZ(k) = -lookC(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.AssignHiFromLo(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.CopyLoSpending(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.CopyLoSpending(k, lookC(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.AssignHiFromLo(k, lookD(_currentStage).BE, _looks(_currentStage).BFH)

                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
                        PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)

                        _looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
                        _looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
                        _looks(_currentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
                        _looks(_currentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))

                     ' descending sequence
                     Case 0
                        _looks(_currentStage).BE.LoBndZ(k) = -lookA(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFE.HiBndZ(k) = -lookA(_currentStage).Del(1).EffBndLow(k)
                        _looks(_currentStage).BH.HiBndZ(k) = lookC(_currentStage).Del(1).EffBndUp(k)
                        _looks(_currentStage).BFH.LoBndZ(k) = lookC(_currentStage).Del(1).EffBndLow(k)

                        PowerBoundaryTools.CopyLoSpending(k, lookA(_currentStage).BE, _looks(_currentStage).BE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookB(_currentStage).BE, _looks(_currentStage).BFE)
                        PowerBoundaryTools.AssignHiFromLo(k, lookC(_currentStage).BE, _looks(_currentStage).BH)
                        PowerBoundaryTools.CopyLoSpending(k, lookD(_currentStage).BE, _looks(_currentStage).BFH)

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

      ' Both calls run after all boundaries are mapped onto _looks. They take no arguments and
      ' work from the class fields set above.
      ComputeStagePower()
      SetFinalStageCounts()

      ' MirrorBounds runs only when the simulation flag is on and _hideDetails is 0.
      If _simulationFlag <> 0 Then
         If _hideDetails = 0 Then
            MirrorBounds()
         End If
      End If

      ' RenderReport receives TestAlpha twice, the second time converted with CInt, which rounds
      ' to the nearest integer, so 0.05 becomes 0.
      RenderReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

      ' Each summary string is made of a leading text, a number formatted with the same stored
      ' pattern, and the closing text also used in the spending-function names.
      _groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      _groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

      ' The final title replaces the working one set earlier. FirstTopTitle is set before the form
      ' appends its settings report to the same document.
      _report.Ptt.Title = StringTable.ReadString(1117394)
      _report.FirstTopTitle = 1

      _panelForm.BuildProcSettingsReport(1, _report)

' Normal completion falls through to this label, and the error handler also resumes here, so
' RestoreOutputView runs on both paths.
ExitJ0: '/ exit routine without an error flag

      AutoReportModule.RestoreOutputView(True)

      Windows.Forms.Cursor.Current = Cursors.Default

      Exit Sub

' This handler is reached through On Error once it is armed. The cursor is reset, SeriesModule
' shows the message, and control resumes at ExitJ0.
GroupSeqLoopErrorChk: 'check for error during the calculation
      Windows.Forms.Cursor.Current = Cursors.Default
      SeriesModule.ShowErrorMessage()
      Resume ExitJ0

' Validation failures land here with _resultText set. Unlike ExitJ0, this path does not call
' RestoreOutputView, and it ends the method at End Sub.
ExitWithErrorJ0:  '/ exit routine with an error flag

      Windows.Forms.Cursor.Current = Cursors.Default

      SeriesModule.ShowFatalMessage(_resultText)
   End Sub

End Class
End Namespace
