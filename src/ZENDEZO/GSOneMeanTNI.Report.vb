' Reads a one-mean group sequential design from the indexed panel objects into the shared look
' array, builds its spending functions, gathers per-stage sample data, and derives the efficacy,
' futility and harm boundaries for the chosen design before writing the report. The work runs in a
' fixed order. Panel values are copied into class fields and _looks(0), and the spending functions
' are built. Data for every stage is then collected and made cumulative, and look 0 settings are
' copied to each stage look. Next, a design-specific block fills BE, BH, BFE and BFH from working
' copies of the looks, and ComputeBoundaries, ApplyFinalStageCount, an optional simulation and
' BuildReportSections read those fields. Input problems put a message in _authorName and jump to
' ShowErrMsg, while runtime errors raised after the handler is set pass through ErrHand and leave
' at FinishGSDesign.
Option Strict Off
Option Explicit On

Imports RENLEVO1
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI
#Region "Report"

	''' <summary>
	''' Fills class state from SectList and PF, so later members that read PanelObjects, _panelForm
	''' or _looks see this run's settings. The method has three ways out: normal completion and the
	''' error handler both leave through FinishGSDesign, and validation failures leave through
	''' ShowErrMsg.
	''' </summary>
	Friend Sub Report(ByRef Proc As Integer, ByRef SectList() As Reporting2.PanelObjType, ByRef PF As PanelFrm)

		Dim ProcNum As Integer = 523
		Dim NumLooks As Integer
		Dim RptPct As Integer
		Dim RptCol As Integer
		Dim LastStage As Integer
		Dim Zs, Zt As Double
		Dim I, K, Tmp1, Tmp2 As Integer
		Dim ErrStr1, ErrStr2 As String
		Dim ColNumZ, NumPtD, NumPtP As Integer
		Dim CustomVals(), DelVal1(), DelVal2() As Double
		Dim ValText1, ValText2 As String
		Dim FactorText As Object
		Dim FactorCount As Integer
		Dim EffLooks(), FutLooks(), HarmLooks(), HarmFutLooks() As GroupSequentialModule.LookType

		' PanelObjects and _panelForm are class fields, so they are assigned before any helper
		' below is called. Every setting is then read by fixed panel index through V(0).
		PanelObjects = SectList
		_panelForm = PF
		AutoReportModule.InitRuler(_reportContext.TitleRuler)
		ReDim _labelNames(4)
		' NumLooks is the planned number of looks. _looks gets indices 0 to NumLooks + 1: look 0
		' holds the design settings, and stage looks follow from index 1. This is the same upper
		' bound (_lookCount + 1) that the working look arrays use further down.
		NumLooks = CInt(PanelObjects(54).V(0))
		ReDim _looks(NumLooks + 1)
		' _missingValue is compared with the magnitude of the lower efficacy and harm bounds in
		' designs 6 and 9. Bounds whose absolute value equals 10 are left out of the overlap test
		' there.
		_missingValue = 10
		ReDim _factorLevels(5)
		ReDim _dataGrid(1, 1)
		ReDim SectionLists(1)

		' Each display pattern is built from one panel entry by ListSamples.BuildPatternForLevel.
		' It uses _maxStages as the field stands when Report starts, because the field is only
		' assigned further down in this method.
		NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), _maxStages)
		_groupName = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), _maxStages)
		_footerText = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), _maxStages)
		DfFormat = ListSamples.BuildPatternForLevel(PanelObjects(327).V(0), _maxStages)
		Sig1StgFormat = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), _maxStages)
		N1Format = ListSamples.BuildPatternForLevel(PanelObjects(155).V(0), _maxStages)
		MaxValFormat = ListSamples.BuildPatternForLevel(PanelObjects(156).V(0), _maxStages)
		PropsActFormat = ListSamples.BuildPatternForLevel(PanelObjects(157).V(0), _maxStages)
		LastValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(158).V(0), _maxStages)
		_warningMessage = ListSamples.BuildPatternForLevel(PanelObjects(161).V(0), _maxStages)
		_summaryText = ListSamples.BuildPatternForLevel(PanelObjects(159).V(0), _maxStages)
		PercentFormat = ListSamples.BuildPatternForLevel(PanelObjects(162).V(0), _maxStages)
		_templateName = ListSamples.BuildPatternForLevel(PanelObjects(160).V(0), _maxStages)

		' OutputMode decides, further down, whether design 3 negates its harm lower bound, and
		' whether the simulation may run at all.
		OutputMode = CInt(PanelObjects(315).V(0))
		_meanType.RemainLookProps = CInt(PanelObjects(10).V(0))
		_meanType.tType = 0

		' The panel stores a zero-based choice. Adding 1 and remapping gives GSDesign 1, 4 or 7
		' for panel values 0, 1 or 2; for example, a stored 1 becomes 2 and is remapped to 4. Any
		' other sum passes through unchanged into the later Select Case blocks.
		_looks(0).GSDesign = CInt(PanelObjects(41).V(0) + 1)
		Select Case _looks(0).GSDesign
			Case 1
				_looks(0).GSDesign = 1
			Case 2
				_looks(0).GSDesign = 4
			Case 3
				_looks(0).GSDesign = 7
		End Select

		Zs = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
		Zt = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
		_nullMean = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
		' _upperLimit is entered as a percent. It feeds TreatmentLabel here and CIAlpha further
		' down.
		_upperLimit = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
		TreatmentLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))
		RptCol = CInt(PanelObjects(146).V(0))
		EnableOption1 = CInt(PanelObjects(322).V(0))
		EnableOption3 = CInt(PanelObjects(172).V(0))
		EnableOption2 = CInt(PanelObjects(171).V(0))
		SimulationFlag = CInt(PanelObjects(173).V(0))
		EnableOption5 = CInt(PanelObjects(174).V(0))
		EnableOption6 = CInt(PanelObjects(175).V(0))
		EnableOption7 = CInt(PanelObjects(176).V(0))
		EnableOption8 = CInt(PanelObjects(177).V(0))
		' Options 9 and 10 are read only when at least one of panels 17, 18 or 19 is nonzero.
		' These are the same three switches that later set DelDesignFlag, DelDataFlag and
		' DelCustomFlag. Otherwise the fields keep whatever value they held before, and the
		' bitwise seed test further down reads EnableOption10 from here.
		If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
			EnableOption9 = CInt(PanelObjects(178).V(0))
			EnableOption10 = CInt(PanelObjects(312).V(0))
		End If
		_simulationCount = CInt(PanelObjects(320).V(0))
		' A simulation count below 2 falls back to 1000. For example, a stored 0 or 1 becomes
		' 1000, while 2 is kept.
		If _simulationCount < 2 Then
			_simulationCount = 1000
		End If
		_fontSize = CInt(PanelObjects(321).V(0))
		FirstGroupCountA = CInt(PanelObjects(323).V(0))
		FirstGroupCountC = CInt(PanelObjects(303).V(0))
		FirstGroupCountD = CInt(PanelObjects(304).V(0))
		FirstGroupCountB = CInt(PanelObjects(302).V(0))
		FirstGroupCountE = CInt(PanelObjects(305).V(0))
		FirstGroupCountF = CInt(PanelObjects(306).V(0))
		FirstGroupCountG = CInt(PanelObjects(307).V(0))
		' The same guard on panels 17 to 19 protects FirstGroupCountH, which also takes part in
		' the seed test further down.
		If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
			FirstGroupCountH = CInt(PanelObjects(313).V(0))
		End If
		LoopOption1 = CInt(PanelObjects(324).V(0))
		LoopOption3 = CInt(PanelObjects(236).V(0))
		LoopOption4 = CInt(PanelObjects(182).V(0))
		LoopOption2 = CInt(PanelObjects(181).V(0))
		LoopOption5 = CInt(PanelObjects(183).V(0))
		LoopOption6 = CInt(PanelObjects(184).V(0))
		LoopOption7 = CInt(PanelObjects(185).V(0))
		_visibleColumns = CInt(PanelObjects(206).V(0))
		LoopOption8 = CInt(PanelObjects(186).V(0))
		LoopOption9 = CInt(PanelObjects(187).V(0))
		If PanelObjects(17).V(0) <> 0 Or PanelObjects(18).V(0) <> 0 Or PanelObjects(19).V(0) <> 0 Then
			LoopOption10 = CInt(PanelObjects(188).V(0))
			LoopOption11 = CInt(PanelObjects(314).V(0))
		End If
		_borderWidth = CInt(PanelObjects(127).V(0))
		_fontWeight = CInt(PanelObjects(128).V(0))
		_plotIndex = CInt(PanelObjects(155).V(0))
		_plotCount = CInt(PanelObjects(156).V(0))

		' Designs 1, 4 and 7 read the alternative from panel 64 and use selection mode 1. Designs
		' 2, 5 and 8 force AlternativeHypo 0 with mode 2. Designs 3, 6 and 9 read panel 65 and use
		' mode 2. Both panel values are zero-based, hence the + 1.
		Select Case _looks(0).GSDesign
			Case 1
				_looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
				_selectionMode = 1
			Case 2
				_looks(0).AlternativeHypo = 0
				_selectionMode = 2
			Case 3
				_looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
				_selectionMode = 2
			Case 4
				_looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
				_selectionMode = 1
			Case 5
				_looks(0).AlternativeHypo = 0
				_selectionMode = 2
			Case 6
				_looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
				_selectionMode = 2
			Case 7
				_looks(0).AlternativeHypo = CInt(PanelObjects(64).V(0) + 1)
				_selectionMode = 1
			Case 8
				_looks(0).AlternativeHypo = 0
				_selectionMode = 2
			Case 9
				_looks(0).AlternativeHypo = CInt(PanelObjects(65).V(0) + 1)
				_selectionMode = 2
		End Select
		' The held copy is needed because most design blocks replace each look with a clone of a
		' working copy and then restore AlternativeHypo from AlternativeHypoHold.
		_looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

		' AlternativeHypo 0 gives two sides, and 1 or 2 give one side; each value picks its own
		' description string. Any other value leaves Sides and AltHypoStr as they were.
		Select Case _looks(0).AlternativeHypo
			Case 0
				_looks(0).Sides = 2
				_looks(0).AltHypoStr = StringTable.ReadString(1126355)
			Case 1
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = StringTable.ReadString(1126424)
			Case 2
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = StringTable.ReadString(1126453)
		End Select

		' Designs 3, 6 and 9 overwrite the description chosen above whatever AlternativeHypo was.
		' Design 3 reuses the two-sided text.
		Select Case _looks(0).GSDesign
			Case 3
				_looks(0).AltHypoStr = StringTable.ReadString(1126355)
			Case 6
				_looks(0).AltHypoStr = StringTable.ReadString(1126484)
			Case 9
				_looks(0).AltHypoStr = StringTable.ReadString(1126484)
		End Select

		_marginLeft = CInt(PanelObjects(129).V(0))
		_paddingValue = CInt(PanelObjects(137).V(0))
		_colorIndex = CInt(PanelObjects(130).V(0))
		_axisFontSize = CInt(PanelObjects(138).V(0))
		_symbolIndex = CInt(PanelObjects(139).V(0))
		_marginRight = CInt(PanelObjects(132).V(0))
		_dataStartRow = CInt(PanelObjects(131).V(0))
		With _looks(0)
			.Mean1Design = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
			.Mean2Design = SpecialFunctions.ToDouble2(PanelObjects(74).V(0))
			' NIM is stored as a magnitude, so an entry of -1.5 becomes 1.5.
			.NIM = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(329).V(0)))
			' The design difference is Mean1 minus Mean2; for example, 10 and 8 give 2. The data
			' difference starts equal to it.
			.DeltaDesign = .Mean1Design - .Mean2Design
			.DeltaData = .DeltaDesign

			ColNumZ = 0
			NumPtD = 0
			NumPtP = 0

			CustomVals = New Double() {0, 0}
			DelVal1 = New Double() {0, 0}
			DelVal2 = New Double() {0, 0}
			ErrStr1 = ""
			ErrStr2 = ""
			' The loops below treat NumPtD and NumPtP as counts, and read DelVal1 and DelVal2 from
			' index 1. The second text given to ResolveValueSpec is simply the design Mean2
			' written as a string.
			ValText1 = CStr(PanelObjects(20).V(0))
			ValText2 = .Mean2Design.ToString()
			SeriesModule.ResolveValueSpec(ValText1, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumPtD, DelVal1, ErrStr1)
			SeriesModule.ResolveValueSpec(ValText2, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumPtP, DelVal2, ErrStr2)
			.iDelRptId = 1
			' ColNumZ is the size of the full grid of Mean1-by-Mean2 pairs. With 3 Mean1 values
			' and 1 Mean2 value it is 3.
			ColNumZ = NumPtD * NumPtP
			' Slots 1 and 2 hold the design and data deltas. When panel 19 is on, the grid follows
			' from slot 3, so 3 by 1 values give NumDels 5. Del is sized 0 to NumDels, and slot 0
			' is not filled here.
			If PanelObjects(19).V(0) <> 0 Then
				.NumDels = 2 + ColNumZ
			Else
				.NumDels = 2
			End If
			ReDim .Del(.NumDels)
			.Del(1).Delta = .DeltaDesign
			.Del(1).M1 = .Mean1Design
			.Del(1).M2 = .Mean2Design
			.Del(2).Delta = .DeltaData
			.Del(2).M1 = .Mean1Design
			.Del(2).M2 = .Mean2Design
			' Pairs are stored with Mean2 varying fastest. With Mean1 values a, b and Mean2 values
			' x, y, slots 3 to 6 hold a-x, a-y, b-x and b-y, and each slot keeps both means as
			' well as the difference.
			If PanelObjects(19).V(0) <> 0 Then
				I = 0
				For K = 1 To NumPtD
					For Tmp2 = 1 To NumPtP
						I = I + 1
						.Del(I + 2).Delta = DelVal1(K) - DelVal2(Tmp2)
						.Del(I + 2).M1 = DelVal1(K)
						.Del(I + 2).M2 = DelVal2(Tmp2)
					Next Tmp2
				Next K
			End If
			' Each of panels 17, 18 and 19 switches on one delta flag. Only a nonzero value sets
			' the flag; a zero leaves the previous value in place.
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
		_looks(0).Delta = _looks(0).DeltaDesign

		_dataEndRow = CInt(PanelObjects(43).V(0))
		_marginTop = CInt(PanelObjects(76).V(0))
		ListSamples.LoadDefaultSizes(_variableLabels, _layoutIndex)
		_legendColumns = CInt(PanelObjects(77).V(0))
		_decimalScale = CInt(PanelObjects(78).V(0))
		_marginBottom = CInt(PanelObjects(75).V(0))
		_legendRows = CInt(PanelObjects(103).V(0))
		_inputMode = CType(CInt(PanelObjects(122).V(0)), Enums._InputType)
		' RptPct is read as a magnitude and converted by CInt, which rounds to the nearest integer
		' with ties to even. So 12.5 gives 12, and -13.5 gives 14.
		RptPct = CInt(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))
		_boundaryAlpha = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
		_maxStages = 0
		If _maxStages = 1 Then
			_maxStages = 0
		Else
			_maxStages = 2
		End If
		' The limit is entered as a percent. For example, 90 gives CIAlpha 0.1.
		_looks(0).CIAlpha = 1 - _upperLimit / 100
		TreatmentLabel = ListSamples.FormatNumberValue(_upperLimit, StringTable.ReadString(119942))
		' NumStages is taken from NumLooks and bounds every per-stage loop below.
		_looks(0).NumStages = NumLooks

		' Designs 1 and 2 build only the efficacy function BE, and design 3 adds the harm function
		' BH. Designs 4, 5, 7 and 8 add the futility function BFE, and designs 6 and 9 build BE,
		' BH, BFE and BFH. The two leading numeric arguments differ per boundary: 1,0 for BE; 1,1
		' for BH; 2,2 for BFE; 2,3 for BFH. Efficacy and harm calls pass panel 70, and futility
		' calls pass panel 71. A problem is reported by text left in _authorName.
		Select Case _looks(0).GSDesign
			Case 1
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
			Case 2
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
			Case 3
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _selectionMode, _authorName)
			Case 4
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectionMode, _authorName)
			Case 5
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectionMode, _authorName)
			Case 6
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _selectionMode, _authorName)
			Case 7
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectionMode, _authorName)
			Case 8
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectionMode, _authorName)
			Case 9
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 0, PanelObjects(85), PanelObjects(86), PanelObjects(87), PanelObjects(201), PanelObjects(70), PanelObjects(58), PanelObjects(0), PanelObjects(0), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 1, 1, PanelObjects(55), PanelObjects(56), PanelObjects(57), PanelObjects(202), PanelObjects(70), PanelObjects(59), PanelObjects(0), PanelObjects(0), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 2, PanelObjects(88), PanelObjects(89), PanelObjects(90), PanelObjects(203), PanelObjects(71), PanelObjects(60), PanelObjects(102), PanelObjects(101), PanelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, _selectionMode, _authorName)
				PowerBoundaryTools.BuildSpendingFunction(OutputMode, 2, 3, PanelObjects(96), PanelObjects(97), PanelObjects(98), PanelObjects(204), PanelObjects(71), PanelObjects(61), PanelObjects(100), PanelObjects(101), PanelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, _selectionMode, _authorName)
		End Select
		' Any text left in _authorName by the spending-function calls skips all of the computation
		' and drops straight to ShowErrMsg.
		If _authorName > "" Then
		Else
			' BE.FuncID and FuncParm are reread from panels 85 to 87 after BuildSpendingFunction.
			' The parameter comes from panel 86 for FuncID 0 and from panel 87 for FuncID 6, and
			' is 0 otherwise.
			_looks(0).BE.FuncID = CInt(PanelObjects(85).V(0))
			_looks(0).BE.FuncParm = 0
			Select Case _looks(0).BE.FuncID
				Case 0
					_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(86).V(0))
				Case 6
					_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(PanelObjects(87).V(0))
			End Select
			' The display name depends on FuncID. IDs 0 and 6 place the parameter between a fixed
			' prefix and a closing string. ID 7, or any unlisted ID, leaves Name unchanged.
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
			' From here on a runtime error jumps to ErrHand, which resets the cursor, shows a
			' message and resumes at FinishGSDesign. Errors raised earlier in the method are not
			' caught by this handler.
			On Error GoTo ErrHand
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0
			' The options are combined with a bitwise Or, so the seed is checked whenever any of
			' them is nonzero.
			If EnableOption10 Or FirstGroupCountH Or LoopOption11 Then
				' The seed is read and checked only in this branch. TextBuilder.CheckLevel may
				' leave text in _authorName, which ends the run before report memory is cleared.
				_randomSeed = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
				TextBuilder.CheckLevel(_randomSeed, _seedWasGenerated, _authorName)
				If _authorName <> "" Then
					GoTo ShowErrMsg
				End If
			End If
			' Report storage is reset in this order: ClearReportMemory, then SectionTitles sized 0
			' to 95, then the notes line and AutoReportModule.ResetDocumentState. The captions and
			' titles are set afterwards.
			ClearReportMemory()
			ReDim SectionTitles(95)
			_titleCaption = Trim(CStr(PanelObjects(7).V(0)))
			_axisTitle = Trim(CStr(PanelObjects(8).V(0)))
			StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
			AutoReportModule.ResetDocumentState(_reportContext)
			_reportContext.Ptt.Title = StringTable.ReadString(1126555)
			_looks(0).k0 = CInt(SpecialFunctions.ToDouble2(PanelObjects(119).V(0)))
			' Panel 70 supplies TestAlpha and panel 71 supplies TestBeta; these are the same
			' entries passed to the efficacy/harm and futility spending calls above. Hold copies
			' are kept because the design blocks restore them after cloning the working looks.
			LastValue = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
			_standardDeviation = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
			_looks(0).TestAlpha = LastValue
			_looks(0).TestAlphaHold = LastValue
			_looks(0).TestBeta = _standardDeviation
			_looks(0).TestBetaHold = _standardDeviation
			' Each per-stage array of look 0 is sized 0 to NumLooks. ReDim discards any earlier
			' contents.
			ReDim _looks(0).Sig1K(NumLooks), _looks(0).Sig2K(NumLooks)
			ReDim _looks(0).Sig1Stg(NumLooks), _looks(0).Sig2Stg(NumLooks)
			ReDim _looks(0).Sig1KIn(NumLooks), _looks(0).Sig2KIn(NumLooks)
			ReDim _looks(0).Sig1StgIn(NumLooks), _looks(0).Sig2StgIn(NumLooks)
			ReDim _looks(0).N1(NumLooks), _looks(0).N2(NumLooks)
			ReDim _looks(0).N1In(NumLooks), _looks(0).N2In(NumLooks)
			' Sample sizes are stored as magnitudes in slot 0 and copied into the last slot,
			' NumLooks. For example, an entry of -40 becomes 40 in both.
			_looks(0).N1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(116).V(0)))
			_looks(0).N2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(117).V(0)))
			_looks(0).N1(NumLooks) = _looks(0).N1(0)
			_looks(0).N2(NumLooks) = _looks(0).N2(0)
			' AllocateArrays is called before Sigma1(0) and Sigma2(0) are written. The sigma
			' values are the magnitudes of panels 114 and 115, which are also stored in Sig1K(0)
			' and Sig2K(0).
			_meanType.AllocateArrays()
			_looks(0).Sig1K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(114).V(0)))
			_looks(0).Sig2K(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(115).V(0)))
			_meanType.Sigma1(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(114).V(0)))
			_meanType.Sigma2(0) = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(115).V(0)))
			ReDim _looks(0).InfoVal(NumLooks)
			ReDim _looks(0).InfoPropsAct(NumLooks)
			' Panel 6 chooses how information fractions are set. A value of 0 spaces them evenly
			' with the last fixed at 1, so NumLooks 4 gives 0.25, 0.5, 0.75 and 1. A value of 1
			' parses them from the text in panel 5. Any other value leaves InfoPropsAct at the
			' zeros from ReDim.
			Select Case PanelObjects(6).V(0)
				Case 0
					For K = 1 To NumLooks - 1
						_looks(0).InfoPropsAct(K) = K / NumLooks
					Next K
					_looks(0).InfoPropsAct(NumLooks) = 1
				Case 1
					Tmp1 = 0
					' Tmp1 returns a status from ReadNormalizedCoefficients. A 0 lets the run
					' continue, while 1, 2 or 3 each select a message and end the run through
					' ShowErrMsg.
					SeriesModule.ReadNormalizedCoefficients(NumLooks, Trim(CStr(PanelObjects(5).V(0))), _looks(0).InfoPropsAct, Tmp1)
					If Tmp1 = 1 Then
						_authorName = StringTable.ReadString(1116454)
						GoTo ShowErrMsg
					End If
					If Tmp1 = 2 Then
						_authorName = StringTable.ReadString(1116555)
						GoTo ShowErrMsg
					End If
					If Tmp1 = 3 Then
						_authorName = StringTable.ReadString(1116636)
						GoTo ShowErrMsg
					End If
			End Select
			' The loop index is the field _stageCount, so its value after the loop is visible to
			' other members. For each stage, the row count, the interaction factors from panel 63
			' and the single time factor from panel 121 are set up. CollectOneMeanStage is then
			' called once per factor column.
			For _stageCount = 1 To _looks(0).NumStages
				_lineWidth = ProcDataHelpers.GetNonEmptyRowCount()
				' A row count of 0 or less is raised to 1.
				If _lineWidth < 1 Then
					_lineWidth = 1
				End If
				ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, _gridColumns, _interactionFactors)
				FactorVarNo = SpecParser.ParseSingleIndex(1, PanelObjects(121).V(0))
				FactorText = FactorVarNo.ToString()
				FactorCount = 1
				ProcDataHelpers.InitializeFactors(FactorText, 0, 0, FactorCount, _timeFactors)
				' Exactly one time factor is required, and any other count ends the run with a
				' message.
				If FactorCount <> 1 Then
					_authorName = StringTable.ReadString(1116741)
					GoTo ShowErrMsg
				End If
				' At least one interaction column is required. With none, the collection loop
				' below would have nothing to run over.
				If _gridColumns <= 0 Then
					_authorName = StringTable.ReadString(1116824)
					GoTo ShowErrMsg
				End If
				' ExtraRows is set to 100, and PollForCancel runs once per stage before that
				' stage's data is collected.
				GlobalSettings.CurrentSheetFormat.ExtraRows = 100
				ChartHelpers.PollForCancel()
				' _minSampleCount is a field used as the loop index. Each interaction column's
				' variable number is paired with the single time factor's variable number.
				For _minSampleCount = 1 To _gridColumns
					CollectOneMeanStage(_looks, _stageCount, _lineWidth, _timeFactors(1).Var.VarNo, _interactionFactors(_minSampleCount).Var.VarNo, 0)
				Next
			Next
			' After ComputeCumulativeStages, NumStagesData is read into FinalGroup and
			' _roundingDigits. _roundingDigits then serves as the upper look index of every
			' boundary loop below.
			_lookCount = _looks(0).NumStages
			ComputeCumulativeStages(_looks, _meanType)
			FinalGroup = _looks(0).NumStagesData
			_roundingDigits = FinalGroup
			ComputeStageInformation()
			' The last stage is left out of the fraction check when every planned stage has data,
			' since equal spacing sets it to 1; otherwise all stages with data are checked. With 3
			' planned stages, 3 with data checks stages 1 and 2, and 2 with data also checks 1 and
			' 2.
			If _looks(0).NumStagesData = _looks(0).NumStages Then
				LastStage = _looks(0).NumStagesData - 1
			Else
				LastStage = _looks(0).NumStagesData
			End If
			For I = 1 To LastStage
				' Any checked interim fraction of 1 or more ends the run. The message names the
				' stage and the planned stage count.
				If _looks(I).InfoPropsAct(I) >= 1 Then
					_authorName = StringTable.ReadString(1116899) & I.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
					GoTo ShowErrMsg
				End If
			Next I
			' Look 0 settings are copied to each stage look 1 to NumStages only after the fraction
			' check has passed.
			For I = 1 To _looks(0).NumStages
				CopyLookSettings(_looks(0), _looks(I))
			Next I

			' The four boundary sets of each look, 0 to _roundingDigits, get NominalLevel, LoBndZ
			' and LoBndT sized to that look's NumStages. ReDim discards their old values before
			' the design block fills them.
			For CurrentStage = 0 To _roundingDigits
				ReDim _looks(CurrentStage).BE.NominalLevel(_looks(CurrentStage).NumStages), _looks(CurrentStage).BE.LoBndZ(_looks(CurrentStage).NumStages), _looks(CurrentStage).BE.LoBndT(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BH.NominalLevel(_looks(CurrentStage).NumStages), _looks(CurrentStage).BH.LoBndZ(_looks(CurrentStage).NumStages), _looks(CurrentStage).BH.LoBndT(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BFE.NominalLevel(_looks(CurrentStage).NumStages), _looks(CurrentStage).BFE.LoBndZ(_looks(CurrentStage).NumStages), _looks(CurrentStage).BFE.LoBndT(_looks(CurrentStage).NumStages)
				ReDim _looks(CurrentStage).BFH.NominalLevel(_looks(CurrentStage).NumStages), _looks(CurrentStage).BFH.LoBndZ(_looks(CurrentStage).NumStages), _looks(CurrentStage).BFH.LoBndT(_looks(CurrentStage).NumStages)
			Next

			' Each design follows the same pattern. First, _looks is copied into working arrays
			' indexed 0 to _lookCount + 1, and a PowerBoundaryTools spending routine runs on them.
			' The results are brought back into _looks. Then, for every look 0 to _roundingDigits
			' and every stage, the Del(1) bounds (EffBndUp, EffBndLow) and nominal levels are
			' moved into BE, BH, BFE and BFH. Del(1) is the design delta slot filled above.
			Select Case _looks(0).GSDesign
				Case 1
					' Design 1 copies the looks back with CopyLookArray. It maps the lower and
					' upper Del(1) bounds and AlphaNom straight into BE.
					ReDim EffLooks(_lookCount + 1)
					CopyLookArray(_lookCount + 1, 1, _looks, EffLooks)
					PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _panelForm)
					CopyLookArray(_lookCount + 1, 1, EffLooks, _looks)
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							_looks(CurrentStage).BE.LoBndZ(Tmp2) = _looks(CurrentStage).Del(1).EffBndLow(Tmp2)
							_looks(CurrentStage).BE.HiBndZ(Tmp2) = _looks(CurrentStage).Del(1).EffBndUp(Tmp2)
							_looks(CurrentStage).BE.NominalLevel(Tmp2) = _looks(CurrentStage).Del(1).AlphaNom(Tmp2)
						Next Tmp2
					Next
				Case 2
					' Design 2 also walks stage index 0 and halves the nominal level, so an
					' AlphaNom of 0.01 is stored as 0.005. The same lower bound goes into both BE
					' and BH, and DoubleLoIntoTotal is applied to BE in place.
					ReDim EffLooks(_lookCount + 1)
					CopyLookArray(_lookCount + 1, 1, _looks, EffLooks)
					PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _panelForm)
					CopyLookArray(_lookCount + 1, 1, EffLooks, _looks)
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 0 To _looks(CurrentStage).NumStages
							_looks(CurrentStage).BE.LoBndZ(Tmp2) = _looks(CurrentStage).Del(1).EffBndLow(Tmp2)
							_looks(CurrentStage).BH.LoBndZ(Tmp2) = _looks(CurrentStage).Del(1).EffBndLow(Tmp2)
							_looks(CurrentStage).BE.HiBndZ(Tmp2) = _looks(CurrentStage).Del(1).EffBndUp(Tmp2)
							_looks(CurrentStage).BE.NominalLevel(Tmp2) = _looks(CurrentStage).Del(1).AlphaNom(Tmp2) / 2
							PowerBoundaryTools.DoubleLoIntoTotal(Tmp2, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
						Next Tmp2
					Next
				Case 3
					' Design 3 runs efficacy and harm separately, then replaces every look 0 to
					' _lookCount + 1 with a clone of its efficacy copy. The held alpha, beta and
					' alternative are restored because the clone carries the working values, and
					' Sides is forced to 2.
					ReDim EffLooks(_lookCount + 1)
					ReDim HarmLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2, _looks, EffLooks)
					CopyHarmLooks(_lookCount + 1, 2, _looks, HarmLooks)
					PowerBoundaryTools.ApplySpendingTablesRepeat(EffLooks, _panelForm)
					PowerBoundaryTools.ApplySpendingTablesRepeat(HarmLooks, _panelForm)
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 2
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							' TestDirection 1 takes the upper efficacy bound and a lower harm
							' bound, and TestDirection 0 mirrors this with efficacy below and harm
							' above. Any other direction leaves the z bounds untouched; only the
							' nominal levels set after the Select are written.
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									' With OutputMode 0 the harm bound is the negated upper harm
									' bound, so 2.2 becomes -2.2. Any other mode stores it
									' unsigned.
									If OutputMode = 0 Then
										_looks(CurrentStage).BH.LoBndZ(Tmp2) = -HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									Else
										_looks(CurrentStage).BH.LoBndZ(Tmp2) = HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									End If
									PowerBoundaryTools.AssignHiFromLo(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, HarmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									' CombineSpendingBounds merges BH into BE only after both have
									' received this stage's spending values from the two calls
									' above.
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
								Case 0
									If OutputMode = 0 Then
										_looks(CurrentStage).BE.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									Else
										_looks(CurrentStage).BE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									End If
									_looks(CurrentStage).BH.HiBndZ(Tmp2) = HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									PowerBoundaryTools.CopyLoSpending(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, HarmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
							End Select
							_looks(CurrentStage).BE.NominalLevel(Tmp2) = EffLooks(CurrentStage).Del(1).AlphaNom(Tmp2)
							_looks(CurrentStage).BH.NominalLevel(Tmp2) = HarmLooks(CurrentStage).Del(1).AlphaNom(Tmp2)
						Next Tmp2
					Next
				Case 4
					' Design 4 computes efficacy and futility together with
					' ApplyDualSpendingTables. It starts from a stage index table of zeros sized 0
					' to NumStages, and after cloning it sets Sides to 1.
					ReDim EffLooks(_lookCount + 1)
					ReDim FutLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 1, _looks, EffLooks)
					CopyFutilityLooks(_lookCount + 1, 1, _looks, FutLooks)
					ReDim _stageIndexes(_looks(0).NumStages)
					For _iterationCount = 0 To _looks(0).NumStages
						_stageIndexes(_iterationCount) = 0
					Next
					PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 1
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									' Nominal levels are upper-tail normal probabilities in
									' direction 1: a bound of 2.0 gives 1 - 0.9772 = 0.0228. In
									' direction 0 they are lower-tail probabilities, where the
									' mirrored bound -2.0 gives the same 0.0228.
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(Tmp2))
								Case 0
									' Direction 0 negates both Del(1) bounds, so the efficacy
									' bound sits below and the futility bound above.
									_looks(CurrentStage).BE.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.HiBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.CopyLoSpending(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(Tmp2))
							End Select
						Next Tmp2
					Next
				Case 5
					' Design 5 copies with mode 2 instead of 1, sets Sides to 2, and fills the
					' harm side by mirroring the efficacy run rather than running harm separately.
					ReDim EffLooks(_lookCount + 1)
					ReDim FutLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2, _looks, EffLooks)
					CopyFutilityLooks(_lookCount + 1, 2, _looks, FutLooks)
					ReDim _stageIndexes(_looks(0).NumStages)
					For _iterationCount = 0 To _looks(0).NumStages
						_stageIndexes(_iterationCount) = 0
					Next
					' When KeepOverlapped is 0, each look scans interim stages 1 to NumStages - 1.
					' While the lower bound is negative, it bumps that look's entry in
					' _stageIndexes and recomputes, and it stops at the first non-negative bound.
					' With a stage 1 lower bound of -0.3, one recompute runs, and if the new stage
					' 2 bound is not negative the scan ends there.
					If FutLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
						For CurrentStage = 0 To _roundingDigits
							For _iterationCount = 1 To _looks(0).NumStages - 1
								If EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) < 0 Then
									_stageIndexes(CurrentStage) += 1
									PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
								Else
									Exit For
								End If
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
					End If
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 2
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							' Both sides come from the single efficacy run: the harm bounds are
							' the negated efficacy bounds. An upper bound of 2.5 and a lower bound
							' of 0.3 give BH low -2.5 and BFH high -0.3.
							_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
							_looks(CurrentStage).BFE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
							_looks(CurrentStage).BH.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
							_looks(CurrentStage).BFH.HiBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
							PowerBoundaryTools.DoubleLoIntoTotal(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
							_looks(CurrentStage).BE.NominalLevel(Tmp2) = EffLooks(CurrentStage).Del(1).AlphaNom(Tmp2)
							' The futility level is the upper tail beyond the lower bound, so 0.3
							' gives 1 - 0.6179 = 0.3821.
							_looks(CurrentStage).BFE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2))
						Next Tmp2
					Next
				Case 6
					' Design 6 runs efficacy with futility (mode 1) and harm with harm futility
					' (mode 2). Both pairs share one _stageIndexes table, so any bump recomputes
					' both pairs.
					ReDim EffLooks(_lookCount + 1)
					ReDim FutLooks(_lookCount + 1)
					ReDim HarmLooks(_lookCount + 1)
					ReDim HarmFutLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2, _looks, EffLooks)
					CopyFutilityLooks(_lookCount + 1, 2, _looks, FutLooks)
					CopyHarmLooks(_lookCount + 1, 2, _looks, HarmLooks)
					CopyHarmFutilityLooks(_lookCount + 1, 2, _looks, HarmFutLooks)
					ReDim _stageIndexes(_looks(0).NumStages)
					For _iterationCount = 0 To _looks(0).NumStages
						_stageIndexes(_iterationCount) = 0
					Next
					If FutLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
						' For each look the scan stops at the first interim stage that fails the
						' test. GoTo NextNormApprox jumps to the end of the inner loop and moves
						' on to the next look. A TestDirection other than 0 or 1 neither bumps nor
						' stops the scan.
						For CurrentStage = 0 To _roundingDigits
							For _iterationCount = 1 To _looks(0).NumStages - 1
								Select Case _looks(CurrentStage).BE.TestDirection
									Case 1
										' A stage counts as overlapping only when neither lower
										' bound has magnitude _missingValue and the efficacy lower
										' bound lies below the negated harm lower bound. For
										' example, -0.4 against a harm bound of 0.2 overlaps,
										' because -0.4 < -0.2. VB And evaluates every operand
										' here.
										If Math.Abs(EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And Math.Abs(HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) < -HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
											_stageIndexes(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
										Else
											GoTo NextNormApprox
										End If
									Case 0
										' Direction 0 tests the mirror image: the negated efficacy
										' lower bound must exceed the harm lower bound.
										If Math.Abs(EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And Math.Abs(HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And -EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) > HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
											_stageIndexes(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
										Else
											GoTo NextNormApprox
										End If
								End Select
							Next
NextNormApprox:
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTables(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTables(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
					End If
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 1
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							' Efficacy and futility bounds come from EffLooks, and harm and
							' harm-futility bounds from HarmLooks. The harm side is negated in
							' direction 1 and the efficacy side in direction 0.
							' CombineSpendingBounds then merges harm into efficacy and harm
							' futility into futility.
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									_looks(CurrentStage).BH.LoBndZ(Tmp2) = -HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFH.HiBndZ(Tmp2) = -HarmLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, HarmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, HarmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
									' In direction 1, efficacy and futility levels are upper tails
									' and harm levels are lower tails; direction 0 swaps them. A
									' bound of -1.96 under NormalCdf gives 0.025.
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(Tmp2))
									_looks(CurrentStage).BH.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(Tmp2))
									_looks(CurrentStage).BFH.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(Tmp2))
								Case 0
									_looks(CurrentStage).BE.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.HiBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									_looks(CurrentStage).BH.HiBndZ(Tmp2) = HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFH.LoBndZ(Tmp2) = HarmLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.CopyLoSpending(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, HarmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CopyLoSpending(Tmp2, HarmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(Tmp2))
									_looks(CurrentStage).BH.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(Tmp2))
									_looks(CurrentStage).BFH.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(Tmp2))
							End Select
						Next Tmp2
					Next
				Case 7
					' Designs 7, 8 and 9 repeat the steps of designs 4, 5 and 6, but call
					' ApplyDualSpendingTablesStage instead of ApplyDualSpendingTables.
					ReDim EffLooks(_lookCount + 1)
					ReDim FutLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 1, _looks, EffLooks)
					CopyFutilityLooks(_lookCount + 1, 1, _looks, FutLooks)
					ReDim _stageIndexes(_looks(0).NumStages)
					For _iterationCount = 0 To _looks(0).NumStages
						_stageIndexes(_iterationCount) = 0
					Next
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 1
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(Tmp2))
								Case 0
									_looks(CurrentStage).BE.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.HiBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.CopyLoSpending(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(Tmp2))
							End Select
						Next Tmp2
					Next
				Case 8
					ReDim EffLooks(_lookCount + 1)
					ReDim FutLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2, _looks, EffLooks)
					CopyFutilityLooks(_lookCount + 1, 2, _looks, FutLooks)
					ReDim _stageIndexes(_looks(0).NumStages)
					For _iterationCount = 0 To _looks(0).NumStages
						_stageIndexes(_iterationCount) = 0
					Next
					If FutLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
						For CurrentStage = 0 To _roundingDigits
							For _iterationCount = 1 To _looks(0).NumStages - 1
								' Leaving through GoTo NextNormApprox2 has the same effect as Exit
								' For in design 5: this look's scan stops at the first
								' non-negative lower bound.
								If EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) < 0 Then
									_stageIndexes(CurrentStage) += 1
									PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
								Else
									GoTo NextNormApprox2
								End If
							Next
