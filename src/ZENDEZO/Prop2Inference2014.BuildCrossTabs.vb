' Builds two-way cross-tabulation tables from the values held in a panel's controls. It reads the
' random seed, the row and column order settings and the hide-title flag, then branches on the
' input type. Types 0 and 1 take group counts typed straight into the panel and call LoadCounts
' once. Any other type builds break, column and row factor variables and calls LoadCounts once for
' each column and row pair. The value font size and right margin globals are saved on entry and
' restored on the ExitProc and ErrorFin exits.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class Prop2Inference2014
		''' <summary>
		''' UPB is kept as the selected index and also picks the string table loaded into
		''' _labelNames.
		''' </summary>
		Friend Sub BuildCrossTabs(ByRef UPB As Integer, ByRef Y As Reporting2.PanelObjType(), ByRef Panel As PanelFrm)
			_selectedIndex = UPB
			Dim ROW As Integer = 332
			Dim DELC As Integer = 335
			Dim TIES As Integer = 336
			Dim CROSS As Integer = 337
			Dim ADJR As Integer = 338
			_panelObjects = Y
			_panelForm = Panel
			AutoReportModule.InitRuler(_exportOptions.TitleRuler)
			' Allocates rulers 0 through 13, but only ruler 1 receives tab stops here.
			_rulers = New Reporting2.RulerType(13) {}
			AutoReportModule.SetTabs(_rulers(1), 7, 0.5, 1.5, 2.75, 4,
				   5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
			' The Hypo array gets indices 0 through MaxAllowed, which is 201 slots.
			_choiceFlags.MaxAllowed = 200
			ReDim _choiceFlags.Hypo(_choiceFlags.MaxAllowed)
			' Both globals are saved before anything changes them, because input types 0 and 1
			' zero them below.
			_savedValueFontSize = GlobalSettings.ValueFontSize
			_savedRightMarginValue = GlobalSettings.RightMarginValue
			' From here on, a runtime error jumps to ErrorHandler, which resumes at ExitProc so
			' the saved globals are put back.
			On Error GoTo ErrorHandler
			_bootSettings.RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(35).V(0))
			TextBuilder.SetSeed(_bootSettings.RandomSeed, _bootSettings.SeedWasGenerated, _crossTab.FormError)
			Cursor.Current = Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0 : _rowIndex = 0
			Dim I As Integer = 0
			' Reads four row-order values from panel objects 268–271 and four column-order values
			' from 334–337. _rowIndex becomes 1 if any of the eight is nonzero and stays 0 if all
			' are zero.
			Do
				_rowOrder(I) = CInt(_panelObjects(I + 268).V(0))
				_columnOrder(I) = CInt(_panelObjects(I + 334).V(0))
				If _rowOrder(I) <> 0 Or _columnOrder(I) <> 0 Then _rowIndex = 1
				I = I + 1
			Loop While I <= 3
			StringTables2.LoadStringTable(UPB, _labelNames)
			_crossTab.ErrorFlag = 0
			_crossTab.InputType = CInt(_panelObjects(108).V(0))
			_hideTitle = CInt(_panelObjects(88).V(0))
			' Any nonzero hide-title value clears the selected name.
			If _hideTitle Then _selectedName = ""
			Call InitializeTable()
			Select Case _crossTab.InputType
				Case 0, 1
					GlobalSettings.ValueFontSize = 0
					GlobalSettings.RightMarginValue = 0

					Select Case _crossTab.InputType
						Case 0
							_choiceFlags.WCm = CStr(_panelObjects(48).V(0))
							_choiceFlags.Wcm1 = CStr(_panelObjects(59).V(0))
							_choiceFlags.Cm1Label = CStr(_panelObjects(82).V(0))
							_choiceFlags.Cm2Label = CStr(_panelObjects(83).V(0))
							_choiceFlags.Cm3Label = CStr(_panelObjects(85).V(0))
							_choiceFlags.Cm4Label = CStr(_panelObjects(86).V(0))
							' Type 0 gives totals and counts, and Abs drops any sign. Each count
							' is capped at its total so the derived rest is never negative. For
							' example, a total of 10 with a count of 12 gives a count of 10 and a
							' rest of 0.
							_choiceFlags.Inputs.Group1Total = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(119).V(0)))
							_choiceFlags.Inputs.Group2Total = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(125).V(0)))
							_choiceFlags.Inputs.Group1Count = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(120).V(0)))

							If (_choiceFlags.Inputs.Group1Count > _choiceFlags.Inputs.Group1Total) Then _choiceFlags.Inputs.Group1Count = _choiceFlags.Inputs.Group1Total
							_choiceFlags.Inputs.Group2Count = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(126).V(0)))
							If (_choiceFlags.Inputs.Group2Count > _choiceFlags.Inputs.Group2Total) Then _choiceFlags.Inputs.Group2Count = _choiceFlags.Inputs.Group2Total

							_choiceFlags.Inputs.Group1Rest = _choiceFlags.Inputs.Group1Total - _choiceFlags.Inputs.Group1Count
							_choiceFlags.Inputs.Group2Rest = _choiceFlags.Inputs.Group2Total - _choiceFlags.Inputs.Group2Count
							_choiceFlags.Inputs.GrandTotal = _choiceFlags.Inputs.Group1Total + _choiceFlags.Inputs.Group2Total

						Case 1
							_choiceFlags.WCm = CStr(_panelObjects(65).V(0))
							_choiceFlags.Wcm1 = CStr(_panelObjects(68).V(0))
							_choiceFlags.Cm1Label = CStr(_panelObjects(69).V(0))
							_choiceFlags.Cm2Label = CStr(_panelObjects(64).V(0))
							_choiceFlags.Cm3Label = CStr(_panelObjects(66).V(0))
							_choiceFlags.Cm4Label = CStr(_panelObjects(67).V(0))
							' Type 1 gives count and rest per group, and the totals are derived
							' from them. For example, a count of 3 and a rest of 7 give a group
							' total of 10.
							_choiceFlags.Inputs.Group1Count = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(1).V(0)))
							_choiceFlags.Inputs.Group2Count = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(3).V(0)))
							_choiceFlags.Inputs.Group1Rest = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(2).V(0)))
							_choiceFlags.Inputs.Group2Rest = System.Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(4).V(0)))
							_choiceFlags.Inputs.Group1Total = _choiceFlags.Inputs.Group1Count + _choiceFlags.Inputs.Group1Rest
							_choiceFlags.Inputs.Group2Total = _choiceFlags.Inputs.Group2Count + _choiceFlags.Inputs.Group2Rest
							_choiceFlags.Inputs.GrandTotal = _choiceFlags.Inputs.Group1Total + _choiceFlags.Inputs.Group2Total
					End Select

					AutoReportModule.ResetDocumentState(_exportOptions)
					AutoReportModule.ResetPageTitle(_exportOptions.Ptt)
					' With directly entered counts there are no break variables, one analysis
					' variable, and three row and three column levels.
					_crossTab.NumBreakVars = 0
					_crossTab.BreakParams(1).Freq.VarNo = 0
					_crossTab.BreakParams(1).NumVars = 1
					_crossTab.BreakParams(1).VariableNames = 0
					_crossTab.BreakParams(1).ValueLabels = 0
					_crossTab.BreakParams(2) = CType(_crossTab.BreakParams(1).Clone, Reporting2.BreakParmType)
					ReDim Preserve _crossTab.Break(_crossTab.BreakParams(1).NumVars)
					_crossTab.NumRowLevels = 3
					_crossTab.NumColLevels = 3
					AutoReportModule.ResetDocumentState(_exportOptions)

					Call LoadCounts()
					' LoadCounts reports failure through ErrorFlag, and a nonzero flag skips the
					' settings report.
					If _crossTab.ErrorFlag Then GoTo ErrorFin

				Case Else
					' The frequency variable index comes from panel object 442.
					_crossTab.BreakParams(1).Freq.VarNo = SpecParser.ParseSingleIndex(0, _panelObjects(442).V(0))
					ListSamples.LoadDefaultSizes(_crossTab.BreakParams(1).VariableNames, _crossTab.BreakParams(1).ValueLabels)

					Dim ListCount As Integer = 0
					Dim Items(5) As Object
					' Break variables are read from panel objects 434–438 into BreakParams(1) and
					' the Break array.
					Call FactorVariableBuilder.LoadBreakVariables(434, 435, 436, 437, 438, 0, 0, 0, _crossTab.BreakParams(1), _crossTab.Break, ListCount, Items, _panelObjects)

					_crossTab.BreakParams(2) = CType(_crossTab.BreakParams(1).Clone, Reporting2.BreakParmType)
					Dim ByCount(2) As Integer
					Dim ColLevels As Integer
					Dim RowLevels As Integer
					' Column variables come from panel object 421 and row variables from 426, both
					' with 456. Each call fills its own by-variable array, count and level number.
					Call FactorVariableBuilder.BuildYVariablesSimple(0, 0, 0, 0, 0, 0, 421, 0, 0, 456, _crossTab.BreakParams(1), _crossTab.ByCvars, ByCount(1), ColLevels, ListCount, Items, _panelObjects)
					Call FactorVariableBuilder.BuildYVariablesSimple(0, 0, 0, 0, 0, 0, 426, 0, 0, 456, _crossTab.BreakParams(2), _crossTab.ByRvars, ByCount(2), RowLevels, ListCount, Items, _panelObjects)
					' At least one column variable and one row variable are required. Otherwise a
					' string-table message is stored and control goes to ErrorFin.
					If _crossTab.BreakParams(1).NumYVars <= 0 Then
						_crossTab.FormError = StringTable.ReadString(1294175)
						_crossTab.ErrorFlag = 1
						GoTo ErrorFin
					End If
					If _crossTab.BreakParams(2).NumYVars <= 0 Then
						_crossTab.FormError = StringTable.ReadString(1294272)
						_crossTab.ErrorFlag = 1
						GoTo ErrorFin
					End If

					AutoReportModule.ResetDocumentState(_exportOptions)
					AutoReportModule.ResetPageTitle(_exportOptions.Ptt)

					GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
					_crossTab.NumBreakVars = _crossTab.BreakParams(1).NumBreakVars
					' The Break array holds the break variables in slots 1 to NumBreakVars, then
					' the column variable and then the row variable. For example, 2 break
					' variables put the column in slot 3 and the row in slot 4, with NumVars = 4.
					_crossTab.BreakParams(1).NumVars = _crossTab.NumBreakVars + 2
					ReDim Preserve _crossTab.Break(_crossTab.BreakParams(1).NumVars)

					' Value ranges are computed only for a side that has at least one by-variable.
					If ByCount(1) > 0 Then Call FactorVariableBuilder.ComputeVariableRanges(ByCount(1), ColLevels, _crossTab.ByCvars, _panelForm)
					If ByCount(2) > 0 Then Call FactorVariableBuilder.ComputeVariableRanges(ByCount(2), RowLevels, _crossTab.ByRvars, _panelForm)

					_crossTab.ColVar = _crossTab.NumBreakVars + 1
					_crossTab.RowVar = _crossTab.NumBreakVars + 2

					StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(919438))

					_crossTab.ColVarString = "" : _crossTab.RowVarString = ""
					' A positive frequency variable number turns on weighting and builds its
					' display name.
					If (_crossTab.BreakParams(1).Freq.VarNo > 0) Then
						_choiceFlags.HasFreqVar = 1
						_choiceFlags.FreqVarName = StringTable.ReadString(970653) & ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0, 0, _crossTab.BreakParams(1).Freq.VarNo)
					Else
						_choiceFlags.HasFreqVar = 0
						_choiceFlags.FreqVarName = ""
					End If

					' Every column variable is crossed with every row variable. For example, 2
					' column and 3 row variables produce 6 tables, each with its own LoadCounts
					' call.
					For ColIndex As Integer = 1 To _crossTab.BreakParams(1).NumYVars

						_crossTab.Break(_crossTab.ColVar) = CType(_crossTab.ByCvars(ColIndex).Clone, Factors.FactorType)
						For RowIndex As Integer = 1 To _crossTab.BreakParams(2).NumYVars
							' Title lines are cleared for each pair so text from the previous
							' table does not carry over.
							_exportOptions.Ptt.Line2a = "" : _exportOptions.Ptt.Line3a = "" : _exportOptions.Ptt.Line3b = ""
							_crossTab.Break(_crossTab.RowVar) = CType(_crossTab.ByRvars(RowIndex).Clone, Factors.FactorType)

							' Gives the user a chance to cancel between tables.
							Call ChartHelpers.PollForCancel()
							Call StatisticsCalculator.ComputeBreaks(_crossTab.BreakParams(1), _crossTab.Break, _crossTab.BreakValues, _crossTab.BreakCounts, _crossTab.BreakLabels, _crossTab.BreakRows, _panelForm)
							' Reserves six sheet rows beyond the number of break groups.
							GlobalSettings.CurrentSheetFormat.ExtraRows = _crossTab.BreakParams(1).NumBreaks + 6

							If _crossTab.BreakParams(1).Freq.VarNo > 0 Then
								_exportOptions.Ptt.Line1a = StringTable.ReadString(568275)
								_exportOptions.Ptt.Line1b = ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0, 0, _crossTab.BreakParams(1).Freq.VarNo)
							End If
							If _crossTab.BreakParams(1).NumBreakVars > 0 Then _exportOptions.Ptt.Line2a = StringTable.ReadString(822335)

							StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(919438))

							_crossTab.RowVarString = ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0, 0, _crossTab.ByRvars(RowIndex).Var.VarNo)
							_crossTab.ColVarString = ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0, 0, _crossTab.ByCvars(ColIndex).Var.VarNo)
							' The section label joins the row name and the column name with a
							' string-table separator.
							_crossTab.SectionAddShort = _crossTab.RowVarString & StringTable.ReadString(536190) & _crossTab.ColVarString

							Call LoadCounts()

							' The first pair whose LoadCounts fails stops both loops.
							If _crossTab.ErrorFlag Then GoTo ErrorFin
						Next RowIndex
					Next ColIndex
			End Select

			' This check covers both input-type branches before the settings report is built.
			If _crossTab.ErrorFlag Then GoTo ErrorFin
			_panelForm.BuildProcSettingsReport(1, _exportOptions)

' Normal exit, also reached by resuming from ErrorHandler, restores the globals, the output view
' and the cursor.
ExitProc:
			GlobalSettings.ValueFontSize = _savedValueFontSize
			GlobalSettings.RightMarginValue = _savedRightMarginValue
			AutoReportModule.RestoreOutputView(True)
			Cursor.Current = Cursors.Default
			Exit Sub
ErrorHandler:
			Cursor.Current = Cursors.Default
			SeriesModule.ShowErrorMessage()
			Resume ExitProc
' A validation or count failure restores the globals and cursor, then shows FormError. Unlike
' ExitProc, it does not restore the output view.
ErrorFin:
			GlobalSettings.ValueFontSize = _savedValueFontSize
			GlobalSettings.RightMarginValue = _savedRightMarginValue
			Cursor.Current = Cursors.Default
			SeriesModule.ShowFatalMessage(_crossTab.FormError)

		End Sub
	End Class
End Namespace
