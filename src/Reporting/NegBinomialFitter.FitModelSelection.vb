Option Strict Off
Option Explicit On
Namespace Reporting
	Partial Friend NotInheritable Class NegBinomialFitter

		''' <summary>
		''' Chooses which predictors go into the negative binomial fit and writes the result into
		''' Prj and PTemp. When SSType is 0 it fits the full model once. Otherwise it runs forward
		''' stepwise selection over terms, adding at each step the term whose fit has the best log
		''' likelihood. When SSType is 2, it also tries term swaps after each addition.
		''' </summary>
		Private Sub FitModelSelection(ByRef Prj As ZENDEZO.NBRegSumType, ByRef PTemp As ZENDEZO.NBSubModelType)
			Dim K, I, J, M As Integer
			Dim BestLL As Double
			Dim MaxDet, LastDf, NumSteps, Term, Pos, L1, L2, TermOut, TermSwapped, TermIn As Integer

			' No selection: every X column goes into one fit. Status is indexed by X column here,
			' but by term in the stepwise branch below.
			If Prj.SSType = 0 Then
				ReDim Prj.Status(Prj.Mdl.NumXs)
				PTemp.NumActiveXs = Prj.Mdl.NumXs
				' For each non-intercept term, a model is fitted without that term's columns, and
				' its log likelihood is kept on the term. For example, with NumXs 4 where columns
				' 3 and 4 belong to term 2, IXD becomes 1,2 and NumActiveXs becomes 2.
				If _hasCustomTerms <> 0 Then
					For I = 1 + Prj.Mdl.Intercept To Prj.Mdl.NumTerms
						ChartHelpers.PollForCancel()
						' These drop-one fits work on a clone, so PTemp keeps the full column set
						' for the fit below.
						_currentModel = CType(PTemp.Clone(), ZENDEZO.NBSubModelType)
						ReDim _currentModel.IXD(Prj.Mdl.NumXs)
						K = 0
						For J = 1 To Prj.Mdl.NumXs
							If Prj.Mdl.df(J).Term <> I Then
								K += 1
								_currentModel.IXD(K) = J
							End If
						Next 'J
						_currentModel.NumActiveXs = K
						FitLogLikelihood(Prj, _currentModel, _dataRows, _notesPanel)
						Prj.Mdl.Terms(I).LogLike = _currentModel.LogLike
					Next 'I
				End If
				FitLogLikelihood(Prj, PTemp, _dataRows, _notesPanel)
				' A non-empty FormError stops here, before any results are copied into Prj.
				If Len(Prj.FormError) > 0 Then
					Exit Sub
				End If
				Prj.Iterations = PTemp.Iterations
				Prj.LogLike = PTemp.LogLike
				' Can set Prj.FormError when the output storage cannot be initialised.
				BuildReportLabels(Prj)
				If Len(Prj.FormError) > 0 Then
					Exit Sub
				End If
				ReDim Prj.Status(Prj.Mdl.NumXs)
				For M = 1 To Prj.Mdl.NumXs
					Prj.Status(M) = 1
				Next 'M
			Else
				ReDim Prj.Status(Prj.Mdl.NumTerms)
				' There can be at most one step per term.
				If Prj.SSMaxVars > Prj.Mdl.NumTerms Then
					Prj.SSMaxVars = Prj.Mdl.NumTerms
				End If
				' The detail log starts with 100 slots and grows by 50 whenever _stepCount passes
				' its end.
				MaxDet = 100
				_stepCount = 0
				ReDim _detailSteps(MaxDet)
				ReDim _summarySteps(Prj.SSMaxVars + 1)
				_currentModel = CType(PTemp.Clone(), ZENDEZO.NBSubModelType)
				' The intercept is forced in as step 1, and its log likelihood is the null-model
				' value LogLike0.
				If Prj.Mdl.Intercept <> 0 Then
					Prj.Status(1) = 1
					PTemp.IXD(1) = 1
					_summarySteps(1).NumTerms = 1
					_summarySteps(1).NumXs = 1
					_summarySteps(1).LogLike = Prj.LogLike0
				End If
				' BestLL starts near the most negative Double, so the first candidate always wins.
				' BestLL is not reset between steps, so a later step records a term only if it
				' beats every earlier fit.
				BestLL = -1.7E+308
				For NumSteps = Prj.Mdl.Intercept + 1 To Prj.SSMaxVars
					_bestTermIndex = 0
					' IXD is rebuilt from the terms already marked in Status. Each candidate's
					' columns are then written starting just after _activeTermCount.
					ModelFitting.BuildActiveDfIndex(Prj.Mdl, _currentModel.IXD, Prj.Status, _activeTermCount)
					LastDf = 0
					For Term = Prj.Mdl.Intercept + 1 To Prj.Mdl.NumTerms
						If ModelFitting.IsTermSubsetActive(Term, Prj.Hierarchical, Prj.Mdl, Prj.Status) = 1 Then
							Pos = _activeTermCount
							' Zeroes the slots the previous candidate wrote, so that a candidate
							' with fewer df leaves no stale columns. For example, after a 3-df
							' term, slots a+1..a+3 are cleared before a 1-df term writes slot a+1.
							If LastDf > 0 Then
								For L1 = 1 To LastDf
									Pos += 1
									_currentModel.IXD(Pos) = 0
								Next 'L1
							End If
							Pos = _activeTermCount
							LastDf = Prj.Mdl.Terms(Term).NumDF
							For L2 = 1 To LastDf
								Pos += 1
								_currentModel.IXD(Pos) = Prj.Mdl.Terms(Term).df(L2)
							Next 'L2
							_currentModel.NumActiveXs = Pos
							FitLogLikelihood(Prj, _currentModel, _dataRows, _notesPanel)
							' On the very first fit with an intercept, the intercept-only model is
							' logged as detail step 1.
							If Prj.Mdl.Intercept = 1 AndAlso _stepCount = 0 Then
								_stepCount = 1
								_detailSteps(_stepCount).Action = 1
								_detailSteps(_stepCount).Varin = 1
								_detailSteps(_stepCount).LogLike = Prj.LogLike0
								_detailSteps(_stepCount).MX = 1
								_detailSteps(_stepCount).NumTerms = 1
								_summarySteps(1).LogLike = Prj.LogLike0
								_summarySteps(1).NumTerms = 1
								_summarySteps(1).NumXs = 1
							End If
							If BestLL < _currentModel.LogLike Then
								BestLL = _currentModel.LogLike
								_bestTermIndex = Term
								With _summarySteps(NumSteps)
									.LogLike = _currentModel.LogLike
									.NumTerms = NumSteps
									.NumXs = _currentModel.NumActiveXs
									.AIC1 = _currentModel.AIC1
									.AICn = _currentModel.AICn
									.Deviance = _currentModel.Deviance
									.R2 = _currentModel.R2
								End With
								_bestModel = CType(_currentModel.Clone(), ZENDEZO.NBSubModelType)
							End If
						End If
					Next 'Term
					' No candidate improved on BestLL, so selection stops with the best model
					' found so far.
					If _bestTermIndex = 0 Then
						_currentModel = CType(_bestModel.Clone(), ZENDEZO.NBSubModelType)
						Exit For
					End If
					_stepCount += 1
					If _stepCount > MaxDet Then
						MaxDet += 50
						ReDim Preserve _detailSteps(MaxDet)
					End If
					With _detailSteps(_stepCount)
						.Action = 1
						.Varin = _bestTermIndex
						.LogLike = BestLL
						.MX = _bestModel.NumActiveXs
						.NumTerms = NumSteps
					End With
					' Commits the winning term, so it counts as active in later steps.
					Prj.Status(_bestTermIndex) = 1
					_currentModel = CType(_bestModel.Clone(), ZENDEZO.NBSubModelType)
					' The swap phase needs SSType 2 and more columns than the intercept plus one.
					If _currentModel.NumActiveXs > Prj.Mdl.Intercept + 1 And Prj.SSType = 2 Then
						Do
							_modelChanged = 0
							' Each removable term is taken out in turn, and every other eligible
							' term is tried in its place. The first replacement that beats BestLL
							' is kept and logged as Action 2. Passes repeat until one full pass
							' makes no swap.
							For TermOut = Prj.Mdl.Intercept + 1 To Prj.Mdl.NumTerms
								If ModelFitting.CanAddTerm(TermOut, Prj.Hierarchical, Prj.Mdl, Prj.Status) = 1 Then
									TermSwapped = 0
									Prj.Status(TermOut) = 0
									For TermIn = Prj.Mdl.Intercept + 1 To Prj.Mdl.NumTerms
										If ModelFitting.IsTermSubsetActive(TermIn, Prj.Hierarchical, Prj.Mdl, Prj.Status) = 1 And TermIn <> TermOut Then
											Prj.Status(TermIn) = 1
											ModelFitting.BuildActiveDfIndex(Prj.Mdl, _currentModel.IXD, Prj.Status, _activeTermCount)
											_currentModel.NumActiveXs = _activeTermCount
											FitLogLikelihood(Prj, _currentModel, _dataRows, _notesPanel)
											If BestLL < _currentModel.LogLike Then
												_bestModel = CType(_currentModel.Clone(), ZENDEZO.NBSubModelType)
												BestLL = _currentModel.LogLike
												TermSwapped = TermIn
												_modelChanged = 1
												With _summarySteps(NumSteps)
													.LogLike = _currentModel.LogLike
													.NumTerms = NumSteps
													.NumXs = _currentModel.NumActiveXs
													.AIC1 = _currentModel.AIC1
													.AICn = _currentModel.AICn
													.Deviance = _currentModel.Deviance
													.R2 = _currentModel.R2
												End With
												_stepCount += 1
												If _stepCount > MaxDet Then
													MaxDet += 50
													ReDim Preserve _detailSteps(MaxDet)
												End If
												With _detailSteps(_stepCount)
													.Action = 2
													.Varin = TermIn
													.VarOut = TermOut
													.LogLike = _currentModel.LogLike
													.MX = _currentModel.NumActiveXs
													.NumTerms = NumSteps
													.AIC1 = _currentModel.AIC1
													.AICn = _currentModel.AICn
													.Deviance = _currentModel.Deviance
													.R2 = _currentModel.R2
												End With
												Exit For
											End If
											' Undoes a rejected trial and restores the best column
											' set before the next candidate is tried.
											Prj.Status(TermIn) = 0
											_currentModel = CType(_bestModel.Clone(), ZENDEZO.NBSubModelType)
										End If
									Next 'TermIn
									' No replacement was better, so the removed term is put back.
									If TermSwapped = 0 Then
										Prj.Status(TermOut) = 1
									End If
								End If
							Next 'TermOut
						Loop While _modelChanged = 1
					End If
					_currentModel.LLBest = BestLL
				Next 'NumSteps
				' The best model is fitted once more, because the last fit run may have been a
				' rejected candidate.
				_currentModel = CType(_bestModel.Clone(), ZENDEZO.NBSubModelType)
				FitLogLikelihood(Prj, _currentModel, _dataRows, _notesPanel)
				PTemp = CType(_currentModel.Clone(), ZENDEZO.NBSubModelType)
				PTemp.LLBest = BestLL
				Prj.Iterations = PTemp.Iterations
				Prj.LogLike = PTemp.LogLike
				' R2 is the share of the gap between the null and maximum log likelihood that the
				' best model covers. For example, with LogLike0 -120, LogLikeMax -80 and LLBest
				' -100, R2 is |20/40| = 0.5. When there is no positive gap, R2 is 0.
				If Prj.LogLike0 < Prj.LogLikeMax Then
					Prj.R2 = Math.Abs((PTemp.LLBest - Prj.LogLike0) / Math.Abs(Prj.LogLikeMax - Prj.LogLike0))
					PTemp.R2 = Prj.R2
				Else
					Prj.R2 = 0.0#
					PTemp.R2 = 0.0#
				End If
			End If
		End Sub

		''' <summary>
		''' Declares nine output items for the storage. Items 1–7 have one column each, item 8 has
		''' one column per non-intercept X, and item 9 has one per X. Labels and captions are built
		''' from the string table and the X labels.
		''' </summary>
		Private Sub BuildReportLabels(ByRef Prj As ZENDEZO.NBRegSumType)
			Dim NumCols(9) As Integer
			Dim YLabel As String
			Dim Labels(), Captions() As String
			Dim I As Integer
			For I = 1 To 9
				Select Case I
					Case 8
						NumCols(I) = Prj.Mdl.NumXs - Prj.Mdl.Intercept
					Case 9
						NumCols(I) = Prj.Mdl.NumXs
					Case Else
						NumCols(I) = 1
				End Select
			Next 'I
			Dim J, N As Integer
			YLabel = ProcDataHelpers.FormatValueLabel(0, 0, 0, Prj.YVarNo)
			ReDim Labels(9)
			ReDim Captions(9)
			Labels(2) = StringTable.ReadString(1113338)
			Labels(3) = StringTable.ReadString(1113363)
			Labels(4) = StringTable.ReadString(1113390)
			' Each label and caption is concatenated from one piece per non-intercept X.
			For J = 1 To Prj.Mdl.NumXs - Prj.Mdl.Intercept
				Labels(8) &= StringTable.ReadString(989400) & Prj.Mdl.XLab(J) & StringTable.ReadString(279731)
				Captions(8) &= _panelObjects(52).LblCaptionOut & StringTable.ReadString(437982) & Prj.Mdl.XLab(J) & StringTable.ReadString(279731)
			Next 'J
			For N = 1 To Prj.Mdl.NumXs
				' The label index is shifted by Intercept, so with an intercept the first entry
				' uses XLab(0).
				Labels(9) &= StringTable.ReadString(1113417) & Prj.Mdl.XLab(N - Prj.Mdl.Intercept) & StringTable.ReadString(279731)
				Captions(9) &= _panelObjects(195).LblCaptionOut & StringTable.ReadString(437982) & Prj.Mdl.XLab(N - Prj.Mdl.Intercept) & StringTable.ReadString(279731)
			Next 'N
			GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {53, 57, 55, 56, 54, 58, 59, 52, 195}, NumCols, 1, "", "", 281, 282, 283, 284, 285, 286, 287, 288, Labels, Captions, Nothing, _panelObjects, "")
			' A storage error is copied into Prj.FormError, which the caller checks.
			If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
				Prj.FormError = GlobalSettings.CurrentProcDataStorage.FormError
			End If
		End Sub

		''' <summary>
		''' Writes per-row predictions, confidence limits, residuals and design values into the
		''' active storage items, and then the covariance matrix. Nothing happens when storage is
		''' inactive.
		''' </summary>
		Private Sub ComputeResiduals(ByRef Prj As ZENDEZO.NBRegSumType, ByRef PTemp As ZENDEZO.NBSubModelType)
			If Not GlobalSettings.CurrentProcDataStorage.Active Then
				Exit Sub
			End If
			Dim Row As Integer
			Dim SePred, Lower, Upper As Double
			Dim Item, Col, R, C As Integer
			For Row = 1 To Prj.NumRows.Total
				' Checks for cancellation once every 50 rows.
				If Row Mod 50 = 0 Then
					ChartHelpers.PollForCancel()
				End If
				If Prj.NumRows.Total > 0 Then
					With _dataRows(Row)
						' Takes the quadratic form of the row's Xe over the active columns with
						' HessInv. SePred is its square root, and Abs guards against a small
						' negative result.
						MatrixRoutines.SumIndexedQuadratic(PTemp.NumActiveXs, PTemp.IXD, .Xe, PTemp.HessInv, _standardError)
						SePred = Math.Sqrt(Math.Abs(_standardError))
						' The limits use Mu*SePred as the standard error of Mu. For example, with
						' Mu 4, SePred 0.1 and ZAlpha 1.96, the limits are 3.216 and 4.784.
						Lower = .Mu - Prj.ZAlpha * .Mu * SePred
						Upper = .Mu + Prj.ZAlpha * .Mu * SePred
						For Item = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
							If GlobalSettings.CurrentProcDataStorage.ItemIsActive(Item) Then
								Select Case Item
									Case 1
										ProcDataHelpers.StoreDouble(.Mu, Row, Item, 0)
									Case 2
										If .Mu > 0.0# Then
											ProcDataHelpers.StoreDouble(.Mu * SePred, Row, Item, 0)
										End If
									Case 3
										ProcDataHelpers.StoreDouble(Lower, Row, Item, 0)
									Case 4
										ProcDataHelpers.StoreDouble(Upper, Row, Item, 0)
									Case 5
										' Residuals are stored only for rows with YFlag, TFlag and
										' FreqFlag all zero. Other rows get the -1.7E+308 marker.
										If .YFlag = 0 And .TFlag = 0 And .FreqFlag = 0 Then
											ProcDataHelpers.StoreDouble(.Residual, Row, Item, 0)
										Else
											ProcDataHelpers.StoreDouble(-1.7E+308, Row, Item, 0)
										End If
									Case 6
										If .YFlag = 0 And .TFlag = 0 And .FreqFlag = 0 Then
											ProcDataHelpers.StoreDouble(.PearsonResid, Row, Item, 0)
										Else
											ProcDataHelpers.StoreDouble(-1.7E+308, Row, Item, 0)
										End If
									Case 7
										If .YFlag = 0 And .TFlag = 0 And .FreqFlag = 0 Then
											' The corrected value is computed from Beta(0), Mu and
											' Y, and is also kept on the row.
											.CorrectedResidual = ComputeCorrectedStatistic(PTemp.Beta(0), .Mu, .Y)
											ProcDataHelpers.StoreDouble(.CorrectedResidual, Row, Item, 0)
										Else
											ProcDataHelpers.StoreDouble(-1.7E+308, Row, Item, 0)
										End If
									Case 8
										For Col = 1 To Prj.Mdl.NumXs - Prj.Mdl.Intercept
											' Xe is offset by Intercept, so storage column 0 holds
											' the first non-intercept X.
											ProcDataHelpers.StoreDouble(.Xe(Col + Prj.Mdl.Intercept), Row, Item, Col - 1)
										Next 'Col
								End Select
							End If
						Next 'Item
					End With
				End If
			Next 'Row
			' Item 9 stores HessInv with one storage row per X, not one per data row.
			If GlobalSettings.CurrentProcDataStorage.ItemIsActive(9) Then
				For R = 1 To Prj.Mdl.NumXs
					For C = 1 To Prj.Mdl.NumXs
						ProcDataHelpers.StoreDouble(PTemp.HessInv(R, C), R, 9, C - 1)
					Next 'C
				Next 'R
			End If
		End Sub

	End Class
End Namespace