NextNormApprox2:
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
					End If
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 2
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
							_looks(CurrentStage).BFE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
							_looks(CurrentStage).BH.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
							_looks(CurrentStage).BFH.HiBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
							PowerBoundaryTools.DoubleLoIntoTotal(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
							_looks(CurrentStage).BE.NominalLevel(Tmp2) = EffLooks(CurrentStage).Del(1).AlphaNom(Tmp2)
							' Unlike design 5, the futility level uses the magnitude of the lower
							' bound. So -0.5 and 0.5 both give 1 - 0.6915 = 0.3085.
							_looks(CurrentStage).BFE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(Math.Abs(EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)))
						Next Tmp2
					Next
				Case 9
					ReDim EffLooks(_lookCount + 1)
					ReDim FutLooks(_lookCount + 1)
					ReDim HarmLooks(_lookCount + 1)
					ReDim HarmFutLooks(_lookCount + 1)
					CopyLooks(_lookCount + 1, 2, _looks, EffLooks)
					CopyFutilityLooks(_lookCount + 1, 2, _looks, FutLooks)
					CopyHarmLooks(_lookCount + 1, 2, _looks, HarmLooks)
					CopyHarmFutilityLooks(_lookCount + 1, 2, _looks, HarmFutLooks)
					ReDim _stageIndexes(_looks(0).NumStages)
					For _iterationCount = 0 To _looks(0).NumStages
						_stageIndexes(_iterationCount) = 0
					Next
					' The overlap scan matches design 6, uses the stage variant of the dual
					' routine and ends each look through NextNormApprox3.
					If FutLooks(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
						For CurrentStage = 0 To _roundingDigits
							For _iterationCount = 1 To _looks(0).NumStages - 1
								Select Case _looks(CurrentStage).BE.TestDirection
									Case 1
										If Math.Abs(EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And Math.Abs(HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) < -HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
											_stageIndexes(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
										Else
											GoTo NextNormApprox3
										End If
									Case 0
										If Math.Abs(EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And Math.Abs(HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount)) <> _missingValue And -EffLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) > HarmLooks(CurrentStage).Del(1).EffBndLow(_iterationCount) Then
											_stageIndexes(CurrentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
										Else
											GoTo NextNormApprox3
										End If
								End Select
							Next
NextNormApprox3:
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, EffLooks, FutLooks, _stageIndexes, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTablesStage(2, HarmLooks, HarmFutLooks, _stageIndexes, _panelForm)
					End If
					For K = 0 To _lookCount + 1
						_looks(K) = CType(EffLooks(K).Clone(), GroupSequentialModule.LookType)
						_looks(K).AlternativeHypo = _looks(K).AlternativeHypoHold
						_looks(K).TestAlpha = _looks(K).TestAlphaHold
						_looks(K).TestBeta = _looks(K).TestBetaHold
						_looks(K).Sides = 1
					Next K
					For CurrentStage = 0 To _roundingDigits
						For Tmp2 = 1 To _looks(CurrentStage).NumStages
							Select Case _looks(CurrentStage).BE.TestDirection
								Case 1
									_looks(CurrentStage).BE.HiBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.LoBndZ(Tmp2) = EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									_looks(CurrentStage).BH.LoBndZ(Tmp2) = -HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFH.HiBndZ(Tmp2) = -HarmLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(Tmp2, HarmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, HarmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BE, _looks(CurrentStage).BH, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.HiBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.LoBndZ(Tmp2))
									_looks(CurrentStage).BH.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.LoBndZ(Tmp2))
									_looks(CurrentStage).BFH.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.HiBndZ(Tmp2))
								Case 0
									_looks(CurrentStage).BE.LoBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFE.HiBndZ(Tmp2) = -EffLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									_looks(CurrentStage).BH.HiBndZ(Tmp2) = HarmLooks(CurrentStage).Del(1).EffBndUp(Tmp2)
									_looks(CurrentStage).BFH.LoBndZ(Tmp2) = HarmLooks(CurrentStage).Del(1).EffBndLow(Tmp2)
									PowerBoundaryTools.CopyLoSpending(Tmp2, EffLooks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, FutLooks(CurrentStage).BE, _looks(CurrentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(Tmp2, HarmLooks(CurrentStage).BE, _looks(CurrentStage).BH)
									PowerBoundaryTools.CopyLoSpending(Tmp2, HarmFutLooks(CurrentStage).BE, _looks(CurrentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BH, _looks(CurrentStage).BE, _looks(CurrentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(Tmp2, _looks(CurrentStage).BFE, _looks(CurrentStage).BFH, _looks(CurrentStage).BFE)
									_looks(CurrentStage).BE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BE.LoBndZ(Tmp2))
									_looks(CurrentStage).BFE.NominalLevel(Tmp2) = DistributionFunctions.NormalCdf(_looks(CurrentStage).BFE.HiBndZ(Tmp2))
									_looks(CurrentStage).BH.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BH.HiBndZ(Tmp2))
									_looks(CurrentStage).BFH.NominalLevel(Tmp2) = 1 - DistributionFunctions.NormalCdf(_looks(CurrentStage).BFH.LoBndZ(Tmp2))
							End Select
						Next Tmp2
					Next
			End Select
			' ComputeBoundaries and ApplyFinalStageCount run after the design block has filled
			' every look's boundary sets. They come before the optional simulation and the report
			' sections.
			ComputeBoundaries()
			ApplyFinalStageCount()
			' The simulation runs only when the simulation flag is on and OutputMode is 0.
			If SimulationFlag <> 0 Then
				If OutputMode = 0 Then
					RunSimulation()
				End If
			End If
			' The second argument is TestAlpha converted by CInt, which rounds to the nearest
			' integer with ties to even. An alpha of 0.05 therefore passes 0.
			BuildReportSections(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
			With SequentialParams
				' Both strings place a formatted number between a fixed prefix and the same
				' closing string used for the spending function names.
				.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
				.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
			End With
			' The settings title is set and FirstTopTitle raised to 1 just before the form builds
			' the settings report from _reportContext.
			_reportContext.Ptt.Title = StringTable.ReadString(1117394)
			_reportContext.FirstTopTitle = 1
			_panelForm.BuildProcSettingsReport(1, _reportContext)
' Normal completion and Resume from ErrHand both end here, restoring the output view and the
' cursor. Exit Sub keeps this path from falling into ShowErrMsg.
FinishGSDesign:
			AutoReportModule.RestoreOutputView(True)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
' Any runtime error raised after the handler was set lands here. The message is shown, and Resume
' continues at FinishGSDesign, which clears the error state.
ErrHand:
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			SeriesModule.ShowErrorMessage()
			Resume FinishGSDesign
		End If
' Reached by GoTo from the validation checks, or directly when BuildSpendingFunction left text in
' _authorName. It resets the cursor and shows _authorName as a fatal message, without the output
' view restore done at FinishGSDesign.
ShowErrMsg:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowFatalMessage(_authorName)
	End Sub
#End Region
End Class
End Namespace
