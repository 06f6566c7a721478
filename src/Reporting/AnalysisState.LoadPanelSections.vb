' Turns the options held in the panel's value array into analysis settings, builds the model's
' variable list, checks the formula and the data, then runs the analysis and writes the chosen
' report sections and plot sets into Document. Each option is read from a fixed slot of
' PanelObjects, always as element V(0). The variable list is filled in a fixed order: fixed
' factors, parsed factors, the dependent variable, then the optional group, block and power
' variables. State goes to the called members through fields such as _dataSet, PanelObjects,
' _panel, Document and the rulers and sections. A failed check sets _dataSet.Comment and jumps to
' AbortTag, while a runtime error goes through Error_Handler.
Namespace Reporting
Partial Friend NotInheritable Class AnalysisState

	''' <summary>
	''' SectionNum picks the string table loaded into ColumnNames, PanelList becomes PanelObjects,
	''' and AFrm becomes _panel, which receives the progress notes.
	''' </summary>
	Friend Sub LoadPanelSections(ByRef SectionNum As Integer, ByRef PanelList() As Reporting2.PanelObjType, ByRef AFrm As ZENDEZO.PanelFrm)
		Dim CI As Double
		Dim readray As RegressionModule.WmfNameType
		Dim PW As Integer = 162
		' Kept in fields so that the analysis and writer members called below read the same
		' options and form.
		PanelObjects = PanelList
		_panel = AFrm
		AutoReportModule.InitRuler(Document.TitleRuler)
		' _sections is reset to two slots before any SyncState call below adds plot sections to
		' it.
		ReDim _sections(1)
		Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		ReDim RowNames(4)
		ReDim ColumnLabels(4)

		' Errors raised before this line are not routed to Error_Handler.
		On Error GoTo Error_Handler
		StringTables2.LoadStringTable(SectionNum, ColumnNames)

		_dataSet.Buffer = PanelObjects(252).V(0)
		_dataSet.Notes = PanelObjects(253).V(0)
		_dataSet.PageLength = 1
		_dataSet.Lag = PanelObjects(7).V(0)
		_dataSet.ThreadCount = PanelObjects(17).V(0)
		_dataSet.TimeColumn = PanelObjects(20).V(0)
		_dataSet.Mark = PanelObjects(3).V(0)

		_dataSet.ModelKind.Intercept = 0
		_dataSet.ModelKind.NoInt = 1

		_dataSet.Depth = SpecialFunctions.ToDouble2(PanelObjects(212).V(0))
		_dataSet.Bandwidth = SpecialFunctions.ToDouble2(PanelObjects(188).V(0))
		_dataSet.Checkpoint = PanelObjects(32).V(0) + PanelObjects(29).V(0)
		' The test for 2 comes after the test for 1, so 2 wins when both are set. For example,
		' slot 27 = 1 and slot 34 = 1 give Retention 2.
		If PanelObjects(27).V(0) = 1 Or PanelObjects(33).V(0) = 1 Then
			_dataSet.Retention = 1
		End If
		If PanelObjects(34).V(0) = 1 Or PanelObjects(35).V(0) = 1 Then
			_dataSet.Retention = 2
		End If
		_dataSet.ResidualsNeeded = PanelObjects(26).V(0) + PanelObjects(27).V(0) + PanelObjects(28).V(0) + PanelObjects(29).V(0)
		_dataSet.ResidualsNeeded = _dataSet.ResidualsNeeded + PanelObjects(32).V(0) + PanelObjects(33).V(0) + PanelObjects(34).V(0) + PanelObjects(35).V(0)
		_dataSet.ResidualsNeeded = _dataSet.ResidualsNeeded + PanelObjects(36).V(0) + PanelObjects(37).V(0) + PanelObjects(16).V(0) + PanelObjects(48).V(0)
		_dataSet.ResidualsNeeded = _dataSet.ResidualsNeeded + PanelObjects(171).V(0) + PanelObjects(172).V(0) + PanelObjects(173).V(0) + PanelObjects(174).V(0)
		_dataSet.ResidualsNeeded = _dataSet.ResidualsNeeded + PanelObjects(176).V(0) + PanelObjects(175).V(0)
		_dataSet.Checkpoint = PanelObjects(173).V(0) + _dataSet.Checkpoint
		' Slot 175 raises Retention to 1 only when nothing earlier set it, but slot 176 forces 2
		' whatever came before.
		If _dataSet.Retention = 0 Then
			If PanelObjects(175).V(0) = 1 Then
				_dataSet.Retention = 1
			End If
		End If
		If PanelObjects(176).V(0) = 1 Then
			_dataSet.Retention = 2
		End If
		' Any non-zero option among the summed panel values collapses ResidualsNeeded to 1.
		If _dataSet.ResidualsNeeded <> 0 Then _dataSet.ResidualsNeeded = 1
		If _dataSet.Checkpoint = 0 Then
			_dataSet.Priority = 1
		Else
			_dataSet.Priority = 0
		End If
		' Values outside 1 to 4 give Timeout 0 and StrataCount 0. A non-zero Timeout is needed for
		' BuildTable and WritePoissonPage, and a zero Timeout is needed for OutlierCount,
		' WriteReport and WriteTermsPage.
		Select Case PanelObjects(211).V(0)
			Case 1
				_dataSet.Timeout = 1 : _dataSet.StrataCount = 1 : CaptionText = ("Min. Max")
			Case 2
				_dataSet.Timeout = 2 : _dataSet.StrataCount = 1 : CaptionText = ("Mean SD")
			Case 3
				_dataSet.Timeout = 1 : _dataSet.StrataCount = 0 : CaptionText = ("StdErr Mean")
			Case 4
				_dataSet.Timeout = 2 : _dataSet.StrataCount = 0 : CaptionText = ("StdErr Mean")
			Case Else
				_dataSet.Timeout = 0 : _dataSet.StrataCount = 0 : CaptionText = ("Default")
		End Select
		ValuePrecision = PanelObjects(15).V(0)
		If ValuePrecision = 1 Then
			ValuePrecision = 0
		Else
			ValuePrecision = 2
		End If
		TieCount = 13
		ReDim _formatStrings(TieCount)
		' Each pass reads the next three-character field of one string entry. For PlotWidth = 2 it
		' reads characters 4 to 6. Val of that field is a panel slot, and a zero or non-numeric
		' field skips the pass. A slot value of 0 gives placeholder text, and any other value v
		' gives BuildNumberMask(v - 1, 20, True), so v = 3 passes 2.
		For PlotWidth = 1 To TieCount
			FontSize = Val(Mid(StringTable.ReadString(988760), 1 + (PlotWidth - 1) * 3, 3))
			If FontSize > 0 Then
				RowIndex = PanelObjects(FontSize).V(0)
				Select Case RowIndex
					Case 0
						If ValuePrecision = 2 Then _formatStrings(PlotWidth) = ("Min. Max") Else _formatStrings(PlotWidth) = ("EMean  SD")
					Case Else
						_formatStrings(PlotWidth) = CurveFitting.BuildNumberMask(RowIndex - 1, 20, True)
				End Select
			End If
		Next

		' ProjectName is formatted from the value as entered, before it is scaled. An entry of 95
		' gives CI 0.95 and Tolerance 0.05, so Slope is the absolute value of
		' NormalQuantile(0.025).
		SpecialFunctions.ParseNumber(PanelObjects(206).V(0), CI, MarginRight)
		_dataSet.ProjectName = ListSamples.FormatNumberValue(CI, StringTable.ReadString(181898))
		CI = (CI) / 100
		_dataSet.Tolerance = 1 - CI
		_dataSet.Slope = Math.Abs(DistributionFunctions.NormalQuantile((_dataSet.Tolerance) / 2))
		SpecialFunctions.ParseNumber(PanelObjects(209).V(0), _dataSet.Confidence, MarginRight)
		_dataSet.Step = SpecialFunctions.ToDouble2(PanelObjects(210).V(0))
		' A value below 1 becomes 10, not 1. For example, 0.5 gives 10 and 5000 gives 1000.
		If _dataSet.Step < 1.0 Then _dataSet.Step = 10
		If _dataSet.Step > 1000 Then _dataSet.Step = 1000

		ListSamples.LoadDefaultSizes(ExportFormat, 0)
		ReDim FactorLevels(1)

		'Factors
		ProcDataHelpers.InitializeFactors(PanelObjects(9).V(0), 0, 0, _dataSet.Version, FactorSnapshot)
		EndYear = PanelObjects(225).V(0)
		StartYear = PanelObjects(226).V(0)
		' The two counts, Version and MaxRetries, add up to NumXVars. A total of zero aborts
		' before any array is sized.
		ModelBuilder2.ParseFactors(PanelObjects(10).V(0), EndYear, StartYear, _dataSet.MaxRetries, Factors, False, "")
		_dataSet.ModelKind.NumXVars = _dataSet.Version + _dataSet.MaxRetries
		If _dataSet.ModelKind.NumXVars = 0 Then
			_dataSet.Comment = ("No explanatory variables were selected.")
			GoTo AbortTag
		End If
		' Leaves four spare slots for the dependent, group, block and power variables. Slot 0
		' stays unused because filling starts at 1.
		ReDim _dataSet.ModelKind.Vars(_dataSet.ModelKind.NumXVars + 4)

		' FontSize serves as the running index into Vars across all the role blocks below. Its
		' final value is the number of variables.
		FontSize = 0
		For PlotWidth = 1 To _dataSet.Version
			FontSize += 1
			_dataSet.ModelKind.Vars(FontSize) = FactorSnapshot(PlotWidth).Clone
			' Fixed is 1 for these factors, the dependent and the block, 2 for the parsed factors,
			' and 4 for the group and power variables.
			_dataSet.ModelKind.Vars(FontSize).Fixed = 1
		Next

		For PlotWidth = 1 To _dataSet.MaxRetries
			FontSize += 1
			_dataSet.ModelKind.Vars(FontSize) = Factors(PlotWidth).Clone
			_dataSet.ModelKind.Vars(FontSize).Fixed = 2
			_dataSet.ModelKind.Vars(FontSize).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
			ProcDataHelpers.ResetVariable(_dataSet.ModelKind.Vars(FontSize))
		Next

		'Dependent
		ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, TrialCount, Factors)
		' Only the first dependent is kept when several are given, and zero dependents abort the
		' run.
		If TrialCount > 1 Then TrialCount = 1 Else If TrialCount = 0 Then _dataSet.Comment = ("No dependent variable was selected.") : GoTo AbortTag
		FontSize += 1
		_dataSet.ModelKind.Vars(FontSize) = Factors(1).Clone
		_dataSet.ModelKind.Vars(FontSize).Fixed = 1
		_dataSet.Rank = FontSize
		_dataSet.Order2 = Factors(1).Var.VarNo
		_dataSet.Caption = ProcDataHelpers.GetVarDisplayName(Factors(1), ExportFormat, 0)
		'Group
		ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, TrialCount, Factors)
		If TrialCount > 0 Then
			FontSize += 1
			_dataSet.ModelKind.Vars(FontSize) = Factors(1).Clone
			_dataSet.ModelKind.Vars(FontSize).Fixed = 4
			' Precision, MaxIterations and RowCount hold a position in Vars, or 0 when the role is
			' absent. LineWidth, MinSampleSize and ColumnCount hold the variable's VarNo.
			_dataSet.Precision = FontSize
			_dataSet.LineWidth = Factors(1).Var.VarNo
			_dataSet.Description = ProcDataHelpers.GetVarDisplayName(Factors(1), ExportFormat, 0)
		Else
			_dataSet.Precision = 0
			_dataSet.LineWidth = 0
		End If
		'Block
		ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, TrialCount, Factors)
		If TrialCount > 0 Then
			FontSize += 1
			_dataSet.ModelKind.Vars(FontSize) = Factors(1).Clone
			_dataSet.ModelKind.Vars(FontSize).Fixed = 1
			_dataSet.MaxIterations = FontSize
			_dataSet.MinSampleSize = Factors(1).Var.VarNo
			_dataSet.OutputFile = ProcDataHelpers.GetVarDisplayName(Factors(1), ExportFormat, 0)
			ProcDataHelpers.ResetVariable(_dataSet.ModelKind.Vars(FontSize))
			' Only a chosen block variable brings these two trimmed text options with it.
			_dataSet.InputFile = Trim(PanelObjects(5).V(0))
			_dataSet.DelimiterText = Trim(PanelObjects(6).V(0))
		Else
			_dataSet.MaxIterations = 0
			_dataSet.MinSampleSize = 0
		End If
		'Power
		ProcDataHelpers.InitializeFactors(PanelObjects(11).V(0), 0, 0, TrialCount, Factors)
		If TrialCount > 0 Then
			FontSize += 1
			_dataSet.ModelKind.Vars(FontSize) = Factors(1).Clone
			_dataSet.ModelKind.Vars(FontSize).Fixed = 4
			_dataSet.RowCount = FontSize
			_dataSet.ColumnCount = Factors(1).Var.VarNo
			_dataSet.Footer = ProcDataHelpers.GetVarDisplayName(Factors(1), ExportFormat, 0)
		Else
			_dataSet.RowCount = 0
			_dataSet.ColumnCount = 0
			ResultValue = 0.0
		End If
		' Mode is the total number of variables. VLab(0) holds the "DF" label and VLab(1..Mode)
		' hold the display names. BlockSize ends as the largest VarNo in the list.
		_dataSet.Mode = FontSize
		ReDim _dataSet.ModelKind.VLab(_dataSet.Mode)
		_dataSet.ModelKind.VLab(0) = ("DF")
		ReDim Values(_dataSet.Mode)
		BlockSize = 0
		For PlotWidth = 1 To _dataSet.Mode
			_dataSet.ModelKind.VLab(PlotWidth) = ProcDataHelpers.GetVarDisplayName(_dataSet.ModelKind.Vars(PlotWidth), ExportFormat, 0)
			Values(PlotWidth) = _dataSet.ModelKind.Vars(PlotWidth).Var.Clone
			If BlockSize < _dataSet.ModelKind.Vars(PlotWidth).Var.VarNo Then BlockSize = _dataSet.ModelKind.Vars(PlotWidth).Var.VarNo
		Next
		' Slot values 0 to 3 map to orders 1 to 4, 4 maps to 0 and 5 maps to 5. Any other value
		' leaves MaxOrder unchanged.
		Select Case PanelObjects(110).V(0)
			Case 0
				_dataSet.ModelKind.MaxOrder = 1
			Case 1
				_dataSet.ModelKind.MaxOrder = 2
			Case 2
				_dataSet.ModelKind.MaxOrder = 3
			Case 3
				_dataSet.ModelKind.MaxOrder = 4
			Case 4
				_dataSet.ModelKind.MaxOrder = 0
			Case 5
				_dataSet.ModelKind.MaxOrder = 5
		End Select
		' Orders 0 to 4 build InModel from the variable list. Any other order takes the formula
		' text from slot 148 and replaces MaxOrder with the number in slot 128.
		Select Case _dataSet.ModelKind.MaxOrder
			Case 0, 1, 2, 3, 4
				SolverRoutines.BuildInModelPlain(_dataSet.ModelKind)
			Case Else
				_dataSet.ModelKind.InModel = (PanelObjects(148).V(0))
				_dataSet.ModelKind.MaxOrder = SpecialFunctions.ToDouble2(PanelObjects(128).V(0))
		End Select
		' Upper-cases the formula, then replaces each of two entries until nothing more changes,
		' before the formula is parsed.
		_dataSet.ModelKind.InModel = UCase(_dataSet.ModelKind.InModel)
		_dataSet.ModelKind.InModel = ListSamples.ReplaceUntilStable(_dataSet.ModelKind.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
		_dataSet.ModelKind.InModel = ListSamples.ReplaceUntilStable(_dataSet.ModelKind.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))

		ModelFitting.ParseModelFormula(_dataSet.ModelKind)
		If Len(_dataSet.ModelKind.FormError) > 0 Then _dataSet.Comment = _dataSet.ModelKind.FormError : GoTo AbortTag
		' CohortCount is the largest last filled row across all Mode variables. A value under 2
		' aborts the run.
		OffsetIndex = ProcDataHelpers.GetNonEmptyRowCount()
		CohortCount = 0
		For PlotWidth = 1 To _dataSet.Mode
			_rowCount = ProcDataHelpers.FindLastFilledRow(_dataSet.ModelKind.Vars(PlotWidth).Var.VarNo, OffsetIndex)
			If _rowCount > CohortCount Then
				CohortCount = _rowCount
			End If
		Next
		If CohortCount < 2 Then _dataSet.Comment = "One or more qualifying variables  (e.g, categorical indepwndent variables) could not be found. Please try analyzing again" : GoTo AbortTag

		ChartHelpers.PollForCancel()
		AutoReportModule.ResetDocumentState(Document)

		If (_dataSet.Timeout = 0) And ((PanelObjects(197).V(0) = 1) Or (PanelObjects(198).V(0) = 1)) Then
			OutlierCount = 1
		Else
			OutlierCount = 0
		End If

		InitRulers()
		ChartHelpers.PollForCancel()
		With _panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(878049))
		End With
		' RunAnalysis and RunSubsetSearch report failure through _dataSet.Comment, which is
		' checked right after each call.
		RunAnalysis()

		If Len(_dataSet.Comment) > 0 Then GoTo AbortTag

		ModelBuilder2.BuildDesignLabels(_dataSet.ModelKind.NoInt, _dataSet.Rank, _dataSet.Version, _dataSet.ModelKind)

		'********** Main Body Of Report *********
		SetHeaderText()
		MinLevel = 0
		RunSubsetSearch()
		If Len(_dataSet.Comment) > 0 Then GoTo AbortTag
		With _panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(835070))
		End With
		' Each section is written only when its option is non-zero, and the order of these calls
		' sets the order of the report.
		If PanelObjects(196).V(0) <> 0 Then WriteSummary()
		If PanelObjects(30).V(0) <> 0 And _dataSet.Timeout <> 0 Then
			BuildTable()
		End If
		If PanelObjects(31).V(0) <> 0 And _dataSet.Timeout <> 0 Then
			WritePoissonPage()
		End If
		If PanelObjects(23).V(0) <> 0 Then RunModel()
		If PanelObjects(25).V(0) <> 0 Then BuildLabel()
		If PanelObjects(24).V(0) <> 0 Then BuildReport()
		If _dataSet.Timeout = 0 Then
			If PanelObjects(197).V(0) = 1 Then WriteReport()
			If PanelObjects(198).V(0) = 1 Then WriteTermsPage()
		End If

		' Runs every time, ahead of the residual and plot writers that follow.
		ComputeResiduals()
		If PanelObjects(19).V(0) <> 0 Then WriteRegressionTable()
		If PanelObjects(26).V(0) <> 0 Then WriteRecords()

		If PanelObjects(29).V(0) <> 0 Then WriteResults()

		' RulerCount must be set before each WriteBlocks call; 1 and 3 are passed here.
		If PanelObjects(27).V(0) <> 0 Then RulerCount = 1 : WriteBlocks()
		If PanelObjects(34).V(0) <> 0 Then RulerCount = 3 : WriteBlocks()
		If PanelObjects(28).V(0) <> 0 Then WriteRiskRecords()

		PeriodCount = 0
		' Seven plot sets are allocated. The calls below are given readray, and afterwards
		' Wmf(1..7).NumPlots is read to decide which sets are added.
		readray.AllocateWmfNames(7)

		If PanelObjects(32).V(0) <> 0 Then ProcessActiveXs(1, 68, 69, 14, readray)
		If PanelObjects(33).V(0) <> 0 Then ProcessActiveXs(2, 84, 85, 14, readray)
		If PanelObjects(35).V(0) <> 0 Then ProcessActiveXs(3, 88, 89, 14, readray)
		If PanelObjects(36).V(0) <> 0 Then BuildResidualPlot(0, 4, 249, 250, 14, readray)
		If PanelObjects(37).V(0) <> 0 Then BuildResidualPlot(0, 5, 243, 244, 14, readray)
		If PanelObjects(16).V(0) <> 0 Then BuildResidualPlot(0, 6, 114, 115, 14, readray)
		If PanelObjects(48).V(0) <> 0 Then BuildResidualPlot(0, 7, 64, 65, 14, readray)

		' Sets with plots are added in the order 2, 3, 5, 7, 1, 4, 6, with FirstSectionTitle set
		' to 1 before each one.
		If readray.Wmf(2).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(2).NumPlots, ("Main Effect Interaction Plots for completeness"), 13, 13, 3, readray.Wmf(2).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		If readray.Wmf(3).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(3).NumPlots, ("Two-Way Interaction Plots for completeness"), 13, 13, 3, readray.Wmf(3).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		If readray.Wmf(5).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(5).NumPlots, ("Three-Way Interaction Plots for completeness"), 13, 13, 3, readray.Wmf(5).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		If readray.Wmf(7).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(7).NumPlots, ("Mean Profile Plots for completeness"), 13, 13, 3, readray.Wmf(7).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		If readray.Wmf(1).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(1).NumPlots, ("Predicted Vales Plots for completeness"), 13, 13, 3, readray.Wmf(1).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		If readray.Wmf(4).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(4).NumPlots, ("Residual Plots for completeness"), 13, 13, 3, readray.Wmf(4).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		If readray.Wmf(6).NumPlots > 0 Then
			Document.FirstSectionTitle = 1
			AutoReportModule.SyncState(readray.Wmf(6).NumPlots, ("Probability Plots for completeness"), 13, 13, 3, readray.Wmf(6).WmfName, SectionCount, ColumnNames, _rulers, _sections, Document)
		End If
		' The header and the settings summary are written only after every section and plot set.
		ProcDataHelpers.WriteReportHeader(_panel, Document, "")
		_panel.BuildProcSettingsReport(1, Document)

' Both the normal end and Error_Handler arrive here to restore the output view and the cursor.
Error_Handler_Exit:
		AutoReportModule.RestoreOutputView(True)
		Cursor.Current = Cursors.Default
		Exit Sub
Error_Handler:
		Cursor.Current = Cursors.Default
		SeriesModule.ShowErrorMessage()
		' Resume sends control back to the exit label, which also clears the error state.
		Resume Error_Handler_Exit

' Reached only through GoTo after a failed check. It resets the cursor and shows Comment as a
' fatal message, but does not call RestoreOutputView.
AbortTag:
		Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(_dataSet.Comment)
	End Sub

End Class
'======================================================================

End Namespace
