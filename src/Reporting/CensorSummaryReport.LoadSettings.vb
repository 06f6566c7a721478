' Reads a settings panel's object array into the report's shared fields, turns chosen entries into
' fit options and a list of selected variables, then runs the analysis and builds the report.
' Entries are read by fixed index, and the variable selections are appended to Factors in a set
' order, with Status counting the filled slots. After setup it resets the document state, sets
' rulers and titles, computes statistics, fits the censored regression, renders the report and
' reads the section list. Runtime errors go to CalcError, while failed checks set Title and jump
' to CalcError1.
Namespace Reporting
Partial Friend NotInheritable Class CensorSummaryReport

	Friend Sub LoadSettings(ByRef xscale As Integer, ByRef TxValue() As Reporting2.PanelObjType, ByRef ThisPanel As ZENDEZO.PanelFrm)

		PanelObjects = TxValue
		_panelForm = ThisPanel
		Call AutoReportModule.InitRuler(HeSettings.TitleRuler)
		Call LabelSetup.InitializeLinePlotParms(LinePlotParams)

		ReDim Extras(6)

		Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0

		ReDim Names(2)
		ReDim Notes(2)
		ReDim Tags(2)

		' From here on, runtime errors jump to CalcError, which resets the cursor, shows a generic
		' message and resumes at DoneSub so the output view is still restored.
		On Error GoTo CalcError

		Call StringTables2.LoadStringTable(xscale, Headers)

		' BuildSequence parses entry 10's text into Percentiles and returns the count; each value
		' is then divided by 100, so an entry of 50 becomes 0.5.
		CensorRegion.NumPercentiles = SeriesModule.BuildSequence(1, CStr(PanelObjects(10).V(0)), CensorRegion.Percentiles, 1.0E-300, 100)
		For RightIndex = 1 To CensorRegion.NumPercentiles
			CensorRegion.Percentiles(RightIndex) /= 100
		Next
		LeftIndex = CInt(SpecialFunctions.ToDouble2(PanelObjects(17).V(0)))

		Call ListSamples.AppendPanelPadding(173, PanelObjects, Separator)
		Call ListSamples.AppendPanelPadding(18, PanelObjects, Suffix)
		Call ListSamples.AppendPanelPadding(128, PanelObjects, Prefix)

		RightIndex = CInt(PanelObjects(160).V(0))
		' Maps panel choices 0 to 7 onto a distribution code and LogFlag; for example, choice 4
		' gives distribution 1 with LogFlag 2. Any other value leaves both fields unchanged.
		Select Case RightIndex
			Case 0
				CensorRegion.distribution = 4
				CensorRegion.LogFlag = 1
			Case 1
				CensorRegion.distribution = 5
				CensorRegion.LogFlag = 0
			Case 2
				CensorRegion.distribution = 7
				CensorRegion.LogFlag = 0
			Case 3
				CensorRegion.distribution = 6
				CensorRegion.LogFlag = 1
			Case 4
				CensorRegion.distribution = 1
				CensorRegion.LogFlag = 2
			Case 5
				CensorRegion.distribution = 2
				CensorRegion.LogFlag = 1
			Case 6
				CensorRegion.distribution = 3
				CensorRegion.LogFlag = 0
			Case 7
				CensorRegion.distribution = 8
				CensorRegion.LogFlag = 1
		End Select

		Ratio = SpecialFunctions.ToDouble2(PanelObjects(2).V(0))
		CensorRegion.CFail = Trim(PanelObjects(156).V(0))
		CensorRegion.CRight = Trim(PanelObjects(157).V(0))
		CensorRegion.CLeft = Trim(PanelObjects(158).V(0))
		CensorRegion.CInterval = Trim(PanelObjects(159).V(0))
		CensorRegion.MinRelChange = SpecialFunctions.ToDouble2(PanelObjects(13).V(0))
		CensorRegion.MaxIters = CInt(SpecialFunctions.ToDouble2(PanelObjects(12).V(0)))

		CensorRegion.MP = SpecialFunctions.ToDouble2(PanelObjects(154).V(0))
		' MP outside the range (0, 0.1] falls back to 0.000001; for example, 0 and 0.5 are both
		' replaced, while 0.05 is kept.
		If CensorRegion.MP <= 0 Then
			CensorRegion.MP = 0.000001
		ElseIf CensorRegion.MP > 0.1 Then
			CensorRegion.MP = 0.000001
		End If

		SummaryWanted = CInt(PanelObjects(66).V(0))
		PrintTableWanted = CInt(PanelObjects(68).V(0))

		ParameterReportWanted = CInt(PanelObjects(60).V(0))
		ResultsWanted = CInt(PanelObjects(59).V(0))
		ConfidenceReportWanted = CInt(PanelObjects(61).V(0))
		ResultTableWanted = CInt(PanelObjects(62).V(0))
		RawScatterWanted = CInt(PanelObjects(70).V(0))
		StressPlotWanted = CInt(PanelObjects(63).V(0))
		PercentilePlotWanted = CInt(PanelObjects(64).V(0))
		TransformedScatterWanted = CInt(PanelObjects(65).V(0))


		PreviewBuilder.TrendLine = CInt(PanelObjects(126).V(0))
		PreviewBuilder.ResidLine = CInt(PanelObjects(127).V(0))
		Call ListSamples.LoadDefaultSizes(VarNameMode, 0)


		CensorRegion.CLAlpha = SpecialFunctions.ToDouble2(PanelObjects(8).V(0))
		' For CLAlpha 0.05 this formats 100 * 0.95, so the percent value is 95.
		ConfidencePercent = Strings.Format(100 * (1 - CensorRegion.CLAlpha), StringTable.ReadString(921559))

		ValuePrecision = CInt(PanelObjects(19).V(0))
		' A panel value of 1 gives 0 decimals; every other value gives 2.
		If ValuePrecision = 1 Then
			ValuePrecision = 0
		Else
			ValuePrecision = 2
		End If

		'Load Sts 
		If IsNumeric(PanelObjects(153).V(0)) Then
			CensorRegion.Sts = PanelObjects(153).V(0)
		End If
		'Load Lambda 
		If IsNumeric(PanelObjects(152).V(0)) Then
			CensorRegion.Lambda = PanelObjects(152).V(0)
		Else
			CensorRegion.Lambda = 1
		End If

		ReDim SecondaryFactors(1)
		ReDim Factors(4)
		Status = 0
		' The entry 1 selection is required: a zero count sets Title from Headers(22) and ends at
		' the fatal message. Its clone fills Factors(1).
		Call ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, Status, SecondaryFactors)
		If Status = 0 Then Title = Headers(22) : GoTo CalcError1
		Factors(1) = SecondaryFactors(1).Clone
		Status = 1
		Version = 0
		ReDim SecondaryFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(15).V(0), 0, 0, Version, SecondaryFactors)
		'stress
		If Version > 0 Then
			Version = 1
			CensorRegion.StressVar = SecondaryFactors(1).Var.VarNo
			Status += 1
			ReDim Preserve Factors(Status)
			Factors(Status) = SecondaryFactors(1).Clone
			Call CellClassifier.SetFactorDefaults(Factors(Status))
			If IsNumeric(PanelObjects(9).V(0)) Then
				CensorRegion.StressA = PanelObjects(9).V(0)
				CensorRegion.StressB = PanelObjects(41).V(0)
			End If


		Else
			CensorRegion.StressVar = 0
		End If

		Capacity = 0
		ReDim SecondaryFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, Capacity, SecondaryFactors)

		If Capacity > 0 Then
			' Factors is grown once to hold all Capacity selections, which are then appended in
			' order.
			ReDim Preserve Factors(Status + Capacity)
			For RightIndex = 1 To Capacity
				Status += 1
				Factors(Status) = SecondaryFactors(RightIndex).Clone
				Call CellClassifier.SetFactorDefaults(Factors(Status))
			Next
		End If

		' Stress counts as one more term, so two entry 4 selections plus stress give Capacity 3,
		' Nx1 4 and Limit 5. With neither, the report stops with a fatal message.
		If CensorRegion.StressVar > 0 Then Capacity += 1
		If Capacity > 0 Then
			CensorRegion.Nx1 = Capacity + 1
			Limit = CensorRegion.Nx1 + 1
		Else
			Title = StringTable.ReadString(857393)
			GoTo CalcError1
		End If

		Count = 0
		ReDim SecondaryFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, Count, SecondaryFactors)
		' The optional entry 3 selection records its VarNo in Height and its Factors position in
		' Width; both are 0 when nothing is chosen.
		If Count > 0 Then
			Status += 1
			ReDim Preserve Factors(Status)
			Factors(Status) = SecondaryFactors(1).Clone
			Height = SecondaryFactors(1).Var.VarNo
			Width = Status
		Else
			Width = 0
			Height = 0
		End If

		Style = 0
		ReDim SecondaryFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(155).V(0), 0, 0, Style, SecondaryFactors)  'Interval
		If Style > 0 Then
			Status += 1
			ReDim Preserve Factors(Status)
			Factors(Status) = SecondaryFactors(1).Clone
			CensorRegion.IntervalVar = SecondaryFactors(1).Var.VarNo
		Else
			CensorRegion.IntervalVar = 0
		End If

		Kind = 0
		ReDim SecondaryFactors(1)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(5).V(0), 0, 0, Kind, SecondaryFactors)
		If Kind > 0 Then
			Status += 1
			ReDim Preserve Factors(Status)
			Factors(Status) = SecondaryFactors(1).Clone
			Mode = SecondaryFactors(1).Var.VarNo
		Else
			Mode = 0
		End If

		' Each Values item is a clone of its factor's Var, and the one whose VarNo equals Height
		' is retyped as Text. Code ends up holding the largest VarNo.
		ReDim Aliases(Status)
		ReDim Values(Status)
		Code = 0
		For RightIndex = 1 To Status
			Aliases(RightIndex) = ProcDataHelpers.GetVarDisplayName(Factors(RightIndex), VarNameMode, 0)
			Values(RightIndex) = Factors(RightIndex).Var.Clone
			If Values(RightIndex).VarNo = Height Then
				Values(RightIndex).InternalType = ZENDEZO.Enums._InternalType.Text
			End If
			If Code < Factors(RightIndex).Var.VarNo Then Code = Factors(RightIndex).Var.VarNo
		Next

		Slot = 0
		Index = 0
		Stride = 0

		Call AutoReportModule.ResetDocumentState(HeSettings)

		Call ChartHelpers.PollForCancel()
		Call InitializeRulers()
		Call SetPlotTitles()
		Call ChartHelpers.PollForCancel()

		ComputeStatistics()

		' ComputeStatistics reports failure by leaving Title non-empty, which stops the run before
		' fitting.
		If Len(Title) > 0 Then GoTo CalcError1

		Call ChartHelpers.PollForCancel()
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(53))
		' Deltas is sized to Nx1 and N is taken from Order before the fit reads CensorRegion with
		' all the settings above.
		ReDim Deltas(CensorRegion.Nx1)
		CensorRegion.N = Order
		Call WeibullFitting.FitCensoredRegression(CensorRegion, Grid, Coefficients, Residuals, Samples, CensorRegions)

		Call RenderReport()

		Call ChartHelpers.PollForCancel()

		Call AutoReportModule.ReadSectionList(0, Priority, Sections, Headers)
		_panelForm.BuildProcSettingsReport(1, HeSettings)
' Both normal completion and CalcError's Resume end here.
DoneSub:

		Call AutoReportModule.RestoreOutputView(True)
		Cursor.Current = Cursors.Default
		Exit Sub

CalcError:

		Cursor.Current = Cursors.Default

		Call SeriesModule.ShowErrorMessage()
		Resume DoneSub
' Reached by GoTo rather than as an error handler, so after the message it leaves at End Sub
' without passing through DoneSub.
CalcError1:

		Cursor.Current = Cursors.Default
		Call SeriesModule.ShowFatalMessage(Title)

	End Sub

End Class
End Namespace
