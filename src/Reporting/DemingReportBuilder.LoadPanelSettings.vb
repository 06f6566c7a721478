' Reads the stored settings of a Deming regression panel, checks them, runs the regression and
' writes the report one grouping level at a time. Each setting is read from a fixed slot of the
' panel object array, through that slot's V(0), into _regressionSettings, page and section
' switches, and number formats. CalculateRegression and SetupPanelLabels run only after every
' setting is loaded. Either of them may set _errorMessage, and that stops the build. Failed checks
' jump to ErrorExit with a specific message, while unexpected runtime errors go to ErrHandler,
' which shows a generic message and then runs the ExitProc cleanup.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.VisualBasic.PowerPacks

Imports System.Math

Imports TXTextControl

Namespace Reporting
	Partial Friend NotInheritable Class DemingReportBuilder

		''' <summary>
		''' All three arguments are ByRef, and the array e is stored as a reference, not copied. A
		''' later write to slot 49 therefore also changes the caller's array.
		''' </summary>
		Friend Sub LoadPanelSettings(ByRef d As Integer, ByRef e() As Reporting2.PanelObjType, ByRef g As ZENDEZO.PanelFrm)
			Dim varList() As Integer
			Dim i As Integer
			Dim groupNo As Integer
			Dim lateArgs() As Object
			Dim copyBack() As Boolean
			Dim predValsText As Object

			'Initialize
			GlobalSettings.UpdateErrorCode = 0
			' The wait cursor is set back to the default on each of the three exit paths below.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			_panelObjects = e
			_parentPanel = g

			'Catch unexpected errors.
			On Error GoTo ErrHandler

			'Create a new text control.
			StringTables2.LoadStringTable(d, _plotCaptions)
			' Both the title ruler and the report rulers are set up before any report text is
			' written.
			AutoReportModule.InitRuler(_htmlReportState.TitleRuler)
			InitRulers()

			'Get the variables.
			_regressionSettings.Y_InputType = _panelObjects(1).V(0)
			' Raw input reads the index list from slot 3 and keeps only the first parsed variable.
			' Summarized input reads slot 2 and needs at least two variables. Any other input type
			' leaves YVars unchanged.
			Select Case _regressionSettings.Y_InputType
				Case RegressionTypes.InputSource.Raw
					' The variable count and varList used below come from this call.
					SpecParser.ParseIndexList(1, _panelObjects(3).V(0), GlobalSettings.FirstRowIndex, _regressionSettings.NumYVars, varList, False, "")

					If _regressionSettings.NumYVars < 1 Then
						_errorMessage = StringTable.ReadString(1028311)
						GoTo ErrorExit
					End If

					' The arrays here are used from index 1, so ReDim (1) leaves index 0 unused.
					ReDim _regressionSettings.YVars(1)
					_regressionSettings.YVars(1).Var.VarNo = varList(1)
					CellClassifier.SetFactorDefaults(_regressionSettings.YVars(1))
					' Only the raw case records the variable's data type.
					_regressionSettings.YVars(1).Var.DataType = ProcDataHelpers.GetDataType(_regressionSettings.YVars(1).Var.VarNo)

				Case RegressionTypes.InputSource.Summarized
					SpecParser.ParseIndexList(1, _panelObjects(2).V(0), GlobalSettings.FirstRowIndex, _regressionSettings.NumYVars, varList, False, "")

					If _regressionSettings.NumYVars < 2 Then
						_errorMessage = StringTable.ReadString(1028372)
						GoTo ErrorExit
					End If

					' Entries 1 through NumYVars are filled in the order the list was parsed.
					ReDim _regressionSettings.YVars(_regressionSettings.NumYVars)

					For i = 1 To _regressionSettings.NumYVars
						_regressionSettings.YVars(i).Var.VarNo = varList(i)
						CellClassifier.SetFactorDefaults(_regressionSettings.YVars(i))
					Next
			End Select

			'Get the variables.
			_regressionSettings.X_InputType = _panelObjects(11).V(0)
			' Mirrors the Y handling above, using slots 11 to 13 with their own messages.
			Select Case _regressionSettings.X_InputType
				Case RegressionTypes.InputSource.Raw
					SpecParser.ParseIndexList(1, _panelObjects(13).V(0), GlobalSettings.FirstRowIndex, _regressionSettings.NumXVars, varList, False, "")

					If _regressionSettings.NumXVars < 1 Then
						_errorMessage = StringTable.ReadString(1028457)
						GoTo ErrorExit
					End If

					ReDim _regressionSettings.XVars(1)

					_regressionSettings.XVars(1).Var.VarNo = varList(1)
					CellClassifier.SetFactorDefaults(_regressionSettings.XVars(1))
					_regressionSettings.XVars(1).Var.DataType = ProcDataHelpers.GetDataType(_regressionSettings.XVars(1).Var.VarNo)

				Case RegressionTypes.InputSource.Summarized
					SpecParser.ParseIndexList(1, _panelObjects(12).V(0), GlobalSettings.FirstRowIndex, _regressionSettings.NumXVars, varList, False, "")

					If _regressionSettings.NumXVars < 2 Then
						_errorMessage = StringTable.ReadString(1028520)
						GoTo ErrorExit
					End If

					ReDim _regressionSettings.XVars(_regressionSettings.NumXVars)

					For i = 1 To _regressionSettings.NumXVars
						_regressionSettings.XVars(i).Var.VarNo = varList(i)
						CellClassifier.SetFactorDefaults(_regressionSettings.XVars(i))
					Next
			End Select

			'Y MeasError inputs.
			_regressionSettings.Y_MeasErrorInputType = _panelObjects(4).V(0)
			' Each mode reads its own slot (5, 6 or 7). None and Known need a value above zero.
			' Estimated needs a value strictly between 0 and 1, so 0.5 passes and 1 is rejected.
			Select Case _regressionSettings.Y_MeasErrorInputType

				Case RegressionTypes.MeasErrorMode.None
					_regressionSettings.Y_MeasError = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
					If _regressionSettings.Y_MeasError <= 0 Then
						_errorMessage = StringTable.ReadString(1028605)
						GoTo ErrorExit
					End If

				Case RegressionTypes.MeasErrorMode.Known
					_regressionSettings.Y_MeasError = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
					If _regressionSettings.Y_MeasError <= 0 Then
						_errorMessage = StringTable.ReadString(1028670)
						GoTo ErrorExit
					End If

				Case RegressionTypes.MeasErrorMode.Estimated
					_regressionSettings.Y_MeasError = SpecialFunctions.ToDouble2(_panelObjects(7).V(0))
					If _regressionSettings.Y_MeasError >= 1 Or _regressionSettings.Y_MeasError <= 0 Then
						_errorMessage = StringTable.ReadString(1028747)
						GoTo ErrorExit
					End If
			End Select

			'X MeasError inputs.
			_regressionSettings.X_MeasErrorInputType = _panelObjects(14).V(0)
			' Same rules as for Y, using slots 15 to 17.
			Select Case _regressionSettings.X_MeasErrorInputType

				Case RegressionTypes.MeasErrorMode.None
					_regressionSettings.X_MeasError = SpecialFunctions.ToDouble2(_panelObjects(15).V(0))
					If _regressionSettings.X_MeasError <= 0 Then
						_errorMessage = StringTable.ReadString(1028846)
						GoTo ErrorExit
					End If

				Case RegressionTypes.MeasErrorMode.Known
					_regressionSettings.X_MeasError = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))
					If _regressionSettings.X_MeasError <= 0 Then
						_errorMessage = StringTable.ReadString(1028911)
						GoTo ErrorExit
					End If

				Case RegressionTypes.MeasErrorMode.Estimated
					_regressionSettings.X_MeasError = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))
					If _regressionSettings.X_MeasError >= 1 Or _regressionSettings.X_MeasError <= 0 Then
						_errorMessage = StringTable.ReadString(1028988)
						GoTo ErrorExit
					End If
			End Select

			' Grouping variables come from slot 20. None is allowed, but more than one stops the
			' build with an error.
			ProcDataHelpers.InitializeFactors(_panelObjects(20).V(0), 0, 0, _regressionSettings.NumGroupingVars, _regressionSettings.GroupingVars)

			If _regressionSettings.NumGroupingVars > 1 Then
				_errorMessage = StringTable.ReadString(972685)
				GoTo ErrorExit
			End If
			If _regressionSettings.NumGroupingVars > 0 Then
				_regressionSettings.GroupingVars(1).Var.DataType = ProcDataHelpers.GetDataType(_regressionSettings.GroupingVars(1).Var.VarNo)
			End If

			'Get additional inputs.
			_regressionSettings.Reg_Type = _panelObjects(30).V(0)
			' The standard error kind is always Analytic and is not read from the panel.
			_regressionSettings.SE_Type = RegressionTypes.StandardErrorKind.Analytic
			_regressionSettings.Deming_DF_Type = _panelObjects(32).V(0)

			' Iteration settings are read only for weighted regression. Abs turns a negative entry
			' positive, so -50 becomes 50.
			If _regressionSettings.Reg_Type <> RegressionTypes.RegressionKind.Ordinary Then
				If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted Then
					_regressionSettings.MaxIters = Abs(SpecialFunctions.ToDouble2(_panelObjects(34).V(0)))
					_regressionSettings.ConvergenceZero = Abs(SpecialFunctions.ToDouble2(_panelObjects(35).V(0)))
				End If
			End If

			' These values act as on/off switches in the group loop below: any nonzero value
			' writes the matching section. For example, _dataRowHeight controls
			' WriteRegressionHeader.
			_dataRowHeight = CInt(_panelObjects(40).V(0))
			_headerHeight = CInt(_panelObjects(41).V(0))
			_footerHeight = CInt(_panelObjects(42).V(0))
			' The panel stores the confidence level as a percent, so 95 gives 1 - 0.95 = 0.05. An
			' entry of 100 gives 0, which is outside the range and falls back to 0.05.
			_regressionSettings.Alpha_CI = 1 - (SpecialFunctions.ToDouble2(_panelObjects(43).V(0)) / 100)
			If _regressionSettings.Alpha_CI <= 0 Or _regressionSettings.Alpha_CI >= 1 Then _
				_regressionSettings.Alpha_CI = 0.05
			_leftIndent = CInt(_panelObjects(44).V(0))
			' The test alpha is entered directly as a fraction, with the same 0.05 fallback.
			_regressionSettings.Alpha_Test = SpecialFunctions.ToDouble2(_panelObjects(45).V(0))
			If _regressionSettings.Alpha_Test <= 0 Or _regressionSettings.Alpha_Test >= 1 Then _
				_regressionSettings.Alpha_Test = 0.05
			_topMargin = CInt(_panelObjects(46).V(0))
			_bottomMargin = CInt(_panelObjects(47).V(0))
			_rightIndent = CInt(_panelObjects(48).V(0))

			'Get X Predicted Values.
			'The string function is named in the resource table and called late-bound.
			lateArgs = New Object() {_panelObjects(49).V(0)}
			copyBack = New Boolean() {True}
			' The function's name is read from the string table at run time and looked up on
			' Strings.
			predValsText = NewLateBinding.LateGet(Nothing, GetType(Microsoft.VisualBasic.Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
			If copyBack(0) Then
				_panelObjects(49).V(0) = lateArgs(0)
			End If
			' Parses the text into XPredVals, limited to ±1.7E+308, and returns the number of
			' values.
			_regressionSettings.NumXPredVals = SeriesModule.BuildSequence(0, CStr(predValsText), _regressionSettings.XPredVals, -1.7E+308, 1.7E+308)

			_startPage = CInt(_panelObjects(50).V(0))
			ListSamples.LoadDefaultSizes(SelectedPanel, _sectionCount)

			'Decimal Places.
			_cellAlignment = 0
			_numberFormat.Beta = _numberFormat.GetFormatString(_panelObjects(80).V(0), _cellAlignment)
			_numberFormat.SD = _numberFormat.GetFormatString(_panelObjects(81).V(0), _cellAlignment)
			_numberFormat.Ratio = _numberFormat.GetFormatString(_panelObjects(82).V(0), _cellAlignment)
			_numberFormat.TS = _numberFormat.GetFormatString(_panelObjects(83).V(0), _cellAlignment)
			_numberFormat.Prob = _numberFormat.GetFormatString(_panelObjects(84).V(0), _cellAlignment)
			_numberFormat.Mean = _numberFormat.GetFormatString(_panelObjects(85).V(0), _cellAlignment)
			_numberFormat.Predicted = _numberFormat.GetFormatString(_panelObjects(86).V(0), _cellAlignment)
			_numberFormat.Resid = _numberFormat.GetFormatString(_panelObjects(87).V(0), _cellAlignment)
			_numberFormat.Prop = _numberFormat.GetFormatString(_panelObjects(88).V(0), _cellAlignment)
			_cellAlignment = 1

			_endPage = CInt(_panelObjects(100).V(0))
			_currentPage = CInt(_panelObjects(106).V(0))
			_secondGroupPlotEnabled = CInt(_panelObjects(103).V(0))
			_copies = CInt(_panelObjects(107).V(0))
			_extraSectionsEnabled = CInt(_panelObjects(110).V(0))
			_lastSectionEnabled = CInt(_panelObjects(113).V(0))
			' Both counters start at zero. Entries are stored from index 1 up in slot order, so
			' _entries(4) holds at most four. For example, if only slots 120 and 122 are set,
			' entries(1) is WeightedResidual2, entries(2) is RawYResidual2, and _decimalPlaces
			' ends at 2.
			_decimalPlaces = 0
			_itemCount = 0

			ReDim _entries(4)
			If _panelObjects(120).V(0) <> 0 Then
				_decimalPlaces = _decimalPlaces + 1
				_entries(_decimalPlaces) = PlotYSource.WeightedResidual2
			End If
			If _panelObjects(121).V(0) <> 0 Then
				_decimalPlaces = _decimalPlaces + 1
				_entries(_decimalPlaces) = PlotYSource.YResidual2
			End If
			If _panelObjects(122).V(0) <> 0 Then
				_decimalPlaces = _decimalPlaces + 1
				_entries(_decimalPlaces) = PlotYSource.RawYResidual2
			End If
			If _panelObjects(123).V(0) <> 0 Then
				_decimalPlaces = _decimalPlaces + 1
				_entries(_decimalPlaces) = PlotYSource.XResidual2
			End If

			' Works the same way for slots 124 to 129, with _itemCount counting up to six.
			ReDim _backupEntries(6)
			If _panelObjects(124).V(0) <> 0 Then
				_itemCount = _itemCount + 1
				_backupEntries(_itemCount) = PlotYSource.RawYResidual2
			End If
			If _panelObjects(125).V(0) <> 0 Then
				_itemCount = _itemCount + 1
				_backupEntries(_itemCount) = PlotYSource.PredictedY
			End If
			If _panelObjects(126).V(0) <> 0 Then
				_itemCount = _itemCount + 1
				_backupEntries(_itemCount) = PlotYSource.WeightedResidual2
			End If
			If _panelObjects(127).V(0) <> 0 Then
				_itemCount = _itemCount + 1
				_backupEntries(_itemCount) = PlotYSource.XResidual2
			End If
			If _panelObjects(128).V(0) <> 0 Then
				_itemCount = _itemCount + 1
				_backupEntries(_itemCount) = PlotYSource.YResidual2
			End If
			If _panelObjects(129).V(0) <> 0 Then
				_itemCount = _itemCount + 1
				_backupEntries(_itemCount) = PlotYSource.PredictedX
			End If

			' The page count is reset before any report page is written.
			GlobalSettings.CurrentSheetFormat.PageCount = 0

			'First Line.
			_htmlReportState.Ptt.Title = StringTable.ReadString(904585)
			_htmlReportState.Ptt.Line1a = StringTable.ReadString(1029087)
			' The second half of the first title line depends on whether the regression is
			' ordinary.
			If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Ordinary Then
				_htmlReportState.Ptt.Line1b = StringTable.ReadString(736004)
			Else
				_htmlReportState.Ptt.Line1b = StringTable.ReadString(1029120)
			End If

			' Both steps report failure only through _errorMessage, so the length check after each
			' one decides whether to stop.
			CalculateRegression()
			If Len(_errorMessage) > 0 Then GoTo ErrorExit

			SetupPanelLabels()
			If Len(_errorMessage) > 0 Then GoTo ErrorExit

			AutoReportModule.ResetDocumentState(_htmlReportState)

			' Grouped plots are written once, before the per-group sections.
			If _currentPage <> 0 Then
				WriteGroupedPlots()
			End If

			' The group title line is set only when there is more than one grouping level. If the
			' level count is zero, the loop body never runs.
			For groupNo = 1 To _regressionSettings.NumGroupingLevels
				If _regressionSettings.NumGroupingLevels > 1 Then
					_htmlReportState.Ptt.Line2a = StringTable.ReadString(112786)
					_htmlReportState.Ptt.Line2b = CStr(_regressionSettings.GroupingLabels(groupNo))
				End If

				' A group flagged with BetaError gets only WriteGroupHeader2 in place of all its
				' sections.
				If Not _regressionSettings.Group(groupNo).BetaError Then
					' These counters are reset for each group before any section writer runs.
					_groupCount = 0
					_groupIndex = 0
					_groupRowCount = 0

					If _endPage <> 0 Then
						WriteGroupPanel(1, groupNo)
					End If
					If _dataRowHeight <> 0 Then
						WriteRegressionHeader(groupNo)
					End If
					If _headerHeight <> 0 Then
						WriteGroupMoments(groupNo)
					End If
					If _footerHeight <> 0 Then
						WriteBetaEstimates(groupNo)
					End If
					If _leftIndent <> 0 Then
						WriteCoefficientTests(groupNo)
					End If
					If _topMargin <> 0 Then
						WriteGroupRows(groupNo)
					End If
					If _startPage <> 0 Then
						WriteResidualGroup(groupNo)
					End If
					If _bottomMargin <> 0 Then
						WriteDemingGroup(groupNo)
					End If
					If _rightIndent <> 0 Then
						WriteXPredictionGroup(groupNo)
					End If
					If _secondGroupPlotEnabled <> 0 Then
						WriteGroupPanel(2, groupNo)
					End If
					' Group panel 3 is written if any one of these three switches is on.
					If _copies <> 0 Or _extraSectionsEnabled <> 0 Or _lastSectionEnabled <> 0 Then
						WriteGroupPanel(3, groupNo)
					End If
				Else
					WriteGroupHeader2(groupNo)
				End If

				' Every group, including those flagged with BetaError, ends with a page break and
				' its group values.
				GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
				AutoReportModule.HandlePageBreak(_htmlReportState)
				WriteGroupValues(groupNo)
			Next

			' The report header and the procedure-settings report are written after all groups.
			ProcDataHelpers.WriteReportHeader(_parentPanel, _htmlReportState, "")
			_parentPanel.BuildProcSettingsReport(1, _htmlReportState)

' The normal exit and ErrHandler both pass through here, which restores the output view and the
' cursor.
ExitProc:
			AutoReportModule.RestoreOutputView(True)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub

ErrHandler:
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			'Notify the user of unexpected errors.
			SeriesModule.ShowErrorMessage()
			' Resume clears the error state and continues at ExitProc.
			Resume ExitProc

' This path shows the specific message and then reaches the end of the Sub without passing through
' ExitProc.
ErrorExit:
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			SeriesModule.ShowFatalMessage(_errorMessage)
		End Sub

	End Class
End Namespace
