' Loads a group sequential design from a panel of numbered input objects into the class's shared
' fields and the zero-based `_looks` array, builds the stopping boundaries, and writes the report.
' `_looks(0)` is filled first as a template. Stage data is then collected and summed, and the
' template is copied into looks 1 to NumStages. For the chosen design, the looks are copied into
' temporary arrays and passed to the `PowerBoundaryTools` spending routines. The results are then
' copied back and mapped into the `BE`, `BH`, `BFE` and `BFH` boundary records. Input checks that
' fail put a message in `HelpTopic` and jump to `LabelLast`, and runtime errors after `On Error`
' jump to `ErrorFound`.
Imports Reporting

Namespace ZENDEZO
	Partial NotInheritable Class GSOnePropNI
		''' <summary>
		''' Each panel setting is read as `_panelObjects(index).V(0)`, and the fixed index says
		''' which setting it is. The method then runs input, stage collection, boundary computation
		''' and report output in that order. Later steps depend on fields that earlier steps set, so
		''' the steps cannot be reordered freely.
		''' </summary>
		Friend Sub LoadDesignParameters( _
			ByRef runMode As Integer, _
			ByRef panelObjects() As Reporting2.PanelObjType, _
			ByRef panelForm As PanelFrm _
		)
			Dim j As Integer
			Dim lastStage As Integer
			Dim sigmaCount As Integer
			Dim numCombos As Integer
			Dim numValues1 As Integer
			Dim numValues2 As Integer
			Dim valueError1 As String
			Dim valueError2 As String
			Dim valueSpec1 As String
			Dim valueSpec2 As String
			Dim status As Integer
			' `rankSpec` and `itemSpec` are Object-typed because they carry a variable number, as
			' text, into `ProcDataHelpers.InitializeFactors`. The matching counts come back
			' through `rankCount` and `itemFactorCount`.
			Dim rankSpec As Object
			Dim rankCount As Integer
			Dim itemSpec As Object
			Dim itemFactorCount As Integer

			' The panel array and form are kept in fields, so the rest of this class works on the
			' same inputs and writes to the same form after this call.
			_panelObjects = panelObjects
			_panelForm = panelForm
			AutoReportModule.InitRuler(Output.TitleRuler)
			ReDim Titles(4)
			' `numStages` comes from entry 54. `_looks` is sized numStages + 1, which gives
			' indexes 0 to numStages + 1. Index 0 is the template look and the others receive
			' per-stage copies. For example, 3 stages give 5 looks, which matches the `_stageCount
			' + 1` bound used by the spending arrays further down.
			Dim numStages As Integer = _panelObjects(54).V(0)
			ReDim _looks(numStages + 1)
			' This number is used as a sentinel in design cases 6 and 9. A lower bound whose
			' absolute value equals it never counts toward the crossed-boundary test.
			_missingValue = 10.0#
			ReDim Factors(5)
			ReDim GridData(1, 1)
			ReDim SecondFactors(5)
			ReDim SecondGridData(1, 1)
			ReDim SectionLists(1)

			' Each output pattern is built from the level stored in its own panel entry. The entry
			' indexes are not in field order, so match each field to its index when editing.
			_numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), LineWidth)
			ReportHeader = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), LineWidth)
			SummaryText = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), LineWidth)
			ReportFooter = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), LineWidth)
			_n1Format = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), LineWidth)
			_maxValueFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), LineWidth)
			_propsActFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), LineWidth)
			_accumulatorFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), LineWidth)
			ColorName = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), LineWidth)
			LegendText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), LineWidth)
			_percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), LineWidth)
			CaptionText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), LineWidth)
			''***** Power/Sample Size Parameters

			_meanType.VarEstType = 1 ' Default
			' Only `VarEstType` is fixed here. Continuity correction, zero handling and the zero
			' value all come from the panel, and the zero value is parsed from text rather than
			' taken as a number.
			_meanType.CCType = _panelObjects(331).V(0)

			_meanType.ZeroMethod = _panelObjects(333).V(0)
			_meanType.ZeroValue = SpecialFunctions.ParseNumber(_panelObjects(334).V(0))
			_compactOutput = _panelObjects(315).V(0)


			' `RemainLookProps` is copied straight from entry 10 and is not checked here.
			_meanType.RemainLookProps = _panelObjects(10).V(0)

			''***** Group Sequential Parameters


			_looks(0).GSDesign = _panelObjects(41).V(0) + 1

			' Panel choices 0, 1 and 2 give raw values 1, 2 and 3, which are remapped to designs
			' 1, 4 and 7. Any other raw value passes through unchanged. For example, panel value 3
			' becomes design 4 without remapping, and panel value 5 becomes design 6. The design
			' number then selects every later branch.
			Select Case _looks(0).GSDesign
				Case 1
					_looks(0).GSDesign = 1
				Case 2
					_looks(0).GSDesign = 4
				Case 3
					_looks(0).GSDesign = 7
			End Select

			Dim meanChangeValue As Double = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
			'Upper Bound on the Mean Change
			Dim upperMeanChange As Double = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))

			'LOW BOUND ON THE MEAN CHANGE
			NullProportion = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
			'Maximum Sample Size
			UpperLimit = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
			' The number is formatted with a pattern taken from the string table. The same call is
			' made again after `CIAlpha` is set.
			_title = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))

			' `j` holds the raw value of entry 146.
			j = _panelObjects(146).V(0)


			ShowBreakPlot = _panelObjects(171).V(0) 'SUBJECT VARIATION
			ShowSectionA = _panelObjects(172).V(0) 'Time variation
			SimulationFlag = _panelObjects(173).V(0) ' SUBJECT* Treatment Interaction 
			ShowSectionC = _panelObjects(174).V(0) ' SUBJECT * time INTERACTION
			ShowSectionD = _panelObjects(175).V(0) 'Residual Variation
			ShowSectionE = _panelObjects(176).V(0) 'subject-specific gamma factors
			ShowSectionF = _panelObjects(177).V(0) 'time-specific gamma factors

			' Sections G and H are read only when at least one of the delta flags in entries 17,
			' 18 and 19 is nonzero. Otherwise they keep whatever value they already had. The same
			' guard is used for `TopTitleOptionF` and for `RepeatOptionH`/`RepeatOptionI`, and
			' those three options later decide whether the seed is checked.
			If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
				ShowSectionG = _panelObjects(178).V(0) 'Common Gamma
				ShowSectionH = _panelObjects(312).V(0) 'Unequal Variance and Proportion
			End If
			SimulationCount = _panelObjects(320).V(0) ' Maximum Number of Subjects
			' A count below 2 is replaced by 1000. For example, 0 or 1 becomes 1000, while 2 is
			' kept.
			If SimulationCount < 2 Then SimulationCount = 1000
			TickCount = _panelObjects(321).V(0) ' Maximum Number of treatments

			TopTitleOptionA = _panelObjects(302).V(0) 'CROSSOVER Ordering
			TopTitleWithPanels = _panelObjects(303).V(0) 'CROSSOVER Unequal Proportion
			TopTitleOptionB = _panelObjects(304).V(0) 'DESIGN BLOCK SIZE
			TopTitleOptionC = _panelObjects(305).V(0) 'AVAILABLE Blocksize
			TopTitleOptionD = _panelObjects(306).V(0) 'Output Order
			TopTitleOptionE = _panelObjects(307).V(0)  'Age Group

			If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
				TopTitleOptionF = _panelObjects(313).V(0)  'Gender for design
			End If

			RepeatOptionA = _panelObjects(181).V(0) 'Design
			RepeatWithPanels = _panelObjects(236).V(0) 'Number of Periods
			RepeatOptionB = _panelObjects(182).V(0) 'Number of rows
			RepeatOptionC = _panelObjects(183).V(0) 'Number of Columns
			RepeatOptionD = _panelObjects(184).V(0) 'Replicates per sqhqre
			RepeatOptionE = _panelObjects(185).V(0) 'Number of squares
			Slot = _panelObjects(206).V(0) 'Number of treatment in a block
			RepeatOptionF = _panelObjects(186).V(0) 'time ordered relationship
			RepeatOptionG = _panelObjects(187).V(0) 'Gender for design

			If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
				RepeatOptionH = _panelObjects(188).V(0) 'ENFORCE UNIQUENESS OF BLOCKS
				RepeatOptionI = _panelObjects(314).V(0) 'UNEQUAL PROPORTION OF GENDER
			End If

			' These display values are copied unchanged from entries 127, 128, 155 and 156.
			' Entries 155 and 156 are also read above as pattern levels.
			Dpi = _panelObjects(127).V(0)
			TopPadding = _panelObjects(128).V(0)

			Intensity = _panelObjects(155).V(0)
			Resolution = _panelObjects(156).V(0)

			' Designs come in threes. Designs 1, 4 and 7 take the hypothesis from entry 64 plus 1
			' and set Version 1, and `AltHypoBasic` follows them. Designs 2, 5 and 8 force
			' hypothesis 0 with Version 2. Designs 3, 6 and 9 take entry 65 plus 1 with Version 2.
			' In both Version 2 groups `AltHypoBasic` is 0.
			Select Case _looks(0).GSDesign
				Case 1
					_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
					Version = 1
					_meanType.AltHypoBasic = _looks(0).AlternativeHypo
				Case 2
					_looks(0).AlternativeHypo = 0
					Version = 2
					_meanType.AltHypoBasic = 0
				Case 3
					_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
					Version = 2
					_meanType.AltHypoBasic = 0
				Case 4
					_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
					Version = 1
					_meanType.AltHypoBasic = _looks(0).AlternativeHypo
				Case 5
					_looks(0).AlternativeHypo = 0
					Version = 2
					_meanType.AltHypoBasic = 0
				Case 6
					_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
					Version = 2
					_meanType.AltHypoBasic = 0
				Case 7
					_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
					Version = 1
					_meanType.AltHypoBasic = _looks(0).AlternativeHypo
				Case 8
					_looks(0).AlternativeHypo = 0
					Version = 2
					_meanType.AltHypoBasic = 0
				Case 9
					_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
					Version = 2
					_meanType.AltHypoBasic = 0
			End Select

			' The hypothesis is saved here because the spending routines work on copies that may
			' change it. After each design branch clones the results back, `AlternativeHypo` is
			' restored from this saved value.
			_looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo
			' Hypothesis 0 gives Sides 2 and hypotheses 1 or 2 give Sides 1. Any other value
			' leaves `Sides` and `AltHypoStr` as they were.
			Select Case _looks(0).AlternativeHypo
				Case 0
					_looks(0).Sides = 2.0#
					_looks(0).AltHypoStr = StringTable.ReadString(1128946)
				Case 1
					_looks(0).Sides = 1.0#
					_looks(0).AltHypoStr = StringTable.ReadString(1129304)
				Case 2
					_looks(0).Sides = 1.0#
					_looks(0).AltHypoStr = StringTable.ReadString(1129333)
			End Select


			' For designs 3, 6 and 9 the label chosen above is replaced by a design-specific
			' string. Design 3 uses the same string as hypothesis 0.
			Select Case _looks(0).GSDesign
				Case 3
					_looks(0).AltHypoStr = StringTable.ReadString(1128946)
				Case 6
					_looks(0).AltHypoStr = StringTable.ReadString(1129103)
				Case 9
					_looks(0).AltHypoStr = StringTable.ReadString(1129103)
			End Select
			' These layout fields take raw integer codes from entries 129 to 139. The trailing
			' remarks name the panel setting behind each index.
			PageWidth = _panelObjects(129).V(0)    'BOUNDARY FAMILY
			Rows = _panelObjects(137).V(0)    'CRITICAL VALUES
			Rotation = _panelObjects(130).V(0)    'BOUNDARY SHAPE
			Gap = _panelObjects(138).V(0)    'PARAMETERS
			Angle = _panelObjects(139).V(0)    'MAXIMUM NUMBER of stages
			Orientation = _panelObjects(132).V(0)    'NUMBER OF STAGES
			SectionCount2 = _panelObjects(131).V(0)    'TYPE OF BOUNDARY

			' The design difference is Mean1Design minus Mean2Design. For example, 0.6 and 0.5
			' give DeltaDesign 0.1. DeltaData starts equal to it, and the margin is stored as an
			' absolute value, so -0.05 and 0.05 both give NIM 0.05.
			With _looks(0)
				.Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
				.Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
				.NIM = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(336).V(0)))
				.DeltaDesign = .Mean1Design - .Mean2Design
				.DeltaData = .DeltaDesign

				numCombos = 0
				numValues1 = 0
				numValues2 = 0

				' `ResolveValueSpec` parses each spec into a count and a values list and reports
				' problems through the error strings. The first spec is the text of entry 20, and
				' the second is Mean2Design in text form. Both are parsed with no effective range
				' limit.
				Dim values1() As Double = {0.0#, 0.0#}
				Dim values2() As Double = {0.0#, 0.0#}

				valueError1 = ""
				valueError2 = ""
				valueSpec1 = CStr(_panelObjects(20).V(0))
				valueSpec2 = .Mean2Design.ToString
				SeriesModule.ResolveValueSpec(valueSpec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, numValues1, values1, valueError1)

				SeriesModule.ResolveValueSpec(valueSpec2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, numValues2, values2, valueError2)

				.iDelRptId = 1

				' Every value in the first list is paired with every value in the second. For
				' example, 3 values and 1 value give 3 combinations.
				numCombos = numValues1 * numValues2

				' Del(1) is the design delta and Del(2) the data delta, and both start from the
				' same means. The custom flag in entry 19 appends one entry per combination from
				' index 3 on. `ReDim .Del(.NumDels)` gives indexes 0 to NumDels, so index 0 stays
				' unused here.
				If _panelObjects(19).V(0) <> 0 Then
					.NumDels = 2 + numCombos
				Else
					.NumDels = 2
				End If
				ReDim .Del(.NumDels)
				.Del(1).Delta = .DeltaDesign : .Del(1).M1 = .Mean1Design : .Del(1).M2 = .Mean2Design
				.Del(2).Delta = .DeltaData : .Del(2).M1 = .Mean1Design : .Del(2).M2 = .Mean2Design

				If _panelObjects(19).V(0) <> 0 Then
					Dim delIndex As Integer = 0
					' The first list is the outer loop. For example, list one {0.6, 0.7} and list
					' two {0.5} give Del(3) = 0.1 with M1 0.6 and Del(4) = 0.2 with M1 0.7.
					For value1Index As Integer = 1 To numValues1
						For value2Index As Integer = 1 To numValues2
							delIndex = delIndex + 1
							.Del(delIndex + 2).Delta = values1(value1Index) - values2(value2Index)
							.Del(delIndex + 2).M1 = values1(value1Index)
							.Del(delIndex + 2).M2 = values2(value2Index)

						Next
					Next
				End If
				' Each flag is set to 1 when its panel entry is nonzero. When the entry is zero
				' the flag is left as it was, not cleared.
				If _panelObjects(17).V(0) <> 0 Then .DelDesignFlag = 1
				If _panelObjects(18).V(0) <> 0 Then .DelDataFlag = 1
				If _panelObjects(19).V(0) <> 0 Then .DelCustomFlag = 1
			End With


			' The working delta starts at the design value, whatever the custom combinations hold.
			_looks(0).Delta = _looks(0).DeltaDesign
			LeftPadding = _panelObjects(43).V(0)
			' `LoadDefaultSizes` runs between panel reads but uses only class fields, not panel
			' entries.
			PageHeight = _panelObjects(76).V(0) 'METHOD OF DEFINING RATIO HYPOTHESES
			ListSamples.LoadDefaultSizes(_variableLabels, Revision) 'RATIO HYPO OUTPUT ROW And COLUMN TITLE
			Gutter = _panelObjects(77).V(0) 'COMPUTATIONS
			RightPadding = _panelObjects(78).V(0) 'OUTPUT COLUMN FORMAT
			Columns = _panelObjects(75).V(0) 'SUBJECT VARIABILITY
			Thickness = _panelObjects(103).V(0) 'Sigma INPUT TYPE
			InputKind = _panelObjects(122).V(0) 'STANDARD DEVIATION/MSE INPUT
			' The sigma count is made non-negative with `Abs` before being stored as an integer.
			sigmaCount = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))) 'Number of Sigma Values
			Tolerance = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
			LineWidth = 0

			If LineWidth = 1 Then
				LineWidth = 0
			Else
				LineWidth = 2
			End If

			' The confidence level is given as a percentage. For example, UpperLimit 95 gives
			' CIAlpha 1 - 0.95 = 0.05.
			_looks(0).CIAlpha = 1.0# - (UpperLimit / 100.0#)
			'Report Maximum Sample Size 
			_title = ListSamples.FormatNumberValue(UpperLimit, StringTable.ReadString(119942))
			_looks(0).NumStages = numStages

			' Each `BuildSpendingFunction` call fills one boundary record of the template look
			' from a group of panel entries. Argument pairs 1,0 / 1,1 / 2,2 / 2,3 go with `BE`,
			' `BH`, `BFE` and `BFH`. Designs 1 and 2 build only `BE`. Designs 3 adds `BH`. Designs
			' 4, 5, 7 and 8 add `BFE`. Designs 6 and 9 build all four. Designs 7 to 9 pass entry
			' 318 instead of 316 for `BE`. Any problem is reported in `HelpTopic`.
			Select Case _looks(0).GSDesign
				Case 1
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)
				Case 2
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)
				Case 3
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Version, HelpTopic)
				Case 4
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _
					  _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Version, HelpTopic)
				Case 5
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _
					  _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Version, HelpTopic)
				Case 6
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _
					  _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _
					  _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Version, HelpTopic)
				Case 7
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _
					  _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Version, HelpTopic)
				Case 8
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _
					  _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Version, HelpTopic)
				Case 9
					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _
					  _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _
					  _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Version, HelpTopic)

					PowerBoundaryTools.BuildSpendingFunction(_compactOutput, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _
					  _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Version, HelpTopic)
			End Select

			' A message left by the spending-function builders stops the run before any
			' computation starts.
			If Len(HelpTopic) > 0 Then
				GoTo LabelLast
			End If

			' The `BE` function id comes from entry 85. Only ids 0 and 6 take a parameter, from
			' entries 86 and 87 respectively. Every other id keeps FuncParm at 0.
			With _looks(0).BE
				.FuncID = _panelObjects(85).V(0)
				.FuncParm = 0.0#
				Select Case .FuncID
					Case 0
						.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
					Case 6
						.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
				End Select

				' Ids 0 and 6 put the parameter value into the name between two table strings. Id
				' 7 and ids outside 0 to 7 leave `Name` unchanged.
				Select Case .FuncID
					Case 3
						.Name = StringTable.ReadString(1116142)
					Case 4
						.Name = StringTable.ReadString(1116167)
					Case 5
						.Name = StringTable.ReadString(1116202)
					Case 6
						.Name = StringTable.ReadString(1116233) & .FuncParm.ToString & StringTable.ReadString(37224)
					Case 0
						.Name = StringTable.ReadString(1116260) & .FuncParm.ToString & StringTable.ReadString(37224)
					Case 1
						.Name = StringTable.ReadString(1116307)
					Case 2
						.Name = StringTable.ReadString(1116352)
					Case 7
				End Select

			End With


			'****** No error

			'****Go Ahead compute Power/Sample Size 
			On Error GoTo ErrorFound
			' From the `On Error` line on, a runtime error jumps to `ErrorFound`, which resets the
			' cursor, shows a message and resumes at `LabelEndSubC`. Statements before it run
			' without this handler.
			Cursor.Current = Cursors.WaitCursor

			' The shared update error code is cleared before the computation, so a value left over
			' from an earlier run does not carry over.
			GlobalSettings.UpdateErrorCode = 0

			' The seed is validated only when one of the three unequal-proportion options is
			' on. A failed check leaves its message in HelpTopic and the run stops.
			If ShowSectionH <> 0 Or TopTitleOptionF <> 0 Or RepeatOptionI <> 0 Then
				RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
				TextBuilder.ValidateProportion(RandomSeed, SeedWasGenerated, HelpTopic)
				If Not HelpTopic = "" Then GoTo LabelLast
			End If

			' Report settings are reset before the page labels are sized. `ReDim PageLabels(95)`
			' gives 96 labels, indexes 0 to 95.
			ResetReportSettings()

			ReDim PageLabels(95)


			' Titles are trimmed so that spaces typed around them in the panel do not reach the
			' report.
			ResultText = Trim(_panelObjects(7).V(0)) 'Main Title
			ErrorText = Trim(_panelObjects(8).V(0)) 'sub-title
			Heading = Trim(_panelObjects(327).V(0)) 'aLTERNATIVE hYPO tITLE
			Subheading = Trim(_panelObjects(328).V(0)) 'null hYPO TITLE 

			'REPORT NOTES AREA
			With _panelForm
				' The notes box on the form gets message 65 from the shared update messages.
				StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
			End With

			' The document state is reset before the print title is set. The title set here is
			' later replaced at the end of the computation.
			AutoReportModule.ResetDocumentState(Output)  'SET UP PRINT PAGE TITLE


			Output.Ptt.Title = StringTable.ReadString(1128479)

			' Alpha comes from entry 70 and power from entry 71. Each is stored twice. The
			' spending branches restore `TestAlpha` and `TestBeta` from the Hold copies after
			' cloning their results back.
			_looks(0).k0 = SpecialFunctions.ToDouble2(_panelObjects(119).V(0))

			_accumulator = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
			Power = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
			_looks(0).TestAlpha = _accumulator
			_looks(0).TestAlphaHold = _accumulator
			_looks(0).TestBeta = Power
			_looks(0).TestBetaHold = Power

			' Each per-stage array has indexes 0 to numStages. Index 0 holds the panel input, and
			' the sample sizes are also copied into the last index, so with 4 stages N1(4) equals
			' N1(0).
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

			_looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
			_looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
			_looks(0).N1(numStages) = _looks(0).N1(0)
			_looks(0).N2(numStages) = _looks(0).N2(0)

			' `_meanType`'s arrays are allocated before `Sigma1(0)` and `Sigma2(0)` are written
			' below. The sigma inputs are read from entries 69 and 74, the same entries used for
			' the design means.
			_meanType.AllocateArrays()

			_looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
			_looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

			_meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
			_meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

			ReDim _looks(0).InfoVal(numStages)
			ReDim _looks(0).InfoPropsAct(numStages)

			' Mode 0 spaces the information fractions equally: 4 stages give 0.25, 0.5, 0.75 and
			' 1.0. Mode 1 parses them from the text in entry 5, and status 1, 2 or 3 each stops
			' the run with its own message. Any other mode leaves the fractions at their initial
			' values, and index 0 is never set here.
			Select Case _panelObjects(6).V(0)
				Case 0
					For k As Integer = 1 To numStages - 1
						_looks(0).InfoPropsAct(k) = (k / numStages)
					Next
					_looks(0).InfoPropsAct(numStages) = 1.0#
				Case 1
					status = 0
					SeriesModule.ReadNormalizedCoefficients(numStages, Trim(_panelObjects(5).V(0)), _looks(0).InfoPropsAct, status)
					If status = 1 Then
						HelpTopic = StringTable.ReadString(1116454)
						GoTo LabelLast
					ElseIf status = 2 Then
						HelpTopic = StringTable.ReadString(1116555)
						GoTo LabelLast
					ElseIf status = 3 Then
						HelpTopic = StringTable.ReadString(1116636)
						GoTo LabelLast
					End If
			End Select

			' The field `MinValue` is the stage counter. For each stage, the break and factor
			' lists are rebuilt from the panel, and then `CollectOnePropStage` runs once per break
			' variable, using that stage number.
			For MinValue = 1 To _looks(0).NumStages
				SortOrder = ProcDataHelpers.GetNonEmptyRowCount()
				' The non-empty row count is never allowed below 1, so an empty sheet still passes
				' 1 to the collector.
				If SortOrder < 1 Then SortOrder = 1

				' Entry 63 lists the break variables. `InitializeFactors` returns how many it
				' resolved in `Total` and the factors themselves in `ExtraFactors`.
				ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, Total, ExtraFactors)

				SecondBreakParameters.MaxBreaks = SpecialFunctions.CountCombinations(5, Total) ' Max breaks is 5


				For Iteration = 1 To SecondBreakParameters.MaxBreaks
					' Each break slot takes the variable number of the matching extra factor,
					' re-parsed as a single index.
					SecondFactors(Iteration).Varin = SpecParser.ParseSingleIndex(0, ExtraFactors(Iteration).Var.VarNo.ToString)
				Next

				'' Since Paired Test, _panelObjects(121).V(0) is always first factor  
				FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
				rankSpec = FactorVarNo.ToString
				rankCount = 1
				' The response spec must resolve to exactly one factor. Any other count stops the
				' run.
				ProcDataHelpers.InitializeFactors(rankSpec, 0, 0, rankCount, ResponseFactors)
				If rankCount <> 1 Then
					HelpTopic = StringTable.ReadString(1128272)
					GoTo LabelLast
				End If
				' A break list that resolves to no variables stops the run.
				If Total <= 0 Then
					HelpTopic = StringTable.ReadString(1116824)
					GoTo LabelLast
				End If

				ItemCount = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
				itemSpec = ItemCount.ToString
				itemFactorCount = 1
				ProcDataHelpers.InitializeFactors(itemSpec, 0, 0, itemFactorCount, TreatmentFactors)
				' The treatment factor is used only when exactly one resolves. `ColumnIndex` then
				' tells the collector call to pass its variable number, or 0 when none resolved.
				If itemFactorCount = 1 Then
					ColumnIndex = 1
				Else
					ColumnIndex = 0
				End If

				' `MLBreaks` builds the second grid, and then the first two header cells are
				' replaced with the titles read from entries 327 and 328.
				CellClassifier.MLBreaks(Heading, Subheading, SecondBreakParameters, SecondFactors, SecondGridData, False, False, 0)
				SecondGridData(1, 1) = Heading
				SecondGridData(1, 2) = Subheading
				GlobalSettings.CurrentSheetFormat.ExtraRows = 100
				' Checks for a cancel request once per stage, before the collection calls.
				ChartHelpers.PollForCancel()

				' `DecimalPlaces` and `Precision` are set back to 1 and 2 before each call, so
				' each call starts from the same values.
				For Iteration = 1 To Total
					DecimalPlaces = 1
					Precision = 2
					CollectOnePropStage(_looks, MinValue, SortOrder, ResponseFactors(1).Var.VarNo, SecondBreakParameters, SecondFactors, SecondGridData, DecimalPlaces, Precision, If(ColumnIndex = 1, TreatmentFactors(1).Var.VarNo, 0), _meanType)
				Next
			Next

			' `_stageCount` records the planned stage count. After the cumulative pass,
			' `NumStagesData` gives `SectionCount` and `Height`, and `Height` is the upper index
			' of the look loops that follow.
			_stageCount = _looks(0).NumStages
			ComputeCumulativeStages(_looks, _meanType)
			SectionCount = _looks(0).NumStagesData
			Height = SectionCount
			ComputeInformation()

			' When every planned stage has data, the last stage is left out of the check, because
			' it is allowed to reach 1. For example, 4 planned stages with 4 data stages check
			' stages 1 to 3, while 2 data stages check stages 1 and 2.
			If _looks(0).NumStagesData = _looks(0).NumStages Then
				lastStage = _looks(0).NumStagesData - 1
			Else
				lastStage = _looks(0).NumStagesData
			End If

			For stageIndex As Integer = 1 To lastStage
				' A fraction of 1 or more at a checked stage stops the run with a message that
				' includes that stage number and the planned stage count.
				If _looks(stageIndex).InfoPropsAct(stageIndex) >= 1.0# Then
					HelpTopic = StringTable.ReadString(1116899) & stageIndex.ToString & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString & StringTable.ReadString(1117232)
					GoTo LabelLast
				End If
			Next

			For stageIndex As Integer = 1 To _looks(0).NumStages
				' Looks 1 to NumStages take their settings from the template, so every look starts
				' from the same design inputs.
				CopyLookSettings(_looks(0), _looks(stageIndex))
			Next

			' Only `NominalLevel` and `LoBndZ` are resized here, for looks 0 to `Height`, with
			' indexes 0 to each look's NumStages. The boundary branches below write into them.
			For CurrentStage = 0 To Height
				ReDim _looks(CurrentStage).BE.NominalLevel(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BE.LoBndZ(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BH.NominalLevel(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BH.LoBndZ(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BFE.NominalLevel(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BFE.LoBndZ(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BFH.NominalLevel(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BFH.LoBndZ(_looks(CurrentStage).NumStages)
			Next

			' The boundary computation is chosen by design. Each branch copies the looks into
			' temporary arrays, applies the spending tables, copies or clones the result back and
			' restores the held values. It then maps the Del(1) bounds and nominal levels into the
			' boundary records for each look from 0 to `Height`.
			Select Case _looks(0).GSDesign
				Case 1
					Dim spendLooks(_stageCount + 1) As GroupSequentialModule.LookType
					' Design 1 copies with factor 1.0, applies one set of tables and copies back.
					' Del(1)'s lower bound, upper bound and nominal level then go straight into
					' `BE` for stages 1 to NumStages.
					CopyLooks(_stageCount + 1, 1.0#, _looks, spendLooks)
					PowerBoundaryTools.ApplySpendingTablesRepeat(spendLooks, _panelForm)
					CopyLooks(_stageCount + 1, 1.0#, spendLooks, _looks)
					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							_looks(CurrentStage).BE.LoBndZ(stage) = _looks(CurrentStage).Del(1).EffBndLow(stage)
							_looks(CurrentStage).BE.HiBndZ(stage) = _looks(CurrentStage).Del(1).EffBndUp(stage)
							_looks(CurrentStage).BE.NominalLevel(stage) = _looks(CurrentStage).Del(1).AlphaNom(stage)
						Next
					Next
				Case 2
					Dim spendLooks(_stageCount + 1) As GroupSequentialModule.LookType
					' Unlike design 1, this loop starts at stage 0. `BE` and `BH` share the same
					' lower bound, and the nominal level is halved, so AlphaNom 0.01 is stored as
					' 0.005 before `DoubleLoIntoTotal` updates `BE`.
					CopyLooks(_stageCount + 1, 1.0#, _looks, spendLooks)
					PowerBoundaryTools.ApplySpendingTablesRepeat(spendLooks, _panelForm)
					CopyLooks(_stageCount + 1, 1.0#, spendLooks, _looks)
					For CurrentStage = 0 To Height
						For stage As Integer = 0 To _looks(CurrentStage).NumStages
							_looks(CurrentStage).BE.LoBndZ(stage) = _looks(CurrentStage).Del(1).EffBndLow(stage)
							_looks(CurrentStage).BH.LoBndZ(stage) = _looks(CurrentStage).Del(1).EffBndLow(stage)
							_looks(CurrentStage).BE.HiBndZ(stage) = _looks(CurrentStage).Del(1).EffBndUp(stage)
							_looks(CurrentStage).BE.NominalLevel(stage) = _looks(CurrentStage).Del(1).AlphaNom(stage) / 2.0#
							PowerBoundaryTools.DoubleLoIntoTotal(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BE)


						Next
					Next
				Case 3
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim harmLooks(_stageCount + 1) As GroupSequentialModule.LookType
					' Design 3 computes the efficacy and harm copies separately with factor 2.0.
					' The efficacy results become the new looks, and the harm results are read
					' only for the `BH` values.
					CopyLooks(_stageCount + 1, 2.0#, _looks, effLooks)
					CopyHarmLooks(_stageCount + 1, 2.0#, _looks, harmLooks)
					PowerBoundaryTools.ApplySpendingTablesRepeat(effLooks, _panelForm)
					PowerBoundaryTools.ApplySpendingTablesRepeat(harmLooks, _panelForm)

					For k As Integer = 0 To _stageCount + 1
						' The whole look is replaced by a clone of the efficacy result, so fields
						' not restored on the next lines keep the spending routine's values.
						' `Sides` is forced to 2.
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						_looks(k).Sides = 2.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							' Direction 1 puts the efficacy bound on the upper side and the harm
							' bound on the lower side. Direction 0 swaps them.
							' `CombineSpendingBounds` then merges `BE` with `BH` in the matching
							' order.
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
									' In full output mode (`_compactOutput` 0) the harm bound is
									' mirrored to the negative side, so 2.5 becomes -2.5. Compact
									' output keeps 2.5.
									If _compactOutput = 0 Then
										_looks(CurrentStage).BH.LoBndZ(stage) = (-1) * harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									Else
										_looks(CurrentStage).BH.LoBndZ(stage) = harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									End If
									PowerBoundaryTools.AssignHiFromLo(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(stage, harmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
								Case 0
									If _compactOutput = 0 Then
										_looks(CurrentStage).BE.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
									Else
										_looks(CurrentStage).BE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
									End If
									_looks(CurrentStage).BH.HiBndZ(stage) = harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									PowerBoundaryTools.CopyLoSpending(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(stage, harmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
							End Select

							_looks(CurrentStage).BE.NominalLevel(stage) = effLooks(CurrentStage).Del(1).AlphaNom(stage)
							_looks(CurrentStage).BH.NominalLevel(stage) = harmLooks(CurrentStage).Del(1).AlphaNom(stage)
						Next
					Next
				Case 4
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim futLooks(_stageCount + 1) As GroupSequentialModule.LookType
					' Design 4 pairs efficacy and futility copies with factor 1.0. `Indices` is
					' cleared for every index from 0 to NumStages before the dual spending routine
					' reads it.
					CopyLooks(_stageCount + 1, 1.0#, _looks, effLooks)
					CopyFutilityLooks(_stageCount + 1, 1.0#, _looks, futLooks)
					ReDim Indices(_looks(0).NumStages)
					'' NEED to Save BE LOW Bounds For Augment Boundary Extension
					For Repetitions = 0 To _looks(0).NumStages
						Indices(Repetitions) = 0
					Next
					PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)

					For k As Integer = 0 To _stageCount + 1
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						' The restored looks are one-sided for design 4.
						_looks(k).Sides = 1.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.AssignHiFromLo(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									' Upper bounds get nominal level 1 minus `NormalCdf(z)`, the
									' upper tail. Lower bounds in direction 0 get `NormalCdf(z)`
									' directly, the lower tail.
									_looks(CurrentStage).BE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage)))
									_looks(CurrentStage).BFE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage)))


								Case 0
									' In direction 0 both bounds are negated, so the efficacy side
									' is the lower bound and the futility side is the upper one.
									_looks(CurrentStage).BE.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.HiBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.CopyLoSpending(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
									_looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))

							End Select

						Next
					Next
				Case 5
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim futLooks(_stageCount + 1) As GroupSequentialModule.LookType
					' Design 5 uses factor 2.0. `KeepOverlapped` 0 on the futility template turns
					' on the crossed-boundary loop. Any other value runs the dual routine once.
					CopyLooks(_stageCount + 1, 2.0#, _looks, effLooks)
					CopyFutilityLooks(_stageCount + 1, 2.0#, _looks, futLooks)

					ReDim Indices(_looks(0).NumStages)
					'' NEED to Save BE LOW Bounds For Augment Boundary Extension
					For Repetitions = 0 To _looks(0).NumStages
						Indices(Repetitions) = 0
					Next
					' If Group Sequential Designs and FUTILITY, no need to check for crossed boundaries
					If futLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
						For CurrentStage = 0 To Height
							For Repetitions = 1 To _looks(0).NumStages - 1
								' For each look, stages 1 to NumStages - 1 are scanned in order.
								' Each negative lower bound adds 1 to that look's index and reruns
								' the routine, and the first non-negative bound ends the scan. For
								' example, lows -0.3, -0.1, 0.4 give two increments.
								If effLooks(CurrentStage).Del(1).EffBndLow(Repetitions) < 0.0# Then
									Indices(CurrentStage) += 1
									PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
								Else
									Exit For
								End If
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
					End If


					For k As Integer = 0 To _stageCount + 1
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						_looks(k).Sides = 2.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							' Design 5 is symmetric. The harm records are the negated efficacy
							' results: `BH` takes -upper and `BFH` takes -lower, so upper 2.2
							' gives `BH` lower -2.2.
							_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
							_looks(CurrentStage).BFE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndLow(stage)

							_looks(CurrentStage).BH.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
							_looks(CurrentStage).BFH.HiBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndLow(stage)
							PowerBoundaryTools.DoubleLoIntoTotal(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
							' ' Fill in unset BE probabilities. 
							_looks(CurrentStage).BE.NominalLevel(stage) = effLooks(CurrentStage).Del(1).AlphaNom(stage)
							' The futility nominal level is the upper tail at the efficacy lower
							' bound, not the level returned by the routine.
							_looks(CurrentStage).BFE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(effLooks(CurrentStage).Del(1).EffBndLow(stage)))
						Next
					Next

				Case 6
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim futLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim harmLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim harmFutLooks(_stageCount + 1) As GroupSequentialModule.LookType

					' Design 6 builds four copies with factor 2.0. Efficacy and futility go
					' through routine mode 1, and harm and harm-futility go through mode 2. Both
					' calls share one `Indices` array.
					CopyLooks(_stageCount + 1, 2.0#, _looks, effLooks)
					CopyFutilityLooks(_stageCount + 1, 2.0#, _looks, futLooks)
					CopyHarmLooks(_stageCount + 1, 2.0#, _looks, harmLooks)
					CopyHarmFutilityLooks(_stageCount + 1, 2.0#, _looks, harmFutLooks)

					ReDim Indices(_looks(0).NumStages)
					'' NEED to Save BE LOW Bounds For Augment Boundary Extension
					For Repetitions = 0 To _looks(0).NumStages
						Indices(Repetitions) = 0
					Next

					If futLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, Indices, _panelForm)

						For CurrentStage = 0 To Height
							For Repetitions = 1 To _looks(0).NumStages - 1
								Select Case _looks(CurrentStage).BE.TestDirection
									Case 1
										' In direction 1 an increment happens only when neither
										' lower bound equals the sentinel in absolute value and
										' the efficacy bound lies below the negated harm bound.
										' For example, -0.8 against harm 0.5 triggers one, while
										' 0.2 against 0.5 ends the scan. Both routines rerun after
										' each increment.
										If Math.Abs(effLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  Math.Abs(harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  effLooks(CurrentStage).Del(1).EffBndLow(Repetitions) < (-1) * harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions) Then
											Indices(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, Indices, _panelForm)
										Else
											Exit For
										End If
									Case 0
										' Direction 0 mirrors the test: the negated efficacy bound
										' must exceed the harm bound.
										If Math.Abs(effLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  Math.Abs(harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  (-1) * effLooks(CurrentStage).Del(1).EffBndLow(Repetitions) > harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions) Then
											Indices(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, Indices, _panelForm)

										Else
											Exit For
										End If
								End Select

							Next
						Next

					Else
						PowerBoundaryTools.ApplyDualSpendingTables(1, effLooks, futLooks, Indices, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTables(2, harmLooks, harmFutLooks, Indices, _panelForm)

					End If

					For k As Integer = 0 To _stageCount + 1
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						' Design 6 restores one-sided looks even though all four boundary sets
						' were computed.
						_looks(k).Sides = 1.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									' In direction 1, efficacy and futility keep their signs and
									' the harm pair is negated. `BE` is combined with `BH`, and
									' `BFH` with `BFE`, so that `BE` and `BFE` hold the merged
									' results.
									_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndLow(stage)

									_looks(CurrentStage).BH.LoBndZ(stage) = (-1) * harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFH.HiBndZ(stage) = (-1) * harmLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.AssignHiFromLo(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(stage, harmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(stage, harmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)

									' Nominal levels use the upper tail for `HiBndZ` values and
									' the lower tail for `LoBndZ` values, for all four records.
									_looks(CurrentStage).BE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage)))
									_looks(CurrentStage).BFE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage)))

									_looks(CurrentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(stage))
									_looks(CurrentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(stage))
								Case 0

									' In direction 0 the efficacy pair is negated and the harm
									' pair keeps its signs. The combine calls take their records
									' in the opposite order to direction 1.
									_looks(CurrentStage).BE.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.HiBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndLow(stage)
									_looks(CurrentStage).BH.HiBndZ(stage) = harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFH.LoBndZ(stage) = harmLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.CopyLoSpending(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(stage, harmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CopyLoSpending(stage, harmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)

									_looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
									_looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))

									_looks(CurrentStage).BH.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(stage)))
									_looks(CurrentStage).BFH.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(stage)))

							End Select

						Next
					Next
				Case 7
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim futLooks(_stageCount + 1) As GroupSequentialModule.LookType
					' Design 7 matches design 4 step for step, except that it calls
					' `ApplyDualSpendingTablesStage`.
					CopyLooks(_stageCount + 1, 1.0#, _looks, effLooks)
					CopyFutilityLooks(_stageCount + 1, 1.0#, _looks, futLooks)

					ReDim Indices(_looks(0).NumStages)
					'' NEED to Save BE LOW Bounds For Augment Boundary Extension
					For Repetitions = 0 To _looks(0).NumStages
						Indices(Repetitions) = 0
					Next
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)

					For k As Integer = 0 To _stageCount + 1
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						_looks(k).Sides = 1.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.AssignHiFromLo(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage)))
									_looks(CurrentStage).BFE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage)))
								Case 0
									_looks(CurrentStage).BE.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.HiBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.CopyLoSpending(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
									_looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))
							End Select
						Next
					Next
				Case 8
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim futLooks(_stageCount + 1) As GroupSequentialModule.LookType

					' Design 8 matches design 5 (factor 2.0, crossed-boundary loop on negative
					' lower bounds), except that it uses the `Stage` form of the dual routine.
					CopyLooks(_stageCount + 1, 2.0#, _looks, effLooks)
					CopyFutilityLooks(_stageCount + 1, 2.0#, _looks, futLooks)

					ReDim Indices(_looks(0).NumStages)
					'' NEED to Save BE LOW Bounds For Augment Boundary Extension
					For Repetitions = 0 To _looks(0).NumStages
						Indices(Repetitions) = 0
					Next
					' If Group Sequential Designs and FUTILITY, no need to check for crossed boundaries
					If futLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
						For CurrentStage = 0 To Height
							For Repetitions = 1 To _looks(0).NumStages - 1
								If effLooks(CurrentStage).Del(1).EffBndLow(Repetitions) < 0.0# Then
									Indices(CurrentStage) += 1
									PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
								Else
									Exit For
								End If
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
					End If


					For k As Integer = 0 To _stageCount + 1
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						_looks(k).Sides = 2.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
							_looks(CurrentStage).BFE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndLow(stage)

							_looks(CurrentStage).BH.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
							_looks(CurrentStage).BFH.HiBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndLow(stage)
							PowerBoundaryTools.DoubleLoIntoTotal(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
							_looks(CurrentStage).BE.NominalLevel(stage) = effLooks(CurrentStage).Del(1).AlphaNom(stage)
							' Unlike design 5, the futility level here uses the absolute lower
							' bound, so -0.4 and 0.4 give the same level.
							_looks(CurrentStage).BFE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(Math.Abs(effLooks(CurrentStage).Del(1).EffBndLow(stage))))
						Next
					Next

				Case 9
					Dim effLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim futLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim harmLooks(_stageCount + 1) As GroupSequentialModule.LookType
					Dim harmFutLooks(_stageCount + 1) As GroupSequentialModule.LookType

					' Design 9 follows design 6 (four copies, sentinel-guarded crossing test, both
					' routines rerun on each increment), with every call using the `Stage`
					' routine.
					CopyLooks(_stageCount + 1, 2.0#, _looks, effLooks)
					CopyFutilityLooks(_stageCount + 1, 2.0#, _looks, futLooks)
					CopyHarmLooks(_stageCount + 1, 2.0#, _looks, harmLooks)
					CopyHarmFutilityLooks(_stageCount + 1, 2.0#, _looks, harmFutLooks)

					ReDim Indices(_looks(0).NumStages)
					'' NEED to Save BE LOW Bounds For Augment Boundary Extension
					For Repetitions = 0 To _looks(0).NumStages
						Indices(Repetitions) = 0
					Next

					If futLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, Indices, _panelForm)

						For CurrentStage = 0 To Height
							For Repetitions = 1 To _looks(0).NumStages - 1
								Select Case _looks(CurrentStage).BE.TestDirection
									Case 1
										If Math.Abs(effLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  Math.Abs(harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  effLooks(CurrentStage).Del(1).EffBndLow(Repetitions) < (-1) * harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions) Then
											Indices(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, Indices, _panelForm)
										Else
											Exit For
										End If
									Case 0
										If Math.Abs(effLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  Math.Abs(harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions)) <> _missingValue And _
										  (-1) * effLooks(CurrentStage).Del(1).EffBndLow(Repetitions) > harmLooks(CurrentStage).Del(1).EffBndLow(Repetitions) Then
											Indices(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, Indices, _panelForm)

										Else
											Exit For
										End If
								End Select
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, effLooks, futLooks, Indices, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTablesStage(2, harmLooks, harmFutLooks, Indices, _panelForm)

					End If

					For k As Integer = 0 To _stageCount + 1
						_looks(k) = CType(effLooks(k).Clone, GroupSequentialModule.LookType)
						_looks(k).AlternativeHypo = _looks(k).AlternativeHypoHold
						_looks(k).TestAlpha = _looks(k).TestAlphaHold
						_looks(k).TestBeta = _looks(k).TestBetaHold
						_looks(k).Sides = 1.0#
					Next

					For CurrentStage = 0 To Height
						For stage As Integer = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								' The mapping and nominal levels below are the same as in design
								' 6.
								Case 1
									_looks(CurrentStage).BE.HiBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.LoBndZ(stage) = effLooks(CurrentStage).Del(1).EffBndLow(stage)

									_looks(CurrentStage).BH.LoBndZ(stage) = (-1) * harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFH.HiBndZ(stage) = (-1) * harmLooks(CurrentStage).Del(1).EffBndLow(stage)
									PowerBoundaryTools.AssignHiFromLo(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(stage, harmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(stage, harmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)

									_looks(CurrentStage).BE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(stage)))
									_looks(CurrentStage).BFE.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(stage)))

									_looks(CurrentStage).BH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(stage))
									_looks(CurrentStage).BFH.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(stage))
								Case 0
									_looks(CurrentStage).BE.LoBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFE.HiBndZ(stage) = (-1) * effLooks(CurrentStage).Del(1).EffBndLow(stage)
									_looks(CurrentStage).BH.HiBndZ(stage) = harmLooks(CurrentStage).Del(1).EffBndUp(stage)
									_looks(CurrentStage).BFH.LoBndZ(stage) = harmLooks(CurrentStage).Del(1).EffBndLow(stage)

									PowerBoundaryTools.CopyLoSpending(stage, effLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(stage, futLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(stage, harmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CopyLoSpending(stage, harmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(stage, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)

									_looks(CurrentStage).BE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(stage))
									_looks(CurrentStage).BFE.NominalLevel(stage) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(stage))

									_looks(CurrentStage).BH.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(stage)))
									_looks(CurrentStage).BFH.NominalLevel(stage) = (1.0# - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(stage)))


							End Select

						Next
					Next


			End Select

			' These two steps run only after the boundary records are complete, and they run for
			' every design.
			ComputePowerBounds()
			SetFinalStage()


			' Section B is written only when the simulation flag is set and output is not compact.
			If SimulationFlag <> 0 Then
				If _compactOutput = 0 Then
					BuildSectionBReport()
				End If
			End If

			' Plots use the test alpha restored from its Hold copy after the boundary step.
			RenderPlotSections(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

			' The alpha and decision labels use the same table pattern string for their numbers.
			GroupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

			GroupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
			' The print title is replaced and the first top title is flagged before the settings
			' report is built from `Output`.
			Output.Ptt.Title = StringTable.ReadString(1117394)
			Output.FirstTopTitle = 1

			' The settings report is the last output step of a normal run.
			_panelForm.BuildProcSettingsReport(1, Output)

' Shared exit for the normal path and for the error trap. The output view is restored and the
' cursor reset before leaving.
LabelEndSubC: ' End of Sub
			AutoReportModule.RestoreOutputView(True)
			Cursor.Current = Cursors.Default
			Exit Sub


' Runtime errors arrive here. The handler resets the cursor, shows a generic message and resumes
' at the shared exit.
ErrorFound:
			Cursor.Current = Cursors.Default
			'Error trapping for invalid input parameter values
			SeriesModule.ShowErrorMessage()
			' `Resume` ends the trapped error state, so the output view is still restored
			' afterward.
			Resume LabelEndSubC

' Input checks that fail jump here with their text in `HelpTopic`. This path shows the message and
' ends the method without passing through `LabelEndSubC`, so `RestoreOutputView` is not called on
' it.
LabelLast: ' Errors detected and skip trap possible errors that are handled in a special way
			Cursor.Current = Cursors.Default
			SeriesModule.ShowFatalMessage(HelpTopic)   ' Write msg in HelpTopic

		End Sub

	End Class
End Namespace
