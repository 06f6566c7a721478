' Reads a multi-stage design that compares two means from the indexed controls of an input panel,
' computes per-stage group statistics, derives stopping boundaries and builds the report on the
' output form. ConfigureGroupSequentialDesign is the only method. It copies control values into
' class fields and into the template look _looks(0). It then builds spending functions, checks the
' seed and the information fractions, loops over stages calling ComputeGroupStatistics, and copies
' the template into each stage's look. Boundaries are computed on temporary copies of _looks, one
' copy per boundary set, and the results are mapped back onto BE, BH, BFE and BFH according to
' test direction. A failed check sets LegendText and ends at ShowMessage, a runtime error ends at
' ErrorHandler, and a successful run leaves through ExitProc.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class GSTwoMeansTNI

		''' <summary>
		''' Entry point for one run. Every later step reads controls by fixed index from
		''' _panelObjects, so the panel array must be laid out in the order this method expects. The
		''' method returns nothing. Its results are the filled _looks array, the class fields set
		''' from the panel, and the report built on the form at the end. Each failure path finishes
		''' at ShowMessage, which shows LegendText as a fatal message.
		''' </summary>
		Friend Sub ConfigureGroupSequentialDesign(ByRef ProcedureId As Integer, ByRef PanelObjs() As Reporting2.PanelObjType, ByRef Frm As PanelFrm)

			Dim SolveFor As Integer
			Dim InputStagesData As Integer
			Dim FixSamp As Integer
			Dim NumCustom, NumM1, NumM2 As Integer
			Dim Mean1Values(), Mean2Values() As Double
			Dim Mean1Error, Mean2Error As String
			Dim Mean1Text, Mean2Text As String
			Dim DelIndex As Integer
			Dim RankText As Object
			Dim FactorOk As Integer

			' Stored first because the index reads below and the helpers called later all work
			' through these fields, not through the parameters.
			_panelObjects = PanelObjs
			_outputPanel = Frm
			AutoReportModule.InitRuler(_heType.TitleRuler)
			FirstNames = New String(4) {}
			' Number of looks, rounded by CInt. It sizes every per-stage array below, and those
			' arrays are indexed 0 through NumLooks.
			Dim NumLooks As Integer = CInt(_panelObjects(54).V(0))
			' The extra element is needed because StageCount is later set to NumLooks and the
			' copy-back loops in the design cases run from 0 to StageCount + 1, so index NumLooks
			' + 1 must exist.
			_looks = New GroupSequentialModule.LookType(NumLooks + 1) {}			'  This must be dimensioned as numlooks + 1 rows or it blows up.
			' Sentinel compared with the absolute value of lower bounds in the overlap-adjustment
			' loops of designs 6 and 9. A bound whose magnitude equals it ends the adjustment for
			' that look.
			_missingMarker = 10.0#
			' _factors gets indices 0 through 5 and is filled from index 1 in the stage loop.
			' _dataTable is passed to CellClassifier.MLBreaks before its first row is written.
			ReDim _factors(5)
			ReDim _dataTable(1, 1)
			ReDim _sectionLists(1)

			' Each display pattern is built from one panel control using the Precision value
			' current on entry. Precision is reassigned further down, after all of these patterns
			' exist.
			_diffFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), Precision)
			YAxisTitle = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), Precision)
			Header = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), Precision)
			_dfFormat = ListSamples.BuildPatternForLevel(_panelObjects(327).V(0), Precision)
			_stdDevFormat = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), Precision)
			_countFormat = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), Precision)
			_formatPattern = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), Precision)
			_propsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), Precision)
			_powerFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), Precision)
			ResultSummary = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), Precision)
			ErrorMessage = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), Precision)
			_percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), Precision)
			StatusText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), Precision)

			' _outputMode is tested later. It decides the sign stored in BH.LoBndZ and BE.LoBndZ
			' for design 3, and whether ReportAlphaSpending runs.
			_outputMode = CInt(_panelObjects(315).V(0))

			_groupMeanType.RemainLookProps = CInt(_panelObjects(10).V(0))
			_groupMeanType.tType = 0

			' The control value is zero-based, so adding 1 gives 1, 2 or 3, which the Select below
			' maps to designs 1, 4 and 7. Any other value matches no case and passes through
			' unchanged into the later design switches.
			_looks(0).GSDesign = CInt(_panelObjects(41).V(0) + 1)
			Select Case _looks(0).GSDesign
				Case 1 : _looks(0).GSDesign = 1
				Case 2 : _looks(0).GSDesign = 4
				Case 3 : _looks(0).GSDesign = 7
			End Select

			Dim PPower As Double = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
			Dim mypwr As Double = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
			Power = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
			MeanTwo = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
			_analysisLabel = ListSamples.FormatNumberValue(MeanTwo, StringTable.ReadString(119942))

			SolveFor = CInt(_panelObjects(146).V(0))
			_hasBreakSection = CInt(_panelObjects(322).V(0))
			_hasFutilityRow = CInt(_panelObjects(172).V(0))
			_hasSpendingRow = CInt(_panelObjects(171).V(0))
			_simulationFlag = CInt(_panelObjects(173).V(0))
			_hasPowerRow = CInt(_panelObjects(174).V(0))
			_hasBoundaryRow = CInt(_panelObjects(175).V(0))
			_hasSampleRow = CInt(_panelObjects(176).V(0))
			_hasCumulativeRow = CInt(_panelObjects(177).V(0))
			' These summary switches are read only when at least one of controls 17, 18 or 19 is
			' nonzero. The same three controls later set DelDesignFlag, DelDataFlag and
			' DelCustomFlag. When all three are zero, the fields keep the values they already
			' held.
			If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
				_hasStageRow = CInt(_panelObjects(178).V(0))
				_hasSummaryRow = CInt(_panelObjects(312).V(0))
			End If
			SimulationCount = CInt(_panelObjects(320).V(0))
			' A count below 2 falls back to 1000. For example, 0 or 1 becomes 1000, while 2 stays
			' 2.
			If SimulationCount < 2 Then
				SimulationCount = 1000
			End If
			Count = CInt(_panelObjects(321).V(0))
			_hasSpendingTitle = CInt(_panelObjects(323).V(0))
			_hasPanelTitle = CInt(_panelObjects(303).V(0))
			_hasAlphaTitle = CInt(_panelObjects(304).V(0))
			_hasFutilityTitle = CInt(_panelObjects(302).V(0))
			_hasPowerTitle = CInt(_panelObjects(305).V(0))
			_hasBoundaryTitle = CInt(_panelObjects(306).V(0))
			_hasSampleTitle = CInt(_panelObjects(307).V(0))
			If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
				_hasSummaryTitle = CInt(_panelObjects(313).V(0))
			End If
			_hasSpendingStage = CInt(_panelObjects(324).V(0))
			_hasPanelStage = CInt(_panelObjects(236).V(0))
			_hasAlphaStage = CInt(_panelObjects(182).V(0))
			_hasFutilityStage = CInt(_panelObjects(181).V(0))
			_hasPowerStage = CInt(_panelObjects(183).V(0))
			_hasBoundaryStage = CInt(_panelObjects(184).V(0))
			_hasSampleStage = CInt(_panelObjects(185).V(0))
			TargetIndex = CInt(_panelObjects(206).V(0))
			_hasCumulativeStage = CInt(_panelObjects(186).V(0))
			_hasStageSummary = CInt(_panelObjects(187).V(0))
			If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
				_hasSummaryStage = CInt(_panelObjects(188).V(0))
				_hasDetailStage = CInt(_panelObjects(314).V(0))
			End If
			RowOffset = CInt(_panelObjects(127).V(0))
			LineCount = CInt(_panelObjects(128).V(0))
			ItemCount = CInt(_panelObjects(155).V(0))
			FactorCount = CInt(_panelObjects(156).V(0))

			' Designs fall into three groups. Designs 1, 4 and 7 take the alternative from control
			' 64; designs 2, 5 and 8 force alternative 0; designs 3, 6 and 9 take it from control
			' 65. The + 1 converts the zero-based control value. Seed is 1 for the first group and
			' 2 for the other two, and it is passed to every BuildSpendingFunction call.
			Select Case _looks(0).GSDesign
				Case 1
					_looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
					Seed = 1
				Case 2
					_looks(0).AlternativeHypo = 0
					Seed = 2
				Case 3
					_looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
					Seed = 2
				Case 4
					_looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
					Seed = 1
				Case 5
					_looks(0).AlternativeHypo = 0
					Seed = 2
				Case 6
					_looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
					Seed = 2
				Case 7
					_looks(0).AlternativeHypo = CInt(_panelObjects(64).V(0) + 1)
					Seed = 1
				Case 8
					_looks(0).AlternativeHypo = 0
					Seed = 2
				Case 9
					_looks(0).AlternativeHypo = CInt(_panelObjects(65).V(0) + 1)
					Seed = 2
			End Select
			' This copy outlives later steps: each design case replaces the looks with clones of a
			' temporary array and then puts AlternativeHypo back from this field.
			_looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

			' Alternative 0 gives a two-sided test, and alternatives 1 and 2 give one-sided tests.
			' Any other value leaves Sides and AltHypoStr untouched.
			Select Case _looks(0).AlternativeHypo
				Case 0
					_looks(0).Sides = 2.0#
					_looks(0).AltHypoStr = StringTable.ReadString(1126355)
				Case 1
					_looks(0).Sides = 1.0#
					_looks(0).AltHypoStr = StringTable.ReadString(1134861)
				Case 2
					_looks(0).Sides = 1.0#
					_looks(0).AltHypoStr = StringTable.ReadString(1134892)
			End Select
			' Designs 3, 6 and 9 override the label chosen above, so for them the label depends
			' only on the design, not on the alternative.
			Select Case _looks(0).GSDesign
				Case 3
					_looks(0).AltHypoStr = StringTable.ReadString(1126355)
				Case 6
					_looks(0).AltHypoStr = StringTable.ReadString(1126484)
				Case 9
					_looks(0).AltHypoStr = StringTable.ReadString(1126484)
			End Select

			ColumnOffset = CInt(_panelObjects(129).V(0))
			TickCount = CInt(_panelObjects(137).V(0))
			PlotCount = CInt(_panelObjects(130).V(0))
			GridCount = CInt(_panelObjects(138).V(0))
			PointCount = CInt(_panelObjects(139).V(0))
			MaximumValue = CInt(_panelObjects(132).V(0))
			SectionIndex = CInt(_panelObjects(131).V(0))

			' Fills the template look. CopyLookSettings later copies it into each stage's look,
			' and the design cases copy it into temporary arrays.
			With _looks(0)
				.Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
				.Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
				' The margin is stored as an absolute value, so a negative entry behaves like its
				' positive counterpart.
				.NIM = Abs(SpecialFunctions.ToDouble2(_panelObjects(329).V(0)))
				.DeltaDesign = .Mean1Design - .Mean2Design
				' DeltaData starts equal to DeltaDesign, so at this point Del(1) and Del(2) hold
				' the same delta and means.
				.DeltaData = .DeltaDesign

				NumCustom = 0
				NumM1 = 0
				NumM2 = 0
				Mean1Values = New Double() {0.0#, 0.0#}
				Mean2Values = New Double() {0.0#, 0.0#}
				Mean1Error = ""
				Mean2Error = ""
				' Controls 20 and 21 hold text lists of extra mean values. ResolveValueSpec parses
				' each list into a count and an array, with the allowed range set to the whole
				' Double range. The arrays start as two zeros before parsing.
				Mean1Text = CStr(_panelObjects(20).V(0))
				Mean2Text = CStr(_panelObjects(21).V(0))
				SeriesModule.ResolveValueSpec(Mean1Text, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumM1, Mean1Values, Mean1Error)
				SeriesModule.ResolveValueSpec(Mean2Text, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumM2, Mean2Values, Mean2Error)

				.iDelRptId = 1
				' Each pairing of a first-group value with a second-group value becomes one custom
				' delta, so the count is the product. For example, 2 values and 3 values give 6
				' custom deltas and, when control 19 is set, NumDels = 8.
				NumCustom = NumM1 * NumM2
				If _panelObjects(19).V(0) <> 0 Then
					.NumDels = 2 + NumCustom
				Else
					.NumDels = 2
				End If
				' Del is filled from index 1. Slot 1 holds the design delta, slot 2 the data
				' delta, and slots 3 onward the custom pairs. Slot 0 is not written here.
				ReDim .Del(.NumDels)
				.Del(1).Delta = .DeltaDesign
				.Del(1).M1 = .Mean1Design
				.Del(1).M2 = .Mean2Design
				.Del(2).Delta = .DeltaData
				.Del(2).M1 = .Mean1Design
				.Del(2).M2 = .Mean2Design
				If _panelObjects(19).V(0) <> 0 Then
					DelIndex = 0
					' The loops read entries 1 through each count, so the parsed arrays are
					' treated as 1-based. The second-group index varies fastest. For example, with
					' first-group values {10, 12} and second-group value {8}, Del(3) gets 10 - 8 =
					' 2 and Del(4) gets 12 - 8 = 4.
					For M1Index As Integer = 1 To NumM1
						For M2Index As Integer = 1 To NumM2
							DelIndex = DelIndex + 1
							.Del(DelIndex + 2).Delta = Mean1Values(M1Index) - Mean2Values(M2Index)
							.Del(DelIndex + 2).M1 = Mean1Values(M1Index)
							.Del(DelIndex + 2).M2 = Mean2Values(M2Index)
						Next
					Next
				End If
				' Each flag is set to 1 when its control is nonzero; otherwise it is left as it
				' was.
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
			_looks(0).Delta = _looks(0).DeltaDesign

			PageNumber = CInt(_panelObjects(43).V(0))
			MinimumValue = CInt(_panelObjects(76).V(0))
			ListSamples.LoadDefaultSizes(_variableLabels, _levelIndex)
			SeriesCount = CInt(_panelObjects(77).V(0))
			PageCount = CInt(_panelObjects(78).V(0))
			StepCount = CInt(_panelObjects(75).V(0))
			GroupCount = CInt(_panelObjects(103).V(0))
			InputType = CType(CInt(_panelObjects(122).V(0)), Enums._InputType)
			FixSamp = CInt(Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
			Significance = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))

			Precision = 0
			If Precision = 1 Then
				Precision = 0
			Else
				Precision = 2
			End If

			' Turns a percentage into a tail probability. For example, MeanTwo = 95 gives 1 - 0.95
			' = 0.05.
			_looks(0).CIAlpha = 1.0# - (MeanTwo / 100.0#)
			_analysisLabel = ListSamples.FormatNumberValue(MeanTwo, StringTable.ReadString(119942))

			' StageCount is set from this value after the stage loop, and it bounds the temporary
			' look arrays in every design case.
			_looks(0).NumStages = NumLooks

			' BuildSpendingFunction runs once for each boundary set the design uses, and the look
			' field passed just before Seed receives the result. Designs 1 and 2 build BE only.
			' Design 3 adds BH. Designs 4, 5, 7 and 8 add BFE. Designs 6 and 9 build all four
			' sets. Any problem is returned in LegendText, which is tested right after.
			Select Case _looks(0).GSDesign
				Case 1
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
				Case 2
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
				Case 3
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Seed, LegendText)
				Case 4
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Seed, LegendText)
				Case 5
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Seed, LegendText)
				Case 6
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Seed, LegendText)
				Case 7
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Seed, LegendText)
				Case 8
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Seed, LegendText)
				Case 9
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, Seed, LegendText)
					PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, Seed, LegendText)
			End Select

			' A non-empty LegendText from the spending setup skips the whole Else branch and falls
			' out of the If straight into ShowMessage. All remaining work runs only when
			' LegendText is empty.
			If LegendText > "" Then
			Else
				' BE's function id and parameter are then taken directly from controls 85 to 87.
				' Only ids 0 and 6 carry a parameter, read from control 86 or 87. Every other id
				' keeps FuncParm at 0.
				_looks(0).BE.FuncID = CInt(_panelObjects(85).V(0))
				_looks(0).BE.FuncParm = 0.0#
				Select Case _looks(0).BE.FuncID
					Case 0 : _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
					Case 6 : _looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
				End Select

				' Builds BE's display name. Ids 0 and 6 place the parameter between two
				' string-table pieces. Id 7, and any id not listed, leaves Name as it is.
				Select Case _looks(0).BE.FuncID
					Case 3 : _looks(0).BE.Name = StringTable.ReadString(1116142)
					Case 4 : _looks(0).BE.Name = StringTable.ReadString(1116167)
					Case 5 : _looks(0).BE.Name = StringTable.ReadString(1116202)
					Case 6 : _looks(0).BE.Name = StringTable.ReadString(1116233) & _looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
					Case 0 : _looks(0).BE.Name = StringTable.ReadString(1116260) & _looks(0).BE.FuncParm.ToString() & StringTable.ReadString(37224)
					Case 1 : _looks(0).BE.Name = StringTable.ReadString(1116307)
					Case 2 : _looks(0).BE.Name = StringTable.ReadString(1116352)
					Case 7
				End Select

				' The handler covers only the statements from here on. On an error it resets the
				' cursor, shows a generic message and resumes at ExitProc.
				On Error GoTo ErrorHandler
				Cursor.Current = Cursors.WaitCursor

				GlobalSettings.UpdateErrorCode = 0

				' The flags are Integers, so Or is bitwise. The seed is validated when any one
				' of them is nonzero.
				If (_hasSummaryRow Or _hasSummaryTitle Or _hasDetailStage) <> 0 Then
					' The seed comes from control 39. ValidateEstimate receives it together with
					' SeedWasGenerated and reports any problem through LegendText; a non-empty
					' result aborts the run.
					RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
					TextBuilder.ValidateEstimate(RandomSeed, SeedWasGenerated, LegendText)
					If LegendText <> "" Then
						GoTo ShowMessage
					End If
				End If

				Call SizeShadeArrays()

				_sectionTitles = New String(95) {}

				' The trimmed names are passed to CellClassifier.MLBreaks and then written into
				' row 1 of _dataTable on every stage pass.
				FirstGroupName = Trim(CStr(_panelObjects(7).V(0)))
				SecondGroupName = Trim(CStr(_panelObjects(8).V(0)))

				With _outputPanel
					StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
				End With

				' Resets the report header before this first title is set. The title is replaced
				' again just before the final report is built.
				AutoReportModule.ResetDocumentState(_heType)
				_heType.Ptt.Title = StringTable.ReadString(1135677)

				_looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

				' Control 70 supplies the test alpha and control 71 the test beta, which is kept
				' in EffectSize. Both are also saved in Hold fields, so each design case can put
				' them back after it replaces the looks with clones.
				_previousValue = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
				EffectSize = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))

				_looks(0).TestAlpha = _previousValue
				_looks(0).TestAlphaHold = _previousValue
				_looks(0).TestBeta = EffectSize
				_looks(0).TestBetaHold = EffectSize

				' Per-stage arrays run from 0 through NumLooks, the same range as InfoPropsAct and
				' the boundary arrays.
				ReDim _looks(0).Sig1K(NumLooks), _looks(0).Sig2K(NumLooks)
				ReDim _looks(0).Sig1Stg(NumLooks), _looks(0).Sig2Stg(NumLooks)
				ReDim _looks(0).Sig1KIn(NumLooks), _looks(0).Sig2KIn(NumLooks)
				ReDim _looks(0).Sig1StgIn(NumLooks), _looks(0).Sig2StgIn(NumLooks)

				ReDim _looks(0).N1(NumLooks), _looks(0).N2(NumLooks)
				ReDim _looks(0).N1In(NumLooks), _looks(0).N2In(NumLooks)
				' The entered sample sizes are made non-negative and stored both at index 0 and at
				' the final stage index NumLooks.
				_looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
				_looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
				_looks(0).N1(NumLooks) = _looks(0).N1(0)
				_looks(0).N2(NumLooks) = _looks(0).N2(0)

				_groupMeanType.AllocateArrays()

				' The standard deviations from controls 114 and 115 are made non-negative and
				' written to both the template look and _groupMeanType.
				_looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
				_looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

				_groupMeanType.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(114).V(0)))
				_groupMeanType.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(115).V(0)))

				ReDim _looks(0).InfoVal(NumLooks), _looks(0).InfoPropsAct(NumLooks)

				' Control 6 selects how the information fractions are set. Choice 0 spaces them
				' evenly; for NumLooks = 4 that gives 0.25, 0.5, 0.75 and 1.0. Choice 1 parses a
				' list from control 5. Any other value leaves InfoPropsAct as freshly sized zeros.
				Select Case _panelObjects(6).V(0)
					Case 0
						For i As Integer = 1 To NumLooks - 1
							' The / operator in Visual Basic always divides as floating point, so
							' integer operands do not truncate the fractions to zero.
							_looks(0).InfoPropsAct(i) = i / NumLooks
						Next
						' The last fraction is set to exactly 1.0 rather than computed from the
						' division.
						_looks(0).InfoPropsAct(NumLooks) = 1.0#
					Case 1
						Dim Errors As Integer = 0
						' ReadNormalizedCoefficients fills InfoPropsAct from the text and reports
						' a failure as code 1, 2 or 3, each mapped to its own message. Any other
						' code lets the run continue.
						SeriesModule.ReadNormalizedCoefficients(NumLooks, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, Errors)
						If Errors = 1 Then
							LegendText = StringTable.ReadString(1116454)
							GoTo ShowMessage
						End If
						If Errors = 2 Then
							LegendText = StringTable.ReadString(1116555)
							GoTo ShowMessage
						End If
						If Errors = 3 Then
							LegendText = StringTable.ReadString(1116636)
							GoTo ShowMessage
						End If
				End Select

				' _currentGroup is not declared in this method, so its value stays visible outside
				' it while the loop runs. Each pass repeats the factor setup and group breaks
				' before computing statistics.
				For _currentGroup = 1 To _looks(0).NumStages
					_rowCount = ProcDataHelpers.GetNonEmptyRowCount()
					' At least one row is assumed even when no non-empty rows are found.
					If _rowCount < 1 Then
						_rowCount = 1
					End If

					' The fourth argument of InitializeFactors receives a count. Height must be
					' positive for the run to continue, and for the single rank variable below the
					' count must come back as exactly 1.
					ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, Height, _factorData)

					' The parsed variable number is turned back into text so that
					' InitializeFactors can handle it like the other specifications.
					FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
					RankText = FactorVarNo.ToString()
					FactorOk = 1
					ProcDataHelpers.InitializeFactors(RankText, 0, 0, FactorOk, _factorTerms)
					If FactorOk <> 1 Then
						LegendText = StringTable.ReadString(1116741)
						GoTo ShowMessage
					End If
					If Height <= 0 Then
						LegendText = StringTable.ReadString(1116824)
						GoTo ShowMessage
					End If

					' Control 126 gives the grouping factors. Total feeds CountCombinations to
					' give MaxBreaks, and each of those entries has its variable number mapped
					' through ParseSingleIndex into _factors.
					ProcDataHelpers.InitializeFactors(_panelObjects(126).V(0), 0, 0, Total, GroupFactors)
					_breakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, Total)
					For _factorIndex = 1 To _breakParams.MaxBreaks
						_factors(_factorIndex).Varin = SpecParser.ParseSingleIndex(0, GroupFactors(_factorIndex).Var.VarNo.ToString())
					Next

					' After this call, _breakParams.NumBreaks bounds the pair loops below, and row
					' 1 of _dataTable is then overwritten with the two group names.
					CellClassifier.MLBreaks(FirstGroupName, SecondGroupName, _breakParams, _factors, _dataTable, False, False, 0)
					_dataTable(1, 1) = FirstGroupName
					_dataTable(1, 2) = SecondGroupName

					GlobalSettings.CurrentSheetFormat.ExtraRows = 100
					ChartHelpers.PollForCancel()

					' ComputeGroupStatistics takes no arguments, so the current position reaches
					' it only through the loop variables _factorIndex, _group1Code and
					' _group2Code, which are declared outside this method. The inner loop starts
					' at _group1Code + 1, so each unordered pair is visited once. For example,
					' NumBreaks = 3 gives the pairs (1,2), (1,3) and (2,3).
					For _factorIndex = 1 To Height
						For _group1Code = 1 To _breakParams.NumBreaks
							For _group2Code = _group1Code + 1 To _breakParams.NumBreaks
								ComputeGroupStatistics()
							Next
						Next
					Next
				Next

				' After ComputeCumulativeStages runs on _looks and _groupMeanType, the template's
				' NumStagesData becomes both _baselineIndex and FifthIndex. FifthIndex is the
				' upper look index of every later boundary loop.
				StageCount = _looks(0).NumStages
				ComputeCumulativeStages(_looks, _groupMeanType)
				_baselineIndex = _looks(0).NumStagesData
				FifthIndex = _baselineIndex
				ComputeStageInformation()

				' When NumStagesData equals NumStages, the final stage is left out of the check
				' below, because a last fraction of 1.0 would trip it. For example, NumStages = 3
				' with NumStagesData = 3 checks stages 1 and 2, and NumStagesData = 2 also checks
				' stages 1 and 2.
				If _looks(0).NumStagesData = _looks(0).NumStages Then
					InputStagesData = _looks(0).NumStagesData - 1
				Else
					InputStagesData = _looks(0).NumStagesData
				End If

				For i As Integer = 1 To InputStagesData
					' Each look i is checked at its own index i. A fraction of 1.0 or more at an
					' interim stage stops the run, with a message that includes the stage number
					' and NumStages.
					If _looks(i).InfoPropsAct(i) >= 1.0# Then
						LegendText = StringTable.ReadString(1116899) & i.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
						GoTo ShowMessage
					End If
				Next

				' CopyLookSettings takes the template first and the stage look second, and fills
				' looks 1 through NumStages.
				For Stg As Integer = 1 To _looks(0).NumStages
					CopyLookSettings(_looks(0), _looks(Stg))
				Next

				' ReDim without Preserve gives zeroed arrays of NumStages + 1 entries, discarding
				' whatever these boundary arrays held on looks 0 through FifthIndex before the
				' design cases fill them.
				For _currentStage = 0 To FifthIndex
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

				' Every design case follows the same pattern. It copies _looks into one or more
				' temporary arrays, runs a spending-table routine on them, and maps the Del(1)
				' bounds onto the boundary sets of looks 0 through FifthIndex. The numeric
				' argument of the Copy helpers is 1.0 for designs 1, 2, 4 and 7, and 2.0 for the
				' others.
				Select Case _looks(0).GSDesign
					Case 1
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						' Design 1 copies the results back with CopyLooks instead of cloning. BE
						' then takes both bounds and the nominal level from Del(1) for stages 1
						' through NumStages.
						CopyLooks(StageCount + 1, 1.0#, _looks, EffLooks)
						PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _outputPanel)
						CopyLooks(StageCount + 1, 1.0#, EffLooks, _looks)
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								_looks(_currentStage).BE.LoBndZ(Stg) = _looks(_currentStage).Del(1).EffBndLow(Stg)
								_looks(_currentStage).BE.HiBndZ(Stg) = _looks(_currentStage).Del(1).EffBndUp(Stg)
								_looks(_currentStage).BE.NominalLevel(Stg) = _looks(_currentStage).Del(1).AlphaNom(Stg)
							Next
						Next

					' Design 2 has alternative 0 and so two sides. Unlike the other cases, its
					' loop starts at stage 0. BH shares BE's lower bound, and the nominal level is
					' half of AlphaNom; for example, 0.01 becomes 0.005. DoubleLoIntoTotal is then
					' applied to BE at each stage.
					Case 2
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 1.0#, _looks, EffLooks)
						PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _outputPanel)
						CopyLooks(StageCount + 1, 1.0#, EffLooks, _looks)
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 0 To _looks(_currentStage).NumStages
								_looks(_currentStage).BE.LoBndZ(Stg) = _looks(_currentStage).Del(1).EffBndLow(Stg)
								_looks(_currentStage).BH.LoBndZ(Stg) = _looks(_currentStage).Del(1).EffBndLow(Stg)
								_looks(_currentStage).BE.HiBndZ(Stg) = _looks(_currentStage).Del(1).EffBndUp(Stg)
								_looks(_currentStage).BE.NominalLevel(Stg) = _looks(_currentStage).Del(1).AlphaNom(Stg) / 2.0#
								PowerBoundaryTools.DoubleLoIntoTotal(Stg, _looks(_currentStage).BE, _looks(_currentStage).BE)
							Next
						Next

					' Design 3 builds BE and BH from separate temporary arrays and runs the
					' spending routine on each. The looks copied back come from EffLooks, so
					' HarmLooks results reach _looks only through the explicit assignments below.
					Case 3
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim HarmLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 2.0#, _looks, EffLooks)
						CopyHarmLooks(StageCount + 1, 2.0#, _looks, HarmLooks)
						PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _outputPanel)
						PowerBoundaryTools.ApplySpendingTablesRepeat(HarmLooks, _outputPanel)
						' Cloning replaces each look wholesale. The Hold fields saved earlier
						' restore AlternativeHypo, TestAlpha and TestBeta, and Sides is fixed per
						' design; the later cases repeat this step.
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 2.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								' Direction 1 puts BE on the upper side and BH on the lower side;
								' direction 0 mirrors them. For any other direction value, only
								' the nominal levels after the Select are written for that stage.
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										If _outputMode = 0 Then
											' With _outputMode 0, the BH bound is stored as the
											' negative of HarmLooks' upper bound. In any other
											' mode it is stored unsigned.
											_looks(_currentStage).BH.LoBndZ(Stg) = -HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										Else
											_looks(_currentStage).BH.LoBndZ(Stg) = HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										End If
										' BE appears both as an input and as the last argument of
										' CombineSpendingBounds. The order of the two inputs swaps
										' between directions.
										PowerBoundaryTools.AssignHiFromLo(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CopyLoSpending(Stg, HarmLooks(_currentStage).BE, _looks(_currentStage).BH)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
									Case 0
										If _outputMode = 0 Then
											_looks(_currentStage).BE.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										Else
											_looks(_currentStage).BE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										End If
										_looks(_currentStage).BH.HiBndZ(Stg) = HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										PowerBoundaryTools.CopyLoSpending(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.AssignHiFromLo(Stg, HarmLooks(_currentStage).BE, _looks(_currentStage).BH)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
								End Select
								_looks(_currentStage).BE.NominalLevel(Stg) = EffLooks(_currentStage).Del(1).AlphaNom(Stg)
								_looks(_currentStage).BH.NominalLevel(Stg) = HarmLooks(_currentStage).Del(1).AlphaNom(Stg)
							Next
						Next

					' Design 4 pairs BE with BFE. GroupSizes and Iterations are declared outside
					' this method. GroupSizes gets NumStages + 1 zeroed entries and is passed to
					' ApplyDualSpendingTables with first argument 1, together with both temporary
					' arrays.
					Case 4
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim FutLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 1.0#, _looks, EffLooks)
						CopyFutilityLooks(StageCount + 1, 1.0#, _looks, FutLooks)
						ReDim GroupSizes(_looks(0).NumStages)
						For Iterations = 0 To _looks(0).NumStages
							GroupSizes(Iterations) = 0
						Next
						PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 1.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.AssignHiFromLo(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CopyLoSpending(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										' Nominal levels are normal tail probabilities at each
										' bound. For example, an upper bound of 1.96 gives 1 -
										' 0.975 = 0.025, and in direction 0 a lower bound of -1.96
										' gives Φ(-1.96) = 0.025.
										_looks(_currentStage).BE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(Stg))
									Case 0
										' Direction 0 takes the same EffLooks bounds with their
										' signs flipped, mirroring the direction 1 values, and
										' swaps the helper used for each set.
										_looks(_currentStage).BE.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.HiBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.CopyLoSpending(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.AssignHiFromLo(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										_looks(_currentStage).BE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(Stg))
								End Select
							Next
						Next

					' Design 5 is two-sided with BE and BFE and uses only the EffLooks/FutLooks
					' pair.
					Case 5
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim FutLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 2.0#, _looks, EffLooks)
						CopyFutilityLooks(StageCount + 1, 2.0#, _looks, FutLooks)
						ReDim GroupSizes(_looks(0).NumStages)
						For Iterations = 0 To _looks(0).NumStages
							GroupSizes(Iterations) = 0
						Next
						' When KeepOverlapped is 0, the tables are recomputed after each
						' adjustment. For each look index up to FifthIndex, interim stages are
						' scanned in order. A stage whose lower bound is still negative adds 1 to
						' GroupSizes and triggers a full recomputation, and the first non-negative
						' lower bound stops the scan for that look.
						If FutLooks(0).BFE.KeepOverlapped = 0 Then
							PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
							For _currentStage = 0 To FifthIndex
								For Iterations = 1 To _looks(0).NumStages - 1
									If EffLooks(_currentStage).Del(1).EffBndLow(Iterations) < 0.0# Then
										' GroupSizes is indexed by the look being adjusted, not by
										' the stage that triggered it. For example, with three
										' stages and negative lower bounds at stages 1 and 2 of
										' look 0 when each is reached, GroupSizes(0) ends at 2
										' after two extra recomputations.
										GroupSizes(_currentStage) += 1
										PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
									Else
										Exit For
									End If
								Next
							Next
						Else
							PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
						End If
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 2.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								' The sets are made symmetric: BH and BFH are the negatives of
								' BE's upper bound and BFE's lower bound from the same EffLooks
								' run. For example, bounds of 2.5 and 0.3 give BH.LoBndZ = -2.5
								' and BFH.HiBndZ = -0.3.
								_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
								_looks(_currentStage).BFE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndLow(Stg)
								_looks(_currentStage).BH.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
								_looks(_currentStage).BFH.HiBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndLow(Stg)
								PowerBoundaryTools.DoubleLoIntoTotal(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
								PowerBoundaryTools.DoubleLoIntoTotal(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
								_looks(_currentStage).BE.NominalLevel(Stg) = EffLooks(_currentStage).Del(1).AlphaNom(Stg)
								' BE reuses AlphaNom directly. BFE's level is the upper tail
								' beyond the lower bound; for example, a bound of 0.3 gives 1 -
								' Φ(0.3).
								_looks(_currentStage).BFE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(EffLooks(_currentStage).Del(1).EffBndLow(Stg))
							Next
						Next

					' Design 6 runs the dual routine twice: first argument 1 for EffLooks with
					' FutLooks, and 2 for HarmLooks with HarmFutLooks. Both calls share one
					' GroupSizes array.
					Case 6
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim FutLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim HarmLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim HarmFutLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 2.0#, _looks, EffLooks)
						CopyFutilityLooks(StageCount + 1, 2.0#, _looks, FutLooks)
						CopyHarmLooks(StageCount + 1, 2.0#, _looks, HarmLooks)
						CopyHarmFutilityLooks(StageCount + 1, 2.0#, _looks, HarmFutLooks)
						ReDim GroupSizes(_looks(0).NumStages)
						For Iterations = 0 To _looks(0).NumStages
							GroupSizes(Iterations) = 0
						Next
						If FutLooks(0).BFE.KeepOverlapped = 0 Then
							PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
							PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
							For _currentStage = 0 To FifthIndex
								For Iterations = 1 To _looks(0).NumStages - 1
									Select Case _looks(_currentStage).BE.TestDirection
										Case 1
											' An adjustment happens only when neither lower bound
											' has the magnitude of _missingMarker and the EffLooks
											' lower bound lies below the negated HarmLooks lower
											' bound. Direction 0 tests the same inequality with
											' both sides negated. For example, 0.2 and 0.5 give
											' 0.2 < -0.5, which is false, so the scan stops; -0.8
											' and 0.5 give -0.8 < -0.5, which triggers a
											' recomputation.
											If Not (Abs(EffLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And Not (Abs(HarmLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And EffLooks(_currentStage).Del(1).EffBndLow(Iterations) < -HarmLooks(_currentStage).Del(1).EffBndLow(Iterations) Then
												GroupSizes(_currentStage) += 1
												PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
												PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
											Else
												Exit For
											End If
										Case 0
											If Not (Abs(EffLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And Not (Abs(HarmLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And -EffLooks(_currentStage).Del(1).EffBndLow(Iterations) > HarmLooks(_currentStage).Del(1).EffBndLow(Iterations) Then
												GroupSizes(_currentStage) += 1
												PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
												PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
											Else
												Exit For
											End If
									End Select
								Next
							Next
						Else
							PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
							PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
						End If
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 1.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										' Direction 1 puts BE and BFH on the upper side and BFE
										' and BH on the lower side; direction 0 swaps every side.
										' CombineSpendingBounds then runs on BE with BH, ending in
										' BE, and on BFH with BFE, ending in BFE.
										_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										_looks(_currentStage).BH.LoBndZ(Stg) = -HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFH.HiBndZ(Stg) = -HarmLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.AssignHiFromLo(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CopyLoSpending(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										PowerBoundaryTools.CopyLoSpending(Stg, HarmLooks(_currentStage).BE, _looks(_currentStage).BH)
										PowerBoundaryTools.AssignHiFromLo(Stg, HarmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
										' In direction 1, BE and BFE take the upper tail 1 - Φ(z)
										' of their bound, while BH and BFH take the lower tail
										' Φ(z). Direction 0 reverses this, even for sets whose
										' bound sits in the other array.
										_looks(_currentStage).BE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(Stg))
										_looks(_currentStage).BH.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(Stg))
										_looks(_currentStage).BFH.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(Stg))
									Case 0
										_looks(_currentStage).BE.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.HiBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										_looks(_currentStage).BH.HiBndZ(Stg) = HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFH.LoBndZ(Stg) = HarmLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.CopyLoSpending(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.AssignHiFromLo(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										PowerBoundaryTools.AssignHiFromLo(Stg, HarmLooks(_currentStage).BE, _looks(_currentStage).BH)
										PowerBoundaryTools.CopyLoSpending(Stg, HarmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
										_looks(_currentStage).BE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(Stg))
										_looks(_currentStage).BH.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(Stg))
										_looks(_currentStage).BFH.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(Stg))
								End Select
							Next
						Next

					' Designs 7, 8 and 9 repeat designs 4, 5 and 6 but call
					' ApplyDualSpendingTablesStage instead of ApplyDualSpendingTables. The mapping
					' onto the boundary sets is the same, apart from the BFE level in design 8.
					Case 7
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim FutLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 1.0#, _looks, EffLooks)
						CopyFutilityLooks(StageCount + 1, 1.0#, _looks, FutLooks)
						ReDim GroupSizes(_looks(0).NumStages)
						For Iterations = 0 To _looks(0).NumStages
							GroupSizes(Iterations) = 0
						Next
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 1.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.AssignHiFromLo(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CopyLoSpending(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										_looks(_currentStage).BE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(Stg))
									Case 0
										_looks(_currentStage).BE.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.HiBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.CopyLoSpending(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.AssignHiFromLo(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										_looks(_currentStage).BE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(Stg))
								End Select
							Next
						Next

					Case 8
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim FutLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 2.0#, _looks, EffLooks)
						CopyFutilityLooks(StageCount + 1, 2.0#, _looks, FutLooks)
						ReDim GroupSizes(_looks(0).NumStages)
						For Iterations = 0 To _looks(0).NumStages
							GroupSizes(Iterations) = 0
						Next
						If FutLooks(0).BFE.KeepOverlapped = 0 Then
							PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
							For _currentStage = 0 To FifthIndex
								For Iterations = 1 To _looks(0).NumStages - 1
									If EffLooks(_currentStage).Del(1).EffBndLow(Iterations) < 0.0# Then
										GroupSizes(_currentStage) += 1
										PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
									Else
										Exit For
									End If
								Next
							Next
						Else
							PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
						End If
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 2.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
								_looks(_currentStage).BFE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndLow(Stg)
								_looks(_currentStage).BH.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
								_looks(_currentStage).BFH.HiBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndLow(Stg)
								PowerBoundaryTools.DoubleLoIntoTotal(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
								PowerBoundaryTools.DoubleLoIntoTotal(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
								_looks(_currentStage).BE.NominalLevel(Stg) = EffLooks(_currentStage).Del(1).AlphaNom(Stg)
								' Unlike design 5, the lower bound passes through Abs before the
								' tail is taken, so bounds of -0.4 and 0.4 both give 1 - Φ(0.4).
								_looks(_currentStage).BFE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(Abs(EffLooks(_currentStage).Del(1).EffBndLow(Stg)))
							Next
						Next

					Case 9
						Dim EffLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim FutLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim HarmLooks(StageCount + 1) As GroupSequentialModule.LookType
						Dim HarmFutLooks(StageCount + 1) As GroupSequentialModule.LookType
						CopyLooks(StageCount + 1, 2.0#, _looks, EffLooks)
						CopyFutilityLooks(StageCount + 1, 2.0#, _looks, FutLooks)
						CopyHarmLooks(StageCount + 1, 2.0#, _looks, HarmLooks)
						CopyHarmFutilityLooks(StageCount + 1, 2.0#, _looks, HarmFutLooks)
						ReDim GroupSizes(_looks(0).NumStages)
						For Iterations = 0 To _looks(0).NumStages
							GroupSizes(Iterations) = 0
						Next
						If FutLooks(0).BFE.KeepOverlapped = 0 Then
							PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
							PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
							For _currentStage = 0 To FifthIndex
								For Iterations = 1 To _looks(0).NumStages - 1
									Select Case _looks(_currentStage).BE.TestDirection
										Case 1
											If Not (Abs(EffLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And Not (Abs(HarmLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And EffLooks(_currentStage).Del(1).EffBndLow(Iterations) < -HarmLooks(_currentStage).Del(1).EffBndLow(Iterations) Then
												GroupSizes(_currentStage) += 1
												PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
												PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
											Else
												Exit For
											End If
										Case 0
											If Not (Abs(EffLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And Not (Abs(HarmLooks(_currentStage).Del(1).EffBndLow(Iterations)) = _missingMarker) And -EffLooks(_currentStage).Del(1).EffBndLow(Iterations) > HarmLooks(_currentStage).Del(1).EffBndLow(Iterations) Then
												GroupSizes(_currentStage) += 1
												PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
												PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
											Else
												Exit For
											End If
									End Select
								Next
							Next
						Else
							PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, GroupSizes, _outputPanel)
							PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, GroupSizes, _outputPanel)
						End If
						For LL As Integer = 0 To StageCount + 1
							_looks(LL) = DirectCast(EffLooks(LL).Clone(), GroupSequentialModule.LookType)
							_looks(LL).AlternativeHypo = _looks(LL).AlternativeHypoHold
							_looks(LL).TestAlpha = _looks(LL).TestAlphaHold
							_looks(LL).TestBeta = _looks(LL).TestBetaHold
							_looks(LL).Sides = 1.0#
						Next
						For _currentStage = 0 To FifthIndex
							For Stg As Integer = 1 To _looks(_currentStage).NumStages
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										_looks(_currentStage).BE.HiBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.LoBndZ(Stg) = EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										_looks(_currentStage).BH.LoBndZ(Stg) = -HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFH.HiBndZ(Stg) = -HarmLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.AssignHiFromLo(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CopyLoSpending(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										PowerBoundaryTools.CopyLoSpending(Stg, HarmLooks(_currentStage).BE, _looks(_currentStage).BH)
										PowerBoundaryTools.AssignHiFromLo(Stg, HarmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
										_looks(_currentStage).BE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(Stg))
										_looks(_currentStage).BH.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(Stg))
										_looks(_currentStage).BFH.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(Stg))
									Case 0
										_looks(_currentStage).BE.LoBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFE.HiBndZ(Stg) = -EffLooks(_currentStage).Del(1).EffBndLow(Stg)
										_looks(_currentStage).BH.HiBndZ(Stg) = HarmLooks(_currentStage).Del(1).EffBndUp(Stg)
										_looks(_currentStage).BFH.LoBndZ(Stg) = HarmLooks(_currentStage).Del(1).EffBndLow(Stg)
										PowerBoundaryTools.CopyLoSpending(Stg, EffLooks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.AssignHiFromLo(Stg, FutLooks(_currentStage).BE, _looks(_currentStage).BFE)
										PowerBoundaryTools.AssignHiFromLo(Stg, HarmLooks(_currentStage).BE, _looks(_currentStage).BH)
										PowerBoundaryTools.CopyLoSpending(Stg, HarmFutLooks(_currentStage).BE, _looks(_currentStage).BFH)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
										PowerBoundaryTools.CombineSpendingBounds(Stg, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
										_looks(_currentStage).BE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(Stg))
										_looks(_currentStage).BFE.NominalLevel(Stg) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(Stg))
										_looks(_currentStage).BH.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(Stg))
										_looks(_currentStage).BFH.NominalLevel(Stg) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(Stg))
								End Select
							Next
						Next
				End Select

				' Both calls take no arguments and run only after a design case has filled the
				' boundary sets of looks 0 through FifthIndex.
				ComputePowerBoundaries()
				SetFinalStageCount()

				' ReportAlphaSpending runs only when the simulation flag is set and _outputMode is
				' 0.
				If _simulationFlag <> 0 Then
					If _outputMode = 0 Then
						ReportAlphaSpending()
					End If
				End If

				' TestAlpha is passed both as a Double and through CInt, which rounds. A TestAlpha
				' of 0.05 therefore arrives as 0 in the second argument.
				RenderSections(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

				' Both strings format a value from _groupSequential with one shared pattern,
				' placed between a string-table prefix and a common suffix.
				_groupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
				_groupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

				' Replaces the title set after ResetDocumentState. FirstTopTitle is set before
				' BuildProcSettingsReport reads _heType.
				_heType.Ptt.Title = StringTable.ReadString(1117394)
				_heType.FirstTopTitle = 1
				_outputPanel.BuildProcSettingsReport(1, _heType)

' Both the normal path and ErrorHandler arrive here. The output view is restored, the cursor is
' reset and the method returns without reaching ShowMessage.
ExitProc:
				AutoReportModule.RestoreOutputView(True)
				Cursor.Current = Cursors.Default
				Exit Sub

' Resume ExitProc clears the error state and continues at the shared exit, so a runtime error
' never reaches ShowMessage.
ErrorHandler:
				Cursor.Current = Cursors.Default
				SeriesModule.ShowErrorMessage()
				Resume ExitProc
			End If

' Reached by every GoTo ShowMessage, and by falling out of the If when the spending setup left
' LegendText non-empty. It shows LegendText as a fatal message and returns without calling
' RestoreOutputView.
ShowMessage:
			Cursor.Current = Cursors.Default
			SeriesModule.ShowFatalMessage(LegendText)

		End Sub

	End Class
End Namespace
