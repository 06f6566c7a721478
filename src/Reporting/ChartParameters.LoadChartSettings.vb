' Loads a panel form's chart options into the shared chart parameters and class state, then builds
' the report in two passes. Each pass reads a row-selection method and an optional keep or remove
' filter variable from panel objects. For the filter variable it records the number, format, data
' type and last filled row, and it builds the OutputPath text from them. Between the passes, the
' analysis variables and optional label variables are gathered into FactorsMain, ValueItems and
' LabelTexts, and their longest filled column sets NumRows. Both passes call ComputeChartData and
' then BuildReport, and a non-empty ReportTitle ends the run with a fatal message.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System
Imports ZENDEZO.Utility
Imports TXTextControl
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ChartParameters

	''' <summary>
	''' The first pass takes its rows from panel objects 4, 5, 6 and 163 and uses DegreesOfFreedom
	''' 1. The second pass takes its rows from 8, 9, 10 and 164, forces FixedMeanInt to 1, PageCount
	''' to 1, FrameCount to 3 and DegreesOfFreedom to 2, and adds PrintXbarRows, the report header
	''' and the settings report.
	''' </summary>
	Friend Sub LoadChartSettings(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef frm As ZENDEZO.PanelFrm)
		PanelObjects = panelObjs
		PanelForm = frm
		PlotRenderer.InitializeSymbols(ScatterInput)
		AutoReportModule.InitRuler(HeSettings.TitleRuler)
		XbarChartFunctions.InitializeXbarParams(_chartParams)
		' RawValues gets indices 0 through 6.
		ReDim RawValues(6)
		Dim jx As Integer
		jx = 1
		PlotRenderer.CreateScatterPlotGroups(jx, ScatterPlots)
		' Every exit below L3, L4 and the normal path sets the cursor back to Default.
		Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		ReDim TextLines(2)
		ReDim NoteLines(1)
		' The handler covers only the statements from here on. A runtime error jumps to L3, which
		' shows a message and resumes at L2 so the output view is still restored.
		On Error GoTo L3

		IndexOffset = 1 ' errornumber
		Description = ""

		' Headers filled here is read by index further down: 3, 37, and the ranges 51 to 74 and 76
		' to 99.
		StringTables2.LoadStringTable(procId, Headers)
		_chartParams.RangeChart = 0 'on individuals chart
		_chartParams.showCusum = PanelObjects(54).V(0)

		_chartParams.CusumH = SpecialFunctions.ToDouble2(PanelObjects(121).V(0))
		_chartParams.CuSumK = SpecialFunctions.ToDouble2(PanelObjects(122).V(0))
		_chartParams.CalcRows.rowList = PanelObjects(166).V(0)
		_chartParams.CuSumRestart = SpecialFunctions.ToDouble2(PanelObjects(123).V(0))
		_chartParams.CuSumStart = SpecialFunctions.ToDouble2(PanelObjects(251).V(0))
		_chartParams.ShowLowerLimit = PanelObjects(165).V(0)
		_chartParams.shownormal = PanelObjects(125).V(0)
		_chartParams.normalcount = SpecialFunctions.ToDouble2(PanelObjects(126).V(0))
		_chartParams.showHistoSpecs = PanelObjects(203).V(0)
		_chartParams.CalcRows.Method = PanelObjects(4).V(0)
		_chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(PanelObjects(5).V(0))
		_chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(PanelObjects(6).V(0))
		_chartParams.CalcRows.N = SpecialFunctions.ToDouble2(PanelObjects(163).V(0))
		' ChartRows mirrors CalcRows from the same four panel objects, so both start with the same
		' row selection.
		_chartParams.ChartRows.Method = PanelObjects(4).V(0)
		_chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(PanelObjects(5).V(0))
		_chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(PanelObjects(6).V(0))
		_chartParams.ChartRows.N = SpecialFunctions.ToDouble2(PanelObjects(163).V(0))
		_chartParams.ReportSubTitle = PanelObjects(42).V(0)
		_chartParams.PlotSubtitle = PanelObjects(43).V(0)
		OutputPath = ""

		' RepeatCount is the upper bound passed to every FindLastFilledRow call until it is
		' replaced by PrintWidth further down.
		RepeatCount = ProcDataHelpers.GetNonEmptyRowCount
		_chartParams.InputType = 1
		Caption = ""

		If _chartParams.InputType = 0 Then
			_chartParams.RespVar = SpecParser.ParseSingleIndex(0, PanelObjects(208).V(0))
			ReDim RespVarFactors(1)
			Call ProcDataHelpers.InitializeFactors(PanelObjects(208).V(0), 0, 0, RespVarCount, RespVarFactors)
			RespLastRow = 0
			If RespVarCount > 0 Then
				_chartParams.RespVar = RespVarFactors(1).Var.VarNo
				_chartParams.RespVarFormat = RespVarFactors(1).Var.Format
				_chartParams.RespVarDataType = RespVarFactors(1).Var.DataType
				RespLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, RepeatCount)
				Caption = RespVarFactors(1).VarNameLabel
			End If
			_chartParams.SubgroupType = 1
			If _chartParams.SubgroupType = 0 Then
				_chartParams.SubgroupVar = SpecParser.ParseSingleIndex(0, PanelObjects(209).V(0))
				ReDim SubgroupVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(209).V(0), 0, 0, SubgroupVarCount, SubgroupVarFactors)
				SubgroupLastRow = 0
				If SubgroupVarCount > 0 Then
					_chartParams.SubgroupVar = SubgroupVarFactors(1).Var.VarNo
					_chartParams.SubgroupVarFormat = SubgroupVarFactors(1).Var.Format
					_chartParams.SubgroupVarDataType = SubgroupVarFactors(1).Var.DataType
					SubgroupLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, RepeatCount)
				End If
			Else
				_chartParams.SubgroupSize = 1
			End If
		End If

		' StageType decides which branch runs below. Zero uses the plain row methods 0 to 5. Any
		' other value overwrites CalcRows.Method with 6 or 7 and reads RowKeepMethod from the
		' panel.
		_chartParams.StageType = PanelObjects(239).V(0)
		_chartParams.StagesSpecType = PanelObjects(240).V(0)
		If _chartParams.StageType = 0 Then
			' The filter variable for method 4 comes from panel objects 217 and 218, and the one
			' for method 5 from 219 and 220. When no variable is found, the count stays 0 and the
			' VarNo from ParseSingleIndex is kept.
			If _chartParams.CalcRows.Method = 4 Then
				_chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(217).V(0))
				ReDim KeepOneVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(217).V(0), 0, 0, KeepOneVarCount, KeepOneVarFactors)
				KeepOneLastRow = 0
				If KeepOneVarCount > 0 Then
					_chartParams.KeepRowsCalcOneVar = KeepOneVarFactors(1).Var.VarNo
					_chartParams.KeepRowsCalcOneVarFormat = KeepOneVarFactors(1).Var.Format
					_chartParams.KeepRowsCalcOneVarDataType = KeepOneVarFactors(1).Var.DataType
					KeepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, RepeatCount)
				End If
				_chartParams.KeepRowsCalcOneVal = PanelObjects(218).V(0)
			End If

			If _chartParams.CalcRows.Method = 5 Then
				_chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(219).V(0))
				ReDim RemoveOneVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(219).V(0), 0, 0, RemoveOneVarCount, RemoveOneVarFactors)
				RemoveOneLastRow = 0
				If RemoveOneVarCount > 0 Then
					_chartParams.RemoveRowsCalcOneVar = RemoveOneVarFactors(1).Var.VarNo
					_chartParams.RemoveRowsCalcOneVarFormat = RemoveOneVarFactors(1).Var.Format
					_chartParams.RemoveRowsCalcOneVarDataType = RemoveOneVarFactors(1).Var.DataType
					RemoveOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, RepeatCount)
				End If
				_chartParams.RemoveRowsCalcOneVal = PanelObjects(220).V(0)
			End If


			' Methods 4 and 5 both set RowKeepMethod to 1 and differ only in which factor array
			' and string pieces make up OutputPath. Methods 0 to 3 leave OutputPath empty here.
			If _chartParams.InputType = 1 Then
				Select Case _chartParams.CalcRows.Method
					Case 0 'all rows, do nothing
					Case 1 'first/last, do nothing
					Case 2 'first n, consec, do nothing
					Case 3 'last n, consec, do nothing
					Case 4 'first n , notconsec
						_chartParams.CalcRows.RowKeepMethod = 1
						' KeepOneVarFactors and RemoveOneVarFactors were sized and filled above under the same
						' Method test, so index 1 exists here even when no variable was found.
						OutputPath = StringTable.ReadString(946769) + KeepOneVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
					Case 5 'last n, not consec
						_chartParams.CalcRows.RowKeepMethod = 1
						OutputPath = StringTable.ReadString(946769) + RemoveOneVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))

				End Select
			Else
				Select Case _chartParams.CalcRows.Method
					Case 0
						' In this branch every method, including 0 to 3, writes OutputPath;
						' methods 1 to 3 splice the raw panel values for first, last or N between
						' table strings.
						OutputPath = StringTable.ReadString(1149677)
					Case 1
						OutputPath = StringTable.ReadString(1149722) & PanelObjects(5).V(0) & StringTable.ReadString(946523) & PanelObjects(6).V(0)
					Case 2
						OutputPath = StringTable.ReadString(1149779) & PanelObjects(163).V(0) & StringTable.ReadString(946911)
					Case 3
						OutputPath = StringTable.ReadString(1149846) & PanelObjects(163).V(0) & StringTable.ReadString(946911)
					Case 4
						OutputPath = StringTable.ReadString(946769) + KeepOneVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
					Case 5
						OutputPath = StringTable.ReadString(946769) + RemoveOneVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
				End Select
			End If
		Else
			' With stages on, the row method from the panel is replaced: 7 when a stage variable
			' is named (StagesSpecType 0), otherwise 6.
			_chartParams.CalcRows.RowKeepMethod = PanelObjects(241).V(0)
			If _chartParams.StagesSpecType = 0 Then
				_chartParams.StageVar = SpecParser.ParseSingleIndex(0, PanelObjects(227).V(0))
				ReDim StageVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(227).V(0), 0, 0, StageVarCount, StageVarFactors)
				StageLastRow = 0
				If StageVarCount > 0 Then
					_chartParams.StageVar = StageVarFactors(1).Var.VarNo
					_chartParams.StageVarFormat = StageVarFactors(1).Var.Format
					_chartParams.StageVarDataType = StageVarFactors(1).Var.DataType
					StageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, RepeatCount)
				End If
				_chartParams.CalcRows.Method = 7
			Else
				_chartParams.CalcRows.Method = 6
			End If
			' This default text stays only when RowKeepMethod is neither 1 nor 2; either filter
			' block below replaces it.
			OutputPath = StringTable.ReadString(1149911)

			If _chartParams.CalcRows.RowKeepMethod = 1 Then
				_chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(242).V(0))
				ReDim KeepMultVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(242).V(0), 0, 0, KeepMultVarCount, KeepMultVarFactors)
				KeepMultLastRow = 0
				If KeepMultVarCount > 0 Then
					_chartParams.KeepRowsCalcMultVar = KeepMultVarFactors(1).Var.VarNo
					_chartParams.KeepRowsCalcMultVarFormat = KeepMultVarFactors(1).Var.Format
					_chartParams.KeepRowsCalcMultVarDataType = KeepMultVarFactors(1).Var.DataType
					KeepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, RepeatCount)
				End If
				_chartParams.KeepRowsCalcMultVal = PanelObjects(243).V(0)
				OutputPath = StringTable.ReadString(946769) + KeepMultVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, KeepMultVarFactors(1))
			End If

			If _chartParams.CalcRows.RowKeepMethod = 2 Then
				_chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(244).V(0))
				ReDim RemoveMultVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(244).V(0), 0, 0, RemoveMultVarCount, RemoveMultVarFactors)
				RemoveMultLastRow = 0
				If RemoveMultVarCount > 0 Then
					_chartParams.RemoveRowsCalcMultVar = RemoveMultVarFactors(1).Var.VarNo
					_chartParams.RemoveRowsCalcMultVarFormat = RemoveMultVarFactors(1).Var.Format
					_chartParams.RemoveRowsCalcMultVarDataType = RemoveMultVarFactors(1).Var.DataType
					RemoveMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, RepeatCount)
				End If
				_chartParams.RemoveRowsCalcMultVal = PanelObjects(245).V(0)
				OutputPath = StringTable.ReadString(946769) + RemoveMultVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, RemoveMultVarFactors(1))
			End If
		End If

		' Each multiplier's flag starts at 1 and drops to 0 when the converted multiplier is 0.
		' For example, 3 keeps PrimaryFlag 1, and 0 clears it.
		_chartParams.RSpecType = PanelObjects(233).V(0)
		_chartParams.RValues = PanelObjects(234).V(0)
		_chartParams.PrimaryMult = SpecialFunctions.ToDouble2(PanelObjects(12).V(0))
		_chartParams.SecondaryMult = SpecialFunctions.ToDouble2(PanelObjects(13).V(0))
		_chartParams.PrimaryFlag = 1
		_chartParams.SecondaryFlag = 1
		If _chartParams.PrimaryMult = 0 Then _chartParams.PrimaryFlag = 0
		If _chartParams.SecondaryMult = 0 Then _chartParams.SecondaryFlag = 0

		Threshold = SpecialFunctions.ToDouble2(PanelObjects(32).V(0))
		Tolerance = SpecialFunctions.ToDouble2(PanelObjects(19).V(0))
		' Each call fills a flag and value pair from one panel text: lower spec, upper spec, then
		' target.
		ControlChartRules.ParseSpecLimit(PanelObjects(33).V(0), _chartParams.LowerSpecFlag, _chartParams.LowerSpec)
		ControlChartRules.ParseSpecLimit(PanelObjects(34).V(0), _chartParams.UpperSpecFlag, _chartParams.UpperSpec)
		ControlChartRules.ParseSpecLimit(PanelObjects(35).V(0), _chartParams.TargetFlag, _chartParams.Target)

		' A positive frame count is raised by one, so 4 becomes 5. Zero or a negative value is
		' left unchanged.
		FrameCount = PanelObjects(15).V(0)
		If FrameCount > 0 Then
			FrameCount = FrameCount + 1
		End If
		' Without stages a single fixed mean and sigma are read. With stages, ranges of values go
		' into LowerLimits and UpperLimits, bounded by RepeatCount. ConvergenceCode and StatusCode
		' take FixedMeanInt and FrameCount after these reads.
		If _chartParams.StageType = 0 Then
			PanelValueReader.ReadPanelCell(36, 37, 38, _chartParams.FixedMeanInt, _chartParams.fixedxbar, PanelObjects)
			PanelValueReader.ReadPanelIndexed(FrameCount, 40, 41, PageCount, _chartParams.FixedSigma, PanelObjects)
		Else
			PanelValueReader.ReadPanelRange(1, 36, 37, 38, _chartParams.FixedMeanInt, LowerLimits, RepeatCount, IterationCount, PanelObjects)
			PanelValueReader.ReadPanelRange(2, FrameCount, 40, 41, PageCount, UpperLimits, RepeatCount, MaxIterations, PanelObjects)
		End If
		ConvergenceCode = _chartParams.FixedMeanInt
		StatusCode = FrameCount

		LineCount = SpecialFunctions.ToDouble2(PanelObjects(66).V(0))
		If LineCount > 0 Then
			' The format has nine '#' characters, a table string, then LineCount zeros. For
			' example, LineCount 3 ends in "000", and LineCount 0 or less uses a different table
			' string instead.
			_chartParams.LabelFmt = New String("#"c, 9) + StringTable.ReadString(260363) + New String("0"c, LineCount)
		Else
			_chartParams.LabelFmt = New String("#"c, 9) + StringTable.ReadString(5922)
		End If

		ShapeCode = SpecialFunctions.ToDouble2(PanelObjects(31).V(0))

		' BatchSize is 0 only when ShapeCode is 0. Any other value, negatives included, gives 1.
		If ShapeCode = 0 Then
			BatchSize = 0
		Else
			BatchSize = 1
		End If
		'always show center line, specs, etc so that panel object works properly later.
		_chartParams.ShowMean = 1
		_chartParams.showtrend = 1
		_chartParams.showIndData = 1
		_chartParams.showspecs = 1
		_chartParams.showzones = 1
		_chartParams.UseRuns = 1
		_chartParams.Showruns = 1
		_chartParams.ShowEwmaXbar = PanelObjects(51).V(0)
		_chartParams.ShowMA = PanelObjects(53).V(0)
		_chartParams.MaWidth = SpecialFunctions.ToDouble2(PanelObjects(18).V(0))
		_chartParams.ShowEwmaR = PanelObjects(52).V(0)
		_chartParams.Ewma = SpecialFunctions.ToDouble2(PanelObjects(17).V(0))

		ChartHelpers.PollForCancel()
		' The factor is computed only when either EWMA plot is on. For example, Ewma 0.2 gives 0.2
		' / 1.8, about 0.111.
		If (_chartParams.ShowEwmaXbar <> 0) Or (_chartParams.ShowEwmaR <> 0) Then
			_chartParams.EwmaFactor = _chartParams.Ewma / (2 - _chartParams.Ewma)
		End If
		GridCount = PanelObjects(48).V(0)
		ZoomLevel = PanelObjects(46).V(0)
		_chartParams.ShowXBARplot = PanelObjects(49).V(0)
		_chartParams.ShowHistogram = PanelObjects(55).V(0)
		_chartParams.ShowRplot = PanelObjects(50).V(0)

		_chartParams.rowvarskip = SpecialFunctions.ToDouble2(PanelObjects(16).V(0))
		_chartParams.showOOClabels = 1

		'setup vectors for multiple pages
		LineCount = 0
		' LineCount counts the loop passes from 0, so it ends as the number of values stored. If
		' [Step] holds fractions, GuessValues(1) to (8) receive -3.5 to 3.5 in steps of 1.
		For [Step] = -3.5 To 3.5
			LineCount = LineCount + 1
			GuessValues(LineCount) = [Step]
		Next

		' Slot LineCount reads Headers(LineCount + 49), so FittedValues(2) comes from Headers(51)
		' and FittedValues(25) from Headers(74). Index 1 is not written.
		For LineCount = 2 To 25
			FittedValues(LineCount) = SpecialFunctions.ParseDouble(Headers((LineCount + 49)))
		Next
		' Same pattern with offset 74: SampleValues(2) to (25) come from Headers(76) to
		' Headers(99).
		For LineCount = 2 To 25
			SampleValues(LineCount) = SpecialFunctions.ParseDouble(Headers((LineCount + 74)))
		Next
		TotalValue = 2 * 3.14159265358979
		ListSamples.LoadDefaultSizes(SliceCount, 0)

		RepeatCount = ProcDataHelpers.GetNonEmptyRowCount

		' PrintWidth starts as the label variable's last filled row. The loop below raises it to
		' the longest analysis column, and the result then becomes RepeatCount.
		_chartParams.LabelVar = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
		ReDim LabelVarFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, LabelVarCount, LabelVarFactors)
		PrintWidth = 0
		If LabelVarCount > 0 Then
			_chartParams.LabelVar = LabelVarFactors(1).Var.VarNo
			_chartParams.LabelVarFormat = LabelVarFactors(1).Var.Format
			PrintWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.LabelVar, RepeatCount)
		End If
		_chartParams.PointLabelVar = SpecParser.ParseSingleIndex(0, PanelObjects(228).V(0))
		ReDim PointLabelVarFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(228).V(0), 0, 0, PointLabelVarCount, PointLabelVarFactors)
		PointLabelLastRow = 0
		If PointLabelVarCount > 0 Then
			_chartParams.PointLabelVar = PointLabelVarFactors(1).Var.VarNo
			_chartParams.PointLabelVarFormat = PointLabelVarFactors(1).Var.Format
			_chartParams.PointLabelVarDataType = PointLabelVarFactors(1).Var.DataType
			PointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelVar, RepeatCount)
		End If
		If _chartParams.InputType = 1 Then
			' FactorsMain(1) to FactorsMain(NumVars) hold the analysis variables. With none,
			' Headers(37) becomes ReportTitle and L4 shows it, skipping all report building.
			Call ProcDataHelpers.InitializeFactors(PanelObjects(208).V(0), 0, 0, _chartParams.NumVars, FactorsMain)
			If _chartParams.NumVars < 1 Then
				ReportTitle = (Headers(37))
				GoTo L4
			End If
		End If

		ChartHelpers.PollForCancel()
		NodeIndex = SpecParser.ParseSingleIndex(0, PanelObjects(56).V(0))
		SeedValue = SpecParser.ParseSingleIndex(0, PanelObjects(57).V(0))

		'get the rowset vars
		SelectionIndexes(1) = 0
		SelectionIndexes(2) = 0
		' The label variable and the point-label variable are appended after the analysis
		' variables, in that order. For example, with NumVars 3 and both present, slot 4 is the
		' label and slot 5 is the point label, and FillCode ends at 5. ReDim Preserve keeps the
		' earlier slots.
		If _chartParams.LabelVar > 0 Then
			ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.LabelVar, VarInfo)
			'take care of labelvar point label
			FillCode = _chartParams.NumVars + 1
			SlotIndex = FillCode
			ReDim Preserve FactorsMain(FillCode)
			FactorsMain(FillCode) = LabelVarFactors(1)
		Else
			FillCode = _chartParams.NumVars
		End If
		If _chartParams.PointLabelVar > 0 Then
			' This call overwrites VarInfo when both label variables exist, so the format applied
			' to slot FillCode further down always belongs to the variable actually stored in that
			' last slot.
			ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, VarInfo)
			FillCode = FillCode + 1
			MaxSlots = FillCode
			ReDim Preserve FactorsMain(FillCode)
			FactorsMain(FillCode) = PointLabelVarFactors(1)
		End If
		' Index 0 of LabelTexts and TitleTexts is a header entry, and indices 1 to FillCode follow
		' the FactorsMain slots.
		ReDim LabelTexts(FillCode)
		ReDim TitleTexts(FillCode)
		LabelTexts(0) = Headers(3)
		TitleTexts(0) = ""

		ReDim ValueItems(FillCode)
		WarningCount = 0
		RowCount = 0
		' The loop also finds WarningCount, the largest VarNo across all slots, and PrintWidth,
		' the longest filled column.
		For LineCount = 1 To FillCode
			LabelTexts(LineCount) = ProcDataHelpers.GetVarDisplayName(FactorsMain(LineCount), SliceCount, 0)
			ValueItems(LineCount) = FactorsMain(LineCount).Var
			If WarningCount < FactorsMain(LineCount).Var.VarNo Then
				WarningCount = FactorsMain(LineCount).Var.VarNo
			End If
			' check for noncontiguous blocks in variables
			If (LineCount <= _chartParams.NumVars) And (LineCount > 1) Then
				If (Math.Abs(FactorsMain(LineCount).Var.VarNo - FactorsMain(LineCount - 1).Var.VarNo) > 1) Then RowCount = 1
			End If

			DecimalPlaces = ProcDataHelpers.FindLastFilledRow(FactorsMain(LineCount).Var.VarNo, RepeatCount)
			If DecimalPlaces > PrintWidth Then
				PrintWidth = DecimalPlaces
			End If
			ChartHelpers.PollForCancel()
		Next
		' With InputType 0 the row count comes from the subgroup or response variable alone,
		' replacing the maximum found above.
		If _chartParams.InputType = 0 Then
			If _chartParams.SubgroupType = 0 Then
				PrintWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, RepeatCount)
			Else
				PrintWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, RepeatCount)
			End If
		End If
		RepeatCount = PrintWidth
		' RowCount 1 means the names are listed one by one, joined by a separator string.
		' Otherwise the variables form one contiguous block, and the caption is the first and last
		' names around a range string.
		If _chartParams.NumVars = 1 Then RowCount = 1
		If _chartParams.InputType = 1 Then
			If RowCount = 1 Then
				For LineCount = 1 To _chartParams.NumVars
					Caption = Caption + FactorsMain(LineCount).VarNameLabel
					If LineCount < _chartParams.NumVars Then Caption = Caption + StringTable.ReadString(37484)
				Next
			Else
				Caption = FactorsMain(1).VarNameLabel + StringTable.ReadString(1753) + FactorsMain(_chartParams.NumVars).VarNameLabel
			End If
		End If
		'adjust for rowset labels
		If (_chartParams.LabelVar > 0) Or (_chartParams.PointLabelVar > 0) Then
			ValueItems(FillCode).InternalType = _InternalType.Text
			If Len(VarInfo.Format) > 0 Then
				ValueItems(FillCode).Format = VarInfo.Format
				ValueItems(FillCode).formatflag = 1
			End If
		End If
		' The chart covers rows 1 to RepeatCount, the longest filled column found above.
		_chartParams.NumRows = RepeatCount
		_chartParams.RowStart = 1
		_chartParams.RowStop = _chartParams.NumRows

		ValuePrecision = PanelObjects(45).V(0)
		' A panel value of 1 gives precision 0, and every other value gives 2.
		If ValuePrecision = 1 Then
			ValuePrecision = 0
		Else
			ValuePrecision = 2
		End If
		AutoReportModule.ResetDocumentState(HeSettings)

		' PrepareReport and SetReportTitles run once and serve both passes. ComputeChartData
		' reports failure through a non-empty ReportTitle, which skips BuildReport and goes to L4.
		Call PrepareReport()
		Call SetReportTitles()
		DegreesOfFreedom = 1
		Call ComputeChartData()
		If Len(ReportTitle) > 0 Then GoTo L4
		BuildReport()

		' OutputPath is cleared so the second pass builds its own row-selection text from its own
		' panel objects.
		OutputPath = ""

		_chartParams.CalcRows.Method = PanelObjects(8).V(0)
		_chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(PanelObjects(9).V(0))
		_chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(PanelObjects(10).V(0))
		_chartParams.CalcRows.N = SpecialFunctions.ToDouble2(PanelObjects(164).V(0))
		_chartParams.ChartRows.Method = PanelObjects(8).V(0)
		_chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(PanelObjects(9).V(0))
		_chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(PanelObjects(10).V(0))
		_chartParams.ChartRows.N = SpecialFunctions.ToDouble2(PanelObjects(164).V(0))

		If _chartParams.StageType = 0 Then

			' The second pass reads its filter variables from panel objects 221 to 224 instead of
			' 217 to 220, and the bound passed to FindLastFilledRow is now the updated
			' RepeatCount.
			If _chartParams.CalcRows.Method = 4 Then
				_chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(221).V(0))
				ReDim KeepOneVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(221).V(0), 0, 0, KeepOneVarCount, KeepOneVarFactors)
				KeepOneLastRow = 0
				If KeepOneVarCount > 0 Then
					_chartParams.KeepRowsCalcOneVar = KeepOneVarFactors(1).Var.VarNo
					_chartParams.KeepRowsCalcOneVarFormat = KeepOneVarFactors(1).Var.Format
					_chartParams.KeepRowsCalcOneVarDataType = KeepOneVarFactors(1).Var.DataType
					KeepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, RepeatCount)
				End If
				_chartParams.KeepRowsCalcOneVal = PanelObjects(222).V(0)
			End If

			If _chartParams.CalcRows.Method = 5 Then
				_chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(223).V(0))
				ReDim RemoveOneVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(223).V(0), 0, 0, RemoveOneVarCount, RemoveOneVarFactors)
				RemoveOneLastRow = 0
				If RemoveOneVarCount > 0 Then
					_chartParams.RemoveRowsCalcOneVar = RemoveOneVarFactors(1).Var.VarNo
					_chartParams.RemoveRowsCalcOneVarFormat = RemoveOneVarFactors(1).Var.Format
					_chartParams.RemoveRowsCalcOneVarDataType = RemoveOneVarFactors(1).Var.DataType
					RemoveOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, RepeatCount)
				End If
				_chartParams.RemoveRowsCalcOneVal = PanelObjects(224).V(0)
			End If

			If _chartParams.InputType = 1 Then
				Select Case _chartParams.CalcRows.Method
					Case 0 'all rows, do nothing
					Case 1 'first/last, do nothing
					Case 2 'first n, consec, do nothing
					Case 3 'last n, consec, do nothing
					Case 4 'first n , notconsec
						_chartParams.CalcRows.RowKeepMethod = 1
						OutputPath = StringTable.ReadString(946769) + KeepOneVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
					Case 5 'last n, not consec
						_chartParams.CalcRows.RowKeepMethod = 1
						OutputPath = StringTable.ReadString(946769) + RemoveOneVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
				End Select
			Else
				Select Case _chartParams.CalcRows.Method
					Case 0
						OutputPath = StringTable.ReadString(1149677)
					Case 1
						OutputPath = StringTable.ReadString(1149722) & PanelObjects(9).V(0) & StringTable.ReadString(946523) & PanelObjects(10).V(0)
					Case 2
						OutputPath = StringTable.ReadString(1149779) & PanelObjects(164).V(0) & StringTable.ReadString(946911)
					Case 3
						OutputPath = StringTable.ReadString(1149846) & PanelObjects(164).V(0) & StringTable.ReadString(946911)
					Case 4
						OutputPath = StringTable.ReadString(946769) + KeepOneVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
					Case 5
						OutputPath = StringTable.ReadString(946769) + RemoveOneVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
				End Select
			End If
		Else
			' The stage variable is still read from panel object 227, the same as the first pass.
			' RowKeepMethod and the keep and remove filters come from 246 to 250.
			_chartParams.CalcRows.RowKeepMethod = PanelObjects(246).V(0)
			If _chartParams.StagesSpecType = 0 Then
				_chartParams.StageVar = SpecParser.ParseSingleIndex(0, PanelObjects(227).V(0))
				ReDim StageVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(227).V(0), 0, 0, StageVarCount, StageVarFactors)
				StageLastRow = 0
				If StageVarCount > 0 Then
					_chartParams.StageVar = StageVarFactors(1).Var.VarNo
					_chartParams.StageVarFormat = StageVarFactors(1).Var.Format
					_chartParams.StageVarDataType = StageVarFactors(1).Var.DataType
					StageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, RepeatCount)
				End If
				_chartParams.CalcRows.Method = 7
			Else
				_chartParams.CalcRows.Method = 6
			End If
			OutputPath = StringTable.ReadString(1149911)

			If _chartParams.CalcRows.RowKeepMethod = 1 Then
				_chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(247).V(0))
				ReDim KeepMultVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(247).V(0), 0, 0, KeepMultVarCount, KeepMultVarFactors)
				KeepMultLastRow = 0
				If KeepMultVarCount > 0 Then
					_chartParams.KeepRowsCalcMultVar = KeepMultVarFactors(1).Var.VarNo
					_chartParams.KeepRowsCalcMultVarFormat = KeepMultVarFactors(1).Var.Format
					_chartParams.KeepRowsCalcMultVarDataType = KeepMultVarFactors(1).Var.DataType
					KeepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, RepeatCount)
				End If
				_chartParams.KeepRowsCalcMultVal = PanelObjects(248).V(0)
				OutputPath = StringTable.ReadString(946769) + KeepMultVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, KeepMultVarFactors(1))
			End If

			If _chartParams.CalcRows.RowKeepMethod = 2 Then
				_chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(249).V(0))
				ReDim RemoveMultVarFactors(1)
				Call ProcDataHelpers.InitializeFactors(PanelObjects(249).V(0), 0, 0, RemoveMultVarCount, RemoveMultVarFactors)
				RemoveMultLastRow = 0
				If RemoveMultVarCount > 0 Then
					_chartParams.RemoveRowsCalcMultVar = RemoveMultVarFactors(1).Var.VarNo
					_chartParams.RemoveRowsCalcMultVarFormat = RemoveMultVarFactors(1).Var.Format
					_chartParams.RemoveRowsCalcMultVarDataType = RemoveMultVarFactors(1).Var.DataType
					RemoveMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, RepeatCount)
				End If
				_chartParams.RemoveRowsCalcMultVal = PanelObjects(250).V(0)
				OutputPath = StringTable.ReadString(946769) + RemoveMultVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, RemoveMultVarFactors(1))
			End If
		End If
