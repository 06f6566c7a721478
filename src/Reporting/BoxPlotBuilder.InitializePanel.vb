Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder

	' Variables accessible to all modules

	''' <summary>
	''' Reads the panel inputs, checks the groups and limits, builds the break table, then writes
	''' one box-plot report per pair of groups or break levels, with page breaks between them.
	''' </summary>
	Friend Sub InitializePanel(ByRef programId As Integer, ByRef userInputs() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
		' Compute gives the results and displays them in the graph sheet.
		Dim pairWmfNames, breakWmfNames As RegressionModule.WmfNameType

		_panelObjects = userInputs 'Save the user input array
		_reportPanel = panel 'Save the Panel
		AutoReportModule.InitRuler(_heVarianceType.TitleRuler) ' Writes the headings for the Compute window
		ReDim _labelsOne(4) 'Dim names of the five groups for labels (e.g. Placebo 1)
		ReDim _factors(5) 'number of breaks variables up to 5
		ReDim _factorLevelTable(1, 1) '(2 by 2 table)

		ReDim _sections(1) 'Setup word report
		' From here on any runtime error jumps to ErrorTrap, which resets the cursor, shows a
		' message and resumes at Finish.
		On Error GoTo ErrorTrap

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		GlobalSettings.UpdateErrorCode = 0 '0=print the varname list now

		'get strings from pgm strings file
		StringTables2.LoadStringTable(programId, _labelNames)

		_xAxisTitle = ListSamples.BuildPatternForLevel(userInputs(151).V(0), _endRow) 'Set to Power1
		_yAxisTitle = ListSamples.BuildPatternForLevel(userInputs(153).V(0), _endRow) 'Set to Power2
		_footerText = ListSamples.BuildPatternForLevel(userInputs(154).V(0), _endRow) 'Set to Power3
		_headerText = ListSamples.BuildPatternForLevel(userInputs(152).V(0), _endRow) 'Set to Power4

		'Get type of input
		_inputType = userInputs(122).V(0)
		Select Case _inputType
			Case ZENDEZO.Enums._InputType.RespColGrpCol
				ProcDataHelpers.InitializeFactors(userInputs(63).V(0), 0, 0, _sampleCount, _allFactors)
			Case ZENDEZO.Enums._InputType.TwoCols 'Group varname in column 1, status in column 2
				_dataRows = SpecParser.ParseSingleIndex(1, userInputs(123).V(0)) 'row of yes 2nd col
				_outputRow = SpecParser.ParseSingleIndex(1, userInputs(124).V(0)) 'row of yes 2nd row

				' The two parsed row numbers, joined by the separator string from the table,
				' become the factor spec for the two-column input.
				_cachedValue = System.String.Concat(_dataRows.ToString, StringTable.ReadString(50523), _outputRow.ToString)

				ProcDataHelpers.InitializeFactors(_cachedValue, 0, 0, _sampleCount, _allFactors)
		End Select

		' With no groups the Cancellation path shows the message and ends without passing through
		' Finish.
		If (_sampleCount <= 0) Then 'nothing assigned to independent information panel
			_linkText = _labelNames(70) 'no values assigned to independent
			GoTo Cancellation
		End If

		_groupTwoValue = SpecialFunctions.ToDouble2(userInputs(142).V(0)) 'read alpha
		_upperBound = SpecialFunctions.ToDouble2(userInputs(149).V(0)) 'read power
		_widthUnits = userInputs(127).V(0)
		' The trial n starts equal to the original n.
		_notesIndex = userInputs(127).V(0) 'try value for n = original value
		_startRow = 0
		_pageCount = 2 'two group look for log rank diff proportion limits

		_factorCount = userInputs(2).V(0)
		Select Case _factorCount
			Case 0 'difference
				' The range is made symmetric whatever the sign entered. For example, -0.3 or 0.3
				' both give limits 0.3 and -0.3.
				_maximumValue = System.Math.Abs(SpecialFunctions.ToDouble2(userInputs(69).V(0))) 'top of range
				_minimumValue = -_maximumValue 'low range
			Case 1 'hazard
				_maximumValue = SpecialFunctions.ToDouble2(userInputs(58).V(0)) 'group 2, rate
				_minimumValue = SpecialFunctions.ToDouble2(userInputs(59).V(0)) 'group 1, rate
				' The group 2 rate must be strictly greater than the group 1 rate. Equal rates are
				' rejected as well.
				If (_maximumValue <= _minimumValue) Then
					_linkText = StringTable.ReadString(1299631)
					GoTo Cancellation
				End If
		End Select

		_heightUnits = userInputs(129).V(0) 'one or two tailed case
		_fontSize = userInputs(130).V(0) 'one or two sided test
		_sectionCount = userInputs(131).V(0) 'one, two or four group case
		_columnStart = userInputs(76).V(0) 'code for times
		ListSamples.LoadDefaultSizes(_outputColumn, _valueCode)
		_minLength = userInputs(77).V(0) 'value of power
		_noteCount = userInputs(78).V(0) 'value of number of plots
		_columnEnd = userInputs(75).V(0) 'power case, man or jin
		_labelWidth = userInputs(30).V(0) 'simulate
		_decimalDigits = userInputs(31).V(0) 'Number of trials
		_maxLength = userInputs(32).V(0) 'Random number seed

		_lastIndex = ProcDataHelpers.GetNonEmptyRowCount() 'Number of variables
		' Keep at least one panel even when no rows are filled.
		If (_lastIndex < 1) Then _lastIndex = 1
		_startRowIndex = 1
		_endRowIndex = _lastIndex 'Number of panels
		_endRow = 0 'Current position in space array 
		If (_endRow = 1) Then _endRow = 0 Else _endRow = 2

		_lowerBound = SpecialFunctions.ToDouble2(userInputs(70).V(0)) 'difference to detect

		' Alpha is entered as a percent. For example, 5 gives 1 - 5/100 = 0.95.
		_groupOneValue = 1 - _groupTwoValue / 100

		_groupOneLabel = _groupTwoValue.ToString

		StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65)) 'Add Comment 65
		AutoReportModule.ResetDocumentState(_heVarianceType) 'print headings, etc... if word report

		If (_inputType = ZENDEZO.Enums._InputType.RespColGrpCol) Then
			ProcDataHelpers.InitializeFactors(userInputs(126).V(0), 0, 0, _rowIndex, _secondaryFactors)

			_breakParameters.MaxBreaks = SpecialFunctions.CountCombinations(5, _rowIndex)

			For _selectedFactor = 1 To _breakParameters.MaxBreaks
				_factors(_selectedFactor).Varin = SpecParser.ParseSingleIndex(0, _secondaryFactors(_selectedFactor).Var.VarNo.ToString)
			Next _selectedFactor
		Else
			_breakParameters.MaxBreaks = 1 'only one factor
			For _selectedFactor = 1 To _breakParameters.MaxBreaks
				_factors(_selectedFactor).Varin = SpecParser.ParseSingleIndex(0, "")
			Next _selectedFactor
		End If

		CellClassifier.MLBreaks(_breakParameters, _factors, _factorLevelTable, False, False, 0, True) 'number of breaks variables up to 5

		GlobalSettings.CurrentSheetFormat.ExtraRows = 100 'default percentile

		ChartHelpers.PollForCancel()

		If (_breakParameters.NumVars = 0) Then

			' With fewer than two groups there is no pair to compare. This returns without
			' RestoreOutputView.
			If (_sampleCount < 2) Then
				System.Windows.Forms.Cursor.Current = Cursors.Default
				Return
			End If
			For _selectedFactor = 1 To _sampleCount
				' Starting at the next group gives each unordered pair once and no group paired
				' with itself. For example, 3 groups give (1,2), (1,3) and (2,3).
				For _selectedLevel = _selectedFactor + 1 To _sampleCount 'loop through different group sizes gi>gj
					ComputeTwoSampleStats()
					ChartHelpers.PollForCancel()
					pairWmfNames.AllocateWmfNames(3)
					PopulateBoxPlotPanel(pairWmfNames)
					ChartHelpers.PollForCancel()
					RenderWmfSections(pairWmfNames)

					' This is false only for the last pair, where i = n-1 and j = n. So a page
					' break follows every pair except the last. With 3 groups, breaks follow (1,2)
					' and (1,3) but not (2,3).
					If (_selectedFactor < (_sampleCount - 1)) Or (_selectedLevel < _sampleCount) Then
						GlobalSettings.CurrentSheetFormat.ActiveFlag = -1 'start new page
						AutoReportModule.HandlePageBreak(_heVarianceType)
						GlobalSettings.CurrentSheetFormat.Anchored = 0 'To which line number to advance after printing the item. 0 - don't move
					End If
					ChartHelpers.PollForCancel()
				Next _selectedLevel
			Next _selectedFactor
		Else

			For _selectedFactor = 1 To _sampleCount 'loop through different group sizes gi>gj
				For _groupOneCode = 1 To _breakParameters.NumBreaks
					' Each pair of break levels is taken once. The outer group loop repeats the
					' whole set of level pairs for every group.
					For _groupTwoCode = _groupOneCode + 1 To _breakParameters.NumBreaks

						BuildComparisonReport()
						ChartHelpers.PollForCancel()
						breakWmfNames.AllocateWmfNames(3)
						PopulateBoxPlotPanel(breakWmfNames)
						ChartHelpers.PollForCancel()
						RenderWmfSections(breakWmfNames)

						' This is false only at the very last group and level-pair combination, so
						' no page break is written after the final report.
						If (_selectedFactor < _sampleCount) Or (_groupOneCode < (_breakParameters.NumBreaks - 1)) Or (_groupTwoCode < _breakParameters.NumBreaks) Then
							GlobalSettings.CurrentSheetFormat.ActiveFlag = -1 'start new page
							AutoReportModule.HandlePageBreak(_heVarianceType)
							GlobalSettings.CurrentSheetFormat.Anchored = 0 'To which line number to advance after printing the item. 0 - don't move
						End If
						ChartHelpers.PollForCancel()
					Next _groupTwoCode
				Next _groupOneCode
			Next _selectedFactor
		End If

		'Report variable value(s)

		AutoReportModule.ReadSectionList(0, _rulerCount, _sections, _labelNames)

		panel.BuildProcSettingsReport(1, _heVarianceType)
' Reached after normal completion and after an error, but not after Cancellation.
Finish:

		AutoReportModule.RestoreOutputView(True) ' print report summary
		System.Windows.Forms.Cursor.Current = Cursors.Default
		Exit Sub
		'Error trap the computational errors so the program will not crash.
ErrorTrap:
		System.Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowErrorMessage()
		' Clears the error state and continues at Finish, so the output view is still restored.
		Resume Finish
Cancellation:
		System.Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(_linkText)
	End Sub

End Class
End Namespace
