' Runs a curve-fit report: it fits one or more pairs of models, a base model and an HP model per
' pair, picks one pair, then writes tables, plots and plot sections for that pair. Panel value 45
' chooses the mode. Mode 0 fits 44 candidate pairs and keeps the one whose base model has the
' highest R². Modes 1 and 2 fit a single pair at index 0. Each model passes through a fixed chain
' of steps, and the first step that sets FormError stops the whole run with a message.
' _panelObjects and _panelForm are set on entry, and _cellTexts is the message table that ErrorNum
' values index.
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

	Private _panelForm As ZENDEZO.PanelFrm
	Private _hypothesisType As Reporting2.HeType
	''' <summary>
	''' Inputs from the panel, stored on entry so the helpers can read them. Index 45 picks the
	''' fitting mode and index 67 holds the interval spec text.
	''' </summary>
	Private _panelObjects As Reporting2.PanelObjType()
	Private _rowCells As Object()
	''' <summary>
	''' Indexed by error numbers from ComputeResiduals and ValidateFitPair, and also passed to
	''' SyncState when plot sections are added.
	''' </summary>
	Private _cellTexts As String()
	Private _headerWritten As Integer
	''' <summary>
	''' Set again for each fitted model, so after mode 0 it holds the text built from the last
	''' model, not the chosen one.
	''' </summary>
	Private _errorText As String
	Private _equationText As String

	''' <summary>
	''' Saves panelObjs and Form1 into fields before any helper runs. Output goes through the report
	''' helpers rather than a return value.
	''' </summary>
	Friend Sub BuildFitPlots(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef Form1 As ZENDEZO.PanelFrm)
		Dim NumOK As Integer
		Dim Fit2Mdls() As RegressionModule.CFitType
		Dim Fit2Mdls_HP() As RegressionModule.CFitType
		Dim NumModels As Integer
		Dim SlopePctErr As Double
		Dim Yh As Double
		Dim RsdRaw As Double
		Dim Fit2Msg As String
		Dim cv3() As Integer
		Dim cv11() As Integer
		Dim LastRsq As Double
		Dim I As Integer
		Dim JVrtn As Integer
		Dim KeptCount As Integer
		Dim SSE As Double
		Dim Slw() As Double
		Dim YH2 As Double

		Fit2Msg = ""
		_panelObjects = panelObjs
		_panelForm = Form1
		' Nothing before the On Error statement below is trapped, so a failure here reaches the
		' caller instead of ErrorHandler.
		AutoReportModule.InitRuler(_hypothesisType.TitleRuler)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		InitializeLabels()

		On Error GoTo ErrorHandler

		' Any value other than 0, 1 or 2 matches neither case and leaves both arrays unallocated.
		' The first Fit2Mdls(NumOK) access below then raises a runtime error, which ErrorHandler
		' reports.
		Select Case CInt(_panelObjects(45).V(0))
			Case 0
				NumModels = 44
				' ReDim(44) gives indexes 0 to 44, but the loop uses 1 to 44, so slot 0 stays
				' default in this mode.
				ReDim Fit2Mdls(NumModels)
				ReDim Fit2Mdls_HP(NumModels)
				cv3 = {0, 1, 2, 3, 4, 5, 6, 7, 8, 1, 1, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 7, 7, 8}
				cv11 = {0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 2, 3, 4, 5, 6, 7, 8, 2, 3, 4, 5, 6, 7, 8, 3, 4, 5, 6, 7, 8, 4, 5, 6, 7, 8, 5, 6, 7, 8, 6, 7, 8, 7, 8, 8}

				NumOK = 0
				LastRsq = 0
				' For each model the order is: defaults, parameters, expression, residual data,
				' regression, bounds, Marquardt fit, statistics, then model text. The HP model is
				' built only after its base model is complete.
				For I = 1 To NumModels
					Fit2Mdls(I).FPT.ModelClass = 0
					Fit2Mdls(I).ModelNo = I
					Fit2Mdls(I).iP1 = cv3(I)
					Fit2Mdls(I).iP2 = cv11(I)
					Fit2Mdls(I).Id = 0
					InitializeDefaults(Fit2Mdls(I))
					InitializeFitParameters(Fit2Mdls(I))
					' This check repeats after every step that can fail. The first message found
					' abandons all remaining models and every report step below.
					If Fit2Mdls(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls(I).FormError
						GoTo ShowMsg
					End If
					BuildModelExpression(Fit2Mdls(I))
					If Fit2Mdls(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls(I).FormError
						GoTo ShowMsg
					End If
					ComputeResiduals(Fit2Mdls(I))
					If Fit2Mdls(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls(I).FormError
						GoTo ShowMsg
					End If
					FitRegression(Fit2Mdls(I))
					If Fit2Mdls(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls(I).FormError
						GoTo ShowMsg
					End If

					_errorText = ListSamples.ReplaceWithMode(0, Fit2Mdls(I).FuncSym0(Fit2Mdls(I).FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))

					SetPlotTitles(Fit2Mdls(I))
					ApplyParameterBounds(Fit2Mdls(I))
					RunMarquardtFit(Fit2Mdls(I))
					If Fit2Mdls(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls(I).FormError
						GoTo ShowMsg
					End If
					FitRoutines.ComputePlotStatistics(Fit2Mdls(I).FPT, Fit2Mdls(I).Corr, Fit2Mdls(I).FPT.CorrInv, Fit2Mdls(I).Jacobian, Fit2Mdls(I).StdErr, Fit2Mdls(I).FPT.FixedBound, Fit2Mdls(I).SSCP, Fit2Mdls(I).T0)
					' Mdl is built with Dbl = 0 and saved into MdlHP, then rebuilt with Dbl = 2.
					' Mdl ends with the Dbl = 2 text and MdlHP keeps the Dbl = 0 text, so swapping
					' these steps would swap the two texts.
					Fit2Mdls(I).Dbl = 0
					BuildModelText(Fit2Mdls(I))
					Fit2Mdls(I).MdlHP = Fit2Mdls(I).Mdl ' save HP equivalent
					Fit2Mdls(I).Dbl = 2
					BuildModelText(Fit2Mdls(I))

					' The HP model uses InitializeFit and skips ComputeResiduals. Instead,
					' ValidateFitPair takes data from the finished base model before the HP
					' regression, which is why the base model must finish first.
					Fit2Mdls_HP(I).Id = 1
					InitializeDefaults(Fit2Mdls_HP(I))
					InitializeFit(Fit2Mdls_HP(I))
					If Fit2Mdls_HP(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls_HP(I).FormError
						GoTo ShowMsg
					End If
					BuildModelExpression(Fit2Mdls_HP(I))
					If Fit2Mdls_HP(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls_HP(I).FormError
						GoTo ShowMsg
					End If
					ValidateFitPair(Fit2Mdls(I), Fit2Mdls_HP(I))
					If Fit2Mdls_HP(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls_HP(I).FormError
						GoTo ShowMsg
					End If
					FitRegression(Fit2Mdls_HP(I))
					If Fit2Mdls_HP(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls_HP(I).FormError
						GoTo ShowMsg
					End If
					SetPlotTitles(Fit2Mdls_HP(I))
					ApplyParameterBounds(Fit2Mdls_HP(I))
					RunMarquardtFit(Fit2Mdls_HP(I))
					If Fit2Mdls_HP(I).FormError IsNot Nothing Then
						Fit2Msg = Fit2Mdls_HP(I).FormError
						GoTo ShowMsg
					End If
					FitRoutines.ComputePlotStatistics(Fit2Mdls_HP(I).FPT, Fit2Mdls_HP(I).Corr, Fit2Mdls_HP(I).FPT.CorrInv, Fit2Mdls_HP(I).Jacobian, Fit2Mdls_HP(I).StdErr, Fit2Mdls_HP(I).FPT.FixedBound, Fit2Mdls_HP(I).SSCP, Fit2Mdls_HP(I).T0)
					' The first BuildModelText call uses whatever Dbl value the earlier steps
					' left. The 0-then-2 sequence that follows decides the final Mdl and MdlHP.
					BuildModelText(Fit2Mdls_HP(I))
					Fit2Mdls_HP(I).Dbl = 0
					BuildModelText(Fit2Mdls_HP(I))
					Fit2Mdls_HP(I).MdlHP = Fit2Mdls_HP(I).Mdl ' save HP equivalent
					Fit2Mdls_HP(I).Dbl = 2
					BuildModelText(Fit2Mdls_HP(I))

					' R² = 1 − SSError / CtotalSS. For example, SSError 2 and CtotalSS 10 give
					' 0.8. When CtotalSS ≤ 0, R² stays 0.
					Fit2Mdls(I).R2 = 0
					With Fit2Mdls(I)
						If .FPT.CtotalSS > 0 Then
							Fit2Mdls(I).R2 = 1.0# - (.FPT.SSError / .FPT.CtotalSS)
						End If
					End With
					' The first model to get here is taken as the current best. A later one
					' replaces it only if its R² is strictly greater, so ties keep the lower
					' index. Only the base model's R² takes part in the choice.
					If NumOK = 0 Then
						NumOK = I
						LastRsq = Fit2Mdls(I).R2
					Else
						If Fit2Mdls(I).R2 > LastRsq Then
							NumOK = I
							LastRsq = Fit2Mdls(I).R2
						End If
					End If
					With Fit2Mdls_HP(I)
						If .FPT.CtotalSS > 0 Then
							Fit2Mdls_HP(I).R2 = 1.0# - (.FPT.SSError / .FPT.CtotalSS)
						End If
					End With

					' Each candidate's FPTs is filled from the Clone of its HP model's plot
					' parameters.
					Fit2Mdls(I).FPTs = CType(Fit2Mdls_HP(I).FPT.Clone(), RegressionModule.FnPlotParmsType)
					KeptCount = 0
					' The array is sized 0 to NumObs, but only 1 to KeptCount is filled below.
					ReDim Slw(Fit2Mdls(I).FPT.NumObs)
					' The loop counter is the model's own Row1 field, so Row1 is left at NumObs +
					' 1 when the loop ends.
					For Fit2Mdls(I).Row1 = 1 To Fit2Mdls(I).FPT.NumObs
						ComputeRatios(Fit2Mdls(I).XRaw(Fit2Mdls(I).Row1), 50.0#, Fit2Mdls(I), Yh, RsdRaw, SlopePctErr)
						' -1.7E+308 marks a missing value. Rows with a missing Y or residual, or a
						' non-positive SlopePctErr, are skipped, which also keeps the division
						' below from using zero. KeptCount counts only the kept rows, so only
						' Slw(1..KeptCount) is filled and passed on.
						YH2 = -1.7E+308
						If (Fit2Mdls(I).YTran(Fit2Mdls(I).Row1) <> -1.7E+308) And (RsdRaw <> -1.7E+308) And (SlopePctErr > 0.0#) Then
							YH2 = Fit2Mdls(I).YTran(Fit2Mdls(I).Row1) - RsdRaw
							KeptCount = KeptCount + 1
							Slw(KeptCount) = YH2 / SlopePctErr
						End If
					Next
					' SSE and SWilkProb start at the missing marker, so a model that is not given
					' a value, for example one where KeptCount is 0, still shows the marker.
					SSE = -1.7E+308
					Fit2Mdls(I).SWilkProb = -1.7E+308
					JVrtn = 0
					ShapiroWilk.Shapiro_WilkArea(KeptCount, Slw, SSE, Fit2Mdls(I).SWilkProb, JVrtn)
				Next I
			' Uses ConfigureFit instead of the parameter set-up of mode 0. NumOK and NumModels
			' both stay 0, and no R² or Shapiro-Wilk values are computed in this branch.
			Case 1, 2                  ' Fractional Poly fitting methods
				NumModels = 0
				ReDim Fit2Mdls(NumModels)
				ReDim Fit2Mdls_HP(NumModels)
				NumOK = 0
				Fit2Mdls(NumOK).Id = 0
				InitializeDefaults(Fit2Mdls(NumOK))
				ConfigureFit(Fit2Mdls(NumOK))
				If Fit2Mdls(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls(NumOK).FormError
					GoTo ShowMsg
				End If
				BuildModelExpression(Fit2Mdls(NumOK))
				If Fit2Mdls(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls(NumOK).FormError
					GoTo ShowMsg
				End If
				ComputeResiduals(Fit2Mdls(NumOK))
				If Fit2Mdls(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls(NumOK).FormError
					GoTo ShowMsg
				End If
				FitRegression(Fit2Mdls(NumOK))
				If Fit2Mdls(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls(NumOK).FormError
					GoTo ShowMsg
				End If

				_errorText = ListSamples.ReplaceWithMode(0, Fit2Mdls(NumOK).FuncSym0(Fit2Mdls(NumOK).FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))

				SetPlotTitles(Fit2Mdls(NumOK))
				ApplyParameterBounds(Fit2Mdls(NumOK))
				RunMarquardtFit(Fit2Mdls(NumOK))
				If Fit2Mdls(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls(NumOK).FormError
					GoTo ShowMsg
				End If
				FitRoutines.ComputePlotStatistics(Fit2Mdls(NumOK).FPT, Fit2Mdls(NumOK).Corr, Fit2Mdls(NumOK).FPT.CorrInv, Fit2Mdls(NumOK).Jacobian, Fit2Mdls(NumOK).StdErr, Fit2Mdls(NumOK).FPT.FixedBound, Fit2Mdls(NumOK).SSCP, Fit2Mdls(NumOK).T0)
				Fit2Mdls(NumOK).Dbl = 0
				BuildModelText(Fit2Mdls(NumOK))
				Fit2Mdls(NumOK).MdlHP = Fit2Mdls(NumOK).Mdl ' save HP equivalent
				Fit2Mdls(NumOK).Dbl = 2
				BuildModelText(Fit2Mdls(NumOK))

				Fit2Mdls_HP(NumOK).Id = 1
				InitializeDefaults(Fit2Mdls_HP(NumOK))
				InitializeFit(Fit2Mdls_HP(NumOK))
				If Fit2Mdls_HP(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls_HP(NumOK).FormError
					GoTo ShowMsg
				End If
				BuildModelExpression(Fit2Mdls_HP(NumOK))
				If Fit2Mdls_HP(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls_HP(NumOK).FormError
					GoTo ShowMsg
				End If
				ValidateFitPair(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
				If Fit2Mdls_HP(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls_HP(NumOK).FormError
					GoTo ShowMsg
				End If
				FitRegression(Fit2Mdls_HP(NumOK))
				If Fit2Mdls_HP(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls_HP(NumOK).FormError
					GoTo ShowMsg
				End If
				SetPlotTitles(Fit2Mdls_HP(NumOK))
				ApplyParameterBounds(Fit2Mdls_HP(NumOK))
				RunMarquardtFit(Fit2Mdls_HP(NumOK))
				If Fit2Mdls_HP(NumOK).FormError IsNot Nothing Then
					Fit2Msg = Fit2Mdls_HP(NumOK).FormError
					GoTo ShowMsg
				End If
				FitRoutines.ComputePlotStatistics(Fit2Mdls_HP(NumOK).FPT, Fit2Mdls_HP(NumOK).Corr, Fit2Mdls_HP(NumOK).FPT.CorrInv, Fit2Mdls_HP(NumOK).Jacobian, Fit2Mdls_HP(NumOK).StdErr, Fit2Mdls_HP(NumOK).FPT.FixedBound, Fit2Mdls_HP(NumOK).SSCP, Fit2Mdls_HP(NumOK).T0)
				' Unlike mode 0, the HP text here is built only twice, with Dbl set to 0 and then
				' to 2.
				Fit2Mdls_HP(NumOK).Dbl = 0
				BuildModelText(Fit2Mdls_HP(NumOK))
				Fit2Mdls_HP(NumOK).MdlHP = Fit2Mdls_HP(NumOK).Mdl ' save HP equivalent
				Fit2Mdls_HP(NumOK).Dbl = 2
				BuildModelText(Fit2Mdls_HP(NumOK))
		End Select

		' Every writer works on the chosen NumOK pair. Only WriteFitTable receives the full arrays
		' and NumModels, so it can list all candidates.
		WriteFitComparison(NumModels, Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		WriteFitTable(NumModels, NumOK, Fit2Mdls, Fit2Mdls_HP)
		WriteFitSummary(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		WriteIterations(Fit2Mdls(NumOK))
		WriteIterations(Fit2Mdls_HP(NumOK))
		' Each table is written twice with the arguments swapped, so each model is reported with
		' the other as its companion.
		WriteParameterTable(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		WriteParameterTable(Fit2Mdls_HP(NumOK), Fit2Mdls(NumOK))
		WriteCoefficientTable(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		WriteCoefficientTable(Fit2Mdls_HP(NumOK), Fit2Mdls(NumOK))

		' FPTs is set again for the chosen pair. Modes 1 and 2 never set it above, so this line is
		' what gives them a value.
		Fit2Mdls(NumOK).FPTs = CType(Fit2Mdls_HP(NumOK).FPT.Clone(), RegressionModule.FnPlotParmsType)

		WriteNormalityTest(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		WritePercentileReport(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		WriteAnovaTable(Fit2Mdls(NumOK))
		WriteAnovaTable(Fit2Mdls_HP(NumOK))
		WriteCorrelationSection(Fit2Mdls(NumOK))
		WriteCorrelationSection(Fit2Mdls_HP(NumOK))
		WriteResidualReport(Fit2Mdls(NumOK), Fit2Mdls_HP(NumOK))
		' Only this last diagnostic step is checked for FormError before the plots are built.
		PlotResidualDiagnostics(Fit2Mdls(NumOK))
		If Fit2Mdls(NumOK).FormError IsNot Nothing Then
			Fit2Msg = Fit2Mdls(NumOK).FormError
			GoTo ShowMsg
		End If

		' Six plot slots are allocated for the base model and two for the HP model. IdWmf is set
		' before each plot call to pick the slot, using 1 to 6 for the base model and 1 to 2 for
		' the HP model, which matches these counts.
		Fit2Mdls(NumOK).AllocateWmfNames(6)
		Fit2Mdls_HP(NumOK).AllocateWmfNames(2)

		Fit2Mdls(NumOK).IdWmf = 1
		BuildFuncPlotRaw(0, 124, 125, Fit2Mdls(NumOK), "")
		Fit2Mdls(NumOK).IdWmf = 2
		AddResidualPlot(0, 128, 129, Fit2Mdls(NumOK), "")
		Fit2Mdls(NumOK).IdWmf = 3
		BuildFuncPlotTrans(68, 69, Fit2Mdls(NumOK))
		Fit2Mdls(NumOK).IdWmf = 4
		ShowTransformedResidualPlot(72, 73, Fit2Mdls(NumOK))
		Fit2Mdls_HP(NumOK).IdWmf = 1
		' The HP raw and residual plots use the base model's LabTranY as their label.
		BuildFuncPlotRaw(1, 108, 109, Fit2Mdls_HP(NumOK), Fit2Mdls(NumOK).FPT.LabTranY)
		Fit2Mdls_HP(NumOK).IdWmf = 2
		AddResidualPlot(1, 128, 129, Fit2Mdls_HP(NumOK), Fit2Mdls(NumOK).FPT.LabTranY)
		Fit2Mdls(NumOK).IdWmf = 5
		AddTransformedResidualPlot(76, 77, Fit2Mdls(NumOK))
		Fit2Mdls(NumOK).IdWmf = 6
		ShowResidualDistributionPlot(92, 93, Fit2Mdls(NumOK))

		' Section2 has indexes 0 and 1, and only index 1 gets tab stops.
		Dim Section2(1) As Reporting2.RulerType
		AutoReportModule.SetTabs(Section2(1), 7, 0.5, 2.0, 3.0, 4.1, 4.9, 5.75, 6.6, 0, 0, 0, 3, 0, 0, 0)

		' Each filled plot slot becomes a report section. The HP sections are also added to the
		' base model's SectionCount and SectionList, so all sections share one list.
		' FirstSectionTitle is set to 1 again before each call.
		If Fit2Mdls(NumOK).Wmf(1).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls(NumOK).Wmf(1).NumPlots, StringTable.ReadString(1104949), 17, 18, 1, Fit2Mdls(NumOK).Wmf(1).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls(NumOK).Wmf(2).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls(NumOK).Wmf(2).NumPlots, StringTable.ReadString(1105026), 17, 18, 1, Fit2Mdls(NumOK).Wmf(2).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls(NumOK).Wmf(3).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls(NumOK).Wmf(3).NumPlots, StringTable.ReadString(1105081), 17, 18, 1, Fit2Mdls(NumOK).Wmf(3).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls(NumOK).Wmf(4).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls(NumOK).Wmf(4).NumPlots, StringTable.ReadString(1105182), 17, 18, 1, Fit2Mdls(NumOK).Wmf(4).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls_HP(NumOK).Wmf(1).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls_HP(NumOK).Wmf(1).NumPlots, StringTable.ReadString(1105261), 17, 18, 1, Fit2Mdls_HP(NumOK).Wmf(1).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls_HP(NumOK).Wmf(2).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls_HP(NumOK).Wmf(2).NumPlots, StringTable.ReadString(1105338), 17, 18, 1, Fit2Mdls_HP(NumOK).Wmf(2).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls(NumOK).Wmf(5).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls(NumOK).Wmf(5).NumPlots, StringTable.ReadString(1105441), 17, 18, 1, Fit2Mdls(NumOK).Wmf(5).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If
		If Fit2Mdls(NumOK).Wmf(6).NumPlots > 0 Then
			_hypothesisType.FirstSectionTitle = 1
			AutoReportModule.SyncState(Fit2Mdls(NumOK).Wmf(6).NumPlots, StringTable.ReadString(1105482), 17, 18, 1, Fit2Mdls(NumOK).Wmf(6).WmfName, Fit2Mdls(NumOK).SectionCount, _cellTexts, Section2, Fit2Mdls(NumOK).SectionList, _hypothesisType)
		End If

		' The report header and the settings report are written only after all sections have been
		' added.
		ProcDataHelpers.WriteReportHeader(_panelForm, _hypothesisType, "")
		_panelForm.BuildProcSettingsReport(1, _hypothesisType)

' Every exit reaches this point, including the error and message paths, so the output view is
' always restored and the cursor reset.
Done:
		AutoReportModule.RestoreOutputView(True)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub

ErrorHandler:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowErrorMessage()
		' Resume clears the error state before carrying on at Done.
		Resume Done

ShowMsg:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		' An empty message skips the dialog and only ends the run.
		If Len(Fit2Msg) > 0 Then SeriesModule.ShowFatalMessage(Fit2Msg)
		GoTo Done

	End Sub

	''' <summary>
	''' Fills the model's data arrays through PrepareFitData, then reads the interval spec. The
	''' local RsdRaw is thrown away afterwards.
	''' </summary>
	Private Sub ComputeResiduals(ByRef Mdl As RegressionModule.CFitType)
		Dim ErrNum As Integer
		Dim RsdRaw(GlobalSettings.FirstRowIndex) As Object

		FitRoutines.PrepareFitData(Mdl.FPT, Mdl.Vt, RsdRaw, Mdl.ResidTran, Mdl.PredVal, Mdl.XPwr, Mdl.ResidRaw, Mdl.XTran, Mdl.YTran, Mdl.XRaw, Mdl.YRaw, ErrNum)

		' A blank spec is replaced by default text that is written back into the panel, so it is
		' still there on later runs.
		If Len(Trim(CStr(_panelObjects(67).V(0)))) = 0 Then _panelObjects(67).V(0) = StringTable.ReadString(639644)

		With _panelObjects(67)

			' Parsed against XTranMax into NumTimes and Time. This runs before ErrNum is checked,
			' so it happens even when data preparation failed.
			SpecParser.ParseIntervals(.V(0), Mdl.FPT.XTranMax, Mdl.NumTimes, Mdl.Time)

		End With

		If ErrNum > 0 Then
			Mdl.FormError = _cellTexts(ErrNum)
			Exit Sub
		End If

	End Sub

	''' <summary>
	''' Called after the HP model's expression is built and before its regression, so the data taken
	''' from ND is ready for FitRegression.
	''' </summary>
	Private Sub ValidateFitPair(ByRef ND As RegressionModule.CFitType, ByRef MMTR As RegressionModule.CFitType)
		' Finally, whatever is the resulting model, fill ND with HP information
		' from MMTR.
		Dim ErrNum As Integer

		' A non-zero ErrNum indexes _cellTexts, and the message is stored on MMTR, not on ND.
		CopyFitData(ND, MMTR, ErrNum)
		If ErrNum > 0 Then
			MMTR.FormError = _cellTexts(ErrNum)
			Exit Sub
		End If
	End Sub

End Class
End Namespace