L1:
		' These assignments override the values read from the panel earlier. In particular,
		' FrameCount 3 replaces the adjusted panel count for this pass.
		_chartParams.FixedMeanInt = 1
		PageCount = 1
		FrameCount = 3
		DegreesOfFreedom = 2
		Call ComputeChartData()
		' PrintXbarRows runs before the failure check, so its output is produced even when
		' ReportTitle then stops the pass.
		Call PrintXbarRows()
		If Len(ReportTitle) > 0 Then GoTo L4
		BuildReport()

		' The header and settings report are added only after the second BuildReport succeeds.
		ProcDataHelpers.WriteReportHeader(PanelForm, HeSettings, "")

		PanelForm.BuildProcSettingsReport(1, HeSettings)
L2:
		' Both the normal path and the error path from L3 pass through here.
		AutoReportModule.RestoreOutputView(True)



		Cursor.Current = Cursors.Default
		Exit Sub

L3:
		Cursor.Current = Cursors.Default
		' Resume L2 clears the error state and continues at the view restore, so the method still
		' ends through the normal exit.
		SeriesModule.ShowErrorMessage()
		Resume L2
L4:
		' This path shows ReportTitle and leaves the method directly, without passing through
		' RestoreOutputView at L2.
		Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(ReportTitle)
	End Sub


End Class
End Namespace
