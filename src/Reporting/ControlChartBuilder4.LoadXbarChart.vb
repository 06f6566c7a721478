' Builds an X-bar control chart report from a panel's settings in two calculation passes that
' share the same chart variables. LoadXbarChart keeps the panel object array and form in fields
' and resets symbols, ruler and chart parameters. It then reads row selection, multipliers, spec
' lines, the fixed mean and the chosen variables from fixed panel slots into _chartParams. The
' first pass uses row slots 5, 6, 7 and 73 and runs CalculateChartData and ShowNotesAndPlot. The
' second pass reloads rows from slots 9, 10, 11 and 74, sets FixedMeanInt to 1, and runs
' CalculateChartData, WriteChartRows, PrintXbar and ShowNotesAndPlot before writing the report
' header. Runtime errors end at failed, and validation errors end at skip.
Namespace Reporting

	Partial Friend NotInheritable Class ControlChartBuilder4

		''' <summary>
		''' All three parameters are ByRef; TotN only goes to LoadStringTable, while ObjType and
		''' CurForm are kept in fields for the rest of the run.
		''' </summary>
		Friend Sub LoadXbarChart(ByRef TotN As Integer, ByRef ObjType() As Reporting2.PanelObjType, ByRef CurForm As ZENDEZO.PanelFrm)

			' The second pass below reads more slots through _panelObjects, and the closing report
			' header and settings report go to _panelForm.
			_panelObjects = ObjType
			_panelForm = CurForm

			'Initialize variables
			Call PlotRenderer.InitializeSymbols(_scatterInput)
			Call AutoReportModule.InitRuler(_heInfo.TitleRuler)
			Call XbarChartFunctions.InitializeXbarParams(_chartParams)
			Call PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)
			' The wait cursor is set here, and each exit label below puts it back to Default.
			Cursor.Current = Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0
			_chartParams.Program = 1
			ReDim _columnTitles(2)
			' From here on, any runtime error jumps to failed, which shows a generic error and
			' resumes at Cancel.
			On Error GoTo failed
			_activeIndex = 1
			_fileName = ""
			Call StringTables2.LoadStringTable(TotN, _captionTexts)

			'Set variables particular to this analysis
			_chartParams.ChartType = 3
			' CalcRows and ChartRows get the same method, first row, last row and N from slots 5,
			' 6, 7 and 73, so the first pass calculates and charts the same row range.
			_chartParams.CalcRows.rowList = _panelObjects(75).V(0)
			_chartParams.CalcRows.Method = _panelObjects(5).V(0)
			_chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
			_chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(7).V(0))
			_chartParams.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(73).V(0))
			_chartParams.ChartRows.Method = _panelObjects(5).V(0)
			_chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
			_chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(7).V(0))
			_chartParams.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(73).V(0))
			_chartParams.ReportSubTitle = _panelObjects(36).V(0)
			_chartParams.PlotSubtitle = _panelObjects(37).V(0)
			' _printHeight starts as the count of non-empty rows and is the upper bound passed to
			' every FindLastFilledRow call below.
			_printHeight = ProcDataHelpers.GetNonEmptyRowCount()
			_chartParams.StageType = _panelObjects(239).V(0)
			_chartParams.StagesSpecType = _panelObjects(240).V(0)

			' When StageType is 0, CalcRows.Method decides the filter: method 4 fills the
			' KeepRowsCalcOne fields from slots 217 and 218, and method 5 fills the
			' RemoveRowsCalcOne fields from slots 219 and 220.
			If _chartParams.StageType = 0 Then
				If _chartParams.CalcRows.Method = 4 Then
					' The parsed index is only a preliminary value. It is replaced by the resolved
					' VarNo when the factor resolves, and _keepOneLastRow stays 0 when it does not.
					_chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, (_panelObjects(217).V)(0))
					' Element 1 must exist even when no factor resolves, because the status
					' message below reads _keepOneVarFactors(1) without checking the count.
					ReDim _keepOneVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
					_keepOneLastRow = 0
					If _keepOneVarCount > 0 Then
						_chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
						_chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
						_chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
						_keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _printHeight)
					End If
					_chartParams.KeepRowsCalcOneVal = _panelObjects(218).V(0)
				End If
				If _chartParams.CalcRows.Method = 5 Then
					_chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, (_panelObjects(219).V)(0))
					ReDim _removeOneVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
					_removeOneLastRow = 0
					If _removeOneVarCount > 0 Then
						_chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
						_chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
						_chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
						_removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _printHeight)
					End If
					_chartParams.RemoveRowsCalcOneVal = _panelObjects(220).V(0)
				End If
				' Methods 0 to 3 and any other value leave RowKeepMethod and the status message as
				' they are. Methods 4 and 5 both set RowKeepMethod to 1 and build the status from
				' string-table pieces, the factor's label and its formatted value.
				Select Case _chartParams.CalcRows.Method
					Case 0 To 3
					Case 4
						_chartParams.CalcRows.RowKeepMethod = 1
						_statusMessage = StringTable.ReadString(946769) + _keepOneVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
					Case 5
						_chartParams.CalcRows.RowKeepMethod = 1
						_statusMessage = StringTable.ReadString(946769) + _removeOneVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
					Case Else
				End Select
			Else
				' In the staged branch, RowKeepMethod comes straight from slot 241.
				' CalcRows.Method is replaced by 7 when the stages come from a variable (slot 227)
				' and by 6 otherwise, so the panel's method in slot 5 is not used.
				_chartParams.CalcRows.RowKeepMethod = _panelObjects(241).V(0)
				If _chartParams.StagesSpecType = 0 Then
					_chartParams.StageVar = SpecParser.ParseSingleIndex(0, (_panelObjects(227).V)(0))
					ReDim _stageVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
					_stageLastRow = 0
					If _stageVarCount > 0 Then
						_chartParams.StageVar = _stageVarFactors(1).Var.VarNo
						_chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
						_chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
						_stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _printHeight)
					End If
					_chartParams.CalcRows.Method = 7
				Else
					_chartParams.CalcRows.Method = 6
				End If
				' This status is the default for staged runs; a keep (1) or remove (2)
				' RowKeepMethod below overwrites it with the filter description.
				_statusMessage = StringTable.ReadString(1280456)
				If _chartParams.CalcRows.RowKeepMethod = 1 Then
					_chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, (_panelObjects(242).V)(0))
					ReDim _keepMultVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
					_keepMultLastRow = 0
					If _keepMultVarCount > 0 Then
						_chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
						_chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
						_chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
						_keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _printHeight)
					End If
					_chartParams.KeepRowsCalcMultVal = _panelObjects(243).V(0)
					_statusMessage = StringTable.ReadString(946769) + _keepMultVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
				End If
				If _chartParams.CalcRows.RowKeepMethod = 2 Then
					_chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, (_panelObjects(244).V)(0))
					ReDim _removeMultVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
					_removeMultLastRow = 0
					If _removeMultVarCount > 0 Then
						_chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
						_chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
						_chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
						_removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _printHeight)
					End If
					_chartParams.RemoveRowsCalcMultVal = _panelObjects(245).V(0)
					_statusMessage = StringTable.ReadString(946769) + _removeMultVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
				End If
			End If

			' A multiplier that converts to 0 turns its flag off. For example, slot 13 giving 0
			' and slot 14 giving 3 leave PrimaryFlag 0 and SecondaryFlag 1.
			_chartParams.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
			_chartParams.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(14).V(0))
			_chartParams.PrimaryFlag = 1
			_chartParams.SecondaryFlag = 1
			If _chartParams.PrimaryMult = 0 Then _chartParams.PrimaryFlag = 0
			If _chartParams.SecondaryMult = 0 Then _chartParams.SecondaryFlag = 0

			_threshold = SpecialFunctions.ToDouble2(_panelObjects(30).V(0))
			' GetLine receives the panel text together with the flag and value fields for the
			' lower spec line (slot 31) and the upper spec line (slot 32).
			Call ControlChartRules.GetLine(_panelObjects(31).V(0), _chartParams.LowerSpecFlag, _chartParams.LowerSpec)
			Call ControlChartRules.GetLine(_panelObjects(32).V(0), _chartParams.UpperSpecFlag, _chartParams.UpperSpec)

			Call ChartHelpers.PollForCancel()

			' Unstaged runs read one fixed mean from slots 33 to 35. Staged runs read a range into
			' _residuals, bounded by _printHeight and _iterationLimit.
			If _chartParams.StageType = 0 Then
				Call PanelValueReader.ReadPanelCell(33, 34, 35, _chartParams.FixedMeanInt, _chartParams.fixedxbar, _panelObjects)
			Else
				Call PanelValueReader.ReadPanelRange(1, 33, 34, 35, _chartParams.FixedMeanInt, _residuals, _printHeight, _iterationLimit, _panelObjects)
			End If
			' The panel's FixedMeanInt is copied here before the second pass overwrites it with 1.
			_toleranceDigits = _chartParams.FixedMeanInt

			_binWidthIndex = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
			' The label format is nine '#' characters, a string-table piece, then one '0' for each
			' digit requested. For example, slot 46 giving 2 yields nine '#', the piece, then
			' "00"; 0 or less uses a different piece with no zeros.
			If _binWidthIndex > 0 Then _chartParams.LabelFmt = StrDup(9, "#") + StringTable.ReadString(260363) + StrDup(_binWidthIndex, "0") Else _chartParams.LabelFmt = StrDup(9, "#") + StringTable.ReadString(5922)
			_binCount = SpecialFunctions.ToDouble2(_panelObjects(29).V(0))

			' These display switches are always turned on, whatever the panel holds.
			_chartParams.ShowMean = 1
			_chartParams.showtrend = 1
			_chartParams.showspecs = 1
			_chartParams.showzones = 1
			_chartParams.UseRuns = 1
			_chartParams.Showruns = 1

			_groupSize = _panelObjects(61).V(0)
			_axisCount = _panelObjects(40).V(0)
			_chartParams.ShowXBARplot = _panelObjects(62).V(0)

			' _binWidthIndex is reused here as a counter, so the digit count above is no longer
			' held. The loop steps by 1 from -3.5, and with a Double loop variable it stores the
			' eight values -3.5 through 3.5 in _limitValues(1) to _limitValues(8).
			_binWidthIndex = 0
			For _outerRadius = -3.5 To +3.5
				_binWidthIndex += 1
				_limitValues(_binWidthIndex) = _outerRadius
			Next
			_innerRadius = 6.28318530717958
			Call ListSamples.LoadDefaultSizes(_pageNumber, 0)

			' _primaryFactors holds the chart variables from index 1, and ReDim Preserve grows it
			' when a label or point-label variable needs an index past the current bound.
			ReDim _primaryFactors(3)
			ReDim _secondaryFactors(1)
			_chartParams.NumVars = 0
			_printHeight = ProcDataHelpers.GetNonEmptyRowCount()
			Call ChartHelpers.PollForCancel()

			' With ChartType set to 3 above, the slot 1 variable is required. Its VarNo goes to
			' _printWidth, and a zero VarNo ends the run at skip.
			If _chartParams.ChartType <> 2 Then
				Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _binWidthIndex, _secondaryFactors)
				If _binWidthIndex >= 1 Then
					_chartParams.NumVars = 1
					_primaryFactors(1) = _secondaryFactors(1)
					_printWidth = _primaryFactors(1).Var.VarNo
					' FindLastFilledRow is given the current _printHeight as the bound, so each
					' resolved variable searches only within the limit left by the previous one.
					_printHeight = ProcDataHelpers.FindLastFilledRow(_printWidth, _printHeight)
					Call ChartHelpers.PollForCancel()
				End If
				If _printWidth = 0 Then
					_errorMessage = StringTable.ReadString(949514)
					GoTo skip
				End If
			End If

			' The slot 2 variable is appended at index NumVars+1, and its VarNo in _revision must
			' be non-zero or the run stops at skip.
			Call ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _binWidthIndex, _secondaryFactors)
			If _binWidthIndex >= 1 Then
				_chartParams.NumVars += 1
				_primaryFactors(_chartParams.NumVars) = _secondaryFactors(1)
				_revision = _primaryFactors(_chartParams.NumVars).Var.VarNo
				_printHeight = ProcDataHelpers.FindLastFilledRow(_revision, _printHeight)
				Call ChartHelpers.PollForCancel()
			End If
			If _revision = 0 Then
				_errorMessage = StringTable.ReadString(1403478)
				GoTo skip
			End If
			' _secondaryFactors is reused for the label variable from slot 3. Its element 1 must
			' stay untouched until it is copied into _primaryFactors further down.
			Call ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _labelVarCount, _secondaryFactors)
			If _labelVarCount > 0 Then
				_chartParams.LabelVar = _secondaryFactors(1).Var.VarNo
				_chartParams.LabelVarFormat = _secondaryFactors(1).Var.Format
				_labelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.LabelVar, _printHeight)
				Call ChartHelpers.PollForCancel()
			End If
			' The point-label variable from slot 228 follows the same pattern: a parsed index
			' first, then the resolved VarNo, format and type when a factor is found.
			_chartParams.PointLabelVar = SpecParser.ParseSingleIndex(0, (_panelObjects(228).V)(0))
			ReDim _pointLabelVarFactors(1)
			Call ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
			_pointLabelLastRow = 0
			If _pointLabelVarCount > 0 Then
				_chartParams.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
				_chartParams.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
				_chartParams.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
				_pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelVar, _printHeight)
			End If
			If _chartParams.NumVars < 1 Then
				_errorMessage = StringTable.ReadString(835158)
				GoTo skip
			End If
			_errorCode = SpecParser.ParseSingleIndex(0, (_panelObjects(72).V)(0))
			_orderIndex = 0
			' Layout of _primaryFactors: indexes 1 to NumVars hold chart variables, NumVars+1
			' holds the label variable (index kept in _checkpointIndex), and NumVars+2 holds the
			' point label (index kept in _sessionId). For example, NumVars 2 with both labels
			' gives _flagMask 4, _checkpointIndex 3 and _sessionId 4.
			If _chartParams.LabelVar > 0 Then
				_flagMask = _chartParams.NumVars + 1
				_checkpointIndex = _flagMask
				ReDim Preserve _primaryFactors(_flagMask)
				_primaryFactors(_flagMask) = _secondaryFactors(1)
			Else
				_flagMask = _chartParams.NumVars
			End If

			If _chartParams.PointLabelVar > 0 Then
				Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, _varInfo)
				_flagMask = _chartParams.NumVars + 2
				_sessionId = _flagMask
				ReDim Preserve _primaryFactors(_flagMask)
				_primaryFactors(_flagMask) = _pointLabelVarFactors(1)
			End If

			' Element 0 of the name and header arrays holds a fixed header entry, and elements 1
			' to _flagMask follow the _primaryFactors layout.
			ReDim _labelValues(_flagMask), _exportHeaders(_flagMask)
			_labelValues(0) = StringTable.ReadString(904914)
			_exportHeaders(0) = ""
			ReDim _valueItems(_flagMask)
			_rankCount = 0
			_dimensionCount = 0
			' The loop copies display names and Var records. It keeps the largest VarNo in
			' _rankCount and sets _dimensionCount to 1 when two neighbouring chart variables
			' (label indexes excluded) differ in VarNo by more than 1. For example, VarNos 3 and 5
			' set it to 1; 3 and 4 leave it at 0.
			For _binWidthIndex = 1 To _flagMask
				_labelValues(_binWidthIndex) = ProcDataHelpers.GetVarDisplayName(_primaryFactors(_binWidthIndex), _pageNumber, 0)
				_valueItems(_binWidthIndex) = _primaryFactors(_binWidthIndex).Var

				If _rankCount < _primaryFactors(_binWidthIndex).Var.VarNo Then _rankCount = _primaryFactors(_binWidthIndex).Var.VarNo
				If _binWidthIndex <= _chartParams.NumVars And _binWidthIndex > 1 Then
					If System.Math.Abs(_primaryFactors(_binWidthIndex).Var.VarNo - _primaryFactors(_binWidthIndex - 1).Var.VarNo) > 1 Then
						_dimensionCount = 1
					End If
				End If
			Next
			Call ChartHelpers.PollForCancel()
			' Label columns are forced to Text, and a format from the sheet replaces the Var
			' format only when it is non-empty.
			If _chartParams.LabelVar > 0 Then
				Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.LabelVar, _varInfo)
				_valueItems(_checkpointIndex).InternalType = ZENDEZO.Enums._InternalType.Text
				If Len(_varInfo.Format) > 0 Then
					_valueItems(_checkpointIndex).Format = _varInfo.Format
					_valueItems(_checkpointIndex).formatflag = 1
				End If
			End If
			If _chartParams.PointLabelVar > 0 Then
				Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, _varInfo)
				_valueItems(_sessionId).InternalType = ZENDEZO.Enums._InternalType.Text
				If Len(_varInfo.Format) > 0 Then
					_valueItems(_sessionId).Format = _varInfo.Format
					_valueItems(_sessionId).formatflag = 1
				End If
			End If
			' The chart covers rows 1 to _printHeight, as narrowed by the variable lookups above.
			_chartParams.NumRows = _printHeight
			_chartParams.RowStart = 1
			_chartParams.RowStop = _chartParams.NumRows
			ValuePrecision = _panelObjects(39).V(0)
			' A panel value of 1 gives precision 0; any other value gives 2.
			If ValuePrecision = 1 Then ValuePrecision = 0 Else ValuePrecision = 2
			Call AutoReportModule.ResetDocumentState(_heInfo)
			Call InitVariableList()
			Call SetReportTitle()

			' _exportRowCount is 1 for the first CalculateChartData call and 2 for the second.
			_exportRowCount = 1
			Call CalculateChartData()
			' CalculateChartData reports problems through _errorMessage, and a non-empty message
			' ends the run at skip with that text.
			If Len(_errorMessage) > 0 Then GoTo skip
			_focusIndex = 1
			_selectedIndex = 1
			Call ShowNotesAndPlot()
			_statusMessage = ""

			' The second pass reads rows from slots 9, 10, 11 and 74 and repeats the filter setup
			' with slots 221 to 224 and 246 to 250. The stage variable slot 227 is shared, so
			' changes to the first block must be mirrored here.
			_chartParams.CalcRows.Method = _panelObjects(9).V(0)
			_chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
			_chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(11).V(0))
			_chartParams.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
			_chartParams.ChartRows.Method = _panelObjects(9).V(0)
			_chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
			_chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(11).V(0))
			_chartParams.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(74).V(0))
			If _chartParams.StageType = 0 Then
				If _chartParams.CalcRows.Method = 4 Then
					_chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, (_panelObjects(221).V)(0))
					ReDim _keepOneVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
					_keepOneLastRow = 0
					If _keepOneVarCount > 0 Then
						_chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
						_chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
						_chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
						_keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _printHeight)
					End If
					_chartParams.KeepRowsCalcOneVal = _panelObjects(222).V(0)
				End If
				If _chartParams.CalcRows.Method = 5 Then
					_chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, (_panelObjects(223).V)(0))
					ReDim _removeOneVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
					_removeOneLastRow = 0
					If _removeOneVarCount > 0 Then
						_chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
						_chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
						_chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
						_removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _printHeight)
					End If
					_chartParams.RemoveRowsCalcOneVal = _panelObjects(224).V(0)
				End If
				Select Case _chartParams.CalcRows.Method
					Case 0 To 3
					Case 4
						_chartParams.CalcRows.RowKeepMethod = 1
						_statusMessage = StringTable.ReadString(946769) + _keepOneVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
					Case 5
						_chartParams.CalcRows.RowKeepMethod = 1
						_statusMessage = StringTable.ReadString(946769) + _removeOneVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
					Case Else
				End Select
			Else
				_chartParams.CalcRows.RowKeepMethod = _panelObjects(246).V(0)
				If _chartParams.StagesSpecType = 0 Then
					_chartParams.StageVar = SpecParser.ParseSingleIndex(0, (_panelObjects(227).V)(0))
					ReDim _stageVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
					_stageLastRow = 0
					If _stageVarCount > 0 Then
						_chartParams.StageVar = _stageVarFactors(1).Var.VarNo
						_chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
						_chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
						_stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _printHeight)
					End If
					_chartParams.CalcRows.Method = 7
				Else
					_chartParams.CalcRows.Method = 6
				End If
				_statusMessage = StringTable.ReadString(1280456)
				If _chartParams.CalcRows.RowKeepMethod = 1 Then
					_chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, (_panelObjects(247).V)(0))
					ReDim _keepMultVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
					_keepMultLastRow = 0
					If _keepMultVarCount > 0 Then
						_chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
						_chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
						_chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
						_keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _printHeight)
					End If
					_chartParams.KeepRowsCalcMultVal = _panelObjects(248).V(0)
					_statusMessage = StringTable.ReadString(946769) + _keepMultVarFactors(1).VarNameLabel + StringTable.ReadString(946784) + ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
				End If
				If _chartParams.CalcRows.RowKeepMethod = 2 Then
					_chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, (_panelObjects(249).V)(0))
					ReDim _removeMultVarFactors(1)
					Call ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
					_removeMultLastRow = 0
					If _removeMultVarCount > 0 Then
						_chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
						_chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
						_chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
						_removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _printHeight)
					End If
					_chartParams.RemoveRowsCalcMultVal = _panelObjects(250).V(0)
					_statusMessage = StringTable.ReadString(946769) + _removeMultVarFactors(1).VarNameLabel + StringTable.ReadString(946801) + ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
				End If
			End If
			' The second calculation always runs with FixedMeanInt 1, whatever the panel
			' requested.
			_chartParams.FixedMeanInt = 1

			_exportRowCount = 2
			Call CalculateChartData()
			If Len(_errorMessage) > 0 Then GoTo skip
			_focusIndex = 1
			' WriteChartRows can also set _errorMessage, which stops the run before PrintXbar.
			Call WriteChartRows()
			If Len(_errorMessage) > 0 Then GoTo skip
			Call PrintXbar()
			Call ShowNotesAndPlot()
			Call ProcDataHelpers.WriteReportHeader(_panelForm, _heInfo, "")
			_panelForm.BuildProcSettingsReport(1, _heInfo)
' Cancel is reached both by normal completion and by Resume from failed; it restores the output
' view and the cursor.
Cancel:
			Call AutoReportModule.RestoreOutputView(True)
			Cursor.Current = Cursors.Default
			Exit Sub
failed:
			Cursor.Current = Cursors.Default
			' Resume Cancel clears the pending error and carries on at Cancel, so the output view
			' is restored after an error as well.
			Call SeriesModule.ShowErrorMessage()
			Resume Cancel
skip:
			' skip resets the cursor and shows _errorMessage as a fatal message, then leaves the
			' Sub without calling RestoreOutputView.
			Cursor.Current = Cursors.Default
			Call SeriesModule.ShowFatalMessage(_errorMessage)
		End Sub

	End Class
End Namespace
