' Builds a control chart report for each variable chosen on a panel. RunAnalysis reads its
' settings from fixed slots of the panel object array into shared fields and parses the variable
' list into _intArray1. It then loops over that list with _endIndex as the shared counter. For
' each variable, FillHistogramData gathers the visible non-missing values into _sortedValues and
' _meanStats before the chart and summary are rendered. BuildBlandAltmanPlot later pairs those
' collected values from both ends of the array.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartReport
#Region " Control Chart Report "

	Friend Sub RunAnalysis(ByRef InUse As Integer, ByRef Cols As Reporting2.PanelObjType(), ByRef InFrm As ZENDEZO.PanelFrm)
		Dim WmfType As RegressionModule.WmfNameType

		_panelObjects = Cols
		_panelForm = InFrm

		Call AutoReportModule.InitRuler(_heData.TitleRuler)

		ReDim _headerArray(1)
		ReDim _labelArray(1)
		ReDim _sectionLists(1)

        ReDim _chartArray(0)
        ReDim _panelLabels(4)

        ' The error handler is armed only after the arrays are resized. A failure from here on
        ' shows an error and resumes at ExitProc, so the output view is still restored.
        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

		InitRulers()

		StringTables2.LoadStringTable(InUse, _notesArray)

		_limitValue3 = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))

		Call TextBuilder.InitializeRandom(_limitValue3, _isLogScale, _sheetName)

		' If InitializeRandom left a message in _sheetName, analysis stops and SkipColumns shows
		' that message as fatal.
		If _sheetName <> "" Then GoTo SkipColumns

		_nameRight = ListSamples.BuildPatternForLevel(_panelObjects(169).V(0), ValuePrecision)
		_nameLeft = ListSamples.BuildPatternForLevel(_panelObjects(171).V(0), ValuePrecision)
		_unitText = ListSamples.BuildPatternForLevel(_panelObjects(172).V(0), ValuePrecision)
		_suffixText = ListSamples.BuildPatternForLevel(_panelObjects(170).V(0), ValuePrecision)

		Call MultiGroupAnalysis.LoadBootstrapParamsPercent(1, _chartArray(0), _panelObjects)

		_t2Data.MCSamples = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(134).V(0))))

		ReDim _intArray1(0)
		ReDim _intArray2(0)

		' Fills _intArray1 from position 1 with the selected variable numbers and sets _digitCount
		' to how many there are; FillHistogramData indexes it with _endIndex.
		SpecParser.ParseIndexList(0, _panelObjects(85).V(0), GlobalSettings.FirstRowIndex, _digitCount, _intArray1, False, "")

		ListSamples.LoadDefaultSizes(_sectionCount, 0)

		_sigma = SpecialFunctions.ToDouble2(_panelObjects(152).V(0))
		_sqrtValue = SpecialFunctions.ToDouble2(_panelObjects(161).V(0))
		_skewValue = SpecialFunctions.ToDouble2(_panelObjects(165).V(0))

		_varianceValue = SpecialFunctions.ToDouble2(_panelObjects(177).V(0))

		_itemCount = CInt(_panelObjects(175).V(0))
		_itemIndex = CInt(_panelObjects(154).V(0))
		_valueCount = CInt(_panelObjects(176).V(0))
		_moveCount = CInt(_panelObjects(155).V(0))
		_stepCount = CInt(_panelObjects(157).V(0))
		_markValue = CInt(_panelObjects(159).V(0))
		_tickCount = CInt(_panelObjects(167).V(0))
		_minValue = CInt(_panelObjects(160).V(0))
		_maxValue = CInt(_panelObjects(166).V(0))

		_seedValue = CInt(_panelObjects(30).V(0))
		_repeatCount = CInt(_panelObjects(31).V(0))
		_lagValue = CInt(_panelObjects(32).V(0))
		_shiftValue = CInt(_panelObjects(164).V(0))
		_rankValue = CInt(_panelObjects(179).V(0))
		_bandIndex = CInt(_panelObjects(178).V(0))

		_flagC = CInt(_panelObjects(120).V(0))

		_hasFirstWmf = CInt(_panelObjects(94).V(0))
		_hasSecondWmf = CInt(_panelObjects(95).V(0))
		_exportFlag = CInt(_panelObjects(97).V(0))
		_printFlag = CInt(_panelObjects(93).V(0))
		_reportFlag = CInt(_panelObjects(96).V(0))
		_drawPlotFlag = CInt(_panelObjects(133).V(0))

		' FillHistogramData scans rows _rowOffset to _precision, so every non-empty row from 1 up
		' is considered.
		_columnOffset = ProcDataHelpers.GetNonEmptyRowCount()
		_rowOffset = 1
		_precision = _columnOffset

		_criticalValue = SpecialFunctions.ToDouble2(_panelObjects(87).V(0))
		_hypothesisProbability = SpecialFunctions.ToDouble2(_panelObjects(88).V(0))
		' A probability outside the open interval (0, 1) falls back to 0.5; for example 1.2 or 0
		' both become 0.5.
		If _hypothesisProbability <= 0 Or _hypothesisProbability >= 1 Then
			_hypothesisProbability = 0.5
		End If

		ValuePrecision = 2
		If ValuePrecision = 1 Then
			ValuePrecision = 0
		Else
			ValuePrecision = 2
		End If

		_alphaLevel = SpecialFunctions.ToDouble2(_panelObjects(89).V(0))

		' With _sigma = 5 this gives 0.95.
		_meanShift = 1 - _sigma / 100
		_axisLabel = Format(_sigma, StringTable.ReadString(119942))

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

		Call AutoReportModule.ResetDocumentState(_heData)
		ChartHelpers.PollForCancel()

		_offsetValue = 0

		' With no variables parsed, no report is built; a message is stored in _sheetName and
		' shown through SkipColumns instead.
		If _digitCount > 0 Then

			For _endIndex = 1 To _digitCount

				DefaultValue = GlobalSettings.EmptyValue

				FillHistogramData()
				ChartHelpers.PollForCancel()

				' Three WMF slots are allocated because the Bland-Altman plot writes to slot 3.
				WmfType.AllocateWmfNames(3)

				Call RenderControlChart(WmfType)
				Call RenderSummaryReport(WmfType)

				' Page breaks go only between variables, so three variables give two breaks.
				If _endIndex < _digitCount Then
					GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
					Call AutoReportModule.HandlePageBreak(_heData)
					GlobalSettings.CurrentSheetFormat.Anchored = 0
				End If

			Next _endIndex

		Else

			_sheetName = StringTable.ReadString(1206671)

			GoTo SkipColumns
		End If

        ' After every variable is rendered, the section list and the settings report are added,
        ' and then control falls through to ExitProc.
        Call AutoReportModule.ReadSectionList(0, _offsetValue, _sectionLists, _notesArray)

		_panelForm.BuildProcSettingsReport(1, _heData)

