' Reads an analysis panel's settings, checks them, and builds one stratum for each combination of
' row, column and page levels. It then generates assignments for every stratum with the chosen
' method and writes the report. All inputs come from numbered panel items in _panelObjects and are
' kept in class fields shared with the routines called here, so the order of steps matters: group
' definitions are read before the strata are built, and strata exist before the per-stratum
' generation loop. A failed check sets _errorMessage and jumps to InputError, report failures go
' to ReportError, and runtime errors go to ErrorHandler.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class PanelReportBuilder3
	
	''' <summary>
	''' pPanTypeOld is stored in _panelObjects as the same array reference. Writes made through
	''' _panelObjects, such as the seed value put back into item 63, therefore land in the caller's
	''' array.
	''' </summary>
	Friend Sub RunPanelCalculation(ByRef pPanNumOld As Integer, ByRef pPanTypeOld() As Reporting2.PanelObjType, ByRef pNForm As ZENDEZO.PanelFrm)
		
		'=======================================================================================
		' This routine does all calculations for the module
		'
		'     pPanTypeOld = List of the panels used in this analysis
		'     pNForm = Analysis window form
		'=======================================================================================
		Dim sectionStart, rowStart, columnStart, pageStart, stepSize As Integer
		Dim rowIndex, columnIndex, pageIndex As Integer
		Dim level, k, countIndex, groupIndex, stratum As Integer
		Dim seedArgs() As Object
		Dim seedCopyBack() As Boolean
		
		_panelObjects = pPanTypeOld
		_panelForm = pNForm
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		On Error GoTo ErrorHandler
		
		' Fills _labels for this panel number; _labels(1) later becomes the report page title.
		Call StringTables2.LoadStringTable(pPanNumOld, _labels)
		_panelSettings.Method = CType(_panelObjects(21).V(0), OutputModes.CalcMode)
		_reportScale = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
		
		' Only the Single2 method reads the input text and sampling mode. An empty input text, or
		' an empty formula text under the Wide sampling mode, stops with an input error.
		If _panelSettings.Method = OutputModes.CalcMode.Single2 Then
			_inputText = Trim(CStr(_panelObjects(38).V(0)))
			If Trim(_inputText) = "" Then
				_errorMessage = StringTable.ReadString(1309083)
				GoTo InputError
			End If
			_samplingMode = CType(_panelObjects(41).V(0), SamplingMode)
			Select Case _samplingMode
				Case SamplingMode.Standard
					_formulaText = StringTable.ReadString(582292)
				Case SamplingMode.Compact
					_formulaText = StringTable.ReadString(28406)
				Case SamplingMode.Wide
					_formulaText = Trim(CStr(_panelObjects(40).V(0)))
					If Trim(_formulaText) = "" Then
						_errorMessage = StringTable.ReadString(1309184)
						GoTo InputError
					End If
			End Select
		End If
		
		' _sortFlag later decides whether an attempt must hit every level's allocation exactly,
		' and _repeatFlag is only stored here.
		_sortFlag = CInt(_panelObjects(22).V(0))
		_repeatFlag = CInt(_panelObjects(37).V(0))
		_imbalanceLimitEntry = CStr(_panelObjects(23).V(0))
		
		If InStr(_imbalanceLimitEntry, StringTable.ReadString(29421)) > 0 Then
			' When the entry contains the marker text, its last character is dropped and the rest
			' is read as a number out of 100. For example, 25 followed by a one-character marker
			' gives a ratio of 0.25.
			_imbalanceLimit = Math.Abs(SpecialFunctions.ToDouble2(Left(_imbalanceLimitEntry, Len(_imbalanceLimitEntry) - 1))) / 100
			_imbalanceLimitText = _imbalanceLimitEntry
		Else
			' Without the marker, a value up to 1 is taken as a fraction and a larger one as out
			' of 100. So 0.3 and 30 both give a ratio of 0.3 and the same limit text. Abs makes
			' negative entries count as positive.
			_imbalanceLimit = Math.Abs(SpecialFunctions.ToDouble2(_imbalanceLimitEntry))
			If _imbalanceLimit <= 1 Then
				_imbalanceLimitText = _imbalanceLimit * 100 & StringTable.ReadString(29421)
			Else
				_imbalanceLimitText = _imbalanceLimit & StringTable.ReadString(29421)
				_imbalanceLimit /= 100
			End If
		End If
		
		' The zero check only matters for ImbalanceLimit, which is the one method that uses the
		' ratio. An entry of "0", or of "0" with the marker, is rejected there.
		If _panelSettings.Method = OutputModes.CalcMode.ImbalanceLimit And _imbalanceLimit = 0 Then
			_errorMessage = StringTable.ReadString(1309305)
			GoTo InputError
		End If
		
		_urnStartWeight = Val(_panelObjects(24).V(0))
		_urnStepWeight = Val(_panelObjects(25).V(0))
		_allocationExponent = Val(_panelObjects(26).V(0))
		_biasedCoinProb = Val(_panelObjects(27).V(0))
		
		' BiasedCoin needs _biasedCoinProb above 0.5 and at most 1.
		If (_biasedCoinProb <= 0.5 Or _biasedCoinProb > 1) And _panelSettings.Method = OutputModes.CalcMode.BiasedCoin Then
			_errorMessage = StringTable.ReadString(1309418)
			GoTo InputError
		End If
		
		_totalCount = CInt(_panelObjects(28).V(0))
		
		' Sections, columns and pages add 2 to their panel value while rows add 1. A panel value
		' of 0 therefore gives rows InputMethod 1 but the others 2.
		_sections.InputMethod = CInt(_panelObjects(1).V(0) + 2)
		_sections.Name = Trim(CStr(_panelObjects(8).V(0)))
		_sections.Source = CInt(_panelObjects(19).V(0))
		
		_rowDimension.InputMethod = CInt(_panelObjects(2).V(0) + 1)
		_rowDimension.Name = Trim(CStr(_panelObjects(9).V(0)))
		_rowDimension.Source = CInt(_panelObjects(17).V(0))
		
		' Item 3 gives how many extra dimensions are read: 0 sets both column and page to
		' InputMethod 1, 1 reads only the column, and 2 reads both column and page.
		_tempCounter = CInt(_panelObjects(3).V(0))
		If _tempCounter >= 1 Then
			_columnDimension.InputMethod = CInt(_panelObjects(4).V(0) + 2)
			_columnDimension.Name = Trim(CStr(_panelObjects(10).V(0)))
			_columnDimension.Source = CInt(_panelObjects(14).V(0))
			If _tempCounter = 2 Then
				_pageDimension.InputMethod = CInt(_panelObjects(5).V(0) + 2)
				_pageDimension.Name = Trim(CStr(_panelObjects(11).V(0)))
				_pageDimension.Source = CInt(_panelObjects(15).V(0))
			Else
				_pageDimension.InputMethod = 1
			End If
		Else
			_columnDimension.InputMethod = 1
			_pageDimension.InputMethod = 1
		End If
		
		' The layout style decides which side's size is Specified and where the starting sample
		' size comes from. ByStratum with a row InputMethod of 1 is turned into Total and takes
		' its size from item 85 instead of item 71. From then on, _settingsInfo no longer reads
		' ByStratum.
		_settingsInfo = CType(_panelObjects(70).V(0), OutputModes.LayoutStyle)
		Select Case _settingsInfo
			Case OutputModes.LayoutStyle.Total
				_rowDimension.SampleSize = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
				_sections.SizeKind = OutputModes.FlagKind.Derived
				_rowDimension.SizeKind = OutputModes.FlagKind.Derived
			Case OutputModes.LayoutStyle.ByGroup
				_rowDimension.SampleSize = 0
				_sections.SizeKind = OutputModes.FlagKind.Specified
				_rowDimension.SizeKind = OutputModes.FlagKind.Derived
			Case OutputModes.LayoutStyle.ByStratum
				If _rowDimension.InputMethod = 1 Then
					_settingsInfo = OutputModes.LayoutStyle.Total
					_rowDimension.SampleSize = SpecialFunctions.ToDouble2(_panelObjects(85).V(0))
					_sections.SizeKind = OutputModes.FlagKind.Derived
					_rowDimension.SizeKind = OutputModes.FlagKind.Derived
				Else
					_rowDimension.SampleSize = 0
					_sections.SizeKind = OutputModes.FlagKind.Derived
					_rowDimension.SizeKind = OutputModes.FlagKind.Specified
				End If
		End Select
		
		' Whatever size the layout chose is copied to every dimension. Columns and pages always
		' stay Derived.
		_sections.SampleSize = _rowDimension.SampleSize
		_columnDimension.SampleSize = _rowDimension.SampleSize
		_pageDimension.SampleSize = _rowDimension.SampleSize
		_columnDimension.SizeKind = OutputModes.FlagKind.Derived
		_pageDimension.SizeKind = OutputModes.FlagKind.Derived
		
		_panelSettings.ReportFormat = CInt(_panelObjects(33).V(0))
		_panelSettings.ShowFormulas = CInt(_panelObjects(7).V(0))
		_panelSettings.ShowRowColumn = CInt(_panelObjects(36).V(0))
		_panelSettings.ShowColumnColumn = CInt(_panelObjects(43).V(0))
		_panelSettings.IdPrefix = CStr(_panelObjects(32).V(0))
		If _panelSettings.Method = OutputModes.CalcMode.Single2 Then
			_panelSettings.BlockOption = CInt(_panelObjects(45).V(0))
		Else
			_panelSettings.BlockOption = 0
		End If
		_panelSettings.ListOrder = CInt(_panelObjects(13).V(0))
		_panelSettings.UniqueLabels = CInt(_panelObjects(16).V(0))
		_panelSettings.ShowStrata = CInt(_panelObjects(12).V(0))
		_panelSettings.PageBreaks = CInt(_panelObjects(47).V(0))
		_panelSettings.UseSeparator = CInt(_panelObjects(59).V(0))
		_panelSettings.SeparatorIndex = CInt(_panelObjects(61).V(0))
		
		' Picks one of twelve separator strings by index. An index outside 0 to 11 matches no case
		' and leaves Separator as it was.
		Select Case _panelSettings.SeparatorIndex
			Case 0
				_panelSettings.Separator = StringTable.ReadString(393449)
			Case 1
				_panelSettings.Separator = StringTable.ReadString(295317)
			Case 2
				_panelSettings.Separator = StringTable.ReadString(244252)
			Case 3
				_panelSettings.Separator = StringTable.ReadString(293499)
			Case 4
				_panelSettings.Separator = StringTable.ReadString(1753)
			Case 5
				_panelSettings.Separator = StringTable.ReadString(559256)
			Case 6
				_panelSettings.Separator = StringTable.ReadString(50523)
			Case 7
				_panelSettings.Separator = StringTable.ReadString(121311)
			Case 8
				_panelSettings.Separator = StringTable.ReadString(200780)
			Case 9
				_panelSettings.Separator = StringTable.ReadString(193492)
			Case 10
				_panelSettings.Separator = StringTable.ReadString(244243)
			Case 11
				_panelSettings.Separator = StringTable.ReadString(78222)
		End Select
		
		'=========================================================================================================
		' Panel item offsets of the group definitions
		stepSize = 25
		sectionStart = 100
		rowStart = sectionStart + stepSize * 3
		columnStart = rowStart + stepSize * 3
		pageStart = columnStart + stepSize * 2
		
		' The reading order follows the layout. Under ByStratum the rows are read first and their
		' Total becomes the sections' sample size. Otherwise the sections are read first and their
		' Total becomes the rows' sample size.
		If _settingsInfo = OutputModes.LayoutStyle.ByStratum Then
			Call OutputModes.ReadGroupDefinition(_rowDimension, rowStart, 3, _panelObjects, 18, _errorMessage, StringTable.ReadString(1309578), StringTable.ReadString(1309593), StringTable.ReadString(1309650))
			If _errorMessage <> "" Then
				GoTo InputError
			End If
			_sections.SampleSize = _rowDimension.Total
			Call OutputModes.ReadGroupDefinition(_sections, sectionStart, 3, _panelObjects, 20, _errorMessage, StringTable.ReadString(1309663), StringTable.ReadString(1309684), StringTable.ReadString(1309719))
			If _errorMessage <> "" Then
				GoTo InputError
			End If
		Else
			Call OutputModes.ReadGroupDefinition(_sections, sectionStart, 3, _panelObjects, 20, _errorMessage, StringTable.ReadString(1309663), StringTable.ReadString(1309684), StringTable.ReadString(1309719))
			If _errorMessage <> "" Then
				GoTo InputError
			End If
			_rowDimension.SampleSize = _sections.Total
			Call OutputModes.ReadGroupDefinition(_rowDimension, rowStart, 3, _panelObjects, 18, _errorMessage, StringTable.ReadString(1309578), StringTable.ReadString(1309593), StringTable.ReadString(1309650))
			If _errorMessage <> "" Then
				GoTo InputError
			End If
		End If
		
		' Columns and pages are read the same way for every layout. An error from either stops
		' before any stratum is built.
		Call OutputModes.ReadGroupDefinition(_columnDimension, columnStart, 2, _panelObjects, 0, _errorMessage, StringTable.ReadString(1309750), "", StringTable.ReadString(1309781))
		If _errorMessage <> "" Then
			GoTo InputError
		End If
		Call OutputModes.ReadGroupDefinition(_pageDimension, pageStart, 2, _panelObjects, 0, _errorMessage, StringTable.ReadString(1309810), "", StringTable.ReadString(1309841))
		If _errorMessage <> "" Then
			GoTo InputError
		End If
		
		' A dimension with a single level gets no column of its own in the report. With one row
		' level and one column level, the strata column is hidden too.
		If _rowDimension.LevelCount = 1 Then
			_panelSettings.ShowRowColumn = 0
		End If
		If _columnDimension.LevelCount = 1 Then
			_panelSettings.ShowColumnColumn = 0
		End If
		If _rowDimension.LevelCount = 1 And _columnDimension.LevelCount = 1 Then
			_panelSettings.ShowStrata = 0
		End If
		
		' The number of strata is the product of the three level counts. For example, 2 row
		' levels, 3 column levels and 1 page level give 6 strata.
		Call _panelSettings.SetStrataCount(_rowDimension.LevelCount * _columnDimension.LevelCount * _pageDimension.LevelCount)
		
		' Build one stratum for each combination of the factor levels
		For rowIndex = 1 To _rowDimension.LevelCount
			For columnIndex = 1 To _columnDimension.LevelCount
				For pageIndex = 1 To _pageDimension.LevelCount
					_currentIndex = _currentIndex + 1
					_panelSettings.Strata(_currentIndex) = CType(_sections.Clone(), OutputModes.SampleGroup)
					_panelSettings.RowLevels(_currentIndex) = _rowDimension.LevelNames(rowIndex)
					_panelSettings.ColumnLevels(_currentIndex) = _columnDimension.LevelNames(columnIndex)
					_panelSettings.PageLevels(_currentIndex) = _pageDimension.LevelNames(pageIndex)
					_panelSettings.StratumCodes(_currentIndex) = _rowDimension.LevelCodes(rowIndex) & _columnDimension.LevelCodes(columnIndex) & _pageDimension.LevelCodes(pageIndex)
					
					' The row code is always the start of the label. A column code is added only
					' when there are several column levels, and a page code only when there are
					' several columns and several pages. The separator goes between parts only
					' when UseSeparator is nonzero, so codes A and B join as A, separator, B, or
					' as AB without one.
					_panelSettings.StratumLabels(_currentIndex) = _rowDimension.LevelCodes(rowIndex)
					If _columnDimension.LevelCount > 1 Then
						_panelSettings.StratumLabels(_currentIndex) &= If(_panelSettings.StratumLabels(_currentIndex) <> "", If(_panelSettings.UseSeparator <> 0, _panelSettings.Separator, ""), "") & _columnDimension.LevelCodes(columnIndex)
						If _pageDimension.LevelCount > 1 Then
							_panelSettings.StratumLabels(_currentIndex) &= If(_panelSettings.UseSeparator <> 0, _panelSettings.Separator, "") & _pageDimension.LevelCodes(pageIndex)
						End If
					End If
					
					' Unlike the label, the name leaves out the row part when there is only one
					' row level. A column name then starts the text with no leading separator.
					_panelSettings.StratumNames(_currentIndex) = If(_rowDimension.LevelCount > 1, _rowDimension.LevelNames(rowIndex), "")
					If _columnDimension.LevelCount > 1 Then
						_panelSettings.StratumNames(_currentIndex) &= If(_panelSettings.StratumNames(_currentIndex) <> "", If(_panelSettings.UseSeparator <> 0, _panelSettings.Separator, ""), "") & _columnDimension.LevelNames(columnIndex)
						If _pageDimension.LevelCount > 1 Then
							_panelSettings.StratumNames(_currentIndex) &= If(_panelSettings.UseSeparator <> 0, _panelSettings.Separator, "") & _pageDimension.LevelNames(pageIndex)
						End If
					End If
					
					' Each description part joins the dimension name, a connector string and the
					' quoted level name. Parts are joined with a second fixed string and follow
					' the same level-count rules as the names.
					_panelSettings.StratumDescriptions(_currentIndex) = If(_rowDimension.LevelCount > 1, _rowDimension.Name & StringTable.ReadString(566560) & ListSamples.Quote(_rowDimension.LevelNames(rowIndex), False), "")
					If _columnDimension.LevelCount > 1 Then
						_panelSettings.StratumDescriptions(_currentIndex) &= If(_panelSettings.StratumDescriptions(_currentIndex) <> "", StringTable.ReadString(261249), "") & _columnDimension.Name & StringTable.ReadString(566560) & ListSamples.Quote(_columnDimension.LevelNames(columnIndex), False)
						If _pageDimension.LevelCount > 1 Then
							_panelSettings.StratumDescriptions(_currentIndex) &= StringTable.ReadString(261249) & _pageDimension.Name & StringTable.ReadString(566560) & ListSamples.Quote(_pageDimension.LevelNames(pageIndex), False)
						End If
					End If
					
					' With several strata, each stratum gets the product of its row, column and
					' page proportions of the overall total. For example, a total of 100 with row
					' 0.5 and column 0.4 gives 20, and levels of 0.5 each then get 10 apiece. Each
					' level is rounded separately, so the stratum Total can differ from its
					' SampleSize.
					If _panelSettings.StrataCount > 1 Then
						_panelSettings.StratumProportions(_currentIndex) = _rowDimension.Proportions(rowIndex) * _columnDimension.Proportions(columnIndex) * _pageDimension.Proportions(pageIndex)
						With _panelSettings.Strata(_currentIndex)
							If _settingsInfo <> OutputModes.LayoutStyle.ByStratum Then
								.SampleSize = SpecialFunctions.RoundToInteger(_sections.Total * _panelSettings.StratumProportions(_currentIndex))
							Else
								.SampleSize = SpecialFunctions.RoundToInteger(_rowDimension.Total * _panelSettings.StratumProportions(_currentIndex))
							End If
							.Total = 0
							For level = 1 To .LevelCount
								.Allocations(level) = SpecialFunctions.RoundToInteger(.SampleSize * .Proportions(level))
								.Total = .Total + .Allocations(level)
							Next level
						End With
					Else
						' A single stratum keeps the allocations copied from _sections unchanged.
						_panelSettings.StratumProportions(_currentIndex) = 1
					End If
					
					With _panelSettings.Strata(_currentIndex)
						' BiasedCoin and Exponent need exactly two levels with equal allocations,
						' and Urn needs all allocations equal. Because of the rounding above, a
						' split that is even overall can still fail in one stratum.
						If _panelSettings.Method = OutputModes.CalcMode.BiasedCoin Then
							If .LevelCount <> 2 Or .Allocations(1) <> .Allocations(2) Then
								_errorMessage = StringTable.ReadString(1309870)
							End If
						ElseIf _panelSettings.Method = OutputModes.CalcMode.Exponent Then
							If .LevelCount <> 2 Or .Allocations(1) <> .Allocations(2) Then
								_errorMessage = StringTable.ReadString(1310130)
							End If
						ElseIf _panelSettings.Method = OutputModes.CalcMode.Urn Then
							For k = 2 To _panelSettings.Strata(_currentIndex).LevelCount
								If .Allocations(k) <> .Allocations(k - 1) Then
									_errorMessage = StringTable.ReadString(1310366)
								End If
							Next k
						End If
					End With
					
					' With several strata, the message also names the failing stratum by its row,
					' column and page levels. Only the dimensions that have more than one level
					' are named.
					If _errorMessage <> "" Then
						If _panelSettings.StrataCount > 1 Then
							_errorMessage &= StringTable.ReadString(199413)
							_errorMessage &= StringTable.ReadString(1310570)
							_errorMessage &= If(_rowDimension.LevelCount > 1, StringTable.ReadString(1310651) & _panelSettings.RowLevels(_currentIndex) & If(_columnDimension.LevelCount > 1, StringTable.ReadString(193492), ""), "")
							_errorMessage &= If(_columnDimension.LevelCount > 1, StringTable.ReadString(1310670) & _panelSettings.ColumnLevels(_currentIndex) & If(_pageDimension.LevelCount > 1, StringTable.ReadString(193492), ""), "")
							_errorMessage &= If(_pageDimension.LevelCount > 1, StringTable.ReadString(1310693) & _panelSettings.PageLevels(_currentIndex), "")
							_errorMessage &= StringTable.ReadString(1310716)
						End If
						GoTo InputError
					End If
				Next pageIndex
			Next columnIndex
		Next rowIndex
		
		Call BuildColumnHeaders()
		If _errorMessage <> "" Then
			GoTo ReportError
		End If
		
		_valueCount = CInt(_panelObjects(29).V(0))
		seedArgs = New Object() {_panelObjects(63).V(0)}
		seedCopyBack = New Boolean() {True}
		' Calls a Math method, named by a string-table entry, late-bound with panel item 63 as its
		' argument. The copy-back array lets the runtime report a by-reference argument, whose
		' value is then stored back into item 63.
		_seedValue = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), seedArgs, Nothing, Nothing, seedCopyBack))
		If seedCopyBack(0) Then
			_panelObjects(63).V(0) = seedArgs(0)
		End If
		_printFlag = CInt(_panelObjects(30).V(0))
		_exportFlag = CInt(_panelObjects(81).V(0))
		_sampleSize = CInt(_panelObjects(31).V(0))
		
		' Prepares the random generator from the report scale and the _showUnits field. An error
		' here is treated as an input error.
		Call TextBuilder.InitializeRandom(_reportScale, _showUnits, _errorMessage)
		If _errorMessage <> "" Then
			GoTo InputError
		End If
		
		Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1310779))
		
		' Create the assignments of each stratum
		For _currentIndex = 1 To _panelSettings.StrataCount
			Call _panelSettings.Strata(_currentIndex).ResetCounts()
			_maxIterations = 0
			' Each pass is one attempt at the whole stratum. The seed at the start of the attempt
			' is saved and _resultFlag is reset to 1, so any other value left by the method
			' routine makes the attempt fail. Every tenth attempt writes a progress note and
			' checks for a cancel.
			Do
				_panelSettings.SavedSeed = _panelSettings.Seed
				_groupCount = 0
				_resultFlag = 1
				_maxIterations = _maxIterations + 1
				If _maxIterations Mod 10 = 0 Then
					Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1310834) & _maxIterations & StringTable.ReadString(278327) & _totalCount)
					Call ChartHelpers.PollForCancel()
				End If
				
				Select Case _panelSettings.Method
					Case OutputModes.CalcMode.Single2
						Call GenerateSamples()
						If _errorMessage <> "" Then
							GoTo InputError
						End If
						_methodName = StringTable.ReadString(1310913)
						_subtitle = _methodName
						' The subtitle text depends on whether _rowTotal is 1. Then each of the
						' first _rowTotal counts is appended, each followed by the same fixed
						' string.
						If _rowTotal = 1 Then
							_subtitle &= StringTable.ReadString(1310952)
						Else
							_subtitle &= StringTable.ReadString(1310983)
						End If
						For countIndex = 1 To _rowTotal
							_subtitle = _subtitle & _counts(countIndex) & StringTable.ReadString(50523)
						Next countIndex
						_subtitle = Trim(_subtitle) & StringTable.ReadString(37224)
					Case OutputModes.CalcMode.Simple
						_methodName = StringTable.ReadString(1311016)
						_subtitle = _methodName
						Call AssignGroups()
					Case OutputModes.CalcMode.BiasedCoin
						_methodName = StringTable.ReadString(1311061) & _biasedCoinProb & StringTable.ReadString(37224)
						_subtitle = _methodName
						Call AssignPairedGroups()
					Case OutputModes.CalcMode.Permuted
						_methodName = StringTable.ReadString(1311112)
						_subtitle = _methodName
						Call RebuildAssignments()
					Case OutputModes.CalcMode.ImbalanceLimit
						_methodName = StringTable.ReadString(1311141) & _imbalanceLimitText & StringTable.ReadString(37224)
						_subtitle = _methodName
						Call EvaluateThresholds()
					Case OutputModes.CalcMode.Exponent
						_methodName = StringTable.ReadString(1311238) & _allocationExponent & StringTable.ReadString(37224)
						_subtitle = _methodName
						Call SelectArm()
					Case OutputModes.CalcMode.Urn
						_methodName = StringTable.ReadString(1311275) & _urnStartWeight & StringTable.ReadString(1311306) & _urnStepWeight & StringTable.ReadString(37224)
						_subtitle = _methodName
						Call ComputeWeights()
				End Select
				
				' Single2 and ImbalanceLimit accept every attempt on group count. The other
				' methods do the same unless _sortFlag is 1, in which case a level counts only
				' when its Assigned equals its Allocations. An attempt then passes only when every
				' level hits its target exactly.
				Select Case _panelSettings.Method
					Case OutputModes.CalcMode.Single2, OutputModes.CalcMode.ImbalanceLimit
						_groupCount = _panelSettings.Strata(_currentIndex).LevelCount
					Case Else
						If _sortFlag = 1 Then
							For groupIndex = 1 To _panelSettings.Strata(_currentIndex).LevelCount
								If _panelSettings.Strata(_currentIndex).Assigned(groupIndex) = _panelSettings.Strata(_currentIndex).Allocations(groupIndex) Then
									_groupCount = _groupCount + 1
								End If
							Next groupIndex
						Else
							_groupCount = _panelSettings.Strata(_currentIndex).LevelCount
						End If
				End Select
			Loop Until _groupCount = _panelSettings.Strata(_currentIndex).LevelCount And _resultFlag = 1 Or _maxIterations = _totalCount
			
			' This test applies only when the last attempt did not complete. Success on exactly
			' the _totalCount-th attempt is accepted.
			If _maxIterations = _totalCount And Not (_groupCount = _panelSettings.Strata(_currentIndex).LevelCount And _resultFlag = 1) Then
				_errorMessage = StringTable.ReadString(1311319)
				_errorMessage &= StringTable.ReadString(1311384)
				If _panelSettings.StrataCount > 1 Then
					_errorMessage &= StringTable.ReadString(1311433)
					_errorMessage &= If(_rowDimension.LevelCount > 1, StringTable.ReadString(1310651) & _panelSettings.RowLevels(_currentIndex) & If(_columnDimension.LevelCount > 1, StringTable.ReadString(193492), ""), "")
					_errorMessage &= If(_columnDimension.LevelCount > 1, StringTable.ReadString(1310670) & _panelSettings.ColumnLevels(_currentIndex) & If(_pageDimension.LevelCount > 1, StringTable.ReadString(193492), ""), "")
					_errorMessage &= If(_pageDimension.LevelCount > 1, StringTable.ReadString(1310693) & _panelSettings.PageLevels(_currentIndex), "")
					_errorMessage &= StringTable.ReadString(50523)
				End If
				_errorMessage &= StringTable.ReadString(1311442)
				_errorMessage &= StringTable.ReadString(1311582)
				GoTo InputError
			End If
			
			Call ComputeBounds()
			' For Single2, the seed goes back to its value at the start of the accepted attempt.
			' The number of attempts used is recorded on the stratum.
			If _panelSettings.Method = OutputModes.CalcMode.Single2 Then
				_panelSettings.Seed = _panelSettings.SavedSeed
			End If
			_panelSettings.Strata(_currentIndex).Iterations = _maxIterations
		Next _currentIndex
		
		' The overall total is the sum of the stratum totals after generation. Because of
		' per-level rounding, it need not equal the entered total.
		_panelSettings.Total = 0
		For stratum = 1 To _panelSettings.StrataCount
			_panelSettings.Total = _panelSettings.Total + _panelSettings.Strata(stratum).Total
		Next stratum
		
		If _panelSettings.UniqueLabels = 1 Then
			Call GenerateUniqueLabels()
		End If
		If _panelSettings.ShowFormulas = 1 Then
			Call BuildFormulaRows()
		End If
		
		'------------------------------------------------------------------------------------------
		' Setup the report
		Call AutoReportModule.ResetDocumentState(_heading)
		GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
		GlobalSettings.CurrentSheetFormat.RowOffset = 0
		GlobalSettings.CurrentSheetFormat.Anchored = 0
		Call AutoReportModule.ResetPageTitle(_heading.Ptt)
		_heading.Ptt.Title = _labels(1)
		
		Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1311699))
		
		' The two global settings are saved in _lastRow and _firstRow and zeroed while the report,
		' result and statistics tables and headers are built. They are restored before
		' WriteDataRows, so only that last step runs with the original values.
		_lastRow = GlobalSettings.ValueFontSize
		_firstRow = GlobalSettings.RightMarginValue
		GlobalSettings.ValueFontSize = 0
		GlobalSettings.RightMarginValue = 0
		Call BuildReport()
		Call WriteResultTable()
		Call BuildStatisticsTable()
		Call InitializeHeaders()
		GlobalSettings.RightMarginValue = _firstRow
		GlobalSettings.ValueFontSize = _lastRow
		Call WriteDataRows()
		If _errorMessage <> "" Then
			GoTo ReportError
		End If
		
		' Reached only when WriteDataRows left no error. The header and the settings report are
		' written after the data rows.
		Call ProcDataHelpers.WriteReportHeader(_panelForm, _heading, "")
		Call _panelForm.BuildProcSettingsReport(1, _heading)
		
' Normal completion, ReportError and ErrorHandler all pass through here, so the output view is
' restored and the cursor reset on those paths.
Finish: 
		Call AutoReportModule.RestoreOutputView(True)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
' Any runtime error after the On Error statement lands here. Resume Finish clears the error state
' and continues at the shared cleanup.
ErrorHandler: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call SeriesModule.ShowErrorMessage()
		Resume Finish
		
' Input errors show the message and leave directly, without going through Finish and its
' output-view restore.
InputError: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call SeriesModule.ShowFatalMessage(_errorMessage)
		Exit Sub
		
ReportError: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call SeriesModule.ShowFatalMessage(_errorMessage)
		GoTo Finish
	End Sub
End Class
End Namespace
