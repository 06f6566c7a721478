' Reads each observation that passes the row filter, skips those missing a listed predictor, and
' stores the rest in _dataRows with predictor, category, frequency, exposure and count values,
' while summing weighted totals and tracking min/max statistics. Those sums give the
' intercept-only and saturated log-likelihoods. Category codes are then renumbered, model terms
' and contrasts are built, and FillDesignRows expands each stored row into its design vector Xe.
' FitModel hands the same _dataRows to FitLogLikelihood. Errors travel through d.FormError, and
' each step exits as soon as it is set.
Namespace Reporting
	Partial Friend NotInheritable Class NegBinomialFitter

		Private Sub PrepareDataSet(ByRef d As ZENDEZO.NBRegSumType, ByRef e As ZENDEZO.NBSubModelType)
			Dim emptyText As String = ""
			' Statistic slots 1 to NumNXVars hold the quantitative predictors, NumNXVars+1 the
			' count Y, +2 the frequency and +3 the exposure; with two predictors, slots 3, 4 and 5
			' hold Y, F and T.
			ReDim _sums(d.NumNXVars + 3)
			ReDim _minValues(d.NumNXVars + 3)
			ReDim _maxValues(d.NumNXVars + 3)
			Dim statCol As Integer
			Dim varNos() As Integer
			Dim varIdx As Integer
			Dim obsNo As Integer
			Dim valueCount As Integer
			Dim missingFlag As Integer
			Dim xVar As Integer
			Dim nxVar As Integer
			Dim pos As Integer
			Dim catPos As Integer
			Dim catVar As Integer
			Dim statIdx As Integer
			Dim nxIdx As Integer
			Dim value As Double
			Dim catIdx As Integer
			Dim varPos As Integer
			Dim rowIdx As Integer
			Dim catCol As Integer
			Dim xIdx As Integer
			For statCol = 1 To d.NumNXVars + 3
				' Min starts at the largest sentinel and max at the smallest, so the first
				' included value replaces both.
				_minValues(statCol) = 1.7E+308
				_maxValues(statCol) = -1.7E+308
			Next statCol
			d.SumWeights = 0
			ReDim _dataValues(_maxVarNo)
			ReDim varNos(d.NumVars)
			For varIdx = 1 To d.NumVars
				varNos(varIdx) = d.Mdl.Vars(varIdx).Var.VarNo
			Next varIdx
			ReDim d.Mdl.Cat(d.NumCXVars)
			d.NumRows.Total = 0
			' Sized for every observation, then trimmed with ReDim Preserve to the rows actually
			' kept once the loop ends.
			ReDim _dataRows(_rowLimit)
			d.SumWeights = 0
			d.N = 0
			'do for all observations sorted by ID
			For obsNo = 1 To _rowLimit
				' Every 20th observation polls for cancellation and appends a progress note ending
				' in the observation number.
				If obsNo Mod 20 = 0 Then
					ChartHelpers.PollForCancel()
					With _notesPanel
						StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(946235) & obsNo)
					End With
				End If
				If FilterEvaluator.CanShowRow(obsNo, True) = False Then
					Continue For
				End If
				'if observation has values, fill x vector
				Call ProcDataHelpers.LoadRowValuesOrBlank(obsNo, d.NumVars, _varValues, _dataValues, valueCount)
				'-1.7E+308 either data missing or obs. uneligible
				missingFlag = 0
				' Only rows that loaded values are checked; a row is skipped as soon as any of the
				' first NumXVars variables holds the -1.7E+308 marker or empty text.
				If valueCount > 0 Then
					For xVar = 1 To d.Mdl.NumXVars
						'NumXVars are the # of variables in XPos, NOT the # of independent variables
						If IsNumeric(_dataValues(varNos(xVar))) Then
							If _dataValues(varNos(xVar)) = -1.7E+308 Then
								'missing value
								missingFlag = 1
								Exit For
							End If
						ElseIf _dataValues(varNos(xVar)) = emptyText Then
							missingFlag = 1
							Exit For
						End If
					Next xVar
				End If
				If missingFlag <> 0 Then
					'skip observation (it is missing a value)
					Continue For
				End If
				'  d.NumRows.Total contains the total # of rows for the blocks intended to be used.
				'   Not all observations contain values for the needed variables.
				'   d.NumRows.Total is NOT the total number of observations in the data.
				d.NumRows.Total = d.NumRows.Total + 1
				' get Ws, Xs, Y, Mout ----
				With _dataRows(d.NumRows.Total)
					.id = obsNo
					' With Intercept = 1, x(1) holds the constant and predictor nxVar goes to
					' x(nxVar + 1), so the second predictor lands in x(3).
					ReDim .x(d.NumNXVars + d.Mdl.Intercept)
					ReDim .c(d.NumCXVars)
					If d.Mdl.Intercept <> 0 Then                                               'load intercept
						.x(1) = 1
					End If
					'load NX values
					If d.NumNXVars > 0 Then
						For nxVar = 1 To d.NumNXVars
							pos = nxVar + d.Mdl.Intercept
							.x(pos) = _dataValues(varNos(nxVar))
						Next nxVar
					End If
					'load CAT into obs pointer
					If d.NumCXVars > 0 Then
						For catVar = 1 To d.NumCXVars
							catPos = catVar + d.NumNXVars
							' The row's c slot receives the value's position in this variable's
							' level list; these positions are remapped to the final level order
							' after all rows are read.
							Call ModelFitting.AddUniqueObject(_dataValues(d.Mdl.Vars(catPos).Var.VarNo), d.Mdl.Vars(catPos).Var.DataType, d.Mdl.Cat(catVar).NumC, d.Mdl.Cat(catVar).C, _dataRows(d.NumRows.Total).c(catVar))
						Next catVar
					End If
					.FreqFlag = 0
					If d.FVarNo > 0 Then
						.F = _dataValues(d.FVarNo)
						' A non-positive frequency flags the row and zeroes its weight, so it
						' stays in _dataRows but is left out of the sums below.
						If .F <= 0 Then
							.FreqFlag = 1
							.F = 0
						End If
					Else
						.F = 1
					End If
					' get T, Log(T) F&TFlag should be 0 only if they have a value <= 0.
					.TFlag = 0
					If d.TPos > 0 Then
						.T = _dataValues(d.TVarNo)
						' A non-positive exposure is replaced by 1 and flagged, giving LogT = 0
						' instead of a log of a non-positive number.
						If .T <= 0 Then
							.TFlag = 1
							.T = 1
						End If
					Else
						.T = 1
					End If
					If .TFlag = 0 Then
						.LogT = Math.Log(.T)
					Else
						.LogT = 0
					End If
					'  get Y values
					.Y = _dataValues(d.YVarNo)
					' Negative counts are flagged and set to the missing marker; LnGammaYp1 is
					' only computed for valid counts, e.g. Y = 3 gives ln(3!) = ln 6.
					If .Y < 0 Then
						.YFlag = 1
						.Y = -1.7E+308
					Else
						.YFlag = 0
						.LnGammaYp1 = SpecialFunctions.LogGamma(.Y + 1)
					End If
					' Only rows with a usable weight and count feed N and the likelihood sums,
					' each term scaled by F, so a row with F = 2 counts twice.
					If .FreqFlag = 0 And .YFlag = 0 Then
						d.N = d.N + 1
						d.SumWeights = d.SumWeights + .F
						d.SumLogGammaY1 = d.SumLogGammaY1 + .LnGammaYp1 * .F
						' Y ln Y is added only for Y > 0, which treats 0·ln 0 as 0.
						If .Y > 0 Then d.SumYLnY = d.SumYLnY + .Y * Math.Log(.Y) * .F
						d.SumT = d.SumT + .T * .F
						d.SumYLnT = d.SumYLnT + .Y * Math.Log(.T) * .F
						d.SumY = d.SumY + .Y * .F
						For nxIdx = 1 To d.NumNXVars
							value = _dataValues(_varValues(nxIdx).VarNo)
							If value < _minValues(nxIdx) Then _minValues(nxIdx) = value
							If value > _maxValues(nxIdx) Then _maxValues(nxIdx) = value
							_sums(nxIdx) = _sums(nxIdx) + value * .F
						Next nxIdx
						statIdx = d.NumNXVars + 1
						_sums(statIdx) = _sums(statIdx) + .Y * .F
						'save stats
						If .Y < _minValues(statIdx) Then _minValues(statIdx) = .Y
						If .Y > _maxValues(statIdx) Then _maxValues(statIdx) = .Y
						If d.NumFreqs > 0 Then
							statIdx = d.NumNXVars + 2
							_sums(statIdx) = _sums(statIdx) + .F
							If .F < _minValues(statIdx) Then _minValues(statIdx) = .F
							If .F > _maxValues(statIdx) Then _maxValues(statIdx) = .F
						End If
						If d.NumTVars > 0 Then
							statIdx = d.NumNXVars + 3
							_sums(statIdx) = _sums(statIdx) + .T * .F
							If .T < _minValues(statIdx) Then _minValues(statIdx) = .T
							If .T > _maxValues(statIdx) Then _maxValues(statIdx) = .T
						End If
					End If
				End With
			Next obsNo
			ChartHelpers.PollForCancel()
			' With no kept rows or zero total weight the pooled rate cannot be formed, so the sub
			' stops with an error before dividing by SumT.
			If d.NumRows.Total <= 0 Or d.SumWeights <= 0 Then
				d.FormError = StringTable.ReadString(978530)
				Exit Sub
			End If
			' MuBar is the pooled rate, e.g. counts totalling 12 over exposure 4 give 3. LogLike0
			' is the Poisson log-likelihood with each mean MuBar·T (sum Y ln T + SumY ln MuBar −
			' MuBar·SumT − sum ln Y!), and LogLikeMax is the saturated value where each mean
			' equals its own Y.
			d.MuBar = d.SumY / d.SumT
			d.LogLike0 = d.SumYLnT + If(d.SumY <> 0, Math.Log(Math.Abs(d.MuBar)) * d.SumY, 0) - d.MuBar * d.SumT - d.SumLogGammaY1
			d.LogLikeMax = d.SumYLnY - d.SumY - d.SumLogGammaY1
			ReDim Preserve _dataRows(d.NumRows.Total)
			If d.NumCXVars > 0 Then
				For catIdx = 1 To d.NumCXVars
					varPos = catIdx + d.NumNXVars
					' Each categorical variable's levels are indexed and reordered against its
					' reference setting; the level count then becomes NumLevels, which
					' FillDesignRows uses to tell categorical from quantitative variables.
					Call CellClassifier.BuildInverseIndex(d.Mdl.Cat(catIdx).NumC, d.Mdl.Cat(catIdx).C, d.Mdl.Vars(varPos).RefFlag, d.Mdl.Vars(varPos).Ref, d.Mdl.Cat(catIdx).CI, d.Mdl.Cat(catIdx).CIS)
					Call CellClassifier.ReorderIndices(d.Mdl.Cat(catIdx).NumC, d.Mdl.Cat(catIdx).C, d.Mdl.Cat(catIdx).CI, d.Mdl.Cat(catIdx).CIS, d.Mdl.Vars(varPos).Var)
					d.Mdl.Vars(varPos).NumLevels = d.Mdl.Cat(catIdx).NumC
				Next catIdx
				For rowIdx = 1 To d.NumRows.Total
					With _dataRows(rowIdx)
						For catCol = 1 To d.NumCXVars
							' CIS maps each row's raw level position to the reordered index, so
							' rows share the numbering used by the contrast matrices.
							.c(catCol) = d.Mdl.Cat(catCol).CIS(.c(catCol))
						Next catCol
					End With
				Next rowIdx
				Call ModelBuilder2.LoadCategories(1, d.NumNXVars, d.NumCXVars, d.YPos, _categoryType, d.Mdl)
			End If
			If Len(d.Mdl.FormError) > 0 Then
				d.FormError = d.Mdl.FormError
				Exit Sub
			End If
			'formulas for the model need to be recoded each subset.  Ans made each time in case
			' a variable is changed from quantitative to categorical best done in loop for now.
			'if ended with an error then exit
			Call ModelFitting.BuildTermsAndDesign(d.Mdl)
			If Len(d.Mdl.FormError) > 0 Then
				d.FormError = d.Mdl.FormError
				Exit Sub
			End If
			Call ModelBuilder2.BuildContrastMatrices(d.NumNXVars, d.NumCXVars, d.Mdl)
			d.NX = d.Mdl.NumXs
			Call FillDesignRows(d, _dataRows)
			e.NumActiveXs = d.Mdl.NumXs
			e.SumLogFactorialY = d.SumLogGammaY1
			' IXD starts as the identity list 1..NumXs, so the submodel initially indexes every
			' design column.
			ReDim e.IXD(e.NumActiveXs)
			For xIdx = 1 To e.NumActiveXs
				e.IXD(xIdx) = xIdx
			Next xIdx
			If Len(d.FormError) > 0 Then Exit Sub
		End Sub

		''' <summary>
		''' Each df term with Active = 1 fills the next Xe column, so inactive terms leave no gap. A
		''' term with no variables is the constant 1; otherwise it is the product of one factor per
		''' variable: the x value for a quantitative variable, or a contrast entry for a categorical
		''' one. A term X1 × factor, with X1 = 4 and contrast 1, gives 4.
		''' </summary>
		Private Sub FillDesignRows(ByRef d As ZENDEZO.NBRegSumType, ByRef e() As ModelRow)
			If d.Mdl.NumXs = 0 Then Exit Sub
			Dim activeCount As Integer
			Dim term As Integer
			Dim termVar As Integer
			Dim row As Integer
			Dim varId As Integer
			Dim product As Double
			Dim contrast As Double
			For row = 1 To d.NumRows.Total
				e(row).Xe = New Double(d.Mdl.NumXs) {}
				d.Nrows = d.Nrows + 1
				d.Nobs = d.Nobs + e(row).F
				activeCount = 0
				For term = 1 To d.Mdl.NumXs
					With d.Mdl.df(term)
						If .Active = 1 Then
							activeCount = activeCount + 1
							If .NumVars = 0 Then
								e(row).Xe(activeCount) = 1
							Else
								For termVar = 1 To .NumVars
									varId = .VarId(termVar)
									If d.Mdl.Vars(varId).NumLevels <= 1 Then
										'Quantitative Variable
										If termVar = 1 Then
											' The intercept offset matches how x was loaded, where
											' predictor k sits at x(k + Intercept).
											product = e(row).x(varId + d.Mdl.Intercept)
										Else
											product = product * e(row).x(varId + d.Mdl.Intercept)
										End If
									Else
										' Categorical variables follow the quantitative ones, so
										' varId − NumNXVars gives the row's category column.
										contrast = d.Mdl.Vars(varId).Contrast(.Lvl(termVar), e(row).c(varId - d.NumNXVars))
										If termVar = 1 Then
											product = contrast
										Else
											product = product * contrast
										End If
									End If
								Next termVar
								e(row).Xe(activeCount) = product
							End If
						End If
					End With
				Next term
			Next row
		End Sub

		Private Sub FitModel(ByRef d As ZENDEZO.NBRegSumType, ByRef e As ZENDEZO.NBSubModelType)
			'do subsets
			ReDim d.Status(d.Mdl.NumXs)
			e.NumActiveXs = 1
			Call FitLogLikelihood(d, e, _dataRows, _notesPanel)
			If Len(d.FormError) > 0 Then Exit Sub
			d.Iterations = e.Iterations
			d.LogLike = e.LogLike
		End Sub
	End Class
End Namespace
