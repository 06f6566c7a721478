' Reads a one-mean group sequential design from the panel's input array, computes its stopping
' boundaries and writes the report. Settings are copied by fixed index from PanelObjects into
' class fields and into _looks(0), which serves as the template look for the whole design. After
' the spending functions are built, stage data is collected per look, the template is copied into
' every look, and the design number decides which boundary records (BE, BH, BFE, BFH) are computed
' through PowerBoundaryTools on working copies and mapped back into _looks. Validation failures
' put a message in ExportName and jump to ErrorExit. Runtime errors raised after the handler is
' armed go to ErrHandler and finish at ExitNow.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

	''' <summary>
	''' POuts is kept as PanelObjects and NewFrm as Panel, and every later read in this method goes
	''' through those two fields. The method needs no earlier call to set up _looks or the formats,
	''' because it sizes and fills them itself before any use.
	''' </summary>
	Friend Sub BuildGroupSequentialDesign(ByRef Errors As Integer, ByRef POuts() As Reporting2.PanelObjType, ByRef NewFrm As PanelFrm)
		Dim deviceChoice, dispOrder, m As Integer
		Dim minDelta, maxDelta As Double
		Dim KK, q, i, X, CurrLook, MeanProp As Integer
		Dim NumDels, NumDelMin, NumDelMax As Integer
		Dim delta1, delta2 As Double()
		Dim errorstr1, errorstr2 As String
		Dim tempObj As Object
		Dim bGood As Integer
		' Working copies of the look array that are handed to the boundary tools. Each design
		' sizes only the copies it needs, and results are read back from them stage by stage.
		Dim upperLooks(), futilityLooks(), lowerLooks(), lowerFutilityLooks() As GroupSequentialModule.LookType

		' Arrays are reference types, so PanelObjects and POuts name the same array from here on.
		PanelObjects = POuts
		Panel = NewFrm
		AutoReportModule.InitRuler(_output.TitleRuler)
		ReDim ColumnHeaders(4)
		' maxLooks, the number of planned looks, drives every array size below. _looks gets slots
		' 0 to maxLooks + 1. Slot 0 is the template, and the loops that run X from 0 to _lookCount
		' + 1 stay in range because _lookCount is later set to the same stage count.
		Dim maxLooks As Integer = CInt(PanelObjects(54).V(0))
		ReDim _looks(maxLooks + 1)
		' In designs 6 and 9, a futility bound whose absolute value equals this number is left out
		' of the overlap test, so such a stage always stops the re-run loop.
		MissingValue = 10
		ReDim FactorList(5)
		ReDim ResultGrid(1, 1)
		ReDim _sectionList(1)

		' These patterns are built with whatever MaxSubjects holds on entry, because MaxSubjects
		' is only assigned further down in this method.
		_numberFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), MaxSubjects)
		ConclusionText = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), MaxSubjects)
		FootnoteText = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), MaxSubjects)
		_dfFormat = ListSamples.BuildPatternForLevel(PanelObjects(327).V(0), MaxSubjects)
		_sig1StgFormat = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), MaxSubjects)
		_n1Format = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), MaxSubjects)
		_maxValFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), MaxSubjects)
		_propsActFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), MaxSubjects)
		_outputFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), MaxSubjects)
		AxisYLabel = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), MaxSubjects)
		LegendText = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), MaxSubjects)
		_percentFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), MaxSubjects)
		NoteLabel = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), MaxSubjects)

		' _outputMode is read here and used later in two places. Mode 0 negates the mirrored
		' bounds in design 3, and it is also the only mode that shows the spending function after
		' a simulation.
		_outputMode = CInt(PanelObjects(315).V(0))
		_meanType.RemainLookProps = CInt(PanelObjects(10).V(0))
		_meanType.tType = 0
		' The panel choice is zero-based, so 1 is added. The Select below then maps 1, 2 and 3 to
		' design numbers 1, 4 and 7 and leaves every other value unchanged. For example, a panel
		' value of 1 gives 2, which becomes design 4.
		_looks(0).GSDesign = PanelObjects(41).V(0) + 1

		Select Case _looks(0).GSDesign
			Case 1
				_looks(0).GSDesign = 1
			Case 2
				_looks(0).GSDesign = 4
			Case 3
				_looks(0).GSDesign = 7
		End Select

		minDelta = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
		maxDelta = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
		StandardDeviation = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))

		Significance = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
		_reportTitle = ListSamples.FormatNumberValue(Significance, StringTable.ReadString(119942))

		deviceChoice = CInt(PanelObjects(146).V(0))
		_showBoundary = CInt(PanelObjects(322).V(0))

		_showSampleSize = CInt(PanelObjects(172).V(0))
		_showPower = CInt(PanelObjects(171).V(0))

		_simulationFlag = CInt(PanelObjects(173).V(0))
		_showFutility = CInt(PanelObjects(174).V(0))

		_showConfidence = CInt(PanelObjects(175).V(0))
		_showEstimate = CInt(PanelObjects(176).V(0))
		_showTestStatistic = CInt(PanelObjects(177).V(0))

		' Or on the three Boolean tests does not short-circuit. The rejection and crossing options
		' are read only when at least one delta source (design, data or custom, see the flags set
		' further down) is on. Otherwise those fields keep whatever values they held before this
		' call.
		If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
			_showRejectionRule = CInt(PanelObjects(178).V(0))
			_showCrossing = CInt(PanelObjects(312).V(0))
		End If

		' A count below 2 is replaced, so an entry of 0 or 1 runs 1000 simulations.
		SimulationCount = CInt(PanelObjects(320).V(0))
		If SimulationCount < 2 Then SimulationCount = 1000

		ColorIndex = CInt(PanelObjects(321).V(0))

		_showBoundaryTitled = CInt(PanelObjects(323).V(0))

		_showPanelLayout = CInt(PanelObjects(303).V(0))

		_showSampleSizeSummary = CInt(PanelObjects(304).V(0))
		_showSampleSizeTitled = CInt(PanelObjects(302).V(0))
		_showPowerSummary = CInt(PanelObjects(305).V(0))
		_showEstimateSummary = CInt(PanelObjects(306).V(0))
		_showTestStatisticSummary = CInt(PanelObjects(307).V(0))

		If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
			_showCrossingSummary = CInt(PanelObjects(313).V(0))
		End If

		_showBoundaryRepeat = CInt(PanelObjects(324).V(0))

		_showPanelRepeat = CInt(PanelObjects(236).V(0))

		_showSampleSizeRepeat = CInt(PanelObjects(182).V(0))
		_showPowerRepeat = CInt(PanelObjects(181).V(0))
		_showSpendingRepeat = CInt(PanelObjects(183).V(0))
		_showFutilityRepeat = CInt(PanelObjects(184).V(0))
		_showConfidenceRepeat = CInt(PanelObjects(185).V(0))
		ErrorCode = CInt(PanelObjects(206).V(0))
		_showEstimateRepeat = CInt(PanelObjects(186).V(0))
		_showTestStatisticRepeat = CInt(PanelObjects(187).V(0))
		If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
			_showRejectionRepeat = CInt(PanelObjects(188).V(0))
			_showCrossingRepeat = CInt(PanelObjects(314).V(0))
		End If

		ScaleX = CInt(PanelObjects(127).V(0))
		OffsetX = CInt(PanelObjects(128).V(0))
		PlotHeight = CInt(PanelObjects(155).V(0))
		AxisDecimals = CInt(PanelObjects(156).V(0))

		' The nine designs fall into three groups of three. Designs 1, 4 and 7 take the hypothesis
		' from entry 64 with SeedValue 1. Designs 2, 5 and 8 are two-sided (0) with SeedValue 2.
		' Designs 3, 6 and 9 take it from entry 65 with SeedValue 2. The panel value is again
		' shifted by 1, so a choice of 0 becomes hypothesis 1.
		Select Case _looks(0).GSDesign
			Case 1
				_looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
				SeedValue = 1
			Case 2
				_looks(0).AlternativeHypo = 0 'Two Sided Test
				SeedValue = 2
			Case 3
				_looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
				SeedValue = 2
			Case 4
				_looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
				SeedValue = 1
			Case 5
				_looks(0).AlternativeHypo = 0 'Two Sided Test
				SeedValue = 2
			Case 6
				_looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
				SeedValue = 2
			Case 7
				_looks(0).AlternativeHypo = PanelObjects(64).V(0) + 1
				SeedValue = 1
			Case 8
				_looks(0).AlternativeHypo = 0 'Two Sided Test
				SeedValue = 2
			Case 9
				_looks(0).AlternativeHypo = PanelObjects(65).V(0) + 1
				SeedValue = 2
		End Select

		' The boundary steps below replace each look with a clone of a working copy. This held
		' value is what restores AlternativeHypo afterwards.
		_looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

		' Hypothesis 0 means two sides and 1 or 2 means one side. Any other value leaves Sides and
		' AltHypoStr as they were.
		Select Case _looks(0).AlternativeHypo
			Case 0
				_looks(0).Sides = 2
				_looks(0).AltHypoStr = StringTable.ReadString(1126355)
			Case 1
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = StringTable.ReadString(1126724)
			Case 2
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = StringTable.ReadString(1126753)
		End Select

		' Designs 3, 6 and 9 override the label chosen above whatever the hypothesis value.
		Select Case _looks(0).GSDesign
			Case 3
				_looks(0).AltHypoStr = StringTable.ReadString(1126355)
			Case 6
				_looks(0).AltHypoStr = StringTable.ReadString(1126484)
			Case 9
				_looks(0).AltHypoStr = StringTable.ReadString(1126484)
		End Select

		ScaleY = CInt(PanelObjects(129).V(0))
		LabelRotation = CInt(PanelObjects(137).V(0))
		BorderWidth = CInt(PanelObjects(130).V(0))
		LegendColumns = CInt(PanelObjects(138).V(0))
		LineWidth = CInt(PanelObjects(139).V(0))
		TickSpacing = CInt(PanelObjects(132).V(0))
		MarginTop = CInt(PanelObjects(131).V(0))

		' The design effect is the difference of the two means. For example, means 5 and 3 give
		' DeltaDesign 2, and the data delta starts from the same value. NIM is stored as an
		' absolute value, so a negative entry counts as its magnitude.
		_looks(0).Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
		_looks(0).Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
		_looks(0).NIM = System.Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(329).V(0)))
		_looks(0).DeltaDesign = _looks(0).Mean1Design - _looks(0).Mean2Design

		_looks(0).DeltaData = _looks(0).DeltaDesign

		NumDels = 0
		NumDelMin = 0
		NumDelMax = 0
		delta1 = {0.0, 0.0}
		delta2 = {0.0, 0.0}
		errorstr1 = ""
		errorstr2 = ""
		' The first call parses the list text in entry 20 into delta1, with its count in
		' NumDelMin. The second parses Mean2Design as text into delta2, with its count in
		' NumDelMax. Both accept the full Double range. The error strings are filled but are not
		' checked in this method.
		Call SeriesModule.ResolveValueSpec(CStr(PanelObjects(20).V(0)), StringTable.ReadString(533686), System.Double.MinValue, System.Double.MaxValue, NumDelMin, delta1, errorstr1)
		Call SeriesModule.ResolveValueSpec(_looks(0).Mean2Design.ToString, StringTable.ReadString(533686), System.Double.MinValue, System.Double.MaxValue, NumDelMax, delta2, errorstr2)
		_looks(0).iDelRptId = 1

		' Every pair of parsed values gives one custom delta. For example, 3 values against 1
		' value gives 3 pairs.
		NumDels = NumDelMin * NumDelMax

		' Del(1) holds the design delta and Del(2) the data delta. Custom pairs follow from Del(3)
		' only when the custom flag (entry 19) is set. Without that flag the array stops at index
		' 2 and NumDels is ignored.
		If PanelObjects(19).V(0) <> 0 Then
			_looks(0).NumDels = 2 + NumDels
		Else
			_looks(0).NumDels = 2
		End If

		ReDim _looks(0).Del(_looks(0).NumDels)

		_looks(0).Del(1).Delta = _looks(0).DeltaDesign
		_looks(0).Del(1).M1 = _looks(0).Mean1Design
		_looks(0).Del(1).M2 = _looks(0).Mean2Design

		_looks(0).Del(2).Delta = _looks(0).DeltaData
		_looks(0).Del(2).M1 = _looks(0).Mean1Design
		_looks(0).Del(2).M2 = _looks(0).Mean2Design

		' The index runs across the pairs in order. For example, with NumDelMin 2 and NumDelMax 1,
		' Del(3) gets delta1(1) - delta2(1) and Del(4) gets delta1(2) - delta2(1). Both parsed
		' arrays are read from index 1.
		If PanelObjects(19).V(0) <> 0 Then
			Dim index As Integer = 0
			For KK = 1 To NumDelMin
				For q = 1 To NumDelMax
					index += 1
					_looks(0).Del(index + 2).Delta = delta1(KK) - delta2(q)
					_looks(0).Del(index + 2).M1 = delta1(KK)
					_looks(0).Del(index + 2).M2 = delta2(q)
				Next q
			Next KK
		End If

		' These three flags mirror the same three panel entries that gate the crossing and
		' rejection options above.
		If PanelObjects(17).V(0) <> 0 Then _looks(0).DelDesignFlag = 1
		If PanelObjects(18).V(0) <> 0 Then _looks(0).DelDataFlag = 1
		If PanelObjects(19).V(0) <> 0 Then _looks(0).DelCustomFlag = 1

		_looks(0).Delta = _looks(0).DeltaDesign

		PaddingLeft = CInt(PanelObjects(43).V(0))
		TickCount = CInt(PanelObjects(76).V(0))

		ListSamples.LoadDefaultSizes(VariableLabels, RunCount)

		LegendRows = CInt(PanelObjects(77).V(0))
		PaddingRight = CInt(PanelObjects(78).V(0))
		MinorTickCount = CInt(PanelObjects(75).V(0))
		PlotWidth = CInt(PanelObjects(103).V(0))
		InputMode = CType(PanelObjects(122).V(0), Enums._InputType)

		dispOrder = CInt(Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))

		CriticalValue = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
		' MaxSubjects is set to 0 just before the test, so the Else branch runs and MaxSubjects
		' ends at 2.
		MaxSubjects = 0
		If MaxSubjects = 1 Then
			MaxSubjects = 0
		Else
			MaxSubjects = 2
		End If

		' Significance is entered as a percentage. For example, 95 gives CIAlpha = 1 - 0.95 =
		' 0.05.
		_looks(0).CIAlpha = 1 - Significance / 100
		_reportTitle = ListSamples.FormatNumberValue(Significance, StringTable.ReadString(119942))

		' The template records the planned look count. Later loops and array sizes read it from
		' NumStages.
		_looks(0).NumStages = maxLooks

		' Each call builds one boundary record from its own group of panel entries. Designs 1 and
		' 2 fill only BE. Design 3 fills BE and BH. Designs 4, 5, 7 and 8 fill BE and BFE. Designs
		' 6 and 9 fill all four records.
		Select Case _looks(0).GSDesign
			Case 1
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
			Case 2
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
			Case 3
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, SeedValue, ExportName)
			Case 4
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SeedValue, ExportName)
			Case 5
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SeedValue, ExportName)
			Case 6
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, SeedValue, ExportName)
			Case 7
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SeedValue, ExportName)
			Case 8
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SeedValue, ExportName)
			Case 9
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, SeedValue, ExportName)
				Call PowerBoundaryTools.BuildSpendingFunction(_outputMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, SeedValue, ExportName)
		End Select

		' The computation runs only while ExportName is empty. A non-empty value skips this whole
		' block and falls through to ErrorExit, which shows that text.
		If ExportName = "" Then

			' The efficacy function ID is reread from entry 85. Its parameter comes from entry 86
			' for ID 0 and from entry 87 for ID 6, and stays 0 for every other ID.
			_looks(0).BE.FuncID = CInt(PanelObjects(85).V(0))
			_looks(0).BE.FuncParm = 0
			Select Case _looks(0).BE.FuncID
				Case 0
					_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
				Case 6
					_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
			End Select
			' The display name depends on the ID. For IDs 6 and 0 the parameter value is placed
			' between two table strings. ID 7 and unlisted IDs leave Name unchanged.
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

			' From here on, any runtime error shows the error message and resumes at ExitNow.
			' Errors raised earlier in the method are not caught by this handler.
			On Error GoTo ErrHandler
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0
			' Or on Integers is bitwise, so the test is nonzero when any of the three crossing
			' flags is set. A rejected seed comes back as a message in ExportName and ends the
			' run.
			If (_showCrossing Or _showCrossingSummary Or _showCrossingRepeat) <> 0 Then
				RandomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
				TextBuilder.CheckAlphaLevel(RandomSeed, SeedWasGenerated, ExportName)
				If ExportName <> "" Then
					GoTo ErrorExit
				End If
			End If

			' String state is cleared before the titles, the notes and the output document are
			' reset for this run.
			CleanStrings()

			' Sizes the title table to slots 0 to 95.
			ReDim _sectionTitles(95)
			ModelName = Trim(CStr(PanelObjects(7).V(0)))
			DesignLabel = Trim(CStr(PanelObjects(8).V(0)))
			StyleMapper.AppendLine(Panel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
			AutoReportModule.ResetDocumentState(_output)
			_output.Ptt.Title = StringTable.ReadString(1126780)

			' TestAlpha comes from entry 70 and TestBeta from entry 71. Each is also stored in a
			' Hold field, because the boundary steps overwrite the live values and restore them
			' from those copies.
			_looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
			_lastResult = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
			TypeOneError = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))

			_looks(0).TestAlpha = _lastResult
			_looks(0).TestAlphaHold = _lastResult
			_looks(0).TestBeta = TypeOneError
			_looks(0).TestBetaHold = TypeOneError

			' Each per-stage array runs from 0 to maxLooks. Slot 0 holds the input value, and slot
			' maxLooks is the final look.
			ReDim _looks(0).Sig1K(maxLooks)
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

			' Sample sizes are stored as absolute values. They are also copied to the final look,
			' so the last stage starts with the full sizes.
			_looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
			_looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))

			_looks(0).N1(maxLooks) = _looks(0).N1(0)
			_looks(0).N2(maxLooks) = _looks(0).N2(0)

			' The sigma arrays must be allocated before Sigma1(0) and Sigma2(0) are written just
			' below.
			_meanType.AllocateArrays()
			_looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(114).V(0)))
			_looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(115).V(0)))

			_meanType.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(114).V(0)))
			_meanType.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(PanelObjects(115).V(0)))

			ReDim _looks(0).InfoVal(maxLooks)
			ReDim _looks(0).InfoPropsAct(maxLooks)

			' Choice 0 spaces the information fractions evenly. For example, 4 looks give 0.25,
			' 0.5, 0.75 and 1. Choice 1 parses them from the text in entry 5, and a returned i of
			' 1, 2 or 3 selects an error message and aborts. Any other choice leaves the fractions
			' at zero.
			Select Case PanelObjects(6).V(0)
				Case 0
					For CurrLook = 1 To maxLooks - 1
						_looks(0).InfoPropsAct(CurrLook) = CurrLook / maxLooks
					Next CurrLook
					_looks(0).InfoPropsAct(maxLooks) = 1.0#
				Case 1
					i = 0
					Call SeriesModule.ReadNormalizedCoefficients(maxLooks, Trim(CStr(PanelObjects(5).V(0))), _looks(0).InfoPropsAct, i)
					If i = 1 Then
						ExportName = StringTable.ReadString(1116454)
						GoTo ErrorExit
					ElseIf i = 2 Then
						ExportName = StringTable.ReadString(1116555)
						GoTo ErrorExit
					ElseIf i = 3 Then
						ExportName = StringTable.ReadString(1116636)
						GoTo ErrorExit
					End If
			End Select

			' DecimalPlaces serves as the stage counter here. Each pass works out the row count
			' (at least 1) and sets up the response factors from entry 63, with their count
			' returned in GridStep. It also sets up a single interaction factor from the index
			' parsed out of entry 121.
			For DecimalPlaces = 1 To _looks(0).NumStages
				ColumnIndex = ProcDataHelpers.GetNonEmptyRowCount()
				If ColumnIndex < 1 Then ColumnIndex = 1

				Call ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, GridStep, ResponseFactors)

				FactorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
				' The factor number is passed as text through an Object. bGood sits where GridStep
				' sat in the first call, and any value other than 1 after the call is treated as
				' failure.
				tempObj = FactorVarNo.ToString()
				bGood = 1
				Call ProcDataHelpers.InitializeFactors(tempObj, 0, 0, bGood, InteractionFactors)
				' A failed interaction factor, or a response factor count of 0 or less, aborts
				' with its own message. ExtraRows is set only when both checks pass.
				If bGood <> 1 Then
					ExportName = StringTable.ReadString(1116741)
					GoTo ErrorExit
				ElseIf GridStep <= 0 Then
					ExportName = StringTable.ReadString(1116824)
					GoTo ErrorExit
				Else
					GlobalSettings.CurrentSheetFormat.ExtraRows = 100
				End If

				ChartHelpers.PollForCancel()

				' Collects the stage data once for each response factor, from 1 to GridStep, all
				' against the same interaction factor.
				For ProgressValue = 1 To GridStep
					CollectOneMeanStage(_looks, DecimalPlaces, ColumnIndex, InteractionFactors(1).Var.VarNo, ResponseFactors(ProgressValue).Var.VarNo, 0)
				Next ProgressValue

			Next DecimalPlaces

			' After the cumulative step, NumStagesData holds the number of stages with data.
			' LeftMargin takes that count and is used from here on as the upper bound of every
			' per-look loop.
			_lookCount = _looks(0).NumStages

			ComputeCumulativeStages(_looks, _meanType)

			_completedStages = _looks(0).NumStagesData

			LeftMargin = _completedStages
			InitializeStageInfo()

			' When every stage has data, the final stage is left out of the check below, because
			' its fraction may reach 1. For example, with 3 stages and 3 with data, stages 1 and 2
			' are checked. With only 2 with data, stages 1 and 2 are still checked.
			If _looks(0).NumStagesData = _looks(0).NumStages Then
				m = _looks(0).NumStagesData - 1
			Else
				m = _looks(0).NumStagesData
			End If

			' An interim stage whose information fraction is already 1 or more aborts. The message
			' contains that stage number and the total number of stages.
			For MeanProp = 1 To m
				If _looks(MeanProp).InfoPropsAct(MeanProp) >= 1.0# Then
					ExportName = StringTable.ReadString(1116899) & MeanProp.ToString & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString & StringTable.ReadString(1117232)
					GoTo ErrorExit
				End If
			Next MeanProp

			' Each look from 1 to NumStages gets the template settings. The boundary arrays below
			' are then sized per look from its own NumStages.
			For MeanProp = 1 To _looks(0).NumStages
				CopyLookSettings(_looks(0), _looks(MeanProp))
			Next MeanProp

			' NominalLevel, LoBndZ and LoBndT are resized for each of the four records of looks 0
			' to LeftMargin, so each index runs from 0 to that look's stage count.
			For _currentStage = 0 To LeftMargin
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
			Next _currentStage

			' Each design runs its boundary tools on working copies made with CopyLooks and the
			' related copy routines. The second argument is 1.0 for designs 1, 2, 4 and 7 and 2.0
			' for the others. The results are then written back into the BE, BH, BFE and BFH
			' records of each look.
			Select Case _looks(0).GSDesign
				Case 1
					ReDim upperLooks(_lookCount + 1)
					' The copy is run through the repeat tables and then copied back. Each stage's
					' BE bounds and nominal level are taken from the first delta entry, Del(1).
					CopyLooks(_lookCount + 1, 1.0, _looks, upperLooks)
					Call PowerBoundaryTools.ApplySpendingTablesRepeat(upperLooks, Panel)
					CopyLooks(_lookCount + 1, 1.0, upperLooks, _looks)

					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.LoBndZ(KK) = _looks(_currentStage).Del(1).EffBndLow(KK)
							_looks(_currentStage).BE.HiBndZ(KK) = _looks(_currentStage).Del(1).EffBndUp(KK)
							_looks(_currentStage).BE.NominalLevel(KK) = _looks(_currentStage).Del(1).AlphaNom(KK)
						Next KK
					Next _currentStage

				Case 2
					' This design also fills BH's lower bound from the same effective lower bound,
					' and the loop starts at stage 0. The nominal level is split between the two
					' sides, so an AlphaNom of 0.05 is stored as 0.025. BE then serves as both
					' source and target of DoubleLoIntoTotal.
					ReDim upperLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 1.0, _looks, upperLooks)
					Call PowerBoundaryTools.ApplySpendingTablesRepeat(upperLooks, Panel)
					CopyLooks(_lookCount + 1, 1.0, upperLooks, _looks)

					For _currentStage = 0 To LeftMargin
						For KK = 0 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.LoBndZ(KK) = _looks(_currentStage).Del(1).EffBndLow(KK)
							_looks(_currentStage).BH.LoBndZ(KK) = _looks(_currentStage).Del(1).EffBndLow(KK)
							_looks(_currentStage).BE.HiBndZ(KK) = _looks(_currentStage).Del(1).EffBndUp(KK)
							_looks(_currentStage).BE.NominalLevel(KK) = _looks(_currentStage).Del(1).AlphaNom(KK) / 2

							PowerBoundaryTools.DoubleLoIntoTotal(KK, _looks(_currentStage).BE, _looks(_currentStage).BE)
						Next KK
					Next _currentStage

				Case 3
					' Efficacy and harm copies are run through the repeat tables separately.
					' _looks then receives a clone of each efficacy copy rather than the copy
					' itself, and the held hypothesis, alpha and beta are restored. Sides is
					' forced to 2.
					ReDim upperLooks(_lookCount + 1)
					ReDim lowerLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2.0, _looks, upperLooks)
					CopyHarmLooks(_lookCount + 1, 2.0, _looks, lowerLooks)
					Call PowerBoundaryTools.ApplySpendingTablesRepeat(upperLooks, Panel)
					Call PowerBoundaryTools.ApplySpendingTablesRepeat(lowerLooks, Panel)

					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 2
					Next X

					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							' Direction 1 puts the efficacy bound on BE's high side and the harm
							' bound on BH's low side. Direction 0 mirrors this. In output mode 0
							' the mirrored bound is negated, so an EffBndUp of 2.5 becomes -2.5.
							' Any other direction leaves the bounds alone but still sets both
							' nominal levels.
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
									If _outputMode = 0 Then
										_looks(_currentStage).BH.LoBndZ(KK) = -lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									Else
										_looks(_currentStage).BH.LoBndZ(KK) = lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									End If
									PowerBoundaryTools.AssignHiFromLo(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(KK, lowerLooks(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
								Case 0
									If _outputMode = 0 Then
										_looks(_currentStage).BE.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
									Else
										_looks(_currentStage).BE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
									End If
									_looks(_currentStage).BH.HiBndZ(KK) = lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									PowerBoundaryTools.CopyLoSpending(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(KK, lowerLooks(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
							End Select

							_looks(_currentStage).BE.NominalLevel(KK) = upperLooks(_currentStage).Del(1).AlphaNom(KK)
							_looks(_currentStage).BH.NominalLevel(KK) = lowerLooks(_currentStage).Del(1).AlphaNom(KK)
						Next KK
					Next _currentStage

				Case 4
					' GroupIndexes holds one counter per look, and all counters start at 0.
					' Efficacy and futility are computed together in a single dual-table run.
					ReDim upperLooks(_lookCount + 1)
					ReDim futilityLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 1.0, _looks, upperLooks)
					CopyFutilityLooks(_lookCount + 1, 1.0, _looks, futilityLooks)

					ReDim GroupIndexes(_looks(0).NumStages)

					For StageNumber = 0 To _looks(0).NumStages
						GroupIndexes(StageNumber) = 0
					Next StageNumber

					Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)

					' Every slot from 0 to _lookCount + 1 is replaced by a clone of the efficacy
					' copy, with the held values restored and one side.
					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 1
					Next X

					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							' Direction 1 keeps the bounds as computed and reports upper-tail
							' levels. For example, z = 1.96 gives 1 - Φ(1.96), about 0.025.
							' Direction 0 negates both bounds and reports lower-tail levels Φ(z),
							' which gives the same number for the mirrored bound.
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.AssignHiFromLo(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(KK))
								Case 0
									_looks(_currentStage).BE.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.HiBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.CopyLoSpending(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(KK))
							End Select
						Next KK
					Next _currentStage

				Case 5
					' Same setup as design 4, but the copies are made with 2.0 and the result is
					' two-sided.
					ReDim upperLooks(_lookCount + 1)
					ReDim futilityLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2.0, _looks, upperLooks)
					CopyFutilityLooks(_lookCount + 1, 2.0, _looks, futilityLooks)

					ReDim GroupIndexes(_looks(0).NumStages)
					For StageNumber = 0 To _looks(0).NumStages
						GroupIndexes(StageNumber) = 0
					Next StageNumber

					' When overlap is not kept, each look walks its interim stages after the first
					' run. While the futility bound at a stage is below 0, that look's counter
					' rises and the dual tables are recomputed for all looks. The next stage is
					' then checked on the new bounds, and the first stage at 0 or above stops the
					' walk.
					If futilityLooks(0).BFE.KeepOverlapped = 0 Then
						Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
						For _currentStage = 0 To LeftMargin
							For StageNumber = 1 To _looks(0).NumStages - 1
								If upperLooks(_currentStage).Del(1).EffBndLow(StageNumber) < 0 Then
									GroupIndexes(_currentStage) += 1
									Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
								Else
									Exit For
								End If
							Next StageNumber
						Next _currentStage
					Else
						Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
					End If

					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 2
					Next X

					' The harm and harm-futility bounds are the negatives of the efficacy and
					' futility bounds, so the two sides mirror each other. The futility level is
					' the upper tail beyond the lower bound.
					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
							_looks(_currentStage).BFE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndLow(KK)

							_looks(_currentStage).BH.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
							_looks(_currentStage).BFH.HiBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndLow(KK)

							PowerBoundaryTools.DoubleLoIntoTotal(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)

							_looks(_currentStage).BE.NominalLevel(KK) = upperLooks(_currentStage).Del(1).AlphaNom(KK)
							_looks(_currentStage).BFE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(upperLooks(_currentStage).Del(1).EffBndLow(KK))
						Next KK
					Next _currentStage

				Case 6
					' Both sides get their own efficacy and futility copies. Pass 1 runs the
					' efficacy pair and pass 2 the harm pair, sharing the same GroupIndexes
					' counters.
					ReDim upperLooks(_lookCount + 1)
					ReDim futilityLooks(_lookCount + 1)
					ReDim lowerLooks(_lookCount + 1)
					ReDim lowerFutilityLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2.0, _looks, upperLooks)
					CopyFutilityLooks(_lookCount + 1, 2.0, _looks, futilityLooks)
					CopyHarmLooks(_lookCount + 1, 2.0, _looks, lowerLooks)
					CopyHarmFutilityLooks(_lookCount + 1, 2.0, _looks, lowerFutilityLooks)

					ReDim GroupIndexes(_looks(0).NumStages)
					For StageNumber = 0 To _looks(0).NumStages
						GroupIndexes(StageNumber) = 0
					Next StageNumber

					' A look's counter rises, and both pairs are recomputed, only while neither
					' lower bound has absolute value MissingValue and the efficacy futility bound
					' lies below the negated harm futility bound. Both direction branches test
					' this same inequality, written two ways. And evaluates all three parts.
					If futilityLooks(0).BFE.KeepOverlapped = 0 Then
						Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
						Call PowerBoundaryTools.ApplyDualSpendingTables(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)

						For _currentStage = 0 To LeftMargin
							For StageNumber = 1 To _looks(0).NumStages - 1
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										If (System.Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(System.Math.Abs(lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(upperLooks(_currentStage).Del(1).EffBndLow(StageNumber) < -lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) Then
											GroupIndexes(_currentStage) += 1
											Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
											Call PowerBoundaryTools.ApplyDualSpendingTables(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)
										Else
											Exit For
										End If
									Case 0
										If (System.Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(System.Math.Abs(lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(-upperLooks(_currentStage).Del(1).EffBndLow(StageNumber) > lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) Then
											GroupIndexes(_currentStage) += 1
											Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
											Call PowerBoundaryTools.ApplyDualSpendingTables(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)
										Else
											Exit For
										End If
								End Select
							Next StageNumber
						Next _currentStage
					Else
						Call PowerBoundaryTools.ApplyDualSpendingTables(1, upperLooks, futilityLooks, GroupIndexes, Panel)
						Call PowerBoundaryTools.ApplyDualSpendingTables(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)
					End If

					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 1
					Next X

					' For each stage, the four bounds come from the two passes. Each record takes
					' its spending through the copy and assign helpers, and CombineSpendingBounds
					' merges efficacy with harm and futility with harm-futility. Direction 1
					' reports upper tails for BE and BFE and lower tails for BH and BFH, and
					' direction 0 swaps them.
					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndLow(KK)
									_looks(_currentStage).BH.LoBndZ(KK) = -lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFH.HiBndZ(KK) = -lowerLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.AssignHiFromLo(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(KK, lowerLooks(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(KK, lowerFutilityLooks(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(KK))
									_looks(_currentStage).BH.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(KK))
									_looks(_currentStage).BFH.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(KK))

								Case 0
									_looks(_currentStage).BE.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.HiBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndLow(KK)
									_looks(_currentStage).BH.HiBndZ(KK) = lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFH.LoBndZ(KK) = lowerLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.CopyLoSpending(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(KK, lowerLooks(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CopyLoSpending(KK, lowerFutilityLooks(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(KK))
									_looks(_currentStage).BH.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(KK))
									_looks(_currentStage).BFH.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(KK))

							End Select
						Next KK
					Next _currentStage

				Case 7
					' Same as design 4, but the stage-wise variant of the dual tables is used.
					ReDim upperLooks(_lookCount + 1)
					ReDim futilityLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 1.0, _looks, upperLooks)
					CopyFutilityLooks(_lookCount + 1, 1.0, _looks, futilityLooks)

					ReDim GroupIndexes(_looks(0).NumStages)
					For StageNumber = 0 To _looks(0).NumStages
						GroupIndexes(StageNumber) = 0
					Next StageNumber

					Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)

					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 1
					Next X

					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.AssignHiFromLo(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(KK))
								Case 0
									_looks(_currentStage).BE.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.HiBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.CopyLoSpending(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(KK))
							End Select
						Next KK
					Next _currentStage

				Case 8
					' Same as design 5 with the stage-wise dual tables. The futility level here
					' uses the absolute bound, so -0.5 and 0.5 both give 1 - Φ(0.5), about 0.31.
					ReDim upperLooks(_lookCount + 1)
					ReDim futilityLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2.0, _looks, upperLooks)
					CopyFutilityLooks(_lookCount + 1, 2.0, _looks, futilityLooks)

					ReDim GroupIndexes(_looks(0).NumStages)
					For StageNumber = 0 To _looks(0).NumStages
						GroupIndexes(StageNumber) = 0
					Next StageNumber

					If futilityLooks(0).BFE.KeepOverlapped = 0 Then
						Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
						For _currentStage = 0 To LeftMargin
							For StageNumber = 1 To _looks(0).NumStages - 1
								If upperLooks(_currentStage).Del(1).EffBndLow(StageNumber) < 0 Then
									GroupIndexes(_currentStage) += 1
									Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
								Else
									Exit For
								End If
							Next StageNumber
						Next _currentStage
					Else
						Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
					End If

					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 2
					Next X

					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
							_looks(_currentStage).BFE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndLow(KK)

							_looks(_currentStage).BH.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
							_looks(_currentStage).BFH.HiBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndLow(KK)

							PowerBoundaryTools.DoubleLoIntoTotal(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)

							_looks(_currentStage).BE.NominalLevel(KK) = upperLooks(_currentStage).Del(1).AlphaNom(KK)
							_looks(_currentStage).BFE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(Abs(upperLooks(_currentStage).Del(1).EffBndLow(KK)))
						Next KK
					Next _currentStage

				Case 9
					' Same as design 6 with the stage-wise dual tables, including the shared
					' counters, the overlap re-run test and the four-way mapping by direction.
					ReDim upperLooks(_lookCount + 1)
					ReDim futilityLooks(_lookCount + 1)
					ReDim lowerLooks(_lookCount + 1)
					ReDim lowerFutilityLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2.0, _looks, upperLooks)
					CopyFutilityLooks(_lookCount + 1, 2.0, _looks, futilityLooks)
					CopyHarmLooks(_lookCount + 1, 2.0, _looks, lowerLooks)
					CopyHarmFutilityLooks(_lookCount + 1, 2.0, _looks, lowerFutilityLooks)

					ReDim GroupIndexes(_looks(0).NumStages)
					For StageNumber = 0 To _looks(0).NumStages
						GroupIndexes(StageNumber) = 0
					Next StageNumber

					If futilityLooks(0).BFE.KeepOverlapped = 0 Then
						Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
						Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)

						For _currentStage = 0 To LeftMargin
							For StageNumber = 1 To _looks(0).NumStages - 1
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										If (System.Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(System.Math.Abs(lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(upperLooks(_currentStage).Del(1).EffBndLow(StageNumber) < -lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) Then
											GroupIndexes(_currentStage) += 1
											Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
											Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)
										Else
											Exit For
										End If
									Case 0
										If (System.Math.Abs(upperLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(System.Math.Abs(lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) <> MissingValue) And _
										(-upperLooks(_currentStage).Del(1).EffBndLow(StageNumber) > lowerLooks(_currentStage).Del(1).EffBndLow(StageNumber)) Then
											GroupIndexes(_currentStage) += 1
											Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
											Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)
										Else
											Exit For
										End If
								End Select
							Next StageNumber
						Next _currentStage
					Else
						Call PowerBoundaryTools.ApplyDualSpendingTablesStage(1, upperLooks, futilityLooks, GroupIndexes, Panel)
						Call PowerBoundaryTools.ApplyDualSpendingTablesStage(2, lowerLooks, lowerFutilityLooks, GroupIndexes, Panel)
					End If

					For X = 0 To _lookCount + 1
						_looks(X) = CType(upperLooks(X).Clone(), GroupSequentialModule.LookType)
						_looks(X).AlternativeHypo = _looks(X).AlternativeHypoHold
						_looks(X).TestAlpha = _looks(X).TestAlphaHold
						_looks(X).TestBeta = _looks(X).TestBetaHold
						_looks(X).Sides = 1
					Next X

					For _currentStage = 0 To LeftMargin
						For KK = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.LoBndZ(KK) = upperLooks(_currentStage).Del(1).EffBndLow(KK)
									_looks(_currentStage).BH.LoBndZ(KK) = -lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFH.HiBndZ(KK) = -lowerLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.AssignHiFromLo(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(KK, lowerLooks(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(KK, lowerFutilityLooks(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(KK))
									_looks(_currentStage).BH.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(KK))
									_looks(_currentStage).BFH.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(KK))

								Case 0
									_looks(_currentStage).BE.LoBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFE.HiBndZ(KK) = -upperLooks(_currentStage).Del(1).EffBndLow(KK)
									_looks(_currentStage).BH.HiBndZ(KK) = lowerLooks(_currentStage).Del(1).EffBndUp(KK)
									_looks(_currentStage).BFH.LoBndZ(KK) = lowerLooks(_currentStage).Del(1).EffBndLow(KK)

									PowerBoundaryTools.CopyLoSpending(KK, upperLooks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(KK, futilityLooks(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(KK, lowerLooks(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CopyLoSpending(KK, lowerFutilityLooks(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(KK, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)

									_looks(_currentStage).BE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(KK))
									_looks(_currentStage).BFE.NominalLevel(KK) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(KK))
									_looks(_currentStage).BH.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(KK))
									_looks(_currentStage).BFH.NominalLevel(KK) = 1.0# - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(KK))

							End Select
						Next KK
					Next _currentStage
			End Select

			' Power curves are computed only after every look's boundaries are in place, and the
			' final stage count is set right after.
			ComputePowerCurves()
			SetNumStagesFinal()

			' The spending function is shown only when the simulation option is on and the output
			' mode is 0.
			If _simulationFlag <> 0 Then
				If _outputMode = 0 Then
					ShowSpendingFunction()
				End If
			End If

			' CInt rounds to the nearest whole number with ties going to even, so a TestAlpha of
			' 0.025 is passed as 0 in the second argument.
			WriteReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))

			' Both summary strings place a value formatted with the same pattern between an
			' opening table string and a closing one.
			GroupSequential.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(GroupSequential.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
			GroupSequential.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(GroupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

			' The settings report is built last, under its own title, with the first top title
			' turned on.
			_output.Ptt.Title = StringTable.ReadString(1117394)
			_output.FirstTopTitle = 1
			Panel.BuildProcSettingsReport(1, _output)

' Both the normal path and the error-handled path end here. Exit Sub keeps control from running on
' into the handler and the error exit.
ExitNow:
			AutoReportModule.RestoreOutputView(True)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
' Resume ExitNow clears the error state, so the output view is still restored after the message is
' shown.
ErrHandler:
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			SeriesModule.ShowErrorMessage()
			Resume ExitNow

		End If

' This is reached by every validation GoTo, and by falling past the If when ExportName was already
' set. It resets the cursor, which may still show waiting, and then shows ExportName as the
' message.
ErrorExit:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowFatalMessage(ExportName)

	End Sub

End Class
End Namespace
