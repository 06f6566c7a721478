' Reads a design panel into this class's fields and a per-look array of records, builds stopping
' boundaries for the chosen group-sequential design, and hands the result to the panel form as a
' report. LoadDesign copies settings from the PanelObjType array by fixed index, fills _looks(0)
' with means, deltas and the hypothesis side, and has PowerBoundaryTools build one spending
' function per boundary the design uses. If no message comes back, it collects data stage by
' stage, derives cumulative information, copies _looks(0)'s settings to every later look, and
' computes boundaries on scratch copies of the looks. It then writes those boundaries back into
' the BE, BH, BFE and BFH records. A validation message in FileNameText sends control to BadInput,
' while a runtime error goes to ErrorMessage and then to Done.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

	''' <summary>
	''' RepSelect is read throughout by fixed index, each entry's V(0) holding one panel setting;
	''' PanelForm is kept so later steps can append notes and build the final report on that form.
	''' </summary>
	Friend Sub LoadDesign(ByRef NumReports As Integer, ByRef RepSelect() As Reporting2.PanelObjType, ByRef PanelForm As PanelFrm)
		Dim ConfLevel As Integer
		Dim Max As Integer

		' Array assignment stores a reference, so this class's other members that read
		' _panelObjects see the very array the caller passed.
		_panelObjects = RepSelect
		_panelForm = PanelForm
		AutoReportModule.InitRuler(Buffer.TitleRuler)
		ReDim FirstLabelList(4)
		Dim TargetN As Integer
		' The stage count from entry 54 sizes _looks and every per-stage array below; _looks gets
		' slots 0 to NumStgs + 1, slot 0 holding the design settings and later slots one record
		' per look, e.g. 3 stages give 5 slots.
		Dim NumStgs As Integer = _panelObjects(54).V(0)
		ReDim _looks(NumStgs + 1)
		' _missingValue is the magnitude the overlap loops of designs 6 and 9 treat as an unset
		' bound: a lower bound of exactly 10 or -10 ends that look's overlap walk.
		_missingValue = 10
		' The factor arrays start small, with indices 0 to 5 for the factor lists and 0 to 1 in
		' each dimension for the two tables.
		ReDim PrimaryFactors(5)
		ReDim PrimaryFactorTable(1, 1)
		ReDim SecondaryFactors(5)
		ReDim SecondaryFactorTable(1, 1)
		ReDim _sectionList(1)

		Dim Prop1, Prop2 As Double
		Dim iDel, iM1, iM2 As Integer
		Dim Msg1, Msg2 As String
		Dim NumCombos, NumM1, NumM2 As Integer
		Dim M1Str, M2Str As String
		Dim iError As Integer
		Dim MethodValue As Object
		Dim TailCount, MethodCount As Integer
		Dim TailValue As Object

		' These patterns are built with whatever PatternDecimals holds on entry, because
		' PatternDecimals is assigned only later in this method.
		Sig2KFormat = ListSamples.BuildPatternForLevel(_panelObjects(151).V(0), PatternDecimals)
		ReportFooter = ListSamples.BuildPatternForLevel(_panelObjects(153).V(0), PatternDecimals)
		SponsorName = ListSamples.BuildPatternForLevel(_panelObjects(154).V(0), PatternDecimals)
		ProtocolName = ListSamples.BuildPatternForLevel(_panelObjects(152).V(0), PatternDecimals)
		N1Format = ListSamples.BuildPatternForLevel(_panelObjects(155).V(0), PatternDecimals)
		ValueFormat = ListSamples.BuildPatternForLevel(_panelObjects(156).V(0), PatternDecimals)
		PropsFormat = ListSamples.BuildPatternForLevel(_panelObjects(157).V(0), PatternDecimals)
		TotalFormat = ListSamples.BuildPatternForLevel(_panelObjects(158).V(0), PatternDecimals)
		HypothesisText = ListSamples.BuildPatternForLevel(_panelObjects(161).V(0), PatternDecimals)
		NullHypothesisText = ListSamples.BuildPatternForLevel(_panelObjects(159).V(0), PatternDecimals)
		_percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(162).V(0), PatternDecimals)
		ConclusionText = ListSamples.BuildPatternForLevel(_panelObjects(160).V(0), PatternDecimals)

		' VarEstType is fixed at 1; the other settings come from panel entries, and
		' GroupMeanSettings is later passed whole to CollectOnePropStage and
		' ComputeCumulativeStages.
		GroupMeanSettings.VarEstType = 1
		GroupMeanSettings.CCType = _panelObjects(331).V(0)
		GroupMeanSettings.ZeroMethod = _panelObjects(333).V(0)
		GroupMeanSettings.ZeroValue = SpecialFunctions.ToNumber(_panelObjects(334).V(0))
		' _mode later decides whether scratch upper bounds are negated when design 3 fills BE and
		' BH, and whether CalculateInf runs at the end.
		_mode = _panelObjects(315).V(0)
		' RemainLookProps is passed on to ComputeLookInformation once all stages are collected.
		GroupMeanSettings.RemainLookProps = _panelObjects(10).V(0)

		' The design number is stored one-based: a panel value of 0 becomes design 1, so the
		' design Select blocks handle 1 to 9, and any other value matches no Case and sets no
		' hypothesis or boundaries there.
		_looks(0).GSDesign = _panelObjects(41).V(0) + 1

		Prop1 = SpecialFunctions.ToDouble2(_panelObjects(140).V(0))
		Prop2 = SpecialFunctions.ToDouble2(_panelObjects(141).V(0))
		EffectSize = SpecialFunctions.ToDouble2(_panelObjects(149).V(0))
		MaximumDifference = SpecialFunctions.ToDouble2(_panelObjects(142).V(0))
		_label = ListSamples.FormatNumberValue(MaximumDifference, StringTable.ReadString(119942))
		ConfLevel = _panelObjects(146).V(0)
		_includeSummary = _panelObjects(171).V(0)
		_includeDetail = _panelObjects(172).V(0)
		_simulationFlag = _panelObjects(173).V(0)
		_includeIndex = _panelObjects(174).V(0)
		_includeGlossary = _panelObjects(175).V(0)
		_includeNotes = _panelObjects(176).V(0)
		_includeCharts = _panelObjects(177).V(0)
		' Tables and maps settings are read only when at least one of entries 17, 18 or 19 is
		' nonzero, the same entries that set the delta flags further down; otherwise these fields
		' keep the values they already held.
		If (_panelObjects(17).V(0) <> 0) Or (_panelObjects(18).V(0) <> 0) Or (_panelObjects(19).V(0) <> 0) Then
			_includeTables = _panelObjects(178).V(0)
			_includeMaps = _panelObjects(312).V(0)
		End If
		SimulationCount = _panelObjects(320).V(0)
		' A count below 2, including 0 or a negative entry, is replaced by 1000, so
		' SimulationCount leaves here at 2 or more: an entry of 1 becomes 1000 while 2 stays 2.
		If SimulationCount < 2 Then
			SimulationCount = 1000
		End If
		ColumnIndex = _panelObjects(321).V(0)
		_frontHeaderFlag = _panelObjects(302).V(0)
		_frontBodyFlag = _panelObjects(303).V(0)
		_frontFooterFlag = _panelObjects(304).V(0)
		_frontListFlag = _panelObjects(305).V(0)
		_frontNotesFlag = _panelObjects(306).V(0)
		_frontChartFlag = _panelObjects(307).V(0)
		' Same three-entry test as above, so the map front flag is read only when one of those
		' entries is set.
		If (_panelObjects(17).V(0) <> 0) Or (_panelObjects(18).V(0) <> 0) Or (_panelObjects(19).V(0) <> 0) Then
			_frontMapFlag = _panelObjects(313).V(0)
		End If
		_repeatSummary = _panelObjects(181).V(0)
		_repeatBody = _panelObjects(236).V(0)
		_repeatHeader = _panelObjects(182).V(0)
		_repeatFooter = _panelObjects(183).V(0)
		_repeatList = _panelObjects(184).V(0)
		_repeatNotes = _panelObjects(185).V(0)
		BoxMedianStyle = _panelObjects(206).V(0)
		_repeatCharts = _panelObjects(186).V(0)
		_repeatTables = _panelObjects(187).V(0)
		' The map and appendix repeat flags follow the same rule; they and _frontMapFlag are later
		' ORed together to decide whether the random seed is range-checked.
		If (_panelObjects(17).V(0) <> 0) Or (_panelObjects(18).V(0) <> 0) Or (_panelObjects(19).V(0) <> 0) Then
			_repeatMaps = _panelObjects(188).V(0)
			_repeatAppendix = _panelObjects(314).V(0)
		End If
		BorderWidth = _panelObjects(127).V(0)
		ColumnWidth = _panelObjects(128).V(0)
		ChartWidth = _panelObjects(155).V(0)
		ChartHeight = _panelObjects(156).V(0)

		' Designs fall into three repeating patterns: 1, 4 and 7 take the side from entry 64 and
		' copy it to AltHypoBasic with PanelIndex 1; 2, 5 and 8 force side 0 with PanelIndex 2; 3,
		' 6 and 9 take the side from entry 65, use PanelIndex 2 and leave AltHypoBasic 0.
		Select Case _looks(0).GSDesign
			Case 1
				' The panel value is zero-based, so an entry of 1 stores AlternativeHypo 2.
				_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
				PanelIndex = 1
				GroupMeanSettings.AltHypoBasic = _looks(0).AlternativeHypo
			Case 2
				_looks(0).AlternativeHypo = 0
				PanelIndex = 2
				GroupMeanSettings.AltHypoBasic = 0
			Case 3
				_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
				PanelIndex = 2
				GroupMeanSettings.AltHypoBasic = 0
			Case 4
				_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
				PanelIndex = 1
				GroupMeanSettings.AltHypoBasic = _looks(0).AlternativeHypo
			Case 5
				_looks(0).AlternativeHypo = 0
				PanelIndex = 2
				GroupMeanSettings.AltHypoBasic = 0
			Case 6
				_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
				PanelIndex = 2
				GroupMeanSettings.AltHypoBasic = 0
			Case 7
				_looks(0).AlternativeHypo = _panelObjects(64).V(0) + 1
				PanelIndex = 1
				GroupMeanSettings.AltHypoBasic = _looks(0).AlternativeHypo
			Case 8
				_looks(0).AlternativeHypo = 0
				PanelIndex = 2
				GroupMeanSettings.AltHypoBasic = 0
			Case 9
				_looks(0).AlternativeHypo = _panelObjects(65).V(0) + 1
				PanelIndex = 2
				GroupMeanSettings.AltHypoBasic = 0
		End Select

		' The hold copy is needed because every boundary block from design 3 on replaces whole
		' look records with clones of scratch looks and then restores AlternativeHypo from this
		' field.
		_looks(0).AlternativeHypoHold = _looks(0).AlternativeHypo

		' Code 0 is two-sided and codes 1 and 2 one-sided; a value outside 0 to 2 leaves Sides and
		' AltHypoStr unset. Designs 2, 5 and 8 always arrive here with code 0.
		Select Case _looks(0).AlternativeHypo
			Case 0
				_looks(0).Sides = 2
				_looks(0).AltHypoStr = StringTable.ReadString(1128946)
			Case 1
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = StringTable.ReadString(1129013)
			Case 2
				_looks(0).Sides = 1
				_looks(0).AltHypoStr = StringTable.ReadString(1129058)
		End Select

		' Designs 3, 6 and 9 replace the text chosen above whatever their side code; design 3
		' takes the same string as the two-sided case, while 6 and 9 share another.
		Select Case _looks(0).GSDesign
			Case 3
				_looks(0).AltHypoStr = StringTable.ReadString(1128946)
			Case 6
				_looks(0).AltHypoStr = StringTable.ReadString(1129103)
			Case 9
				_looks(0).AltHypoStr = StringTable.ReadString(1129103)
		End Select

		HeaderRowCount = _panelObjects(129).V(0)
		VisibleColumnCount = _panelObjects(137).V(0)
		ChartPointCount = _panelObjects(130).V(0)
		DisplayDecimals = _panelObjects(138).V(0)
		ChartSeriesCount = _panelObjects(139).V(0)
		FirstVisibleRow = _panelObjects(132).V(0)
		SectionIndex = _panelObjects(131).V(0)

		' Del(1) is built from the design means and Del(2) from the data delta, which equals it at
		' this point; when entry 19 is set, Del(3) onward hold every pairing of the two value
		' lists.
		With _looks(0)
			.Mean1Design = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
			.Mean2Design = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
			' Example: means 0.6 and 0.4 give a design delta of 0.2, up to floating-point
			' rounding.
			.DeltaDesign = .Mean1Design - .Mean2Design
			.DeltaData = .DeltaDesign
			NumCombos = 0
			NumM1 = 0
			NumM2 = 0
			' The loop below reads M1Values(1) to M1Values(NumM1) and M2Values(1) to
			' M2Values(NumM2), so after ResolveValueSpec returns each array must reach at least
			' those indices.
			Dim M1Values() As Double = {0, 0}
			Dim M2Values() As Double = {0, 0}
			Msg1 = ""
			Msg2 = ""
			' The first list comes from entry 20 as text, while the second is just the design mean
			' 2 rendered by Double.ToString, so it parses to that single value.
			M1Str = CStr(_panelObjects(20).V(0))
			M2Str = .Mean2Design.ToString()
			' Both specs are parsed with the full Double range as bounds, so no value is refused
			' for its size; any text ResolveValueSpec reports lands in Msg1 or Msg2.
			SeriesModule.ResolveValueSpec(M1Str, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumM1, M1Values, Msg1)
			SeriesModule.ResolveValueSpec(M2Str, StringTable.ReadString(533686), Double.MinValue, Double.MaxValue, NumM2, M2Values, Msg2)
			.iDelRptId = 1
			' Example: two first values and three second values give NumCombos 6; with entry 19
			' set NumDels is 8 and Del is dimensioned 0 to 8, slot 0 staying unused by this block.
			NumCombos = NumM1 * NumM2
			If _panelObjects(19).V(0) <> 0 Then
				.NumDels = 2 + NumCombos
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
			If _panelObjects(19).V(0) <> 0 Then
				iDel = 0
				' iDel counts from 1 and is offset by 2 so custom pairs start at Del(3); the
				' second list varies fastest, so lists {a, b} and {x, y} fill a-x, a-y, b-x, b-y.
				For iM1 = 1 To NumM1
					For iM2 = 1 To NumM2
						iDel += 1
						.Del(iDel + 2).Delta = M1Values(iM1) - M2Values(iM2)
						.Del(iDel + 2).M1 = M1Values(iM1)
						.Del(iDel + 2).M2 = M2Values(iM2)
					Next
				Next
			End If
			' Each flag is set to 1 only when its entry is nonzero; a zero entry leaves the flag
			' as it already was rather than clearing it.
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
		SectionCount = _panelObjects(43).V(0)
		FooterRowCount = _panelObjects(76).V(0)
		ListSamples.LoadDefaultSizes(_variableLabels, TenthSettingIndex)
		TableRowCount = _panelObjects(77).V(0)
		RowHeight = _panelObjects(78).V(0)
		LastVisibleRow = _panelObjects(75).V(0)
		TableColumnCount = _panelObjects(103).V(0)
		InputType = CType(_panelObjects(122).V(0), Enums._InputType)
		' Abs makes a negative entry count as positive, and CInt rounds half to even, so 12.5
		' becomes 12 and 13.5 becomes 14.
		TargetN = CInt(Abs(SpecialFunctions.ToDouble2(_panelObjects(104).V(0))))
		ExpectedDropoutRate = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
		PatternDecimals = 0
		If PatternDecimals = 1 Then
			PatternDecimals = 0
		Else
			PatternDecimals = 2
		End If
		' Example: a MaximumDifference of 20 gives a CIAlpha of 0.8.
		_looks(0).CIAlpha = 1 - MaximumDifference / 100
		_label = ListSamples.FormatNumberValue(MaximumDifference, StringTable.ReadString(119942))

		' NumStages must be set here, before the Select below, because every BuildSpendingFunction
		' call receives it.
		_looks(0).NumStages = NumStgs

		' Designs 1 and 2 build BE only, 3 adds BH, 4, 5, 7 and 8 add BFE, and 6 and 9 build all
		' four. The second and third arguments name the boundary (1,0 for BE, 1,1 for BH, 2,2 for
		' BFE, 2,3 for BFH) and FileNameText carries back any message for the check below.
		Select Case _looks(0).GSDesign
			Case 1
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
			Case 2
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
			Case 3
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, PanelIndex, FileNameText)
			Case 4
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, PanelIndex, FileNameText)
			Case 5
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, PanelIndex, FileNameText)
			Case 6
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(316), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(317), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, PanelIndex, FileNameText)
			Case 7
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, PanelIndex, FileNameText)
			Case 8
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, PanelIndex, FileNameText)
			Case 9
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 0, _panelObjects(85), _panelObjects(86), _panelObjects(87), _panelObjects(201), _panelObjects(70), _panelObjects(58), _panelObjects(0), _panelObjects(0), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 1, 1, _panelObjects(55), _panelObjects(56), _panelObjects(57), _panelObjects(202), _panelObjects(70), _panelObjects(59), _panelObjects(0), _panelObjects(0), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BH, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 2, _panelObjects(88), _panelObjects(89), _panelObjects(90), _panelObjects(203), _panelObjects(71), _panelObjects(60), _panelObjects(102), _panelObjects(101), _panelObjects(318), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFE, PanelIndex, FileNameText)
				PowerBoundaryTools.BuildSpendingFunction(_mode, 2, 3, _panelObjects(96), _panelObjects(97), _panelObjects(98), _panelObjects(204), _panelObjects(71), _panelObjects(61), _panelObjects(100), _panelObjects(101), _panelObjects(319), _looks(0).AlternativeHypo, _looks(0).NumStages, _looks(0).BFH, PanelIndex, FileNameText)
		End Select

		' A non-empty message skips the whole calculation and falls out of this If into BadInput,
		' which shows it; only an empty FileNameText enters the Else branch where the real work is
		' done.
		If FileNameText > "" Then
		Else
			' BE's function id and parameter are reset from the efficacy entries; only ids 0 and 6
			' take a parameter, from entries 86 and 87, and every other id keeps FuncParm 0.
			_looks(0).BE.FuncID = _panelObjects(85).V(0)
			_looks(0).BE.FuncParm = 0

			Select Case _looks(0).BE.FuncID
				Case 0
					_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(86).V(0))
				Case 6
					_looks(0).BE.FuncParm = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
			End Select

			' Ids 0 and 6 splice the parameter between two strings via Double.ToString, so a
			' parameter of 2 appears as "2" and 0.5 as "0.5"; id 7 and any unlisted id leave Name
			' unchanged.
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

			' The handler is active only from here down inside this branch: a runtime error then
			' jumps to ErrorMessage, while checks made before this point cannot reach it.
			On Error GoTo ErrorMessage
			' The cursor is reset at Done, ErrorMessage and BadInput, so each way out of the
			' method below restores the default cursor.
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0
			' This is a bitwise Or of the three flags, nonzero if any of them is set. Only then is
			' the seed range-checked.
			If (_includeMaps Or _frontMapFlag Or _repeatAppendix) <> 0 Then
				RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
				' Any message left in FileNameText after CheckRange aborts through BadInput before
				' SetUp is called, so a rejected seed never reaches data collection.
				TextBuilder.CheckRange(RandomSeed, SeedWasGenerated, FileNameText)
				If FileNameText <> "" Then
					GoTo BadInput
				End If
			End If

			' SetUp runs only once the inputs above have passed, and _pageTitles is then sized for
			' indices 0 to 95.
			SetUp()
			ReDim _pageTitles(95)

			MeanLabel = Trim(CStr(_panelObjects(7).V(0)))
			StdDevLabel = Trim(CStr(_panelObjects(8).V(0)))
			PanelFontName = Trim(CStr(_panelObjects(327).V(0)))
			PanelFormat = Trim(CStr(_panelObjects(328).V(0)))
			' A progress line is appended to the form's notes box before the document buffer is
			' reset and given its working title.
			StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
			AutoReportModule.ResetDocumentState(Buffer)
			Buffer.Ptt.Title = StringTable.ReadString(1129172)

			' CInt rounds the entry to the nearest integer, half to even, so 2.5 stores 2.
			_looks(0).k0 = CInt(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))

			' Entries 70 and 71 become the test alpha and beta; both are saved in Hold fields as
			' well, since the look records are later replaced by clones and these values are
			' restored from the Hold copies.
			RunningTotal = SpecialFunctions.ToDouble2(_panelObjects(70).V(0))
			InformationFraction = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
			_looks(0).TestAlpha = RunningTotal
			_looks(0).TestAlphaHold = RunningTotal
			_looks(0).TestBeta = InformationFraction
			_looks(0).TestBetaHold = InformationFraction

			' Every per-stage array here is sized 0 to NumStgs; slot 0 of N1, N2, Sig1K and Sig2K
			' receives the panel value just below.
			ReDim _looks(0).Sig1K(NumStgs)
			ReDim _looks(0).Sig2K(NumStgs)
			ReDim _looks(0).Sig1Stg(NumStgs)
			ReDim _looks(0).Sig2Stg(NumStgs)
			ReDim _looks(0).Sig1KIn(NumStgs)
			ReDim _looks(0).Sig2KIn(NumStgs)
			ReDim _looks(0).Sig1StgIn(NumStgs)
			ReDim _looks(0).Sig2StgIn(NumStgs)
			ReDim _looks(0).N1(NumStgs)
			ReDim _looks(0).N2(NumStgs)
			ReDim _looks(0).N1In(NumStgs)
			ReDim _looks(0).N2In(NumStgs)

			' Sample sizes are taken as absolute values, and the last stage is seeded with the
			' same totals: N1(0) = 50 with 3 stages also sets N1(3) = 50.
			_looks(0).N1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(116).V(0)))
			_looks(0).N2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(117).V(0)))
			_looks(0).N1(NumStgs) = _looks(0).N1(0)
			_looks(0).N2(NumStgs) = _looks(0).N2(0)

			GroupMeanSettings.AllocateArrays()

			' Taken as absolute values, so an entry of -0.3 is stored as 0.3 both in the look and
			' in GroupMeanSettings.
			_looks(0).Sig1K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
			_looks(0).Sig2K(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
			GroupMeanSettings.Sigma1(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
			GroupMeanSettings.Sigma2(0) = Abs(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

			ReDim _looks(0).InfoVal(NumStgs)
			ReDim _looks(0).InfoPropsAct(NumStgs)

			' Entry 6 chooses how stage information fractions are set: 0 spaces them equally and 1
			' reads them from the text in entry 5; any other value leaves InfoPropsAct as the
			' zeros ReDim just gave it.
			Select Case _panelObjects(6).V(0)
				Case 0
					' Example: with 4 stages the fractions are 0.25, 0.5, 0.75 and then exactly 1,
					' the last set outright rather than divided; with one stage the loop is
					' skipped and only InfoPropsAct(1) = 1 is set.
					For iStage As Integer = 1 To NumStgs - 1
						_looks(0).InfoPropsAct(iStage) = iStage / NumStgs
					Next
					_looks(0).InfoPropsAct(NumStgs) = 1
				Case 1
					iError = 0
					' iError is cleared first so a stale value cannot abort the run; codes 1, 2
					' and 3 each select their own message and leave through BadInput.
					SeriesModule.ReadNormalizedCoefficients(NumStgs, Trim(CStr(_panelObjects(5).V(0))), _looks(0).InfoPropsAct, iError)
					If iError = 1 Then
						FileNameText = StringTable.ReadString(1116454)
						GoTo BadInput
					ElseIf iError = 2 Then
						FileNameText = StringTable.ReadString(1116555)
						GoTo BadInput
					ElseIf iError = 3 Then
						FileNameText = StringTable.ReadString(1116636)
						GoTo BadInput
					End If
			End Select

			' MinimumSubjects serves as the stage counter from 1 to NumStages and is passed to
			' CollectOnePropStage, so each pass collects one stage; the factor set-up inside is
			' repeated on every pass.
			For MinimumSubjects = 1 To _looks(0).NumStages
				' A count below 1, an empty sheet included, is raised to 1 so the row count handed
				' on is at least 1.
				MarginLeft = ProcDataHelpers.GetNonEmptyRowCount()
				If MarginLeft < 1 Then
					MarginLeft = 1
				End If
				' InitializeFactors reports the number of extra factors in MarginRight; MaxBreaks
				' is CountCombinations(5, MarginRight), and the loop fills SecondaryFactors(1) to
				' SecondaryFactors(MaxBreaks) from ExtraFactors.
				ProcDataHelpers.InitializeFactors(_panelObjects(63).V(0), 0, 0, MarginRight, ExtraFactors)
				SecondaryBreakParameter.MaxBreaks = SpecialFunctions.CountCombinations(5, MarginRight)
				For ThresholdIndex = 1 To SecondaryBreakParameter.MaxBreaks
					SecondaryFactors(ThresholdIndex).Varin = SpecParser.ParseSingleIndex(0, ExtraFactors(ThresholdIndex).Var.VarNo.ToString())
				Next
				' The factor from entry 121 is fed back through InitializeFactors as a one-item
				' text spec, and any result count other than 1 aborts with a message.
				FactorVarNo = SpecParser.ParseSingleIndex(1, _panelObjects(121).V(0))
				MethodValue = FactorVarNo.ToString()
				MethodCount = 1
				ProcDataHelpers.InitializeFactors(MethodValue, 0, 0, MethodCount, LookupFactors)
				If MethodCount <> 1 Then
					FileNameText = StringTable.ReadString(1128272)
					GoTo BadInput
				End If
				' An extra-factor count of zero or less aborts the run with its own message.
				If MarginRight <= 0 Then
					FileNameText = StringTable.ReadString(1116824)
					GoTo BadInput
				End If
				' The factor from entry 323 goes through the same call, but here a count other
				' than 1 is not an error: it only sets DecimalPlaces to 0, so the call below
				' passes 0 instead of TreatmentFactors(1)'s variable number.
				TailType = SpecParser.ParseSingleIndex(0, _panelObjects(323).V(0))
				TailValue = TailType.ToString()
				TailCount = 1
				ProcDataHelpers.InitializeFactors(TailValue, 0, 0, TailCount, TreatmentFactors)
				If TailCount = 1 Then
					DecimalPlaces = 1
				Else
					DecimalPlaces = 0
				End If

				' After MLBreaks runs on the two strings and the break tables, row 1 of
				' SecondaryFactorTable is overwritten with those same strings.
				CellClassifier.MLBreaks(PanelFontName, PanelFormat, SecondaryBreakParameter, SecondaryFactors, SecondaryFactorTable, False, False, 0)
				SecondaryFactorTable(1, 1) = PanelFontName
				SecondaryFactorTable(1, 2) = PanelFormat
				GlobalSettings.CurrentSheetFormat.ExtraRows = 100
				ChartHelpers.PollForCancel()
				' CollectOnePropStage runs MarginRight times per stage, each pass resetting the
				' row and column counts to 1 and 2 so every call starts from the same counts.
				For ThresholdIndex = 1 To MarginRight
					SecondaryRowCount = 1
					SecondaryColumnCount = 2
					CollectOnePropStage(_looks, MinimumSubjects, MarginLeft, LookupFactors(1).Var.VarNo, SecondaryBreakParameter, SecondaryFactors, SecondaryFactorTable, SecondaryRowCount, SecondaryColumnCount, If(DecimalPlaces = 1, TreatmentFactors(1).Var.VarNo, 0), GroupMeanSettings)
				Next
			Next

			' Count keeps the planned stage count and sizes every scratch look array below as 0 to
			' Count + 1, matching the bounds of _looks.
			Count = _looks(0).NumStages
			' NumStagesData is read only after ComputeCumulativeStages has run; that value becomes
			' both Threshold and ReportHeight, the upper look index of every boundary loop below.
			ComputeCumulativeStages(_looks, GroupMeanSettings)
			Threshold = _looks(0).NumStagesData
			ReportHeight = Threshold
			' ProportionInformation is handed over by AddressOf as a callback, together with Sig2K
			' and RemainLookProps, for the number of looks in Threshold.
			ComputeLookInformation(_looks, Threshold, GroupMeanSettings.RemainLookProps, _looks(0).Sig2K, AddressOf ProportionInformation)
			' Example: 4 planned stages with data through all 4 give Max 3, so the final stage is
			' exempt from the check below; data through only 2 give Max 2.
			If _looks(0).NumStagesData = _looks(0).NumStages Then
				Max = _looks(0).NumStagesData - 1
			Else
				Max = _looks(0).NumStagesData
			End If

			' Every interim look up to Max must have an information fraction below 1; reaching 1
			' early aborts with a message naming the look k and the planned stage count.
			For k As Integer = 1 To Max
				If _looks(k).InfoPropsAct(k) >= 1 Then
					FileNameText = StringTable.ReadString(1116899) & k.ToString() & StringTable.ReadString(1116980) & _looks(0).NumStages.ToString() & StringTable.ReadString(1117232)
					GoTo BadInput
				End If
			Next

			' Each look 1 to NumStages receives _looks(0)'s settings, so the design inputs read
			' above apply to every look before its boundary arrays are sized.
			For k As Integer = 1 To _looks(0).NumStages
				CopyLookSettings(_looks(0), _looks(k))
			Next

			' Boundary arrays are sized per look from that look's own NumStages, for looks 0 to
			' ReportHeight; _currentStage is a field, so it holds ReportHeight + 1 when this loop
			' ends.
			For _currentStage = 0 To ReportHeight
				ReDim _looks(_currentStage).BE.NominalLevel(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BE.LoBndZ(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BH.NominalLevel(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BH.LoBndZ(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BFE.NominalLevel(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BFE.LoBndZ(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BFH.NominalLevel(_looks(_currentStage).NumStages)
				ReDim _looks(_currentStage).BFH.LoBndZ(_looks(_currentStage).NumStages)
			Next

			' Each design copies the looks into scratch arrays, lets PowerBoundaryTools compute
			' boundaries there, then writes results back per look and stage; the second Copy
			' argument is 1 for designs 1, 2, 4 and 7 and 2 for designs 3, 5, 6, 8 and 9.
			Select Case _looks(0).GSDesign
				Case 1
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					' Design 1 copies results back with CopyLooks rather than cloning, then moves
					' Del(1)'s efficacy bounds and nominal alpha into BE for stages 1 to
					' NumStages.
					CopyLooks(Count + 1, 1, _looks, Look1)
					PowerBoundaryTools.ApplySpendingTablesRepeat(Look1, _panelForm)
					CopyLooks(Count + 1, 1, Look1, _looks)
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
							_looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
							_looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k)
						Next
					Next
				Case 2
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 1, _looks, Look1)
					PowerBoundaryTools.ApplySpendingTablesRepeat(Look1, _panelForm)
					CopyLooks(Count + 1, 1, Look1, _looks)
					For _currentStage = 0 To ReportHeight
						' Unlike design 1 this loop starts at stage 0, BH shares BE's lower bound,
						' and the nominal level is halved, e.g. an AlphaNom of 0.01 gives 0.005;
						' DoubleLoIntoTotal gets BE as both source and target.
						For k As Integer = 0 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
							_looks(_currentStage).BH.LoBndZ(k) = _looks(_currentStage).Del(1).EffBndLow(k)
							_looks(_currentStage).BE.HiBndZ(k) = _looks(_currentStage).Del(1).EffBndUp(k)
							_looks(_currentStage).BE.NominalLevel(k) = _looks(_currentStage).Del(1).AlphaNom(k) / 2
							PowerBoundaryTools.DoubleLoIntoTotal(k, _looks(_currentStage).BE, _looks(_currentStage).BE)
						Next
					Next
				Case 3
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 2, _looks, Look1)
					CopyHarmLooks(Count + 1, 2, _looks, Look2)
					PowerBoundaryTools.ApplySpendingTablesRepeat(Look1, _panelForm)
					PowerBoundaryTools.ApplySpendingTablesRepeat(Look2, _panelForm)
					' Each scratch look is cloned back over the whole record, so hypothesis, alpha
					' and beta are restored from the Hold fields and Sides is forced to 2 after
					' every assignment.
					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 2
					Next

					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							' Direction 1 puts efficacy on BE's upper Z and harm on BH's lower Z,
							' and direction 0 swaps them; _mode 0 negates the bound taken from the
							' scratch upper bound, other modes keep its sign. Any other direction
							' writes no bounds for that stage.
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
									If _mode = 0 Then
										_looks(_currentStage).BH.LoBndZ(k) = -Look2(_currentStage).Del(1).EffBndUp(k)
									Else
										_looks(_currentStage).BH.LoBndZ(k) = Look2(_currentStage).Del(1).EffBndUp(k)
									End If
									' Spending from both scratch looks is copied first and then
									' merged into BE, with the order (BE, BH) here and (BH, BE) in
									' the direction-0 branch.
									PowerBoundaryTools.AssignHiFromLo(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(k, Look2(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
								Case 0
									If _mode = 0 Then
										_looks(_currentStage).BE.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
									Else
										_looks(_currentStage).BE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
									End If
									_looks(_currentStage).BH.HiBndZ(k) = Look2(_currentStage).Del(1).EffBndUp(k)
									PowerBoundaryTools.CopyLoSpending(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(k, Look2(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
							End Select

							' Nominal levels come straight from each scratch look's AlphaNom
							' whatever the direction.
							_looks(_currentStage).BE.NominalLevel(k) = Look1(_currentStage).Del(1).AlphaNom(k)
							_looks(_currentStage).BH.NominalLevel(k) = Look2(_currentStage).Del(1).AlphaNom(k)
						Next
					Next
				Case 4
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 1, _looks, Look1)
					CopyFutilityLooks(Count + 1, 1, _looks, Look2)
					' SubjectCounts has one zeroed slot per index 0 to NumStages; in designs 5, 6,
					' 8 and 9 the overlap loops raise the slot of a single look before
					' recomputing.
					ReDim SubjectCounts(_looks(0).NumStages)
					For EnrollmentPeriods = 0 To _looks(0).NumStages
						SubjectCounts(EnrollmentPeriods) = 0
					Next

					' The efficacy (Look1) and futility (Look2) tables are computed together with
					' first argument 1; design 7 calls the Stage variant instead with the same
					' arguments.
					PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)

					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 1
					Next
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.AssignHiFromLo(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									' Nominal levels are standard normal tail areas, upper tail
									' for an upper bound and lower tail for a lower bound; a bound
									' of 1.96 gives 1 - NormalCdf(1.96), about 0.025.
									_looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
								Case 0
									' Direction 0 mirrors the bounds by negation, so an efficacy
									' upper bound of 2.5 becomes a lower bound of -2.5, and both
									' nominal levels use the lower tail.
									_looks(_currentStage).BE.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.HiBndZ(k) = -Look1(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.CopyLoSpending(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
							End Select
						Next
					Next
				Case 5
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 2, _looks, Look1)
					CopyFutilityLooks(Count + 1, 2, _looks, Look2)
					ReDim SubjectCounts(_looks(0).NumStages)
					For EnrollmentPeriods = 0 To _looks(0).NumStages
						SubjectCounts(EnrollmentPeriods) = 0
					Next
					' With KeepOverlapped 0, each look walks its interim stages 1 to NumStages -
					' 1: every negative futility lower bound raises that look's SubjectCounts slot
					' by one and triggers a full recomputation, and the first non-negative bound
					' ends the walk. Otherwise one computation is done.
					If Look2(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
						For _currentStage = 0 To ReportHeight
							For EnrollmentPeriods = 1 To _looks(0).NumStages - 1
								' Example: if the lower bound at stages 1 and 2 is still negative
								' when checked, the look's slot reaches 2 before stage 3 is
								' examined.
								If Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) < 0 Then
									SubjectCounts(_currentStage) += 1
									PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
								Else
									Exit For
								End If
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
					End If
					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 2
					Next
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							' Design 5 fills both sides without a direction switch: harm bounds
							' are Look1's negated efficacy and futility bounds, so an upper bound
							' of 2.8 gives BH a lower bound of -2.8.
							_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
							_looks(_currentStage).BFE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndLow(k)
							_looks(_currentStage).BH.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
							_looks(_currentStage).BFH.HiBndZ(k) = -Look1(_currentStage).Del(1).EffBndLow(k)
							PowerBoundaryTools.DoubleLoIntoTotal(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
							_looks(_currentStage).BE.NominalLevel(k) = Look1(_currentStage).Del(1).AlphaNom(k)
							' The futility level is the upper tail beyond Look1's lower bound,
							' e.g. a bound of 0 gives 0.5.
							_looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(Look1(_currentStage).Del(1).EffBndLow(k))
						Next
					Next
				Case 6
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					Dim Look3(Count + 1) As GroupSequentialModule.LookType
					Dim Look4(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 2, _looks, Look1)
					CopyFutilityLooks(Count + 1, 2, _looks, Look2)
					CopyHarmLooks(Count + 1, 2, _looks, Look3)
					CopyHarmFutilityLooks(Count + 1, 2, _looks, Look4)
					ReDim SubjectCounts(_looks(0).NumStages)
					For EnrollmentPeriods = 0 To _looks(0).NumStages
						SubjectCounts(EnrollmentPeriods) = 0
					Next
					' As in design 5, but the harm pair (Look3, Look4, first argument 2) is
					' recomputed with the efficacy pair, and a stage counts as overlapping only
					' when neither lower bound has magnitude _missingValue and the Look1 bound
					' lies below the negated Look3 bound.
					If Look2(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTables(2, Look3, Look4, SubjectCounts, _panelForm)
						For _currentStage = 0 To ReportHeight
							For EnrollmentPeriods = 1 To _looks(0).NumStages - 1
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										' Example: lower bounds 0.3 and -0.5 satisfy 0.3 < 0.5, so
										' the slot is raised; a bound of -10 ends the walk
										' instead.
										If Abs(Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And Abs(Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) < -Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) Then
											SubjectCounts(_currentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTables(2, Look3, Look4, SubjectCounts, _panelForm)
										Else
											Exit For
										End If
									Case 0
										' Moving the minus sign shows this is the same inequality
										' as in direction 1, so both directions apply one overlap
										' rule.
										If Abs(Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And Abs(Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And -Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) > Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) Then
											SubjectCounts(_currentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTables(2, Look3, Look4, SubjectCounts, _panelForm)
										Else
											Exit For
										End If
								End Select
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTables(1, Look1, Look2, SubjectCounts, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTables(2, Look3, Look4, SubjectCounts, _panelForm)
					End If
					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 1
					Next
					' Each of the four records takes its Z bound from Look1 or Look3 and its
					' spending from its own scratch look, then BE merges with BH and BFE with BFH;
					' levels use the upper tail for HiBndZ and the lower tail for LoBndZ.
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndLow(k)
									_looks(_currentStage).BH.LoBndZ(k) = -Look3(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFH.HiBndZ(k) = -Look3(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.AssignHiFromLo(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(k, Look3(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(k, Look4(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
									_looks(_currentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
									_looks(_currentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))
								Case 0
									_looks(_currentStage).BE.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.HiBndZ(k) = -Look1(_currentStage).Del(1).EffBndLow(k)
									_looks(_currentStage).BH.HiBndZ(k) = Look3(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFH.LoBndZ(k) = Look3(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.CopyLoSpending(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(k, Look3(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CopyLoSpending(k, Look4(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
									_looks(_currentStage).BH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
									_looks(_currentStage).BFH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))
							End Select
						Next
					Next
				' Design 7 follows design 4 step for step, with only the table computation
				' switched to the Stage variant.
				Case 7
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 1, _looks, Look1)
					CopyFutilityLooks(Count + 1, 1, _looks, Look2)
					ReDim SubjectCounts(_looks(0).NumStages)
					For EnrollmentPeriods = 0 To _looks(0).NumStages
						SubjectCounts(EnrollmentPeriods) = 0
					Next
					PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)

					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 1
					Next
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.AssignHiFromLo(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
								Case 0
									_looks(_currentStage).BE.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.HiBndZ(k) = -Look1(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.CopyLoSpending(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
							End Select
						Next
					Next
				Case 8
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 2, _looks, Look1)
					CopyFutilityLooks(Count + 1, 2, _looks, Look2)
					ReDim SubjectCounts(_looks(0).NumStages)
					For EnrollmentPeriods = 0 To _looks(0).NumStages
						SubjectCounts(EnrollmentPeriods) = 0
					Next
					' Design 8 mirrors design 5, including the overlap walk, with the Stage
					' variant doing every recomputation.
					If Look2(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
						For _currentStage = 0 To ReportHeight
							For EnrollmentPeriods = 1 To _looks(0).NumStages - 1
								If Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) < 0 Then
									SubjectCounts(_currentStage) += 1
									PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
								Else
									Exit For
								End If
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
					End If
					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 2
					Next
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
							_looks(_currentStage).BFE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndLow(k)
							_looks(_currentStage).BH.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
							_looks(_currentStage).BFH.HiBndZ(k) = -Look1(_currentStage).Del(1).EffBndLow(k)
							PowerBoundaryTools.DoubleLoIntoTotal(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
							PowerBoundaryTools.DoubleLoIntoTotal(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
							_looks(_currentStage).BE.NominalLevel(k) = Look1(_currentStage).Del(1).AlphaNom(k)
							' Abs makes the level depend only on the bound's size, so -0.5 and 0.5
							' both give 1 - NormalCdf(0.5), about 0.31.
							_looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(Abs(Look1(_currentStage).Del(1).EffBndLow(k)))
						Next
					Next
				Case 9
					Dim Look1(Count + 1) As GroupSequentialModule.LookType
					Dim Look2(Count + 1) As GroupSequentialModule.LookType
					Dim Look3(Count + 1) As GroupSequentialModule.LookType
					Dim Look4(Count + 1) As GroupSequentialModule.LookType
					CopyLooks(Count + 1, 2, _looks, Look1)
					CopyFutilityLooks(Count + 1, 2, _looks, Look2)
					CopyHarmLooks(Count + 1, 2, _looks, Look3)
					CopyHarmFutilityLooks(Count + 1, 2, _looks, Look4)
					ReDim SubjectCounts(_looks(0).NumStages)
					For EnrollmentPeriods = 0 To _looks(0).NumStages
						SubjectCounts(EnrollmentPeriods) = 0
					Next
					' Design 9 mirrors design 6, using the same missing-value and overlap tests
					' with the Stage variant for both pairs.
					If Look2(0).BFE.KeepOverlapped = 0 Then
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Look3, Look4, SubjectCounts, _panelForm)
						For _currentStage = 0 To ReportHeight
							For EnrollmentPeriods = 1 To _looks(0).NumStages - 1
								Select Case _looks(_currentStage).BE.TestDirection
									Case 1
										If Abs(Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And Abs(Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) < -Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) Then
											SubjectCounts(_currentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Look3, Look4, SubjectCounts, _panelForm)
										Else
											Exit For
										End If
									Case 0
										If Abs(Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And Abs(Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods)) <> _missingValue And -Look1(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) > Look3(_currentStage).Del(1).EffBndLow(EnrollmentPeriods) Then
											SubjectCounts(_currentStage) += 1
											PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
											PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Look3, Look4, SubjectCounts, _panelForm)
										Else
											Exit For
										End If
								End Select
							Next
						Next
					Else
						PowerBoundaryTools.ApplyDualSpendingTablesStage(1, Look1, Look2, SubjectCounts, _panelForm)
						PowerBoundaryTools.ApplyDualSpendingTablesStage(2, Look3, Look4, SubjectCounts, _panelForm)
					End If
					For I100 As Integer = 0 To Count + 1
						_looks(I100) = Look1(I100).Clone()
						_looks(I100).AlternativeHypo = _looks(I100).AlternativeHypoHold
						_looks(I100).TestAlpha = _looks(I100).TestAlphaHold
						_looks(I100).TestBeta = _looks(I100).TestBetaHold
						_looks(I100).Sides = 1
					Next
					For _currentStage = 0 To ReportHeight
						For k As Integer = 1 To _looks(_currentStage).NumStages
							Select Case _looks(_currentStage).BE.TestDirection
								Case 1
									_looks(_currentStage).BE.HiBndZ(k) = Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.LoBndZ(k) = Look1(_currentStage).Del(1).EffBndLow(k)
									_looks(_currentStage).BH.LoBndZ(k) = -Look3(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFH.HiBndZ(k) = -Look3(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.AssignHiFromLo(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CopyLoSpending(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.CopyLoSpending(k, Look3(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.AssignHiFromLo(k, Look4(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BE, _looks(_currentStage).BH, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFH, _looks(_currentStage).BFE, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BE.HiBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.LoBndZ(k))
									_looks(_currentStage).BH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BH.LoBndZ(k))
									_looks(_currentStage).BFH.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.HiBndZ(k))
								Case 0
									_looks(_currentStage).BE.LoBndZ(k) = -Look1(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFE.HiBndZ(k) = -Look1(_currentStage).Del(1).EffBndLow(k)
									_looks(_currentStage).BH.HiBndZ(k) = Look3(_currentStage).Del(1).EffBndUp(k)
									_looks(_currentStage).BFH.LoBndZ(k) = Look3(_currentStage).Del(1).EffBndLow(k)
									PowerBoundaryTools.CopyLoSpending(k, Look1(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.AssignHiFromLo(k, Look2(_currentStage).BE, _looks(_currentStage).BFE)
									PowerBoundaryTools.AssignHiFromLo(k, Look3(_currentStage).BE, _looks(_currentStage).BH)
									PowerBoundaryTools.CopyLoSpending(k, Look4(_currentStage).BE, _looks(_currentStage).BFH)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BH, _looks(_currentStage).BE, _looks(_currentStage).BE)
									PowerBoundaryTools.CombineSpendingBounds(k, _looks(_currentStage).BFE, _looks(_currentStage).BFH, _looks(_currentStage).BFE)
									_looks(_currentStage).BE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BE.LoBndZ(k))
									_looks(_currentStage).BFE.NominalLevel(k) = DistributionFunctions.NormalCdf(_looks(_currentStage).BFE.HiBndZ(k))
									_looks(_currentStage).BH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BH.HiBndZ(k))
									_looks(_currentStage).BFH.NominalLevel(k) = 1 - DistributionFunctions.NormalCdf(_looks(_currentStage).BFH.LoBndZ(k))
							End Select
						Next
					Next
			End Select

			' Both steps run after every design has written its boundaries and before the optional
			' information step and the print layout.
			ConvertEffBndToStage()
			SetFinalStageCounts()

			' The extra information step runs only when the simulation flag is set and _mode is 0.
			If _simulationFlag <> 0 Then
				If _mode = 0 Then
					CalculateInf()
				End If
			End If
			BuildPrintLayout(_looks(0).TestAlpha, CInt(_looks(0).TestAlpha))
			' The alpha and decision texts are each built from a prefix, a value formatted with
			' one shared pattern, and the closing string also used for the function names above.
			_groupSequence.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_groupSequence.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
			_groupSequence.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_groupSequence.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
			' The working title set before data collection is replaced here, and the form then
			' builds report section 1 from Buffer.
			Buffer.Ptt.Title = StringTable.ReadString(1117394)
			Buffer.FirstTopTitle = 1
			_panelForm.BuildProcSettingsReport(1, Buffer)
' Done is the common exit: the success path falls into it and the error handler resumes here, and
' Exit Sub keeps control from running into the handlers below.
Done:
			AutoReportModule.RestoreOutputView(True)
			System.Windows.Forms.Cursor.Current = Cursors.Default
			Exit Sub

' Reached only through On Error; Resume Done clears the error state and returns to the common
' exit.
ErrorMessage:
			System.Windows.Forms.Cursor.Current = Cursors.Default
			SeriesModule.ShowErrorMessage()
			Resume Done
		End If
' Reached by GoTo from each failed check, and by falling out of the If when the spending step left
' a message; FileNameText is shown as a fatal message and the method ends.
BadInput:
		System.Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(FileNameText)

	End Sub

End Class
End Namespace