ExitProc:

		Call AutoReportModule.RestoreOutputView(True)

		Cursor.Current = Cursors.Default
		Exit Sub

ErrorHandler:

		Cursor.Current = Cursors.Default

		Call SeriesModule.ShowErrorMessage()
		Resume ExitProc

' This path resets the cursor and ends without calling RestoreOutputView.
SkipColumns:

		Cursor.Current = Cursors.Default

		Call SeriesModule.ShowFatalMessage(_sheetName)
	End Sub

	''' <summary>
	''' Collects the values of variable _intArray1(_endIndex) from rows that pass the row filter.
	''' _meanStats.N counts them, and _meanStats.Mean holds their running sum; no division happens
	''' here.
	''' </summary>
	Private Sub FillHistogramData()

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _notesArray(3))

		_valueInfo1.VarNo = _intArray1(_endIndex)
		_valueInfo1.InternalType = ZENDEZO.Enums._InternalType.Numeric

		_formatString = ProcDataHelpers.FormatValueLabel(_sectionCount, 0, 0, _intArray1(_endIndex))
		_labelText = ""

		' The array is sized to the row count, and values are stored from index 1 by N. Since N
		' never exceeds the rows scanned, the index stays in range.
		ReDim _sortedValues(_columnOffset)

		Call MultiGroupAnalysis.ResetMean(_meanCopy)
		Call MultiGroupAnalysis.ResetMean(_meanCopyAlt)
		Call MultiGroupAnalysis.ResetMean(_meanStats)
		Call MultiGroupAnalysis.ResetTestStats(_limitInfo)

		For _seriesCount = _rowOffset To _precision

			' Every 1000 rows the user can cancel, and progress is written to the notes box.
			If _seriesCount Mod 1000 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_seriesCount))
			End If

			If FilterEvaluator.CanShowRow(_seriesCount, True) Then

				_valueInfo1.Row = _seriesCount

				ExtraData = ProcDataHelpers.GetSheetValue(_valueInfo1)

				If Not _valueInfo1.IsMissing Then

					_meanStats.N = _meanStats.N + 1
					_sortedValues(CInt(_meanStats.N)) = CDbl(ExtraData)
					_meanStats.Mean = _meanStats.Mean + ExtraData

				End If

			End If

		Next _seriesCount

		ChartHelpers.PollForCancel()
	End Sub

#End Region

#Region " Plot "

	Public Sub BuildBlandAltmanPlot(ByRef WmfNames As RegressionModule.WmfNameType)
		Dim PlotCount As Integer
		Dim NumObs As Integer = CInt(_meanStats.N)

		' Below four collected values, nothing is plotted.
		If NumObs < 4 Then Exit Sub

		Dim Half, Other As Integer
		Dim Parms As LegendStructures.SpInParmsType

		Parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
		Parms.VariableLabels = _sectionCount
		Parms.EditInteractive = CInt(_panelObjects(148).V(0))
		Parms.Overlay = 0
		Parms.NumGroups = 1
		ReDim Parms.GroupName(Parms.NumGroups)
		Parms.GroupName(1) = StringTable.ReadString(121486)

		Parms.Labels.XVar = StringTable.ReadString(834020)
		Parms.Labels.YVar = StringTable.ReadString(181901)
		Parms.Labels.LabelT = StringTable.ReadString(596590)
		Parms.DataLabelVar = 0

		Parms.Labels.LabelX = Parms.Labels.XVar
		Parms.Labels.LabelY = Parms.Labels.YVar
		Parms.Labels.TextLabel1 = ""
		Parms.Labels.TextLabel2 = ""
		Parms.Labels.GroupLabel = StringTable.ReadString(26756)
		Parms.OutMsg = Parms.Labels.LabelT
		Parms.Labels.LoadVariableInfo(0, 0, 0)

		Dim Points As LegendStructures.PlotArrayType()
		Dim Mirror As Integer

		With _panelObjects(147)
			Parms.PlotSubType = .PlotSubType
			Parms.ShowRadiusPct = .ShowRadiusPct
			Parms.ShowAlpha = .ShowAlpha
			Parms.ShowNoInt = .ShowNoInt
		End With

		' CInt rounds half to even, so for N = 7 it gives 4. Other is then 3, and Half drops to 3;
		' the result is always N divided by 2, rounded down.
		Half = CInt(NumObs / 2)
		Other = NumObs - Half
		If Other < Half Then Half = Other

		Parms.NumRows = Half
		ReDim Points(Half)

		PlotCount = 0

		For _currentIndex = 1 To Half

			PlotCount = PlotCount + 1
			' Pairs position i with its mirror from the end; for N = 7, i = 1 pairs with 7 and i =
			' 3 with 5, and the middle value 4 is left unpaired.
			Mirror = NumObs - _currentIndex + 1

			With Points(PlotCount)
				.Text = _currentIndex.ToString()
				.W = 1
				.F = 1
				' X is the difference within the pair and Y is their mean, which gives the
				' Bland-Altman axes.
				.X = _sortedValues(Mirror) - _sortedValues(_currentIndex)
				.Y = (_sortedValues(Mirror) + _sortedValues(_currentIndex)) / 2
				.Group = 1
			End With

		Next _currentIndex

		If PlotCount > 0 Then

			Parms.NumRows = PlotCount
			' The plot is written into the third WMF slot that RunAnalysis allocated.
			WmfNames.IdWmf = 3

			With WmfNames.Wmf(WmfNames.IdWmf)
				Call PlotRenderer3.ShowScatterPlotDialog(Parms, Points, .NumPlots, .WmfName, _panelObjects(147).V(0), _panelForm)
			End With

		End If
	End Sub

#End Region


End Class
End Namespace
