' Runs a geometric regression from the settings of a panel form and writes the results into a
' report. The routine reads options from the panel array, checks them, and lays out the model's
' variable array and formula. It then passes the shared GeoRegSum and GeoSub records to
' PrepareData, Fit and RunStepwiseSelection, in that order. The title, the optional tables and the
' optional plots are all written afterwards from those same two records, and plot sections are
' laid out last. Failed checks jump to Fin with a message held in FormError, while runtime errors
' go through ErrorControl.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

	''' <summary>
	''' Every option is read as PanelObjs(index).V(0); a failed check stops the run before any
	''' report table is written.
	''' </summary>
	Friend Sub RunGeoRegression(ByRef ProcNo As Integer, ByRef PanelObjs() As Reporting2.PanelObjType, ByRef Frm As PanelFrm)
		Const SectionSize As Integer = 1
		Dim GeoSub, NewGeoSub As GeoSubModelType
		Dim Z As Double
		Dim S As Integer
		Dim J, I, K As Integer
		Dim Cnt1 As Integer
		Dim NumFormats As Integer
		Dim ModelVars1, CDim As Integer
		Dim FactorArray() As Factors.FactorType
		Dim WmfW As RegressionModule.WmfNameType
		Dim GeoRegSum, NewR As GeoRegSumType

		' The panel array and form are kept in class-level fields, and the rest of this routine
		' reads its options through PanelObjects rather than the parameter.
		PanelObjects = PanelObjs
		ReportPanel = Frm
		Call AutoReportModule.InitRuler(ReportBuffer.TitleRuler)
		ReDim RulerItems(14)
		ReDim SectionItems(SectionSize)
		Windows.Forms.Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		ReDim ColumnHeaders(4)
		' From here on, any runtime error shows a generic message and resumes at Fin1, which
		' resets the cursor and restores the output view; checks that fail set FormError and jump
		' to Fin instead.
		On Error GoTo ErrorControl
		Call InitializeLabels()

		'Get Analysis Options
		Call SpecialFunctions.IntegerOpen(PanelObjects(13).V(0), GeoRegSum.SSMaxR2, S)
		GeoRegSum.AlphaDispFlag = 1
		GeoRegSum.AlphaDisp = 1
		' A panel 6 value of 0 gives Intercept = |0 - 1| = 1 and NoInt = 0; a value of 1 gives
		' Intercept 0 and NoInt 1, so for either input exactly one of the two flags is set.
		GeoRegSum.Mdl.Intercept = System.Math.Abs(PanelObjects(6).V(0) - 1)
		GeoRegSum.Mdl.NoInt = Abs(1 - GeoRegSum.Mdl.Intercept)
		GeoRegSum.SSMaxVars = SpecialFunctions.ToDouble2(PanelObjects(12).V(0))
		GeoRegSum.SkipChars = SpecialFunctions.ToDouble2(PanelObjects(188).V(0))
		GeoRegSum.ResType = PanelObjects(16).V(0)
		' Panel 11 picks the sum-of-squares mode. Choices 1 and 2 are hierarchical with SSType 1
		' or 2, choices 3 and 4 are the same types without hierarchy, and any other value gives
		' SSType 0, which later enables term tests and model comparison instead of the step
		' tables.
		Select Case PanelObjects(11).V(0)
			Case 1
				GeoRegSum.SSType = 1
				GeoRegSum.Hierarchical = 1
				ResponseLabel = cAllM
			Case 2
				GeoRegSum.SSType = 2
				GeoRegSum.Hierarchical = 1
				ResponseLabel = cSeqAll
			Case 3
				GeoRegSum.SSType = 1
				GeoRegSum.Hierarchical = 0
				ResponseLabel = cPartial
			Case 4
				GeoRegSum.SSType = 2
				GeoRegSum.Hierarchical = 0
				ResponseLabel = cSequential
			Case Else
				GeoRegSum.SSType = 0
				GeoRegSum.Hierarchical = 0
				ResponseLabel = cNone
		End Select


		ReportStyle = PanelObjects(15).V(0)
		' Only style 1 maps to 0; every other value becomes 2, which decides below whether a
		' format set to 0 uses cYesUser or cNoUser.
		If (ReportStyle = 1) Then ReportStyle = 0 Else ReportStyle = 2
		NumFormats = 15
		ReDim FormatStrings(NumFormats)
		For I = 1 To NumFormats
			' Each pass reads the I-th three-character slice of the digit string with Val and uses
			' it as a panel index. That panel's value J picks the format for slot I: 0 means a
			' default style, and any other J builds a mask from J - 1.
			K = Val(Mid("182967644032188", 1 + (I - 1) * 3, 3))
			J = PanelObjects(K).V(0)
			Select Case J
				Case 0
					If (ReportStyle = 2) Then
						FormatStrings(I) = cYesUser
					Else
						FormatStrings(I) = cNoUser
					End If
				Case Else
					FormatStrings(I) = CurveFitting.BuildNumberMask(J - 1, 20, True)
			End Select
		Next I

		GeoRegSum.NumECnts = SeriesModule.BuildSequence(0, PanelObjects(18).V(0), GeoRegSum.ECnt, 0R, 1.7E+308)
		' At most five values are kept, and each is floored by Int, so a list of 2.7 and 4 becomes
		' 2 and 4.
		If (GeoRegSum.NumECnts > 5) Then GeoRegSum.NumECnts = 5
		For I = 1 To GeoRegSum.NumECnts
			GeoRegSum.ECnt(I) = Int(GeoRegSum.ECnt(I))
		Next I

		Call SpecialFunctions.IntegerOpen(PanelObjects(17).V(0), GeoRegSum.Exposure, S)
		GeoRegSum.Exposure = System.Math.Abs(GeoRegSum.Exposure)
		Call SpecialFunctions.IntegerOpen(PanelObjects(9).V(0), GeoRegSum.MinBetaChange, S)
		GeoRegSum.PhiFlag = PanelObjects(7).V(0)
		Call SpecialFunctions.IntegerOpen(PanelObjects(5).V(0), Z, S)
		' Values inside (0, 1) take the first branch and are rescaled, other values inside (0,
		' 100) are used as a percentage, and anything at or below 0 or at or above 100 stops with
		' the error. For 95, Alpha = 1 - 95/100 = 0.05, ZAlpha = |quantile(0.025)|, about 1.96,
		' and CcStr shows 95.
		If ((Z > 0) And (Z < 1)) Then
			Z = 100 * (1 - Z)
		  ElseIf ((Z > 0) And (Z < 100)) Then
			' do nothing
		Else
			GeoRegSum.FormError = "Confidence Level must be between 0 and 99.9999 (1 to 100)."
			GoTo Fin
		End If
		GeoRegSum.Alpha = 1 - (Z / 100)
		GeoRegSum.ZAlpha = Abs(DistributionFunctions.NormalQuantile(GeoRegSum.Alpha / 2))
		GeoRegSum.CcStr = ListSamples.FormatNumberValue(100 * (1 - GeoRegSum.Alpha), cYesUser)
		GeoRegSum.MaxIterations = PanelObjects(10).V(0)
		' Iteration counts below 1 fall back to 10, and anything above 1000 is clamped to 1000.
		If (GeoRegSum.MaxIterations < 1) Then GeoRegSum.MaxIterations = 10
		If (GeoRegSum.MaxIterations > 1000) Then GeoRegSum.MaxIterations = 1000

		Call ListSamples.LoadDefaultSizes(FactorLevel, 0)
		Call ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, J, FactorArray)
		' Only the first Y factor is used when several are given; none at all ends the run.
		If (J > 1) Then
			J = 1
		  ElseIf (J = 0) Then
			GeoRegSum.FormError = "Current Table does not contain the Y Variable."
			GoTo Fin
		End If

		' The X list comes from two sources, plain factors from panel 3 and parsed terms from
		' panel 98, and their counts add up to NumXVars.
		Call ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, GeoRegSum.NumNXVars, FrequencyFactorCache)
		ModelVars1 = PanelObjects(203).V(0)
		CDim = PanelObjects(204).V(0)
		Call ModelBuilder2.ParseFactors(PanelObjects(98).V(0), ModelVars1, CDim, GeoRegSum.NumCXVars, FactorTerms, False, "")
		GeoRegSum.Mdl.NumXVars = GeoRegSum.NumNXVars + GeoRegSum.NumCXVars

		Call ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, GeoRegSum.NumFreqs, FrequencyFactors)
		' The frequency variable and the term variable (panel 2) are each limited to one.
		If (GeoRegSum.NumFreqs > 1) Then GeoRegSum.NumFreqs = 1
		Call ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, GeoRegSum.NumTVars, TermFactors)
		If (GeoRegSum.NumTVars > 1) Then GeoRegSum.NumTVars = 1

		' Vars layout: numeric Xs at 1..NumNXVars (Fixed 1), categorical Xs next (Fixed 2), then Y
		' at YPos = NumXVars + 1, then the optional frequency (Fixed 4) and term variables. For
		' example, with 2 numeric Xs, 1 categorical X and a frequency variable, Y is at 4, FPos is
		' 5 and TPos is 0.
		GeoRegSum.NumVars = GeoRegSum.Mdl.NumXVars + 1
		GeoRegSum.YPos = GeoRegSum.NumVars
		GeoRegSum.YVarNo = FactorArray(1).Var.VarNo
		GeoRegSum.YName = ProcDataHelpers.GetVarDisplayName(FactorArray(1), FactorLevel, 0)
		ReDim GeoRegSum.Mdl.Vars(GeoRegSum.NumVars)
		I = 0
		For J = 1 To GeoRegSum.NumNXVars
			I = I + 1
			GeoRegSum.Mdl.Vars(I) = FrequencyFactorCache(J).Clone
			GeoRegSum.Mdl.Vars(I).Fixed = 1
			' Any X that shares the Y variable's VarNo ends the run before any fitting.
			If (FrequencyFactorCache(J).Var.VarNo = GeoRegSum.YVarNo) Then
				GeoRegSum.FormError = "The Y Variable may not be the same as the X Variable."
				GoTo Fin
			End If
		Next J
		For J = 1 To GeoRegSum.NumCXVars
			I = I + 1
			GeoRegSum.Mdl.Vars(I) = FactorTerms(J).Clone
			GeoRegSum.Mdl.Vars(I).Fixed = 2
			' Every categorical term gets the TextOrNumeric internal type, whatever type its
			' column had.
			GeoRegSum.Mdl.Vars(I).Var.InternalType = Enums._InternalType.TextOrNumeric
			If (FactorTerms(J).Var.VarNo = GeoRegSum.YVarNo) Then
				GeoRegSum.FormError = "The Y Variable may not be the same as the X Variable."
				GoTo Fin
			End If
		Next J
		I = I + 1
		GeoRegSum.Mdl.Vars(I) = FactorArray(1).Clone
		GeoRegSum.Mdl.Vars(I).Fixed = 1
		' YPos was fixed before these optional variables are appended, so Y stays at NumXVars + 1
		' and FPos and TPos follow it. ReDim Preserve grows the array by one slot each time and
		' keeps the earlier entries.
		If (GeoRegSum.NumFreqs > 0) Then
			GeoRegSum.NumVars = GeoRegSum.NumVars + 1
			ReDim Preserve GeoRegSum.Mdl.Vars(GeoRegSum.NumVars)
			GeoRegSum.FPos = GeoRegSum.NumVars
			GeoRegSum.Mdl.Vars(GeoRegSum.FPos) = FrequencyFactors(1).Clone
			GeoRegSum.FVarNo = FrequencyFactors(1).Var.VarNo
			GeoRegSum.FName = ProcDataHelpers.GetVarDisplayName(FrequencyFactors(1), FactorLevel, 0)
			GeoRegSum.Mdl.Vars(GeoRegSum.FPos).Fixed = 4
		Else
			GeoRegSum.FPos = 0
		End If
		If (GeoRegSum.NumTVars > 0) Then
			GeoRegSum.NumVars = GeoRegSum.NumVars + 1
			ReDim Preserve GeoRegSum.Mdl.Vars(GeoRegSum.NumVars)
			GeoRegSum.TPos = GeoRegSum.NumVars
			GeoRegSum.TName = ProcDataHelpers.GetVarDisplayName(TermFactors(1), FactorLevel, 0)
			GeoRegSum.Mdl.Vars(GeoRegSum.NumVars) = TermFactors(1).Clone
			GeoRegSum.TVarNo = TermFactors(1).Var.VarNo
			GeoRegSum.Mdl.Vars(GeoRegSum.TPos).Fixed = 1
		Else
			GeoRegSum.TPos = 0
		End If
		' Only the Y slot and the categorical X slots are reset; the numeric X, frequency and term
		' slots keep their cloned state.
		Call ProcDataHelpers.ResetVariable(GeoRegSum.Mdl.Vars(GeoRegSum.YPos))
		For J = 1 To GeoRegSum.NumCXVars
			Call ProcDataHelpers.ResetVariable(GeoRegSum.Mdl.Vars(GeoRegSum.NumNXVars + J))
		Next J
		ReDim GeoRegSum.Mdl.VLab(GeoRegSum.NumVars)
		' Slot 0 of VLab holds the fixed label "YES", and slots 1..NumVars get display names in
		' Vars order. ObjectCount ends as the largest VarNo among the model's variables.
		GeoRegSum.Mdl.VLab(0) = "YES"
		ReDim ValueTypes(GeoRegSum.NumVars)
		ObjectCount = 0
		For J = 1 To GeoRegSum.NumVars
			GeoRegSum.Mdl.VLab(J) = ProcDataHelpers.GetVarDisplayName(GeoRegSum.Mdl.Vars(J), FactorLevel, 0)
			ValueTypes(J) = GeoRegSum.Mdl.Vars(J).Var.Clone
			If (ObjectCount < GeoRegSum.Mdl.Vars(J).Var.VarNo) Then ObjectCount = GeoRegSum.Mdl.Vars(J).Var.VarNo
		Next J

		' Choices 0 to 4 give a preset order (choice 4 meaning order 0) whose formula is built by
		' BuildInModelPlain. Choice 5 takes a typed formula from panel 148 and its order from
		' panel 128.
		Select Case PanelObjects(110).V(0)
			Case 0 : GeoRegSum.Mdl.MaxOrder = 1
			Case 1 : GeoRegSum.Mdl.MaxOrder = 2
			Case 2 : GeoRegSum.Mdl.MaxOrder = 3
			Case 3 : GeoRegSum.Mdl.MaxOrder = 4
			Case 4 : GeoRegSum.Mdl.MaxOrder = 0
			Case 5 : GeoRegSum.Mdl.MaxOrder = 5
		End Select
		Select Case GeoRegSum.Mdl.MaxOrder
			Case 0, 1, 2, 3, 4
				Call SolverRoutines.BuildInModelPlain(GeoRegSum.Mdl)
			Case Else
				GeoRegSum.Mdl.InModel = PanelObjects(148).V(0)
				GeoRegSum.Mdl.MaxOrder = SpecialFunctions.ToDouble2(PanelObjects(128).V(0))
		End Select
		' The formula is normalized before parsing: it is uppercased, each "^" becomes "*", and "
		' *" is collapsed until none remain, so "a ^b" becomes "A*B".
		GeoRegSum.Mdl.InModel = UCase(GeoRegSum.Mdl.InModel)
		GeoRegSum.Mdl.InModel = ListSamples.ReplaceUntilStable(GeoRegSum.Mdl.InModel, "^", "*")
		GeoRegSum.Mdl.InModel = ListSamples.ReplaceUntilStable(GeoRegSum.Mdl.InModel, " *", "*")
		Call ModelFitting.ParseModelFormula(GeoRegSum.Mdl)
		If (Len(GeoRegSum.Mdl.FormError) > 0) Then GeoRegSum.FormError = GeoRegSum.Mdl.FormError : GoTo Fin
		' At least two non-empty rows are needed.
		TotalRowCount = ProcDataHelpers.GetNonEmptyRowCount()
		If (TotalRowCount < 2) Then
			GeoRegSum.FormError = "Not enough data available in the data table for analysis."
			GoTo Fin
		End If

		Call ChartHelpers.PollForCancel()
		Call AutoReportModule.ResetDocumentState(ReportBuffer)
		' Term scanning is on only when SSType is 0 and either panel 197 or panel 198 is set.
		' These are the same flags that gate the term-test and model-comparison tables below.
		If ((GeoRegSum.SSType = 0) And ((PanelObjects(197).V(0) = 1) Or (PanelObjects(198).V(0) = 1))) Then
			EnableTermScan = 1
		  Else
			EnableTermScan = 0
		End If
		Call InitWmfName()
		Call ChartHelpers.PollForCancel()

		' The notes box is read, appended to and assigned back; every progress note below uses the
		' same pattern.
		Dim RichTextBox As RichTextBox = ReportPanel.RichTextBox_Notes
		Call StyleMapper.AppendLine(RichTextBox, "Processing Data And Performing Calculations ...")
		ReportPanel.RichTextBox_Notes = RichTextBox

		Call PrepareData(GeoRegSum, GeoSub)
		If (Len(GeoRegSum.FormError) > 0) Then GoTo Fin

		Call ModelBuilder2.BuildDesignLabels(GeoRegSum.Mdl.NoInt, GeoRegSum.YPos, GeoRegSum.NumNXVars, GeoRegSum.Mdl)
		' With an intercept, a clone is fitted with only one active X to get the baseline
		' log-likelihood LogLike0. Cloning leaves the full model in GeoRegSum and GeoSub unchanged
		' for the stepwise run.
		If (GeoRegSum.Mdl.NoInt = 0) Then
			NewR = GeoRegSum.Clone()
			NewR.Mdl.Intercept = 1
			NewR.Mdl.NoInt = 0
			NewGeoSub = GeoSub.Clone()
			NewGeoSub.NumActiveXs = 1
			Call Fit(NewR, NewGeoSub)

			GeoSub.LogLike0 = NewGeoSub.LogLike
			GeoRegSum.LogLike0 = NewGeoSub.LogLike
		End If

		' Stepwise selection runs on the full model, and any FormError it sets ends the run before
		' output.
		Call RunStepwiseSelection(GeoRegSum, GeoSub)
		If (Len(GeoRegSum.FormError) > 0) Then GoTo Fin

		RichTextBox = ReportPanel.RichTextBox_Notes
		Call StyleMapper.AppendLine(RichTextBox, "Generating Output ...")
		ReportPanel.RichTextBox_Notes = RichTextBox

		ReportBuffer.Ptt.Title = "Geometric Regression Analysis"

		ReportBuffer.Ptt.Line1a = "Dependent Variable:"
		ReportBuffer.Ptt.Line1b = GeoRegSum.YName
		If (GeoRegSum.FVarNo > 0) Then
			ReportBuffer.Ptt.Line2a = "Frequency Variable:"
			ReportBuffer.Ptt.Line2b = GeoRegSum.FName
		 Else
			ReportBuffer.Ptt.Line2a = ""
			ReportBuffer.Ptt.Line2b = ""
		End If
		ReportBuffer.Ptt.Line3a = ""
		ReportBuffer.Ptt.Line3b = ""

		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

		' Each table is written only when its panel flag is nonzero, in this fixed order. The step
		' tables need SSType <> 0, term tests and model comparison need SSType = 0, and the
		' confidence intervals are always written.
		If (PanelObjects(196).V(0) <> 0) Then Call WriteSummaryTable(GeoRegSum, GeoSub)
		If (PanelObjects(20).V(0) <> 0) Then Call WriteLikelihoodSummary(GeoRegSum, GeoSub)
		If (PanelObjects(19).V(0) <> 0) Then Call WriteVariableMeans(GeoRegSum)
		If ((PanelObjects(30).V(0) <> 0) And (GeoRegSum.SSType <> 0)) Then Call WriteSummarySteps(GeoRegSum, GeoSub)
		If ((PanelObjects(31).V(0) <> 0) And (GeoRegSum.SSType <> 0)) Then Call WriteStepwiseSteps(GeoRegSum)
		If (PanelObjects(23).V(0) <> 0) Then Call WriteCoefficientTable(GeoRegSum, GeoSub)
		If (PanelObjects(25).V(0) <> 0) Then Call GeoRptModelSummary(GeoRegSum, GeoSub)
		If (PanelObjects(24).V(0) <> 0) Then Call WriteParameterEstimates(GeoRegSum, GeoSub)
		If (PanelObjects(21).V(0) <> 0) Then Call WriteFitStatistics(GeoRegSum, GeoSub)
		If ((GeoRegSum.SSType = 0) And (PanelObjects(197).V(0) = 1)) Then Call WriteTermTests(GeoRegSum, GeoSub)
		If ((GeoRegSum.SSType = 0) And (PanelObjects(198).V(0) = 1)) Then Call WriteModelComparison(GeoRegSum, GeoSub)
		Call WriteConfidenceIntervals(GeoRegSum, GeoSub)
		If (PanelObjects(26).V(0) <> 0) Then Call WriteDataTable(GeoRegSum)
		If (PanelObjects(27).V(0) <> 0) Then Call WriteCaseDiagnostics(GeoRegSum, GeoSub)
		If (PanelObjects(29).V(0) <> 0) Then Call WriteResidualTable(GeoRegSum, GeoSub)
		SelectedModelIndex = 0

		' Six plot-name slots are allocated, and each ShowPlot call below passes the number of the
		' slot (6, 3, 4, 1 or 5) that collects its plots.
		Call WmfW.AllocateWmfNames(6)

		If (PanelObjects(37).V(0) <> 0) Then
			' One plot is drawn per active X. When the model has an intercept, index 1 is skipped,
			' matching the baseline fit where a single active X stood for the intercept alone. The
			' note line shows the index of each pass.
			For Cnt1 = 1 To GeoSub.NumActiveXs
				RichTextBox = ReportPanel.RichTextBox_Notes
				Call StyleMapper.AppendLine(RichTextBox, "" & Cnt1.ToString())
				ReportPanel.RichTextBox_Notes = RichTextBox
				If Not ((GeoRegSum.Mdl.Intercept <> 0) And (Cnt1 = 1)) Then
					Call ChartHelpers.PollForCancel()
					Call ShowPlot(GeoRegSum, GeoSub, Cnt1, 6, 178, 179, 14, WmfW)
				End If
			Next Cnt1
		End If
		If (PanelObjects(33).V(0) <> 0) Then
			RichTextBox = ReportPanel.RichTextBox_Notes
			Call StyleMapper.AppendLine(RichTextBox, "")
			ReportPanel.RichTextBox_Notes = RichTextBox
			Call ShowPlot(GeoRegSum, GeoSub, 0, 3, 243, 244, 14, WmfW)
		End If
		If (PanelObjects(32).V(0) <> 0) Then
			RichTextBox = ReportPanel.RichTextBox_Notes
			Call StyleMapper.AppendLine(RichTextBox, "")
			ReportPanel.RichTextBox_Notes = RichTextBox
			Call ShowPlot(GeoRegSum, GeoSub, 0, 4, 114, 115, 14, WmfW)
		End If
		If (PanelObjects(35).V(0) <> 0) Then
			RichTextBox = ReportPanel.RichTextBox_Notes
			Call StyleMapper.AppendLine(RichTextBox, "")
			ReportPanel.RichTextBox_Notes = RichTextBox
			Call ShowPlot(GeoRegSum, GeoSub, 0, 1, 64, 65, 14, WmfW)
		End If
		If (PanelObjects(34).V(0) <> 0) Then
			For Cnt1 = 1 To GeoSub.NumActiveXs
				RichTextBox = ReportPanel.RichTextBox_Notes
				Call StyleMapper.AppendLine(RichTextBox, "" & Cnt1.ToString())
				ReportPanel.RichTextBox_Notes = RichTextBox
				If Not ((GeoRegSum.Mdl.Intercept <> 0) And (Cnt1 = 1)) Then
					Call ChartHelpers.PollForCancel()
					Call ShowPlot(GeoRegSum, GeoSub, Cnt1, 5, 255, 256, 14, WmfW)
				End If
			Next Cnt1
		End If

		' Plot sections are laid out only for slots that received plots, in the order 6, 3, 4, 5,
		' 1.
		If (WmfW.Wmf(6).NumPlots > 0) Then
			ReportBuffer.FirstSectionTitle = 1
			Call AutoReportModule.SyncState(WmfW.Wmf(6).NumPlots, cFrmSectionConfigPredProbRowRanges, 13, 13, 3, WmfW.Wmf(6).WmfName, ColumnWidth, ReportRowLabels, RulerItems, SectionItems, ReportBuffer)
		End If
		If (WmfW.Wmf(3).NumPlots > 0) Then
			ReportBuffer.FirstSectionTitle = 1
			Call AutoReportModule.SyncState(WmfW.Wmf(3).NumPlots, cFrmSectionConfigPredProbValRanges, 13, 13, 3, WmfW.Wmf(3).WmfName, ColumnWidth, ReportRowLabels, RulerItems, SectionItems, ReportBuffer)
		End If
		If (WmfW.Wmf(4).NumPlots > 0) Then
			ReportBuffer.FirstSectionTitle = 1
			Call AutoReportModule.SyncState(WmfW.Wmf(4).NumPlots, cFrmSectionConfigPredObsRanges, 13, 13, 3, WmfW.Wmf(4).WmfName, ColumnWidth, ReportRowLabels, RulerItems, SectionItems, ReportBuffer)
		End If
		If (WmfW.Wmf(5).NumPlots > 0) Then
			ReportBuffer.FirstSectionTitle = 1
			Call AutoReportModule.SyncState(WmfW.Wmf(5).NumPlots, cFrmSectionConfigPlotResidObs, 13, 13, 3, WmfW.Wmf(5).WmfName, ColumnWidth, ReportRowLabels, RulerItems, SectionItems, ReportBuffer)
		End If
		If (WmfW.Wmf(1).NumPlots > 0) Then
			ReportBuffer.FirstSectionTitle = 1
			Call AutoReportModule.SyncState(WmfW.Wmf(1).NumPlots, cFrmSectionConfigLogOddsRanges, 13, 13, 3, WmfW.Wmf(1).WmfName, ColumnWidth, ReportRowLabels, RulerItems, SectionItems, ReportBuffer)
		End If

		' The header and the settings report are written after all tables and plot sections.
		Call ProcDataHelpers.WriteReportHeader(ReportPanel, ReportBuffer, "")
		ReportPanel.BuildProcSettingsReport(1, ReportBuffer)

' The normal end and the runtime-error path both finish here.
Fin1:
		Call AutoReportModule.RestoreOutputView(True)
		Windows.Forms.Cursor.Current = Cursors.Default
		Exit Sub

ErrorControl:
		Windows.Forms.Cursor.Current = Cursors.Default
		Call SeriesModule.ShowErrorMessage()
		Resume Fin1
' Failed checks land here: the cursor is reset and FormError is shown, but RestoreOutputView is
' not called on this path.
Fin:
		Windows.Forms.Cursor.Current = Cursors.Default
		Call SeriesModule.ShowFatalMessage(GeoRegSum.FormError)
	End Sub

End Class
End Namespace
