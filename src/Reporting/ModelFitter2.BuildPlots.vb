' Reads one settings panel, checks the damping inputs, and runs a nonlinear model fit through the
' class's other steps. It then writes the text report and draws up to six optional plots: two
' fitted scatter plots, a residual scatter, an observed-versus-predicted scatter and two
' probability plots. Every step talks to the others through class fields such as PanelObjects,
' Fit, Captions, ErrorMessage and the observation arrays, so the calls must run in the order
' shown. Helpers signal failure by setting ErrorMessage, and the caller checks it after each step.
' Failures go to one of two exits, and both restore the cursor and the output view.
Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2
	''' <summary>
	''' Copies the panel array and form into class fields and drives the whole fit-and-report run.
	''' CurrRow chooses which caption table is loaded.
	''' </summary>
	Friend Sub BuildPlots(ByRef CurrRow As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef Pform As ZENDEZO.PanelFrm)
		Dim sizes As Reporting2.IntSet5
		Dim SpInParms As LegendStructures.SpInParmsType
		Dim SpOutParms As LegendStructures.SpInParmsType
		Dim i As Integer
		Dim scatterIdx, transIdx, xVarLabel, yVarLabel, residIdx, residCount As Integer
		Dim residPoints() As LegendStructures.PlotArrayType
		Dim residRow, predIdx, predCount As Integer
		Dim predPoints() As LegendStructures.PlotArrayType
		Dim predXVarLabel, predRow As Integer
		Dim residOrder() As Integer
		Dim probCount As Integer
		Dim probValues() As Double
		Dim sortedRow, probRow As Integer
		Dim predOrder() As Integer
		Dim predProbCount As Integer
		Dim predProbValues() As Double
		Dim predSortedRow, predProbRow As Integer

		i = 20
		' Every later setting is read by fixed index from PanelObjects, and every plot dialog
		' receives Panel, so both fields must be set before anything else.
		PanelObjects = PanelArray
		Panel = Pform
		AutoReportModule.InitRuler(HeStatus.TitleRuler)
		PlotRoutines.InitPlotParms(Fit.FPT)
		Fit.FPT.NumPlots = 0
		' With NumPlots at zero, ReDim leaves WmfName with only index 0.
		ReDim Fit.WmfName(Fit.FPT.NumPlots)
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		Fit.FPT.RootType = 52
		StepTolerance = 0.0000001192093
		' ReDim without Preserve resets each array to default values; sizing by PlotIndex gives
		' indices 0 through 31.
		ReDim RowBuffer(GlobalSettings.FirstRowIndex)
		PlotIndex = 31
		ReDim Labels(PlotIndex)
		ReDim UpperBound(PlotIndex)
		ReDim Fit.FPT.Beta(PlotIndex)
		ReDim StartBeta(PlotIndex)
		ReDim Fit.FPT.FixedBound(PlotIndex)
		ReDim UpperLimits(PlotIndex)
		ReDim UpperBound(PlotIndex)
		' Entries 1 through 18 are filled here; the Y transform code later picks one of them to
		' build the transformed Y label.
		TermNames(1) = StringTable.ReadString(951178)
		TermNames(2) = StringTable.ReadString(951193)
		TermNames(3) = StringTable.ReadString(951200)
		TermNames(4) = StringTable.ReadString(951219)
		TermNames(5) = StringTable.ReadString(951230)
		TermNames(6) = StringTable.ReadString(4258)
		TermNames(7) = StringTable.ReadString(963994)
		TermNames(8) = StringTable.ReadString(964001)
		TermNames(9) = StringTable.ReadString(964008)
		TermNames(10) = StringTable.ReadString(964015)
		TermNames(11) = StringTable.ReadString(964022)
		TermNames(12) = StringTable.ReadString(964035)
		TermNames(13) = StringTable.ReadString(964050)
		TermNames(14) = StringTable.ReadString(964063)
		TermNames(15) = StringTable.ReadString(964076)
		TermNames(16) = StringTable.ReadString(964089)
		TermNames(17) = StringTable.ReadString(964104)
		TermNames(18) = StringTable.ReadString(964119)
		' Runtime errors from this point on jump to endit; the statements above are not covered by
		' this handler.
		On Error GoTo endit
		' Captions supplies the report title, the error text chosen by ModelCount and the
		' probability plot titles.
		StringTables2.LoadStringTable(CurrRow, Captions)
		' PollForCancel is called between nearly every stage so that a cancel request is seen
		' between steps.
		ChartHelpers.PollForCancel()
		ListSamples.LoadDefaultSizes(ChainIndex, 0)
		ListSamples.LoadDefaultSizes(sizes.ChainIndex, 0)
		' A panel value of 1 gives OutputMode 0; any other value, including 0, gives 2.
		OutputMode = CInt(PanelObjects(53).V(0))
		If OutputMode = 1 Then
			OutputMode = 0
		Else
			OutputMode = 2
		End If
		' ReportRow selects the Y variable and GroupCount the X variable; both are later passed to
		' LoadVariableInfo for the plot labels.
		ReportRow = SpecParser.ParseSingleIndex(1, PanelObjects(1).V(0))
		Fit.FPT.LabY = ProcDataHelpers.FormatValueLabel(ChainIndex, 0, 0, ReportRow)
		' The panel holds a zero-based choice; adding 1 makes it index TermNames from 1, so panel
		' value 0 selects TermNames(1).
		Fit.FPT.YTransNo = CInt(PanelObjects(2).V(0) + 1)
		Fit.FPT.LabTranY = ListSamples.ReplaceWithMode(0, TermNames(Fit.FPT.YTransNo), StringTable.ReadString(4258), Fit.FPT.LabY)
		GroupCount = SpecParser.ParseSingleIndex(1, PanelObjects(3).V(0))
		Fit.FPT.LabX = ProcDataHelpers.FormatValueLabel(ChainIndex, 0, 0, GroupCount)
		' X always gets code 6, and its transformed label is simply the plain X label.
		Fit.FPT.XTransNo = 6
		Fit.FPT.LabTranX = Fit.FPT.LabX
		' Each term takes three consecutive panel slots starting at index 7: term 1 reads 7, 8 and
		' 9, and term 10 reads 34, 35 and 36.
		For TermIndex = 1 To 10
			Fit.FPT.Inn(TermIndex) = CInt(PanelObjects(TermIndex * 3 + 4).V(0))
			Fit.FPT.Add(TermIndex) = SpecialFunctions.ToDouble2(PanelObjects(TermIndex * 3 + 5).V(0))
			Fit.FPT.Mult(TermIndex) = SpecialFunctions.ToDouble2(PanelObjects(TermIndex * 3 + 6).V(0))
		Next
		' TermTotal comes from panel 4, just before the block of term triples.
		TermTotal = CInt(PanelObjects(4).V(0))
		Fit.FPT.Azero = SpecialFunctions.ToDouble2(PanelObjects(51).V(0))
		LambdaDamping = SpecialFunctions.ToDouble2(PanelObjects(46).V(0))
		LambdaShrink = SpecialFunctions.ToDouble2(PanelObjects(47).V(0))
		LambdaGrow = SpecialFunctions.ToDouble2(PanelObjects(48).V(0))
		MarquardtBase = SpecialFunctions.ToDouble2(PanelObjects(49).V(0))
		' Damping, grow and shrink factors must each lie between 1e-9 and 1000 inclusive; the
		' first one out of range ends the run with its own message.
		If LambdaDamping < 0.000000001 Or LambdaDamping > 1000 Then
			ErrorMessage = GlobalSettings.UpdateMessages(578)
			GoTo ErrorOut
		End If
		If LambdaGrow < 0.000000001 Or LambdaGrow > 1000 Then
			ErrorMessage = GlobalSettings.UpdateMessages(579)
			GoTo ErrorOut
		End If
		If LambdaShrink < 0.000000001 Or LambdaShrink > 1000 Then
			ErrorMessage = GlobalSettings.UpdateMessages(580)
			GoTo ErrorOut
		End If
		' Unlike the three factors above, the base may be exactly 0.
		If MarquardtBase < 0 Or MarquardtBase > 100 Then
			ErrorMessage = GlobalSettings.UpdateMessages(581)
			GoTo ErrorOut
		End If
		MaxIterations = CInt(SpecialFunctions.ToDouble2(PanelObjects(50).V(0)))
		VerboseLevel = CInt(PanelObjects(56).V(0))
		PlotOrder = CInt(PanelObjects(57).V(0))
		FlagC = CInt(PanelObjects(58).V(0))
		ChartHelpers.PollForCancel()
		Fit.FPT.Alpha = SpecialFunctions.ToDouble2(PanelObjects(54).V(0))
		ModeCode = CInt(PanelObjects(89).V(0))
		SettingIndex = CInt(PanelObjects(90).V(0))
		GraphIndex = CInt(PanelObjects(59).V(0))
		TextRow = CInt(PanelObjects(60).V(0))
		MaxLoop = CInt(PanelObjects(87).V(0))
		FlagB = CInt(PanelObjects(88).V(0))
		Fit.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(PanelObjects(55).V(0)))
		' When the Y transform code is 6, the three plots driven by these flags are switched off:
		' the transformed scatter, observed-versus-predicted and predicted probability plots.
		If Fit.FPT.YTransNo = 6 Then
			SettingIndex = 0
			FlagB = 0
			TextRow = 0
		End If
		GridIndex = 0
		Fit.FPT.NumParms = 0
		' The parameter arrays and NumParms are cleared again just before PrepareVariables, so it
		' starts from an empty parameter state.
		ReDim Fit.FPT.Beta(PlotIndex)
		ReDim StartBeta(PlotIndex)
		ReDim Fit.FPT.FixedBound(PlotIndex)
		ChartHelpers.PollForCancel()
		PrepareVariables()
		' Helpers report failure by setting ErrorMessage rather than raising, so the run stops
		' here before any later step uses partial results.
		If Len(ErrorMessage) > 0 Then GoTo ErrorOut

		ChartHelpers.PollForCancel()
		BuildModelLabels()
		If Len(ErrorMessage) > 0 Then GoTo ErrorOut

		ChartHelpers.PollForCancel()
		FitRoutines.PrepareFitData(Fit.FPT, ValueKinds, RowBuffer, ObsPredicted, WorkVector, WorkMatrix, ObsWeights, ObsY, ObsXs, StdErrors, ResultBuffer, ModelCount)
		ChartHelpers.PollForCancel()
		' A nonzero ModelCount from PrepareFitData is a failure code used as an index into
		' Captions; for example, 3 shows Captions(3).
		If ModelCount > 0 Then
			ErrorMessage = Captions(ModelCount)
			GoTo ErrorOut
		End If
		ShiftCoefficients()
		If Len(ErrorMessage) > 0 Then GoTo ErrorOut

		' Document state and rulers are reset, and the title fields are set, before
		' WriteParameterTable writes the first output.
		AutoReportModule.ResetDocumentState(HeStatus)
		InitializeRulers()
		ChartHelpers.PollForCancel()
		GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
		HeStatus.Ptt.Title = Captions(1)
		HeStatus.Ptt.Line1a = Captions(16)
		HeStatus.Ptt.Line1b = Fit.FPT.LabY
		IterationNumber = 0
		HeStatus.FirstSectionTitle = 1
		WriteParameterTable()
		ChartHelpers.PollForCancel()
		' The initial step is zeroed and the fixed bounds are applied before RunNonlinearFit reads
		' them.
		InitialStep = 0#
		ApplyFixedBounds()
		ChartHelpers.PollForCancel()
		RunNonlinearFit()
		If Len(ErrorMessage) > 0 Then GoTo ErrorOut

		ChartHelpers.PollForCancel()
		AutoReportModule.ApplyKeepTogetherLayout(HeStatus, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		' Statistics are computed only after the fit succeeds; BuildCoefficientLabel and the
		' writers below rely on them.
		FitRoutines.ComputePlotStatistics(Fit.FPT, CovMatrix, Fit.FPT.CorrInv, PrevGradient, ParamSteps, Fit.FPT.FixedBound, PackedHessian, ParamDirections)
		BuildCoefficientLabel()
		ChartHelpers.PollForCancel()
		WriteReport()
		ChartHelpers.PollForCancel()
		BuildPageLayout()
		ChartHelpers.PollForCancel()
		WriteObservationReport()
		ChartHelpers.PollForCancel()
		WriteResults()
		If Len(ErrorMessage) > 0 Then GoTo ErrorOut

		ChartHelpers.PollForCancel()
		' There are three picture groups: group 1 holds the two fitted scatter plots, group 2 the
		' residual and observed-versus-predicted plots, and group 3 the probability plots. Each
		' non-empty group becomes a report section at the end.
		Fit.AllocateWmfNames(3)

		' The first scatter plot uses the untransformed X and Y labels and draws from StdErrors
		' and ResultBuffer.
		If GraphIndex <> 0 Then
			scatterIdx = 124
			Fit.FPT.FuncType = 1
			Fit.FPT.RoutineSet = 1
			Fit.GroupType = 1
			Fit.FPT.EditInteractive = CInt(PanelObjects(125).V(0))
			Fit.FPT.PlotSubType = PanelObjects(scatterIdx).PlotSubType
			Fit.FPT.NumRows = Fit.FPT.NumObs
			Fit.FPT.Labels.LabelX = Fit.FPT.LabX
			Fit.FPT.Labels.LabelY = Fit.FPT.LabY
			Fit.FPT.Labels.XVar = Fit.FPT.Labels.LabelX
			Fit.FPT.Labels.YVar = Fit.FPT.Labels.LabelY
			' The title is built as the Y label, a separator string and the X label.
			Fit.FPT.Labels.LabelT = Fit.FPT.Labels.LabelY & StringTable.ReadString(536181) & Fit.FPT.Labels.LabelX
			Fit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
			Fit.FPT.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
			Fit.FPT.Labels.LoadVariableInfo(GroupCount, ReportRow, 0)
			Fit.IdWmf = 1
			CurveModels.ShowScatterPlotAgain(Fit, StdErrors, ResultBuffer, PanelObjects(scatterIdx).V(0), Panel)
		End If
		ChartHelpers.PollForCancel()
		' The second scatter plot swaps in the transformed Y label and passes ObsXs in place of
		' ResultBuffer.
		If TextRow <> 0 Then
			transIdx = 68
			Fit.FPT.FuncType = 2
			Fit.FPT.RoutineSet = 1
			Fit.GroupType = 1
			Fit.FPT.EditInteractive = CInt(PanelObjects(69).V(0))
			Fit.FPT.PlotSubType = PanelObjects(transIdx).PlotSubType
			Fit.FPT.NumRows = Fit.FPT.NumObs
			Fit.FPT.Labels.LabelX = Fit.FPT.LabX
			Fit.FPT.Labels.LabelY = Fit.FPT.LabTranY
			Fit.FPT.Labels.XVar = Fit.FPT.Labels.LabelX
			Fit.FPT.Labels.YVar = Fit.FPT.Labels.LabelY
			Fit.FPT.Labels.LabelT = Fit.FPT.Labels.LabelY & StringTable.ReadString(536181) & Fit.FPT.Labels.LabelX
			Fit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
			Fit.FPT.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
			' A variable index is passed only when the transform code is 6; any other code passes
			' 0.
			xVarLabel = If(Fit.FPT.XTransNo = 6, GroupCount, 0)
			yVarLabel = If(Fit.FPT.YTransNo = 6, ReportRow, 0)
			Fit.FPT.Labels.LoadVariableInfo(xVarLabel, yVarLabel, 0)
			Fit.IdWmf = 1
			CurveModels.ShowScatterPlotAgain(Fit, StdErrors, ObsXs, PanelObjects(transIdx).V(0), Panel)
		End If
		ChartHelpers.PollForCancel()
		If MaxLoop <> 0 Then
			residIdx = 128
			' Plot options come from panel slot 128 and the edit flag from slot 129, filled into
			' the local SpInParms.
			SpInParms.EditInteractive = CInt(PanelObjects(129).V(0))
			ListSamples.LoadDefaultSizes(SpInParms.VariableLabels, 0)
			SpInParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
			SpInParms.Overlay = 0
			SpInParms.PlotSubType = PanelObjects(residIdx).PlotSubType
			SpInParms.ShowRadiusPct = PanelObjects(residIdx).ShowRadiusPct
			SpInParms.ShowNoInt = PanelObjects(residIdx).ShowNoInt
			SpInParms.ShowAlpha = PanelObjects(residIdx).ShowAlpha
			SpInParms.NumGroups = 1
			ReDim SpInParms.GroupName(SpInParms.NumGroups)
			SpInParms.NumRows = Fit.FPT.NumObs
			SpInParms.Labels.LabelX = Fit.FPT.LabX
			SpInParms.Labels.LabelY = StringTable.ReadString(566612) & Fit.FPT.LabY
			SpInParms.Labels.XVar = SpInParms.Labels.LabelX
			SpInParms.Labels.YVar = SpInParms.Labels.LabelY
			SpInParms.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
			SpInParms.Labels.TextLabel1 = ""
			SpInParms.Labels.TextLabel2 = ""
			SpInParms.Labels.GroupLabel = ""
			SpInParms.Labels.GroupValue = ""
			SpInParms.GroupName(1) = ""
			SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(536181) & SpInParms.Labels.LabelX
			SpInParms.Labels.LoadVariableInfo(GroupCount, 0, 0)
			' The array is sized for every observation but filled from index 1 with only the kept
			' rows; NumRows is then lowered to the kept count so the unused tail is ignored.
			ReDim residPoints(SpInParms.NumRows)
			residCount = 0
			For residRow = 1 To Fit.FPT.NumObs
				' Rows where either array holds -1.7E+308 are skipped. For example, with five
				' observations and row 3 marked, four points are kept, with Row values 1, 2, 4 and
				' 5.
				If StdErrors(residRow) <> -1.7E+308 Then
					If ObsWeights(residRow) <> -1.7E+308 Then
						residCount = residCount + 1
						residPoints(residCount).X = StdErrors(residRow)
						' Y is the negated ObsWeights value, and X comes from StdErrors.
						residPoints(residCount).Y = -ObsWeights(residRow)
						residPoints(residCount).Group = 1
						residPoints(residCount).F = 1
						residPoints(residCount).W = 1
						residPoints(residCount).Row = residRow
						residPoints(residCount).Text = residRow.ToString()
					End If
				End If
			Next
			SpInParms.NumRows = residCount
			SpInParms.OutMsg = StringTable.ReadString(964134)
			Fit.IdWmf = 2
			PlotRenderer3.ShowScatterPlotDialog(SpInParms, residPoints, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, PanelObjects(residIdx).V(0), Panel)
		End If
		ChartHelpers.PollForCancel()
		If FlagB <> 0 Then
			predIdx = 72
			' This builds the same kind of dialog as the residual plot, but from panel slots 72
			' and 73 with transformed labels.
			SpOutParms.EditInteractive = CInt(PanelObjects(73).V(0))
			ListSamples.LoadDefaultSizes(SpOutParms.VariableLabels, 0)
			SpOutParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
			SpOutParms.Overlay = 0
			SpOutParms.PlotSubType = PanelObjects(predIdx).PlotSubType
			SpOutParms.ShowRadiusPct = PanelObjects(predIdx).ShowRadiusPct
			SpOutParms.ShowNoInt = PanelObjects(predIdx).ShowNoInt
			SpOutParms.ShowAlpha = PanelObjects(predIdx).ShowAlpha
			SpOutParms.NumGroups = 1
			ReDim SpOutParms.GroupName(SpOutParms.NumGroups)
			SpOutParms.NumRows = Fit.FPT.NumObs
			SpOutParms.Labels.LabelX = Fit.FPT.LabTranX
			SpOutParms.Labels.LabelY = StringTable.ReadString(566612) & Fit.FPT.LabTranY
			SpOutParms.Labels.XVar = SpOutParms.Labels.LabelX
			SpOutParms.Labels.YVar = SpOutParms.Labels.LabelY
			SpOutParms.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
			SpOutParms.Labels.TextLabel1 = ""
			SpOutParms.Labels.TextLabel2 = ""
			SpOutParms.Labels.GroupLabel = ""
			SpOutParms.Labels.GroupValue = ""
			SpOutParms.GroupName(1) = ""
			SpOutParms.Labels.LabelT = SpOutParms.Labels.LabelY & StringTable.ReadString(536181) & SpOutParms.Labels.LabelX
			predXVarLabel = If(Fit.FPT.XTransNo = 6, GroupCount, 0)
			SpOutParms.Labels.LoadVariableInfo(predXVarLabel, 0, 0)
			ReDim predPoints(SpOutParms.NumRows)
			predCount = 0
			' Rows are filtered on StdErrors and ObsWeights, as in the residual plot, even though
			' the points plotted are ObsY against ObsPredicted.
			For predRow = 1 To Fit.FPT.NumObs
				If StdErrors(predRow) <> -1.7E+308 Then
					If ObsWeights(predRow) <> -1.7E+308 Then
						predCount = predCount + 1
						predPoints(predCount).X = ObsY(predRow)
						predPoints(predCount).Y = ObsPredicted(predRow)
						predPoints(predCount).Group = 1
						predPoints(predCount).F = 1
						predPoints(predCount).W = 1
						predPoints(predCount).Row = predRow
						predPoints(predCount).Text = predRow.ToString()
					End If
				End If
			Next
			SpOutParms.NumRows = predCount
			SpOutParms.OutMsg = StringTable.ReadString(956199)
			Fit.IdWmf = 2
			PlotRenderer3.ShowScatterPlotDialog(SpOutParms, predPoints, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, PanelObjects(predIdx).V(0), Panel)
		End If
		ChartHelpers.PollForCancel()
		If ModeCode <> 0 Then
			Fit.FPT.DataType = 1
			Fit.FPT.InSp.Offset = 60
			' YVar is swapped for ReportRow while the probability plot is drawn and put back from
			' OffsetIndex after it.
			OffsetIndex = Fit.FPT.YVar
			Fit.FPT.YVar = ReportRow
			ReDim residOrder(Fit.FPT.NumObs)
			' residOrder receives row indices ordered by ObsWeights, and the array itself is left
			' in place.
			ArraySorter.ArgSortDoubles(Fit.FPT.NumObs, ObsWeights, residOrder)
			probCount = 0
			ReDim probValues(Fit.FPT.NumObs)
			For probRow = 1 To Fit.FPT.NumObs
				' The loop walks the order from the last index to the first and negates each
				' value, so the negated values come out in the same direction that ArgSortDoubles
				' sorts.
				sortedRow = residOrder(Fit.FPT.NumObs - probRow + 1)
				If ObsWeights(sortedRow) <> -1.7E+308 Then
					probCount = probCount + 1
					probValues(probCount) = -ObsWeights(sortedRow)
				End If
			Next
			' If every row holds the -1.7E+308 marker, no probability plot is drawn.
			If probCount > 0 Then
				Fit.IdWmf = 3
				PlotRenderer2.ShowProbPlot(PanelObjects(94), PanelObjects(95), ChainIndex, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, probCount, probValues, Captions(Fit.FPT.RootType) & StringTable.ReadString(50523) & Fit.FPT.LabY, Panel, 1, 0, 0)
			End If
			Fit.FPT.YVar = OffsetIndex
		End If
		ChartHelpers.PollForCancel()
		If SettingIndex <> 0 Then
			Fit.FPT.DataType = 2
			Fit.FPT.InSp.Offset = 60
			ReDim predOrder(Fit.FPT.NumObs)
			' Unlike the residual version, this loop walks the sorted order forward and does not
			' negate the values.
			ArraySorter.ArgSortDoubles(Fit.FPT.NumObs, ObsPredicted, predOrder)
			predProbCount = 0
			ReDim predProbValues(Fit.FPT.NumObs)
			For predProbRow = 1 To Fit.FPT.NumObs
				predSortedRow = predOrder(predProbRow)
				If ObsPredicted(predSortedRow) <> -1.7E+308 Then
					predProbCount = predProbCount + 1
					predProbValues(predProbCount) = ObsPredicted(predSortedRow)
				End If
			Next
			If predProbCount > 0 Then
				Fit.IdWmf = 3
				PlotRenderer2.ShowProbPlot(PanelObjects(76), PanelObjects(77), ChainIndex, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, predProbCount, predProbValues, Captions(Fit.FPT.RootType) & StringTable.ReadString(50523) & Fit.FPT.LabTranY, Panel, 1, 0, 0)
			End If
		End If
		ChartHelpers.PollForCancel()
		' Each picture group that received at least one plot is added as its own report section
		' with its own heading string.
		If Fit.Wmf(1).NumPlots > 0 Then
			HeStatus.FirstSectionTitle = 1
			HeStatus.PictureSizeFlag = 0
			AutoReportModule.SyncState(Fit.Wmf(1).NumPlots, StringTable.ReadString(950859), 17, 18, 8, Fit.Wmf(1).WmfName, Fit.SectionCount, Captions, RulerSpecs, Fit.SectionList, HeStatus)
		End If
		If Fit.Wmf(2).NumPlots > 0 Then
			HeStatus.FirstSectionTitle = 1
			HeStatus.PictureSizeFlag = 0
			AutoReportModule.SyncState(Fit.Wmf(2).NumPlots, StringTable.ReadString(950935), 17, 18, 8, Fit.Wmf(2).WmfName, Fit.SectionCount, Captions, RulerSpecs, Fit.SectionList, HeStatus)
		End If
		If Fit.Wmf(3).NumPlots > 0 Then
			HeStatus.FirstSectionTitle = 1
			HeStatus.PictureSizeFlag = 0
			AutoReportModule.SyncState(Fit.Wmf(3).NumPlots, StringTable.ReadString(951017), 17, 18, 8, Fit.Wmf(3).WmfName, Fit.SectionCount, Captions, RulerSpecs, Fit.SectionList, HeStatus)
		End If
		ChartHelpers.PollForCancel()
		' The settings report is appended only on the success path, after all plot sections.
		Panel.BuildProcSettingsReport(1, HeStatus)
' Both the success path and the two error paths finish here.
Exit0:
		AutoReportModule.RestoreOutputView(True)
		System.Windows.Forms.Cursor.Current = Cursors.Default
		Exit Sub
' Reached on a runtime error; Resume Exit0 clears the error state before the common exit.
endit:
		System.Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume Exit0
' Reached on validation or helper failures, which raise no runtime error, so a plain GoTo is used
' rather than Resume.
ErrorOut:
		System.Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(ErrorMessage)
		GoTo Exit0
	End Sub

End Class
End Namespace
