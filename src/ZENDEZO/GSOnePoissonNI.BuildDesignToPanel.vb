' Reads the design, output and format settings from the panel's object array, builds the group
' sequential looks array _looks, and computes stopping bounds for up to four boundary records (BE,
' BH, BFE, BFH) before building the report. The steps run in a fixed order: settings are copied
' into fields, spending functions are built, per-stage data are collected, cumulative information
' is computed, bounds are solved by design type, then power curves and the report follow. Look 0
' is the template that each stage look copies. Validation failures put their message in ImportName
' and jump to TDError_Renamed, and runtime errors after the handler is armed go to ErrorHandler.
Option Strict Off
Option Explicit On
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

	'      ************************************************************
	Friend Sub BuildDesignToPanel(ByRef ProcNum As Integer, ByRef TaskArray() As Reporting2.PanelObjType, ByRef PanelObj As PanelFrm)

		' StageCount sets the size of _looks and of each per-stage array in look 0, so it must be
		' read before any of those arrays are sized.
		Dim StageCount As Integer
		Dim Mean1 As Double
		Dim Mean2 As Double
		Dim tt As Integer
		Dim NumDels As Integer
		Dim NumVar1Assumptions As Integer
		Dim NumVar2Assumptions As Integer
		Dim values1() As Double
		Dim values2() As Double
		Dim errorText1 As String
		Dim errorText2 As String
		Dim spec1 As String
		Dim spec2 As String
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim NIncToTry As Integer
		Dim istage As Integer
		Dim mtype As Integer
		Dim factorSpec As Object
		Dim typeSpec As Object
		Dim colobj As Integer
		Dim typeCount As Integer
		Dim m As Integer
		Dim Kact As Integer
		Dim Lcv As Integer
		Dim Irow As Integer
		Dim Jcol As Integer
		' copiedLooks serves designs 1 and 2. lessLooks, lessFlipLooks, greaterLooks and
		' greaterFlipLooks are filled by CopyLooks, CopyFutilityLooks, CopyHarmLooks and
		' CopyHarmFutilityLooks, and they are the working copies the boundary solvers run on.
		Dim copiedLooks() As GroupSequentialModule.LookType
		Dim lessLooks() As GroupSequentialModule.LookType
		Dim lessFlipLooks() As GroupSequentialModule.LookType
		Dim greaterLooks() As GroupSequentialModule.LookType
		Dim greaterFlipLooks() As GroupSequentialModule.LookType

		' The information in TaskArray and PanelObj is passed to all subroutines.
		_panelObjects = TaskArray
		' Arrays are reference types, so _panelObjects refers to the caller's TaskArray and later
		' reads through the field see its current contents.
		_panelForm = PanelObj
		' The title ruler is reset before any report titles are set further down.
		AutoReportModule.InitRuler(_report.TitleRuler)
		ReDim FirstNames(4)

		' Slot 54 gives the stage count. _looks is sized StageCount + 1, which gives indices 0 to
		' StageCount + 1. For example, 3 stages give looks 0 to 4, matching the _lookCount + 1
		' upper bound used by the copy routines later.
		StageCount = _panelObjects(54).V(0)
		ReDim _looks(StageCount + 1)

		' _missingValue (10) is the bound magnitude that the overlap tests in designs 6 and 9
		' leave out of the comparison.
		_missingValue = 10.0#

		' The factor and table buffers start at fixed sizes. CurrentFactors is later written at
		' index Sign from 1 up to MaxBreaks for each stage.
		ReDim Factors(5) ' Maxbreaks
		ReDim TableData(1, 1)
		ReDim CurrentFactors(5) ' Maxbreaks
		ReDim CurrentTableData(1, 1)
		ReDim _sectionLists(1)

		' Each format pattern comes from one panel slot passed through BuildPatternForLevel with
		' the current Decimals. Slots 155 and 156 are read again further down as ScatterCount and
		' PlotCount.
		_numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), Decimals)
		Legend = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), Decimals)
		YAxisLabel = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), Decimals)
		Subtitle = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), Decimals)
		_n1Format = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), Decimals)
		NumberFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), Decimals)
		_propsActFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), Decimals)
		ValueFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), Decimals)
		FormatString = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), Decimals)
		UnitLabel = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), Decimals)
		_percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), Decimals)
		ReportTitle = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), Decimals)

		' VarEstType is fixed at 1. The continuity and zero-handling options come from slots 331,
		' 333 and 334.
		_groupMean.VarEstType = 1
		_groupMean.CCType = _panelObjects(331).V(0)

		_groupMean.ZeroMethod = _panelObjects(333).V(0)
		_groupMean.ZeroValue = SpecialFunctions.ToDoubleValue(_panelObjects(334).V(0))
		DetailLevel = _panelObjects(315).V(0)
		_groupMean.RemainLookProps = _panelObjects(10).V(0)

		'   Locate value of GSDesign.
		_looks(0).GSDesign = _panelObjects(41).V(0) + 1
		' The panel stores a zero-based choice. After adding 1, the remap sends 1, 2 and 3 to
		' designs 1, 4 and 7. Any other value passes through unchanged and is handled by the later
		' Select blocks that cover 1 to 9.
		Select Case _looks(0).GSDesign
			Case 1
				_looks(0).GSDesign = 1
			Case 2
				_looks(0).GSDesign = 4
			Case 3
				_looks(0).GSDesign = 7
		End Select

		'   Variables.
		Mean1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
		Mean2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
		Power = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
		' Ratio is a percentage. It also gives CIAlpha further down as 1 - Ratio / 100.
		Ratio = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
		_studyName = ListSamples.FormatNumberValue(Ratio, StringTable.ReadString(119942))

		tt = _panelObjects(146).V(0)
		' These output switches are copied directly from consecutive panel slots 171 to 177.
		_emitStartFlag = _panelObjects(171).V(0)
		TextCount = _panelObjects(172).V(0)
		_simulationFlag = _panelObjects(173).V(0)
		_emitBoundaryC = _panelObjects(174).V(0)
		_emitBoundaryD = _panelObjects(175).V(0)
		_emitBoundaryE = _panelObjects(176).V(0)
		_emitBoundaryF = _panelObjects(177).V(0)

		' The G and H switches are read only when at least one of the delta options in slots 17,
		' 18 or 19 is nonzero. Otherwise the fields keep whatever value they already held.
		' _emitBoundaryH also takes part in the seed check further down.
		If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
			_emitBoundaryG = _panelObjects(178).V(0)
			_emitBoundaryH = _panelObjects(312).V(0)
		End If

		SimulationCount = _panelObjects(320).V(0)
		' A count below two is replaced by 1000, so an entry of 0 or 1 becomes 1000.
		If SimulationCount < 2 Then
			SimulationCount = 1000
		End If

		Index = _panelObjects(321).V(0)
		_topCountA = _panelObjects(302).V(0)
		_topCountB = _panelObjects(303).V(0)

		_topCountC = _panelObjects(304).V(0)
		_topCountD = _panelObjects(305).V(0)
		_topCountE = _panelObjects(306).V(0)
		_topCountF = _panelObjects(307).V(0)

		' This is the same slot 17/18/19 test, so _topCountG is left unchanged when no delta
		' option is set. It is one of the three values that trigger seed validation.
		If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
			_topCountG = _panelObjects(313).V(0)
		End If

		_bodyCountA = _panelObjects(181).V(0)
		_bodyCountB = _panelObjects(236).V(0)
		_bodyCountC = _panelObjects(182).V(0)
		_bodyCountD = _panelObjects(183).V(0)
		_bodyCountE = _panelObjects(184).V(0)

		_bodyCountF = _panelObjects(185).V(0)
		QuartileIndex = _panelObjects(206).V(0)
		_bodyCountG = _panelObjects(186).V(0)
		_bodyCountH = _panelObjects(187).V(0)

		' _bodyCountI and _bodyCountJ follow the same guard. _bodyCountJ is the third value in the
		' seed check.
		If _panelObjects(17).V(0) <> 0 Or _panelObjects(18).V(0) <> 0 Or _panelObjects(19).V(0) <> 0 Then
			_bodyCountI = _panelObjects(188).V(0)
			_bodyCountJ = _panelObjects(314).V(0)
		End If
		ZIndex = _panelObjects(127).V(0)
		XIndex = _panelObjects(128).V(0)
		' Slots 155 and 156 already supplied format patterns above. Here the same slot values are
		' taken as counts.
		ScatterCount = _panelObjects(155).V(0)
		PlotCount = _panelObjects(156).V(0)

		' The nine designs form three families. Designs 1, 4 and 7 take the alternative from slot
		' 64, use ExtraCount 1 and mirror it into AltHypoBasic. Designs 2, 5 and 8 force
		' AlternativeHypo to 0 with ExtraCount 2. Designs 3, 6 and 9 take it from slot 65 with
		' ExtraCount 2 and AltHypoBasic 0. For example, design 4 with slot 64 equal to 1 gets
		' AlternativeHypo 2.
		Select Case _looks(0).GSDesign
			Case 1
				_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
				ExtraCount = 1
				_groupMean.AltHypoBasic = _looks(0).AlternativeHypo
			Case 2
				_looks(0).AlternativeHypo = 0
				ExtraCount = 2
				_groupMean.AltHypoBasic = 0
			Case 3
				_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
				ExtraCount = 2
				_groupMean.AltHypoBasic = 0
			Case 4
				_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
				ExtraCount = 1
				_groupMean.AltHypoBasic = _looks(0).AlternativeHypo
			Case 5
				_looks(0).AlternativeHypo = 0
				ExtraCount = 2
				_groupMean.AltHypoBasic = 0
			Case 6
				_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
				ExtraCount = 2
				_groupMean.AltHypoBasic = 0
			Case 7
				_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
				ExtraCount = 1
				_groupMean.AltHypoBasic = _looks(0).AlternativeHypo
			Case 8
				_looks(0).AlternativeHypo = 0
				ExtraCount = 2
				_groupMean.AltHypoBasic = 0
			Case 9
				_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
				ExtraCount = 2
				_groupMean.AltHypoBasic = 0
		End Select
		'   Save copy of original Designtypes.
		_looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

		'   Alternative Hypotheses.
		Select Case _looks(0).AlternativeHypo
			' Sides and the label follow AlternativeHypo. A value outside 0 to 2 leaves both as
			' they were. The Hold copy saved above is what each look gets back after the boundary
			' branches replace the looks with clones.
			Case 0
				_looks(0).Sides = 2
				_looks(0).AltHypoStr = "One-Sided Less"
			Case 1
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = "One-Sided Greater"
			Case 2
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = "Two-Sided"
		End Select
		' For designs 3, 6 and 9 the label is overwritten after the generic mapping, so these
		' designs do not keep the label chosen above.
		Select Case _looks(0).GSDesign
			Case 3
				_looks(0).AltHypoStr = "One-Sided Less"
			Case 6
				_looks(0).AltHypoStr = StringTable.ReadString(1128112)
			Case 9
				_looks(0).AltHypoStr = StringTable.ReadString(1128112)
		End Select

		'   Design Uncertainty
		ShapeCount = _panelObjects(129).V(0)
		OutlierCount = _panelObjects(137).V(0)
		ColumnIndex = _panelObjects(130).V(0)
		WhiskerCount = _panelObjects(138).V(0)
		RowIndex = _panelObjects(139).V(0)

		BarCount = _panelObjects(132).V(0)
		BottomMargin = _panelObjects(131).V(0)

		With _looks(0)
			' Slots 69 and 74 are reused further down: slot 69 as Offset, and both slots through
			' Abs as Sig1K(0), Sig2K(0), Sigma1(0) and Sigma2(0).
			.Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
			.Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
			' NIM is kept as a magnitude, so a margin entered as -0.5 is stored as 0.5.
			.NIM = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(336).V(0)))

			' For example, Mean1Design 5 and Mean2Design 3 give DeltaDesign 2, and DeltaData
			' starts equal to it.
			.DeltaDesign = .Mean1Design - .Mean2Design
			.DeltaData = .DeltaDesign
			'   Set Delta Values
			NumDels = 0
			NumVar1Assumptions = 0
			NumVar2Assumptions = 0
			' values1 and values2 start as two-element arrays. ResolveValueSpec receives each
			' count, array and error text. The cross-product loop below reads values from index 1
			' up to each count.
			values1 = New Double() {0.0#, 0.0#}
			values2 = New Double() {0.0#, 0.0#}
			errorText1 = ""
			errorText2 = ""
			' spec1 is the free-text value list from slot 20. spec2 is only Mean2Design rendered
			' as text, so the second list is built from the design's second mean.
			spec1 = CStr(_panelObjects(20).V(0))
			spec2 = .Mean2Design.ToString
			SeriesModule.ResolveValueSpec(spec1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumVar1Assumptions, values1, errorText1)
			SeriesModule.ResolveValueSpec(spec2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumVar2Assumptions, values2, errorText2)
			.iDelRptId = 1

			' The custom deltas are the full cross product of the two lists. For example, 3 values
			' against 1 value give NumDels 3, so with slot 19 set .NumDels is 5 and Del has
			' indices 0 to 5. Without slot 19 only the design and data entries at 1 and 2 are
			' used.
			NumDels = NumVar1Assumptions * NumVar2Assumptions
			If _panelObjects(19).V(0) <> 0 Then
				.NumDels = 2 + NumDels
			Else
				.NumDels = 2
			End If

			ReDim .Del(.NumDels)

			' Entries 1 and 2 hold the design and data deltas. Both start from the design means,
			' so they are equal at this point.
			.Del(1).Delta = .DeltaDesign
			.Del(1).M1 = .Mean1Design
			.Del(1).M2 = .Mean2Design
			.Del(2).Delta = .DeltaData
			.Del(2).M1 = .Mean1Design
			.Del(2).M2 = .Mean2Design

			If _panelObjects(19).V(0) <> 0 Then
				' i counts pairs with j as the outer loop and k as the inner loop, and the pairs
				' start at Del(3). For example, values1 (4, 6) with values2 (3) give Del(3).Delta
				' = 1 and Del(4).Delta = 3.
				i = 0
				For j = 1 To NumVar1Assumptions
					For k = 1 To NumVar2Assumptions
						i = i + 1
						.Del(i + 2).Delta = values1(j) - values2(k)
						.Del(i + 2).M1 = values1(j)
						.Del(i + 2).M2 = values2(k)
					Next k
				Next j
			End If

			' Each flag is set to 1 only when its slot is nonzero. This method never clears them,
			' so a flag already set on look 0 stays set.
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
		' The working delta starts at the design delta.
		_looks(0).Delta = _looks(0).DeltaDesign

		'   Beginning and ending N values.
		WidthCount = _panelObjects(43).V(0)

		MarkerCount = _panelObjects(76).V(0)

		ListSamples.LoadDefaultSizes(_variableLabelCode, ResultTypeCode)
		QuartileCount = _panelObjects(77).V(0)
		HeightCount = _panelObjects(78).V(0)
		BoxCount = _panelObjects(75).V(0)

		MedianCount = _panelObjects(103).V(0)
		InputType = CType(_panelObjects(122).V(0), Enums._InputType)
		NIncToTry = CInt(System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
		Offset = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
		Decimals = 0
		If Decimals = 1 Then
			Decimals = 0
		Else
			Decimals = 2
		End If
		' CIAlpha turns the percentage Ratio into a tail fraction. For example, Ratio 95 gives 1 -
		' 0.95 = 0.05.
		_looks(0).CIAlpha = 1 - Ratio / 100
		_studyName = ListSamples.FormatNumberValue(Ratio, StringTable.ReadString(119942))
		' NumStages on look 0 is the stage count that the stage loop, the settings copy into each
		' look and the per-look array sizing all rely on.
		_looks(0).NumStages = StageCount

		' There is one BuildSpendingFunction call per boundary the design uses, each passing a
		' boundary record of look 0. BE is built for each design from 1 to 9, BH for 3, 6 and 9,
		' BFE for 4 to 9, and BFH for 6 and 9. The second and third arguments are 1,0 for BE, 1,1
		' for BH, 2,2 for BFE and 2,3 for BFH. ImportName receives any message.
		Select Case _looks(0).GSDesign
			Case 1
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
			Case 2
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
			Case 3
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ExtraCount, ImportName)
			Case 4
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ExtraCount, ImportName)
			Case 5
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ExtraCount, ImportName)
			Case 6
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, ExtraCount, ImportName)
			Case 7
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ExtraCount, ImportName)
			Case 8
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ExtraCount, ImportName)
			Case 9
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, ExtraCount, ImportName)
				PowerBoundaryTools.BuildSpendingFunction(DetailLevel, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, ExtraCount, ImportName)
		End Select

		' A nonempty ImportName after the build calls stops the method through TDError_Renamed.
		' This happens before On Error is armed, so a runtime error up to this point is not routed
		' to ErrorHandler.
		If ImportName > "" Then
			GoTo TDError_Renamed
		End If

		' Initialize Lk(0) values
		_looks(0).BE.FuncID = _panelObjects(85).V(0)

		_looks(0).BE.FuncParm = 0
		Select Case _looks(0).BE.FuncID
			Case 0
				_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
			Case 6
				_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
		End Select

		' The display name follows the id. Ids 0 and 6 embed the parameter, so id 6 with parameter
		' 2 gives "Power Family(2)". Id 7 and unlisted ids leave Name unchanged.
		Select Case _looks(0).BE.FuncID
			Case 3
				_looks(0).BE.Name = "O'Brien-Fleming-like Spending Function"
			Case 4
				_looks(0).BE.Name = "Pocock-like Spending Function"
			Case 5
				_looks(0).BE.Name = "Triangular Spending Function"
			Case 6
				_looks(0).BE.Name = "Power Family(" & _looks(0).BE.FuncParm.ToString & ")"
			Case 0
				_looks(0).BE.Name = "Hwang-Shih-DeCani Spending Function(" & _looks(0).BE.FuncParm.ToString & ")"
			Case 1
				_looks(0).BE.Name = "Rho Spending Function"
			Case 2
				_looks(0).BE.Name = "Two Parameter Error Spending Function"
			Case 7 'Constant Boundary
		End Select

		' From here on, runtime errors jump to ErrorHandler, which resets the cursor, shows an
		' error and resumes at Leave.
		On Error GoTo ErrorHandler
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The update error code is cleared before the calculation starts.
		GlobalSettings.UpdateErrorCode = 0
		' Or on these settings is bitwise, so any nonzero output flag triggers validation of the
		' seed from panel 39.
		If _emitBoundaryH Or _topCountG Or _bodyCountJ Then
			' The seed comes from slot 39. RandomSeed, SeedWasGenerated and ImportName are passed
			' to ValidateMaximum, and any text left in ImportName stops the method.
			RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
			TextBuilder.ValidateMaximum(RandomSeed, SeedWasGenerated, ImportName)

			If ImportName <> "" Then
				GoTo TDError_Renamed
			End If
		End If

		' This runs after all settings above are stored and before the label fields and the report
		' state are prepared.
		Call InitializeNiParameters_Poisson()

		' The label buffer holds indices 0 to 95. The group and axis strings are trimmed text from
		' slots 7, 8, 327 and 328.
		ReDim _labelTexts(95)
		GroupLabel = Trim(CStr(_panelObjects(7).V(0)))
		GroupName = Trim(CStr(_panelObjects(8).V(0)))
		AxisTitle = Trim(CStr(_panelObjects(327).V(0)))
		AxisFormat = Trim(CStr(_panelObjects(328).V(0)))

		' A progress message is appended to the notes box before the report state is reset and
		' given its first title.
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

		AutoReportModule.ResetDocumentState(_report)
		_report.Ptt.Title = "Design Parameters"

		'   Initialize Lk(0) Values
		_looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
		' Slots 70 and 71, which were also passed to BuildSpendingFunction, become the test alpha
		' and beta. The Hold copies are what each look gets back after a boundary branch replaces
		' the looks with solver clones.
		CumulativeSpent = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
		Margin = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
		_looks(0).TestAlpha = CumulativeSpent
		_looks(0).TestAlphaHold = CumulativeSpent
		_looks(0).TestBeta = Margin
		_looks(0).TestBetaHold = Margin
		' Each per-stage array of look 0 has indices 0 to StageCount. The entered sample sizes go
		' in index 0 and are also copied into the last stage, so an N1 of 40 appears at both 0 and
		' StageCount.
		ReDim _looks(0).Sig1K(StageCount)
		ReDim _looks(0).Sig2K(StageCount)
		ReDim _looks(0).Sig1Stg(StageCount)
		ReDim _looks(0).Sig2Stg(StageCount)
		ReDim _looks(0).Sig1KIn(StageCount)
		ReDim _looks(0).Sig2KIn(StageCount)
		ReDim _looks(0).Sig1StgIn(StageCount)
		ReDim _looks(0).Sig2StgIn(StageCount)
		ReDim _looks(0).N1(StageCount)
		ReDim _looks(0).N2(StageCount)
		ReDim _looks(0).N1In(StageCount)
		ReDim _looks(0).N2In(StageCount)
		_looks(0).N1(0) = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
		_looks(0).N2(0) = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
		_looks(0).N1(StageCount) = _looks(0).N1(0)
		_looks(0).N2(StageCount) = _looks(0).N2(0)
		' The group-mean arrays must be allocated before Sigma1(0) and Sigma2(0) are written two
		' lines below.
		_groupMean.AllocateArrays()
		' The same slots that gave the design means are stored here as magnitudes, in both the
		' look and the group-mean record.
		_looks(0).Sig1K(0) = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
		_looks(0).Sig2K(0) = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
		_groupMean.Sigma1(0) = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
		_groupMean.Sigma2(0) = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

		ReDim _looks(0).InfoVal(StageCount)
		ReDim _looks(0).InfoPropsAct(StageCount)

		' Slot 6 chooses how information fractions are set. A value of 0 spaces them evenly and
		' pins the last at 1, so 4 stages give 0.25, 0.5, 0.75 and 1. A value of 1 parses the text
		' in slot 5, and mtype 1, 2 or 3 stops the method for values above 1, non-increasing
		' values or too many values. Other values leave the freshly sized array at zeros.
		Select Case _panelObjects(6).V(0)
			Case 0
				For istage = 1 To StageCount - 1
					_looks(0).InfoPropsAct(istage) = istage / StageCount
				Next istage
				_looks(0).InfoPropsAct(StageCount) = 1
			Case 1
				mtype = 0
				SeriesModule.ReadNormalizedCoefficients(StageCount, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, mtype)
				If mtype = 1 Then
					ImportName = "Information levels exceed 1."
					GoTo TDError_Renamed
				End If
				If mtype = 2 Then
					ImportName = "Information levels do not increase monotonically."
					GoTo TDError_Renamed
				End If
				If mtype = 3 Then
					ImportName = "There are too many Information Levels (> Number of Stages + 1)."
					GoTo TDError_Renamed
				End If
		End Select

		'   K.  StageLooper
		For FirstIndex = 1 To _looks(0).NumStages
			' A row count below 1 is raised to 1, so the collector always receives at least one
			' row.
			TickCount = ProcDataHelpers.GetNonEmptyRowCount()

			If TickCount < 1 Then
				TickCount = 1
			End If

			' InitializeFactors receives the slot 63 spec and ExtraFactorList, and SectionCount
			' holds the resulting count used for the loops below.
			ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, SectionCount, ExtraFactorList)
			' MaxBreaks is derived from SectionCount with CountCombinations. Each CurrentFactors
			' entry up to that count gets the parsed variable number of the matching
			' ExtraFactorList entry.
			CurrentBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, SectionCount)

			For Sign = 1 To CurrentBreakParameter.MaxBreaks
				CurrentFactors(Sign).Varin = SpecParser.ParseSingleIndex(0, ExtraFactorList(Sign).Var.VarNo.ToString)
			Next Sign

			' The row-grouping variable number is turned back into text so InitializeFactors can
			' treat it as a spec.
			FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
			factorSpec = FactorVarNo.ToString
			colobj = 1
			' colobj is set to 1 before the call and compared afterwards. Any other value left by
			' the call is reported as too many row-grouping variables.
			ProcDataHelpers.InitializeFactors(factorSpec, 0, 0, colobj, ReportFactors)
			If colobj <> 1 Then
				ImportName = "TOO many Row Grouping variables."
				GoTo TDError_Renamed
			End If

			' With zero or fewer sections there is nothing to collect, so the method stops with a
			' message.
			If SectionCount <= 0 Then
				ImportName = "No Themes for Row-Grouping.  No Conditional Parameters."
				GoTo TDError_Renamed
			End If

			TypeCode = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
			typeSpec = TypeCode.ToString
			' typeCount works like colobj. A result of 1 sets ValueCount to 1 and passes
			' ExtraFactors(1)'s variable number to the collector; otherwise 0 is passed.
			typeCount = 1
			ProcDataHelpers.InitializeFactors(typeSpec, 0, 0, typeCount, ExtraFactors)
			If typeCount = 1 Then
				ValueCount = 1
			Else
				ValueCount = 0
			End If

			' ExtraRows is set to 100, and a cancel poll runs once per stage before its sections
			' are collected.
			GlobalSettings.CurrentSheetFormat.ExtraRows = 100
			ChartHelpers.PollForCancel()
			For Sign = 1 To SectionCount
				' The second-group value is passed as the square root of Sig2K(0), which holds the
				' absolute slot 74 value, so 4 is passed as 2.
				CollectOneMeanStage(_looks, FirstIndex, TickCount, ReportFactors(1).Var.VarNo, ExtraFactorList(Sign).Var.VarNo, Math.Sqrt(_looks(0).Sig2K(0)), If(ValueCount = 1, ExtraFactors(1).Var.VarNo, 0))
			Next Sign
		Next FirstIndex

		' _lookCount keeps the planned stage count, and the copy routines below work on _lookCount
		' + 1 looks.
		_lookCount = _looks(0).NumStages

		' Cumulative stage values are computed into _looks and _groupMean from the collected data
		' before NumStagesData is read on the next line.
		ComputeCumulativeStages(_looks, _groupMean)

		' PeriodCount bounds each per-look loop below, so looks 0 through NumStagesData are
		' filled.
		_lastIndex = _looks(0).NumStagesData
		PeriodCount = _lastIndex

		' Information is computed after the cumulative stages, and the check below reads its
		' InfoPropsAct results per look.
		ComputeInformation()

		' When data exist for every planned stage, the last stage is left out of the check.
		' Otherwise every stage with data is checked. For example, with 4 planned stages, 4 with
		' data checks stages 1 to 3, while 2 with data checks stages 1 and 2.
		If _looks(0).NumStagesData = _looks(0).NumStages Then
			m = _looks(0).NumStagesData - 1
		Else
			m = _looks(0).NumStagesData
		End If

		For Kact = 1 To m
			' Each look is checked at its own stage index. A fraction of 1 or more there stops the
			' method with a message naming that stage.
			If _looks(Kact).InfoPropsAct(Kact) >= 1 Then
				ImportName = "Current Level of Information at stage " & Kact.ToString & " is already 1." & " Number of Stages revised to " & _looks(0).NumStages.ToString & ". Ending N at stage no longer appropriate."
				GoTo TDError_Renamed
			End If
		Next Kact

		' Each stage look from 1 to NumStages receives the settings held in look 0.
		For Lcv = 1 To _looks(0).NumStages
			Call CopyLookSettings(_looks(0), _looks(Lcv))
		Next Lcv

		' NominalLevel and LoBndZ of all four boundary records are sized per look to that look's
		' own NumStages, so the design branches can write indices up to it.
		For _stageNumber = 0 To PeriodCount
			ReDim _looks(_stageNumber).BE.NominalLevel(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BE.LoBndZ(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BH.NominalLevel(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BH.LoBndZ(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BFE.NominalLevel(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BFE.LoBndZ(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BFH.NominalLevel(_looks(_stageNumber).NumStages)
			ReDim _looks(_stageNumber).BFH.LoBndZ(_looks(_stageNumber).NumStages)
		Next _stageNumber

		' Each design branch copies the looks into working arrays, runs a boundary solver on them,
		' brings the results back into _looks, and fills the boundary records from the Del(1)
		' bounds. Designs 3, 5, 6, 8 and 9 pass 2.0 to the copy routines; designs 1, 2, 4 and 7
		' pass 1.0.
		Select Case _looks(0).GSDesign
			Case 1
				ReDim copiedLooks(_lookCount + 1)
				' Design 1 round-trips the looks through copiedLooks: copy out, solve with
				' ApplySpendingTablesRepeat, then copy back, so the Del bounds read below are the
				' solved ones.
				Call CopyLooks(_lookCount + 1, 1.0#, _looks, copiedLooks)

				PowerBoundaryTools.ApplySpendingTablesRepeat(copiedLooks, _panelForm)

				Call CopyLooks(_lookCount + 1, 1.0#, copiedLooks, _looks)

				For _stageNumber = 0 To PeriodCount
					' Only the efficacy record is filled here. The lower bound, upper bound and
					' nominal level come directly from Del(1) for stages 1 to NumStages.
					For Jcol = 1 To _looks(_stageNumber).NumStages
						_looks(_stageNumber).BE.LoBndZ(Jcol) = _looks(_stageNumber).Del(1).EffBndLow(Jcol)
						_looks(_stageNumber).BE.HiBndZ(Jcol) = _looks(_stageNumber).Del(1).EffBndUp(Jcol)
						_looks(_stageNumber).BE.NominalLevel(Jcol) = _looks(_stageNumber).Del(1).AlphaNom(Jcol)
					Next Jcol
				Next _stageNumber
			Case 2
				ReDim copiedLooks(_lookCount + 1)
				Call CopyLooks(_lookCount + 1, 1.0#, _looks, copiedLooks)

				PowerBoundaryTools.ApplySpendingTablesRepeat(copiedLooks, _panelForm)

				Call CopyLooks(_lookCount + 1, 1.0#, copiedLooks, _looks)

				For _stageNumber = 0 To PeriodCount
					' Design 2 starts at index 0 and fills both the BE and BH lower bounds from
					' the same Del(1) value. The nominal level is halved before DoubleLoIntoTotal
					' is called with BE as both source and target.
					For Jcol = 0 To _looks(_stageNumber).NumStages
						_looks(_stageNumber).BE.LoBndZ(Jcol) = _looks(_stageNumber).Del(1).EffBndLow(Jcol)
						_looks(_stageNumber).BH.LoBndZ(Jcol) = _looks(_stageNumber).Del(1).EffBndLow(Jcol)

						_looks(_stageNumber).BE.HiBndZ(Jcol) = _looks(_stageNumber).Del(1).EffBndUp(Jcol)
						_looks(_stageNumber).BE.NominalLevel(Jcol) = _looks(_stageNumber).Del(1).AlphaNom(Jcol) / 2
						PowerBoundaryTools.DoubleLoIntoTotal(Jcol, _looks(_stageNumber).BE, _looks(_stageNumber).BE)
					Next Jcol
				Next _stageNumber
			Case 3
				ReDim lessLooks(_lookCount + 1)
				ReDim greaterLooks(_lookCount + 1)
				' Design 3 solves the less side and the harm side separately, both copied with
				' 2.0, and then keeps lessLooks as the base result.
				Call CopyLooks(_lookCount + 1, 2.0#, _looks, lessLooks)
				Call CopyHarmLooks(_lookCount + 1, 2.0#, _looks, greaterLooks)
				PowerBoundaryTools.ApplySpendingTablesRepeat(lessLooks, _panelForm)
				PowerBoundaryTools.ApplySpendingTablesRepeat(greaterLooks, _panelForm)
				For Irow = 0 To _lookCount + 1
					' Clone replaces each look with the solved less-side copy, so the alternative,
					' alpha and beta are restored from their Hold fields and Sides is set. The
					' greaterLooks results reach _looks only through the assignments in the loop
					' below.
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 2.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						' TestDirection picks the tail each boundary sits in. Direction 1 puts
						' efficacy above and harm below, and direction 0 mirrors this. When
						' DetailLevel is 0 the bound placed on the lower side is the negated
						' solver output, so an upper bound of 2.5 becomes -2.5; otherwise the
						' output is used as is.
						Select Case _looks(_stageNumber).BE.TestDirection
							Case 1
								_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								If DetailLevel = 0 Then
									_looks(_stageNumber).BH.LoBndZ(Jcol) = -greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								Else
									_looks(_stageNumber).BH.LoBndZ(Jcol) = greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								End If
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CopyLoSpending(Jcol, greaterLooks(_stageNumber).BE, _looks(_stageNumber).BH)

								' CombineSpendingBounds merges the efficacy and harm records into
								' BE after both have their spending copied. The argument order
								' swaps with the direction.
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BE, _looks(_stageNumber).BH, _looks(_stageNumber).BE)

							Case 0
								If DetailLevel = 0 Then
									_looks(_stageNumber).BE.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								Else
									_looks(_stageNumber).BE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								End If

								_looks(_stageNumber).BH.HiBndZ(Jcol) = greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, greaterLooks(_stageNumber).BE, _looks(_stageNumber).BH)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BH, _looks(_stageNumber).BE, _looks(_stageNumber).BE)
						End Select

						' The nominal levels come from each side's own Del(1).AlphaNom, whatever
						' the direction.
						_looks(_stageNumber).BE.NominalLevel(Jcol) = lessLooks(_stageNumber).Del(1).AlphaNom(Jcol)
						_looks(_stageNumber).BH.NominalLevel(Jcol) = greaterLooks(_stageNumber).Del(1).AlphaNom(Jcol)

					Next Jcol
				Next _stageNumber
			Case 4
				ReDim lessLooks(_lookCount + 1)
				ReDim lessFlipLooks(_lookCount + 1)
				' Design 4 pairs an efficacy copy with a futility copy and solves them together
				' with ApplyDualSpendingTables in mode 1, with every GroupIndices entry at 0.
				Call CopyLooks(_lookCount + 1, 1.0#, _looks, lessLooks)
				Call CopyFutilityLooks(_lookCount + 1, 1.0#, _looks, lessFlipLooks)
				' GroupIndices has one entry per index from 0 to NumStages and is zeroed before
				' the solver reads it.
				ReDim GroupIndices(_looks(0).NumStages)
				For LineCount = 0 To _looks(0).NumStages
					GroupIndices(LineCount) = 0
				Next LineCount
				PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)

				For Irow = 0 To _lookCount + 1
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 1.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						Select Case _looks(_stageNumber).BE.TestDirection
							' In direction 1 the efficacy bound is Del(1)'s upper bound and
							' futility its lower bound, and both nominal levels are upper tails
							' computed as 1 minus NormalCdf of the bound. Direction 0 negates both
							' bounds onto the other side and uses NormalCdf directly.
							Case 1
								_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								_looks(_stageNumber).BE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.HiBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.LoBndZ(Jcol))
							Case 0
								_looks(_stageNumber).BE.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.HiBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								_looks(_stageNumber).BE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.LoBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.HiBndZ(Jcol))
						End Select
					Next Jcol
				Next _stageNumber
			Case 5
				ReDim lessLooks(_lookCount + 1)
				ReDim lessFlipLooks(_lookCount + 1)
				Call CopyLooks(_lookCount + 1, 2.0#, _looks, lessLooks)
				Call CopyFutilityLooks(_lookCount + 1, 2.0#, _looks, lessFlipLooks)

				ReDim GroupIndices(_looks(0).NumStages)
				For LineCount = 0 To _looks(0).NumStages
					GroupIndices(LineCount) = 0
				Next LineCount
				' When KeepOverlapped is 0, each interim look whose solved lower bound is negative
				' raises that look's GroupIndices entry and re-solves. The loop stops at the first
				' interim look with a lower bound of 0 or more. For example, solved values -0.4,
				' -0.1 and 0.3 at looks 1 to 3 raise the entry twice and then stop.
				If lessFlipLooks(0).BFE.KeepOverlapped = 0 Then
					PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
					For _stageNumber = 0 To PeriodCount
						For LineCount = 1 To _looks(0).NumStages - 1
							If lessLooks(_stageNumber).Del(1).EffBndLow(LineCount) < 0 Then
								GroupIndices(_stageNumber) += 1
								PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
							Else
								Exit For
							End If
						Next LineCount
					Next _stageNumber
				Else
					PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
				End If

				For Irow = 0 To _lookCount + 1
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 2.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						' Design 5 derives all four records from the less-side solution alone: the
						' harm bounds are the negated efficacy and futility bounds.
						_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
						_looks(_stageNumber).BFE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
						_looks(_stageNumber).BH.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
						_looks(_stageNumber).BFH.HiBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
						PowerBoundaryTools.DoubleLoIntoTotal(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
						PowerBoundaryTools.DoubleLoIntoTotal(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
						_looks(_stageNumber).BE.NominalLevel(Jcol) = lessLooks(_stageNumber).Del(1).AlphaNom(Jcol)

						' The futility nominal level is the upper tail beyond the signed lower
						' bound, computed as 1 minus NormalCdf of it.
						_looks(_stageNumber).BFE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(lessLooks(_stageNumber).Del(1).EffBndLow(Jcol))

					Next Jcol
				Next _stageNumber
			Case 6
				ReDim lessLooks(_lookCount + 1)
				ReDim lessFlipLooks(_lookCount + 1)
				ReDim greaterLooks(_lookCount + 1)
				ReDim greaterFlipLooks(_lookCount + 1)
				' Design 6 solves two pairs, efficacy with futility in mode 1 and harm with
				' harm-futility in mode 2, and both pairs share one GroupIndices array.
				Call CopyLooks(_lookCount + 1, 2.0#, _looks, lessLooks)
				Call CopyFutilityLooks(_lookCount + 1, 2.0#, _looks, lessFlipLooks)
				Call CopyHarmLooks(_lookCount + 1, 2.0#, _looks, greaterLooks)
				Call CopyHarmFutilityLooks(_lookCount + 1, 2.0#, _looks, greaterFlipLooks)

				ReDim GroupIndices(_looks(0).NumStages)
				For LineCount = 0 To _looks(0).NumStages
					GroupIndices(LineCount) = 0
				Next LineCount
				If lessFlipLooks(0).BFE.KeepOverlapped = 0 Then

					PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
					PowerBoundaryTools.ApplyDualSpendingTables(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)

					For _stageNumber = 0 To PeriodCount
						For LineCount = 1 To _looks(0).NumStages - 1

							Select Case _looks(_stageNumber).BE.TestDirection
								Case 1
									' The overlap test leaves out bounds whose magnitude equals
									' _missingValue. In direction 1 the entry is raised and both
									' pairs re-solved while the less-side lower bound lies below
									' the negated harm-side lower bound, so -1.2 against 0.8
									' re-solves because -1.2 < -0.8. Direction 0 mirrors the
									' comparison.
									If Math.Abs(lessLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And Math.Abs(greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And lessLooks(_stageNumber).Del(1).EffBndLow(LineCount) < -greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount) Then
										GroupIndices(_stageNumber) += 1
										PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
										PowerBoundaryTools.ApplyDualSpendingTables(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)
									Else
										Exit For
									End If
								Case 0
									If Math.Abs(lessLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And Math.Abs(greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And -lessLooks(_stageNumber).Del(1).EffBndLow(LineCount) > greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount) Then
										GroupIndices(_stageNumber) += 1
										PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
										PowerBoundaryTools.ApplyDualSpendingTables(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)
									Else
										Exit For
									End If
							End Select
						Next LineCount
					Next _stageNumber
				Else
					PowerBoundaryTools.ApplyDualSpendingTables(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
					PowerBoundaryTools.ApplyDualSpendingTables(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)
				End If

				For Irow = 0 To _lookCount + 1
					' As in design 3, the less-side clone replaces each look and the held settings
					' are restored, and here Sides is set to 1.
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 1.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						Select Case _looks(_stageNumber).BE.TestDirection
							Case 1
								_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								_looks(_stageNumber).BH.LoBndZ(Jcol) = -greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFH.HiBndZ(Jcol) = -greaterLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								PowerBoundaryTools.CopyLoSpending(Jcol, greaterLooks(_stageNumber).BE, _looks(_stageNumber).BH)
								PowerBoundaryTools.AssignHiFromLo(Jcol, greaterFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFH)
								' Once spending is copied into all four records, BE is merged with
								' BH and BFE with BFH. Nominal levels are upper tails for bounds
								' placed above and lower tails for bounds placed below.
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BE, _looks(_stageNumber).BH, _looks(_stageNumber).BE)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BFH, _looks(_stageNumber).BFE, _looks(_stageNumber).BFE)
								_looks(_stageNumber).BE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.HiBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.LoBndZ(Jcol))
								_looks(_stageNumber).BH.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BH.LoBndZ(Jcol))
								_looks(_stageNumber).BFH.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BFH.HiBndZ(Jcol))
							Case 0
								_looks(_stageNumber).BE.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.HiBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								_looks(_stageNumber).BH.HiBndZ(Jcol) = greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFH.LoBndZ(Jcol) = greaterLooks(_stageNumber).Del(1).EffBndLow(Jcol)

								PowerBoundaryTools.CopyLoSpending(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, greaterLooks(_stageNumber).BE, _looks(_stageNumber).BH)
								PowerBoundaryTools.CopyLoSpending(Jcol, greaterFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFH)

								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BH, _looks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BFE, _looks(_stageNumber).BFH, _looks(_stageNumber).BFE)

								_looks(_stageNumber).BE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.LoBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.HiBndZ(Jcol))
								_looks(_stageNumber).BH.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BH.HiBndZ(Jcol))
								_looks(_stageNumber).BFH.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BFH.LoBndZ(Jcol))

						End Select
					Next Jcol
				Next _stageNumber
			Case 7
				ReDim lessLooks(_lookCount + 1)
				ReDim lessFlipLooks(_lookCount + 1)
				' Designs 7 to 9 follow designs 4 to 6 step for step, but solve with
				' ApplyDualSpendingTablesStage instead of ApplyDualSpendingTables.
				Call CopyLooks(_lookCount + 1, 1.0#, _looks, lessLooks)
				Call CopyFutilityLooks(_lookCount + 1, 1.0#, _looks, lessFlipLooks)

				ReDim GroupIndices(_looks(0).NumStages)
				For LineCount = 0 To _looks(0).NumStages
					GroupIndices(LineCount) = 0
				Next LineCount
				PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)

				For Irow = 0 To _lookCount + 1
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 1.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						Select Case _looks(_stageNumber).BE.TestDirection
							Case 1
								_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								_looks(_stageNumber).BE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.HiBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.LoBndZ(Jcol))
							Case 0
								_looks(_stageNumber).BE.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.HiBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								_looks(_stageNumber).BE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.LoBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.HiBndZ(Jcol))
						End Select
					Next Jcol
				Next _stageNumber
			Case 8
				ReDim lessLooks(_lookCount + 1)
				ReDim lessFlipLooks(_lookCount + 1)
				Call CopyLooks(_lookCount + 1, 2.0#, _looks, lessLooks)
				Call CopyFutilityLooks(_lookCount + 1, 2.0#, _looks, lessFlipLooks)

				ReDim GroupIndices(_looks(0).NumStages)
				For LineCount = 0 To _looks(0).NumStages
					GroupIndices(LineCount) = 0
				Next LineCount
				If lessFlipLooks(0).BFE.KeepOverlapped = 0 Then
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)

					For _stageNumber = 0 To PeriodCount
						For LineCount = 1 To _looks(0).NumStages - 1

							If lessLooks(_stageNumber).Del(1).EffBndLow(LineCount) < 0 Then
								GroupIndices(_stageNumber) += 1
								PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
							Else
								Exit For
							End If
						Next LineCount
					Next _stageNumber
				Else
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
				End If

				For Irow = 0 To _lookCount + 1
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 2.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
						_looks(_stageNumber).BFE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
						_looks(_stageNumber).BH.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
						_looks(_stageNumber).BFH.HiBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
						PowerBoundaryTools.DoubleLoIntoTotal(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
						PowerBoundaryTools.DoubleLoIntoTotal(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
						_looks(_stageNumber).BE.NominalLevel(Jcol) = lessLooks(_stageNumber).Del(1).AlphaNom(Jcol)
						' Here the futility nominal level uses the magnitude of the lower bound,
						' so -1.5 and 1.5 give the same level.
						_looks(_stageNumber).BFE.NominalLevel(Jcol) = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)))
					Next Jcol
				Next _stageNumber
			Case 9
				ReDim lessLooks(_lookCount + 1)
				ReDim lessFlipLooks(_lookCount + 1)
				ReDim greaterLooks(_lookCount + 1)
				ReDim greaterFlipLooks(_lookCount + 1)
				Call CopyLooks(_lookCount + 1, 2.0#, _looks, lessLooks)
				Call CopyFutilityLooks(_lookCount + 1, 2.0#, _looks, lessFlipLooks)
				Call CopyHarmLooks(_lookCount + 1, 2.0#, _looks, greaterLooks)
				Call CopyHarmFutilityLooks(_lookCount + 1, 2.0#, _looks, greaterFlipLooks)

				ReDim GroupIndices(_looks(0).NumStages)
				For LineCount = 0 To _looks(0).NumStages
					GroupIndices(LineCount) = 0
				Next LineCount
				If lessFlipLooks(0).BFE.KeepOverlapped = 0 Then
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
					PowerBoundaryTools.ApplyDualSpendingTablesStage(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)

					For _stageNumber = 0 To PeriodCount
						For LineCount = 1 To _looks(0).NumStages - 1
							Select Case _looks(_stageNumber).BE.TestDirection
								Case 1
									If Math.Abs(lessLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And Math.Abs(greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And lessLooks(_stageNumber).Del(1).EffBndLow(LineCount) < -greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount) Then
										GroupIndices(_stageNumber) += 1
										PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
										PowerBoundaryTools.ApplyDualSpendingTablesStage(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)
									Else
										Exit For
									End If
								Case 0
									If Math.Abs(lessLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And Math.Abs(greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount)) <> _missingValue And -lessLooks(_stageNumber).Del(1).EffBndLow(LineCount) > greaterLooks(_stageNumber).Del(1).EffBndLow(LineCount) Then
										GroupIndices(_stageNumber) += 1
										PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
										PowerBoundaryTools.ApplyDualSpendingTablesStage(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)
									Else
										Exit For
									End If
							End Select
						Next LineCount
					Next _stageNumber
				Else
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, lessLooks, lessFlipLooks, GroupIndices, _panelForm)
					PowerBoundaryTools.ApplyDualSpendingTablesStage(2, greaterLooks, greaterFlipLooks, GroupIndices, _panelForm)
				End If

				For Irow = 0 To _lookCount + 1
					_looks(Irow) = lessLooks(Irow).Clone
					_looks(Irow).AlternativeHypo = _looks(Irow).AlternativeHypoHold
					_looks(Irow).TestAlpha = _looks(Irow).TestAlphaHold
					_looks(Irow).TestBeta = _looks(Irow).TestBetaHold
					_looks(Irow).Sides = 1.0#
				Next Irow

				For _stageNumber = 0 To PeriodCount
					For Jcol = 1 To _looks(_stageNumber).NumStages
						Select Case _looks(_stageNumber).BE.TestDirection
							Case 1
								_looks(_stageNumber).BE.HiBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.LoBndZ(Jcol) = lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								_looks(_stageNumber).BH.LoBndZ(Jcol) = -greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFH.HiBndZ(Jcol) = -greaterLooks(_stageNumber).Del(1).EffBndLow(Jcol)

								PowerBoundaryTools.AssignHiFromLo(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								PowerBoundaryTools.CopyLoSpending(Jcol, greaterLooks(_stageNumber).BE, _looks(_stageNumber).BH)
								PowerBoundaryTools.AssignHiFromLo(Jcol, greaterFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFH)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BE, _looks(_stageNumber).BH, _looks(_stageNumber).BE)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BFH, _looks(_stageNumber).BFE, _looks(_stageNumber).BFE)

								_looks(_stageNumber).BE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.HiBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.LoBndZ(Jcol))
								_looks(_stageNumber).BH.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BH.LoBndZ(Jcol))
								_looks(_stageNumber).BFH.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BFH.HiBndZ(Jcol))
							Case 0
								_looks(_stageNumber).BE.LoBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFE.HiBndZ(Jcol) = -lessLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								_looks(_stageNumber).BH.HiBndZ(Jcol) = greaterLooks(_stageNumber).Del(1).EffBndUp(Jcol)
								_looks(_stageNumber).BFH.LoBndZ(Jcol) = greaterLooks(_stageNumber).Del(1).EffBndLow(Jcol)
								PowerBoundaryTools.CopyLoSpending(Jcol, lessLooks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, lessFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFE)
								PowerBoundaryTools.AssignHiFromLo(Jcol, greaterLooks(_stageNumber).BE, _looks(_stageNumber).BH)
								PowerBoundaryTools.CopyLoSpending(Jcol, greaterFlipLooks(_stageNumber).BE, _looks(_stageNumber).BFH)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BH, _looks(_stageNumber).BE, _looks(_stageNumber).BE)
								PowerBoundaryTools.CombineSpendingBounds(Jcol, _looks(_stageNumber).BFE, _looks(_stageNumber).BFH, _looks(_stageNumber).BFE)

								_looks(_stageNumber).BE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BE.LoBndZ(Jcol))
								_looks(_stageNumber).BFE.NominalLevel(Jcol) = DistributionFunctions.NormalCdf(_looks(_stageNumber).BFE.HiBndZ(Jcol))
								_looks(_stageNumber).BH.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BH.HiBndZ(Jcol))
								_looks(_stageNumber).BFH.NominalLevel(Jcol) = 1 - DistributionFunctions.NormalCdf(_looks(_stageNumber).BFH.LoBndZ(Jcol))
						End Select
					Next Jcol
				Next _stageNumber
		End Select

		' Power curves and final stages are computed before the report is built. The bias
		' correction runs only when the simulation flag is on and DetailLevel is 0.
		ComputePowerCurves()
		SetFinalStages()
		If _simulationFlag <> 0 Then
			If DetailLevel = 0 Then
				Call BiascorrectbdinuBH()
			End If
		End If
		' The report is built from look 0's test alpha after all bounds, power curves and any
		' correction are in place.
		Call BuildReport(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
		'   Write group sequential test statistics page.

		_groupSequential.AlphaStr = "Nominal Alpha (One-Sided Less): " & ListSamples.FormatNumberValue(_groupSequential.Alpha, StringTable.ReadString(293613)) & ")"

		' Both summary strings use the same string-table pattern and are set before the statistics
		' page title.
		_groupSequential.DecisionStr = "Nominal Alpha Assumptions: " & ListSamples.FormatNumberValue(_groupSequential.AlphaAssumptions, StringTable.ReadString(293613)) & ")"

		_report.Ptt.Title = "Group Sequential Test Statistics"

		' FirstTopTitle is set before the panel form builds the settings report from _report.
		_report.FirstTopTitle = 1
		_panelForm.BuildProcSettingsReport(1, _report)

' Normal completion and the ErrorHandler path both end here, restoring the output view and the
' default cursor.
Leave:
		AutoReportModule.RestoreOutputView(True)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		Exit Sub

' This is reached only for runtime errors after On Error was armed. Resume Leave clears the error
' state and continues at the cleanup label.
ErrorHandler:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume Leave
' Validation failures arrive here with their message in ImportName. This path resets the cursor,
' shows the message and ends the method without passing through Leave.
TDError_Renamed:

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowFatalMessage(ImportName)
	End Sub

End Class
End Namespace
