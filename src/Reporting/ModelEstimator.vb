' Fits a mixed linear model in two phases: LoadModelFromPanel turns a panel value array into the
' model state (variable layout, random and repeated terms, optimiser settings), and
' IterateEstimate then runs one step-halving iteration over the variance-component parameters.
' Each trial in that search builds the covariance structures and calls ComputeLikelihood.
' ComputeLikelihood rewinds the state's data stream and reads one record per subject. For each
' subject it assembles the covariance V from BuildNonZeroIndex and BuildInformationMatrix, then
' accumulates X'V⁻¹X, X'V⁻¹y and y'V⁻¹y into the pool to get generalised least squares fixed
' effects and the log-likelihood. SyncParameterValues moves parameter values between the pool
' matrices, the Params list and sheet columns. Across calls, state.Optim carries the best and
' previous likelihoods, and Pool(poolIndex) holds the matrices every step reads and writes.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.CompilerServices
Imports VB = Microsoft.VisualBasic
Namespace Reporting
Module ModelEstimator

	''' <summary>
	''' On iteration 0 it evaluates the search direction itself as the parameter vector, once. On
	''' later iterations it tries up to StepHalvings steps from the saved parameters, halving the
	''' step each time, and keeps the first trial whose likelihood is at least the best so far.
	''' Afterwards it refreshes the Hessian, gradient and convergence measures for this pool.
	''' </summary>
	Public Sub IterateEstimate(ByRef poolIndex As Integer, ByRef iteration As Integer, ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm) 'Estimation for the variance components
		Dim divisor As Double
		Dim k As Integer
		Dim improved As Integer
		Dim stepNo As Integer
		Dim direction() As Double
		Dim stepSize As Double
		Dim numParams As Integer
		Dim numSteps As Integer
		Dim savedValues() As Double
		Dim trialValues() As Double

		numParams = state.NumParams
		' Copies the pool's current G and R parameters, transformed, into Params(k).Scale; these
		' become the fixed origin that every trial step is measured from.
		SyncParameterValues(2, poolIndex, state) ' Get Initial Values for the Variance Components
		' Arrays are used from 1 to numParams; element 0 is left unused, as elsewhere in the
		' module.
		ReDim savedValues(numParams)
		ReDim trialValues(numParams)
		For k = 1 To numParams
			savedValues(k) = state.Params(k).Scale 'save initial values
			trialValues(k) = savedValues(k)
		Next k
		With state
			' The direction is Vc times the pool's gradient; it is computed once and reused
			' unchanged by every halving trial. T is re-dimensioned, which clears it.
			Call MatrixPrintHelpers.MultiplyVectorByMatrix(0, numParams, numParams, .Pool(poolIndex).Hy.Vc, .Pool(poolIndex).Hy.Gradient, direction)
			ReDim .Pool(poolIndex).T(numParams)
		End With

		divisor = 2.0#
		' Starting at twice ConvergenceNumber means the first halving inside the loop yields
		' exactly ConvergenceNumber; e.g. with 1.0 the trials use 1, 0.5, 0.25 and so on.
		stepSize = state.Optim.ConvergenceNumber * divisor
		improved = 0

		' The first iteration has no accepted point to step from, so a single trial is evaluated.
		If iteration = 0 Then
			numSteps = 1
		Else
			' StepHalvings is read from the panel by LoadModelFromPanel; zero or less means no
			' trial runs and CurrentLikelihood keeps its earlier value.
			numSteps = state.StepHalvings
		End If

		For stepNo = 1 To numSteps

			stepSize = stepSize / divisor
			' These measures are reset per trial, so after the loop they describe the last trial
			' tried. StepNorm is the L1 norm of the unscaled direction and ParamNorm the L1 norm
			' of the trial values.
			state.Optim.RelChange = 0
			state.Optim.StepNorm = 0
			state.Optim.ParamNorm = 0
			If iteration = 0 Then
				For k = 1 To numParams
					' On iteration 0 the trial parameters are the direction vector itself, and the
					' step size is not applied.
					trialValues(k) = direction(k)
					state.Optim.StepNorm += Math.Abs(direction(k))
					state.Optim.ParamNorm += Math.Abs(trialValues(k))
				Next k
			Else
				For k = 1 To numParams
					' Steps from the saved origin against the direction: e.g. saved 0.5, direction
					' 0.2 and stepSize 0.5 give a trial value of 0.4.
					trialValues(k) = savedValues(k) - stepSize * direction(k)
					state.Optim.StepNorm += Math.Abs(direction(k))
					state.Optim.ParamNorm += Math.Abs(trialValues(k))
				Next k
			End If

			'Evaluate the likelihood for the estimate of the variance components
			Call MixedModelBuilder.BuildGroupCovariance(poolIndex, state, trialValues)
			' BuildGroupCovariance sets GOkay and ROKay; when either is not 1 the trial gets no
			' likelihood evaluation and the loop moves on to the next, smaller step.
			If state.Pool(poolIndex).GOkay = 1 And state.Pool(poolIndex).ROKay = 1 Then
				Call ComputeLikelihood(poolIndex, state, panel)
				state.Optim.CurrentLikelihood = state.Pool(poolIndex).Likelihood
				' Relative change against the previous iteration's likelihood; e.g. previous -100
				' and current -98 give 1 - 100/98, about -0.0204.
				state.Optim.RelChange = 1 - Math.Abs(state.Optim.PreviousLikelihood / state.Optim.CurrentLikelihood)
				' Likelihoods here are log-likelihoods where larger is better, so a trial below
				' BestLikelihood, or one whose subject matrices were flagged, is rejected and the
				' next halving is tried.
				If (state.Optim.CurrentLikelihood < state.Optim.BestLikelihood) Or (state.Pool(poolIndex).LikeTrouble = 1) Then
					Continue For
				End If
				improved = 1
				' The first acceptable trial wins and halving stops, so this method only ever
				' raises BestLikelihood.
				state.Optim.BestLikelihood = state.Optim.CurrentLikelihood
				state.Optim.BestPool = poolIndex

				Exit For
			End If
		Next stepNo
		' Updated whether or not a trial was accepted, so the next call's RelChange is measured
		' against the last evaluated likelihood.
		state.Optim.PreviousLikelihood = state.Optim.CurrentLikelihood
		With state
			' LikeTrouble is the flag left by the most recent ComputeLikelihood on this pool;
			' derivatives are only refreshed when that evaluation was not flagged.
			If (.Pool(poolIndex).LikeTrouble = 0) Then
				'Get Second Derivative
				Call CorrelationMatrixBuilder.BuildGroupMatrices(poolIndex, state)
				Call MixedModelCalculator.ComputeHessianAndGradient(poolIndex, iteration, state, panel)
				If iteration > 0 Then
					With .Pool(poolIndex)
						' The convergence quantity is the quadratic form of the gradient with Vc
						' when the Hessian is not flagged singular, and falls back to the plain
						' sum of squared gradient entries otherwise.
						If .Hy.HessianSing = 0 Then
							Call MatrixPrintHelpers.QuadraticFormSparse(numParams, .Hy.Gradient, .Hy.Vc, .Hy.GHG)
						Else
							Call MatrixPrintHelpers.DotProduct(numParams, .Hy.Gradient, .Hy.Gradient, .Hy.GHG)
						End If
						.Hy.ConvHAbs = .Hy.GHG
						' The relative measure divides by the likelihood's magnitude, and uses the
						' absolute value directly when the likelihood is exactly zero so no
						' division by zero occurs.
						If state.Optim.CurrentLikelihood <> 0 Then
							.Hy.ConvHRel = Math.Abs(.Hy.GHG / state.Optim.CurrentLikelihood)
						Else
							.Hy.ConvHRel = Math.Abs(.Hy.GHG)
						End If
					End With
				End If
			End If
		End With

	End Sub
	''' <summary>
	''' Computes residuals y minus X times B for each row of one subject's data, using the pool's
	''' current fixed-effect coefficients. E.g. B = (2, 0.5), row X = (1, 4) and y = 5 give a fitted
	''' 4 and a residual of 1. EI is re-dimensioned first, so earlier residuals are discarded, and
	''' pool.B must hold at least NX coefficients.
	''' </summary>
	Public Sub ComputeResiduals(ByRef pool As MixedModelData.MxM_PoolType, ByRef data As MixedModelData.MxM_SDataType)

		Dim col As Integer
		Dim row As Integer
		Dim fitted As Double
		Dim numRows As Integer
		Dim numCols As Integer

		numRows = data.Ni
		numCols = data.NX

		ReDim data.EI(numRows, 1)

		For row = 1 To numRows ' Get the initial Estimates
			fitted = 0.0#

			For col = 1 To numCols
				fitted = fitted + pool.B(col) * data.Xi(row, col)
			Next col
			data.EI(row, 1) = data.Yi(row) - fitted

		Next row
	End Sub
	''' <summary>
	''' Builds a subject's covariance matrix of order size. For each random effect it adds Z G Z'
	''' from the Z rows stored per observation, then adds the sparse residual triplets produced by
	''' BuildNonZeroIndex. The matrix is symmetric and starts from zero because it is
	''' re-dimensioned. E.g. one effect with Z = 1 for both of two observations, G(1,1) = 2 and
	''' residual diagonal 1 gives [[3, 2], [2, 3]].
	''' </summary>
	Public Sub BuildInformationMatrix(ByRef size As Integer, ByRef numRandom As Integer, ByRef data As MixedModelData.MxM_SDataType, ByRef groups As MixedModelData.MxM_GrType(), ByRef matrix As Double(,), ByRef numEntries As Integer, ByRef rows() As Integer, ByRef cols() As Integer, ByRef entries() As Double)
		Dim gValue As Double
		Dim grpr As Integer
		Dim zValue As Double
		Dim gRow As Integer
		Dim k As Integer
		Dim l As Integer
		Dim effect As Integer
		Dim sum As Double
		Dim rowIdx As Integer
		Dim colIdx As Integer

		ReDim matrix(size, size)
		For effect = 1 To numRandom 'model per subject
			For colIdx = 1 To size
				' The Z row of observation colIdx lists, for this effect, N positions i(k) with
				' values Z(k); zero values are skipped below.
				Dim rowZ As MixedModelData.MxM_ZiRowType() = data.Zr(colIdx).H
				' Only the lower triangle rowIdx >= colIdx is computed; each value is mirrored to
				' the upper triangle.
				For rowIdx = colIdx To size
					sum = 0.0#
					For k = 1 To rowZ(effect).N
						gRow = rowZ(effect).i(k)
						zValue = rowZ(effect).Z(k) ' get Z information
						If zValue <> 0.0# Then 'only if Z not equal to 0
							Dim colZ As MixedModelData.MxM_ZiRowType() = data.Zr(rowIdx).H
							For l = 1 To colZ(effect).N
								' The G block is picked by the group of observation rowIdx for
								' this effect, so the G matrix used depends on that observation's
								' group.
								grpr = data.zi(rowIdx).Grp(effect)
								gValue = groups(effect).Grp(grpr).G(gRow, colZ(effect).i(l))
								If gValue <> 0 Then sum = sum + colZ(effect).Z(l) * zValue * gValue
							Next l

						End If
					Next k
					' Added rather than assigned so contributions from all random effects
					' accumulate in the same cell.
					matrix(rowIdx, colIdx) += sum
					matrix(colIdx, rowIdx) = matrix(rowIdx, colIdx)
				Next rowIdx
			Next colIdx
		Next effect
		' Residual entries arrive as triplets; an off-diagonal entry is written to both halves,
		' and BuildNonZeroIndex supplies each pair once with col >= row.
		For k = 1 To numEntries

			rowIdx = rows(k)
			colIdx = cols(k)
			matrix(rowIdx, colIdx) += entries(k)
			If rowIdx <> colIdx Then matrix(colIdx, rowIdx) = matrix(rowIdx, colIdx)

		Next k

	End Sub
	''' <summary>
	''' Reads the model specification from fixed panel positions into state: settings, the variable
	''' layout in Design, random terms and repeated statements. On any validation failure it stores
	''' a message in state.ErrorMessage and returns at once, so the settings after that point keep
	''' whatever values they had.
	''' </summary>
	Public Sub LoadModelFromPanel(ByRef state As MixedModelData.ModelState, ByRef panel As Reporting2.PanelObjType())
		Dim timeFactors() As Factors.FactorType
		Dim baseText As String
		Dim custom1 As String
		Dim custom2 As String
		Dim randomFactors() As Factors.FactorType
		Dim groupingFactors() As Factors.FactorType
		Dim foundFactors() As Factors.FactorType
		Dim rangeStart As Integer
		Dim rangeEnd As Integer
		Dim varNo As Integer
		Dim indexes() As Integer
		Dim k As Integer
		Dim v As Integer
		Dim slot As Integer
		Dim fieldIdx As Integer
		Dim idIdx As Integer
		Dim startIdx As Integer
		Dim found As Integer
		Dim count As Integer
		Dim lastVar As Integer
		Dim typeIdx As Integer
		Dim baseIdx As Integer
		Dim cust1Idx As Integer
		Dim cust2Idx As Integer
		Dim numTimeVars As Integer
		Dim numRandom As Integer
		Dim numGroups As Integer
		Dim numFound As Integer
		Dim numIndexes As Integer
		Dim patternCode As Integer
		Dim sizeCount As Integer
		Dim lastIndex As Integer
		Dim toleranceText As String
		Dim covText As String
		Dim effectName As String
		Dim term As Integer
		Dim part As Integer
		lastIndex = panel.Length - 1

		' The panel's length selects the optimisation level: a last index of 258 fixes it at 15,
		' 259 reads it from element 259, and any other length leaves it unchanged.
		Select Case lastIndex
			Case 258
				state.OptimizationLevel = 15
			Case 259 'Value for optimization change depending on the estimation method
				state.OptimizationLevel = panel(259).V(0)
			Case Else
		End Select

		state.GoingBackward = panel(77).V(0)
		state.GoodBackward = panel(78).V(0)

		state.TimeVarying = panel(251).V(0) 'TimeVarying

		state.GroupId = panel(23).V(0) 'Groupid
		state.VarianceGroupId = panel(24).V(0) 'VarianceGroupId
		state.CovarianceGroupId = panel(25).V(0) 'CovarianceGroupId

		state.PatternId = panel(135).V(0) 'patternid
		state.RepeatedGroupId = panel(136).V(0) 'Repeated group id

		state.DependentId = panel(18).V(0) 'Dependent
		state.SlopeVariable = panel(21).V(0) 'SlopeVariable

		'Deterministic set up
		state.SVarId = panel(75).V(0) 'Input variable
		state.STransId = panel(76).V(0) 'transformation
		state.SOption = panel(252).V(0)
		' This flag, like HasGroupDeviation and HasBeta below, is only ever set to 1 here and
		' never cleared, so a value from an earlier load persists when the condition fails.
		If (state.SVarId > 0) Or (state.STransId > 0) Then
			state.IsDeterministic = 1
		End If
		state.Level3GroupVar = panel(26).V(0) 'group variable- for between group deviations at level 3
		state.Level2GroupVar = panel(88).V(0) 'group variable- for between group deviations for level 2

		' Group deviation is switched on by either level's group variable or by a deterministic
		' input variable.
		If (state.Level2GroupVar > 0) Or (state.Level3GroupVar > 0) Or (state.SVarId > 0) Then
			state.HasGroupDeviation = 1
		End If
		state.ReportOption = panel(128).V(0)

		state.BetaId = panel(86).V(0) 'Beta
		state.BetaMissingSet = panel(57).V(0) 'Beta Missing Set

		If (state.BetaMissingSet > 0) Or (state.BetaId > 0) Then
			state.HasBeta = 1
		End If
		state.BetaVariance = SpecialFunctions.ToDouble2(panel(73).V(0)) 'Beta Variance
		state.BetaCovariance = panel(74).V(0) 'Beta Covariance
		' Panel value 1 maps to 0 and any other value to 2; the mapped value is passed to
		' BuildDigitPattern for every effect type below.
		If state.BetaCovariance = 1 Then
			state.BetaCovariance = 0 'Correlation Types
		Else
			state.BetaCovariance = 2
		End If

		' Effect settings are indexed 1 to 11; type 11 reuses the same panel element as type 5,
		' and types 9 and 10 are fixed constants rather than panel choices.
		state.NumEffectTypes = 11
		ReDim state.EffectSettings(state.NumEffectTypes)
		state.EffectSettings(0) = -1 'Not used

		state.EffectSettings(1) = panel(80).V(0) 'Beta
		state.EffectSettings(2) = panel(81).V(0) 'first order Interaction
		state.EffectSettings(3) = panel(82).V(0) 'second order Interaction
		state.EffectSettings(4) = panel(83).V(0) 'third order Interaction
		state.EffectSettings(5) = panel(84).V(0) 'Y intercept Variance
		state.EffectSettings(6) = panel(85).V(0) 'Slope Variance
		state.EffectSettings(7) = panel(87).V(0) 'Level 3 Variance
		state.EffectSettings(8) = panel(72).V(0) 'Residuals
		state.EffectSettings(10) = 1  'Level 3 Covariance
		state.EffectSettings(9) = 2 'Level one Covariance
		state.EffectSettings(11) = panel(84).V(0) 'Random effect covariance

		ReDim state.EffectPatterns(state.NumEffectTypes)
		For k = 1 To state.NumEffectTypes
			state.EffectPatterns(k) = ListSamples.BuildDigitPattern(state.EffectSettings(k), state.BetaCovariance)
		Next k

		state.DeviationType = panel(13).V(0) 'Deviation Selection
		' The panel order is reversed for choices 0 to 3 (0 becomes 3, 3 becomes 0), 4 is kept,
		' and any other value keeps the raw value assigned just above. Type 0 selects the
		' deviation branches below.
		Select Case panel(13).V(0)
			Case 0 : state.DeviationType = 3
			Case 1 : state.DeviationType = 2
			Case 2 : state.DeviationType = 1
			Case 3 : state.DeviationType = 0
			Case 4 : state.DeviationType = 4
		End Select

		'model information
		toleranceText = panel(201).V(0)
		' CDbl throws on text that is not numeric. The same tolerance is copied to the chart scale
		' and to the optimiser's zero tolerance.
		state.ZeroTolerance = CDbl(toleranceText)
		GlobalSettings.ChartScale = state.ZeroTolerance

		state.Optim.PrintOption = SpecialFunctions.ToDouble2(panel(49).V(0)) 'POpt
		state.Optim.MaxIterations = SpecialFunctions.ToDouble2(panel(200).V(0)) 'NumIter
		state.Optim.ConvergenceNumber = SpecialFunctions.ToDouble2(panel(198).V(0)) 'numconv
		state.Optim.ZeroTolerance = state.ZeroTolerance
		state.POptRE = SpecialFunctions.ToDouble2(panel(253).V(0)) 'POptRE
		state.POptFI = SpecialFunctions.ToDouble2(panel(254).V(0)) 'PoptFI

		state.Power.MinBeta = 0.0#

		state.Power.PValue = 1 'PValue
		state.Power.NumTrials = SpecialFunctions.ToDouble2(panel(46).V(0)) 'NumTrials
		state.Power.NumAsStep = 100 'NumAsStep
		state.Power.NumIter = SpecialFunctions.ToDouble2(panel(200).V(0)) 'NumIter
		state.Power.NumConv = SpecialFunctions.ToDouble2(panel(198).V(0)) 'numconv
		state.Power.PowerCurveType = SpecialFunctions.ToDouble2(panel(45).V(0)) 'PowerCurveType
		state.Power.MinSize = SpecialFunctions.ToDouble2(panel(47).V(0)) 'MinSize
		' Power target values are only prepared for deviation type 0; an error reported there ends
		' the load.
		If state.DeviationType = 0 Then 'deviation
			state.Power.PowerTarget = SpecialFunctions.ToDouble2(panel(120).V(0)) 'Powertarget
			Call TextBuilder.InitializeRandom(state.Power.PowerTarget, state.Power.TargetValues, state.ErrorMessage)
			If state.ErrorMessage <> "" Then Exit Sub
		End If
		state.Power.Tolerance = SpecialFunctions.ToDouble2(panel(48).V(0)) 'Tolerance
		If state.DeviationType = 0 Then
			' The factor comes from a different panel element for the deviation and parameter
			' cases.
			state.Power.Factor = SpecialFunctions.ToDouble2(panel(53).V(0)) 'factor
		Else 'parameter
			state.Power.Factor = SpecialFunctions.ToDouble2(panel(228).V(0)) 'factor
		End If

		' Number of step-halving trials IterateEstimate makes on each iteration after the first.
		state.StepHalvings = SpecialFunctions.ToDouble2(panel(199).V(0)) 'Optimization method
		state.PowerCalc.Prec = 0.000006 'set precision for calculating power

		' The precision is the result of a late-bound call to a Math method whose name is read
		' from the string table, applied to panel element 225; the same call shape is used for the
		' fixed and random term indexes below.
		state.ConvergencePrecision = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {panel(225).V(0)}, Nothing, Nothing, Nothing) 'convergence precision

		state.SlopeValue = panel(21).V(0)
		ReDim state.TimeVarPositions(2), state.TimeVarFlags(2) ' these variables are for category variables varying over time
		' X variables are stored first in the model variable list. Each takes the covariance text
		' of element 224 unless one of six slots names the same sheet column.
		Call ProcDataHelpers.InitializeFactors(panel(2).V(0), 0, 0, state.Design.NumNXVars, state.Design.XVars)
		'store x variables in same rows as response variable while not random
		If state.Design.NumNXVars > 0 Then
			For k = 1 To state.Design.NumNXVars
				covText = panel(224).V(0)
				For slot = 1 To 6
					' Slot panel positions are packed as four-character fields in a string table
					' entry: slot s uses characters 4s-3 to 4s, e.g. slot 3 reads characters 9 to
					' 12, converted implicitly to an integer under Option Strict Off.
					fieldIdx = VB.Mid(StringTable.ReadString(1245681), 1 + (slot - 1) * 4, 4)
					varNo = SpecParser.ParseSingleIndex(0, panel(fieldIdx).V(0))
					' The first slot whose variable matches wins; its paired type field supplies
					' the covariance text.
					If varNo = state.Design.XVars(k).Var.VarNo Then
						typeIdx = VB.Mid(StringTable.ReadString(1245730), 1 + (slot - 1) * 4, 4)
						covText = panel(typeIdx).V(0)
						Exit For
					End If
				Next slot
				MixedModelBuilder.ParseCovItems(covText, state.Design.XVars(k).MxM.COV)
			Next k
		End If
		'store covariance of pattern level if chosen repeated has been specified
		Call ProcDataHelpers.InitializeFactors(panel(6).V(0), 0, 0, numFound, foundFactors)
		' Pattern and subject variables are replaced only when one is found; otherwise their
		' previous values remain.
		If numFound > 0 Then
			state.PatternVar = foundFactors(1).Clone()
		End If
		Call ProcDataHelpers.InitializeFactors(panel(5).V(0), 0, 0, numFound, foundFactors)
		If numFound > 0 Then
			state.SubjectVar = foundFactors(1).Clone()
		End If
		Call ProcDataHelpers.InitializeFactors(panel(1).V(0), 0, 0, numFound, foundFactors)
		' At most one mean variable is allowed: none leaves it blank, and two or more is an error.
		Select Case numFound
			Case 1
				state.MeanVar = foundFactors(1).Clone()
			Case 0
				'no grand mean is included, stays as a blank variable
			Case Else
				state.ErrorMessage = StringTable.ReadString(1233498)
				Exit Sub
		End Select
		Call ProcDataHelpers.InitializeFactors(panel(11).V(0), 0, 0, numFound, foundFactors)
		Select Case numFound
			Case 1
				state.GroupingVar = foundFactors(1).Clone()
			Case 0
				'no grand mean is included, stays as a blank variable
			Case Else
				state.ErrorMessage = StringTable.ReadString(1233498)
				Exit Sub
		End Select
		Call ProcDataHelpers.InitializeFactors(panel(20).V(0), 0, 0, numFound, foundFactors)
		Select Case numFound
			Case 1
				state.SlopeVar = foundFactors(1).Clone()
			Case 0
				'no grand mean is included, stays as a blank variable
			Case Else
				state.ErrorMessage = StringTable.ReadString(1245779)
				Exit Sub
		End Select
		' Layout of Mdl.Vars: positions 1 to NumNXVars hold X variables marked Fixed = 1, then the
		' class variables, then the single dependent variable last.
		state.Design.NumVars = state.Design.NumNXVars
		ReDim state.Design.Mdl.Vars(state.Design.NumVars)

		For k = 1 To state.Design.NumNXVars
			state.Design.XVars(k).Fixed = 1 'Not random yet we need to maintain the value in XVars
			state.Design.Mdl.Vars(k) = state.Design.XVars(k).Clone()
		Next k
		'store random effects
		'subject random effect

		rangeStart = -1
		' Range bounds passed to BuildFactors for both the random factors and the grouping factor.
		rangeEnd = 5
		Call SpecParser.BuildFactors(panel(3).V(0), rangeStart, rangeEnd, numRandom, randomFactors)
		If numRandom > 0 Then
			For k = 1 To numRandom
				With randomFactors(k)

					' Each random factor starts from the general class type and base. A matching
					' slot then overrides the type, and overrides the base only when its text is
					' not blank.
					.MxM.Class_Item.C_Type = panel(145).V(0)
					.MxM.Class_Item.Base = Trim(panel(14).V(0))
					For slot = 1 To 6
						fieldIdx = VB.Mid(StringTable.ReadString(1245860), 1 + (slot - 1) * 4, 4)
						varNo = SpecParser.ParseSingleIndex(0, panel(fieldIdx).V(0))
						If varNo = .Var.VarNo Then
							typeIdx = VB.Mid(StringTable.ReadString(1245909), 1 + (slot - 1) * 4, 4)
							baseIdx = VB.Mid(StringTable.ReadString(1245958), 1 + (slot - 1) * 4, 4)

							.MxM.Class_Item.C_Type = panel(typeIdx).V(0)

							baseText = Trim(panel(baseIdx).V(0))
							If Len(baseText) > 0 Then
								.MxM.Class_Item.Base = baseText
							End If
							' Get Custom information
							If (.MxM.Class_Item.C_Type = 7) Then
								cust1Idx = VB.Mid(StringTable.ReadString(1246007), 1 + (slot - 1) * 4, 4)
								cust2Idx = VB.Mid(StringTable.ReadString(1246056), 1 + (slot - 1) * 4, 4)
								custom1 = Trim(panel(cust1Idx).V(0))
								custom2 = Trim(panel(cust2Idx).V(0))
								If Len(custom1) > 0 And Len(custom2) > 0 Then

									.MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, custom1, .MxM.Class_Item.Cust1)

									.MxM.Class_Item.NCust2 = SeriesModule.ParseNumericList(0, custom2, .MxM.Class_Item.Cust2)
								ElseIf Len(custom1) > 0 Then

									.MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, custom1, .MxM.Class_Item.Cust1)
								ElseIf Len(custom2) > 0 Then

									.MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, custom2, .MxM.Class_Item.Cust1)
								End If
							End If

							Exit For
						End If
					Next slot

				End With
			Next k
		End If
		'store repeated effect

		Call SpecParser.BuildFactors(panel(11).V(0), rangeStart, rangeEnd, numGroups, groupingFactors) 'Grouping variable as factor type
		' Exactly one grouping variable is required; having none and having several give different
		' messages.
		Select Case numGroups
			Case 1 'one grouping variable allowed only
			Case 0
				state.ErrorMessage = StringTable.ReadString(1246105)
				Exit Sub
			Case Else
				state.ErrorMessage = StringTable.ReadString(1246180)

				Exit Sub
		End Select
		' One class slot per random factor plus one for the grouping factor; e.g. two random
		' factors give three slots, with the grouping factor in slot 3 when there is no time
		' variable.
		state.Design.NumCXVars = numRandom + numTimeVars + 1 ' plus 1 if grouping variable is used
		ReDim state.Design.CVars(state.Design.NumCXVars)
		If numRandom > 0 Then
			For k = 1 To numRandom
				state.Design.CVars(k) = randomFactors(k).Clone()
			Next k
		End If
		If numTimeVars = 1 Then
			state.SubjectPos = state.Design.NumCXVars - 1
			state.TimeVarPositions(1) = state.Design.NumCXVars
			state.TimeVarFlags(0) = 1
			groupingFactors(1).SubjectType = 1
			state.Design.CVars(state.SubjectPos) = groupingFactors(1).Clone()
			timeFactors(1).SubjectType = 2
			state.Design.CVars(state.TimeVarPositions(1)) = timeFactors(1).Clone()
		Else
			state.SubjectPos = state.Design.NumCXVars
			state.TimeVarFlags(0) = 0
			groupingFactors(1).SubjectType = 1
			state.Design.CVars(state.SubjectPos) = groupingFactors(1).Clone()
		End If
		state.Design.NumVars += state.Design.NumCXVars ' Move position of response variables

		'fill up the model using the XVariables
		ReDim Preserve state.Design.Mdl.Vars(state.Design.NumVars)

		' Every class variable is reset to a covariate type, marked Fixed = 2 and copied after the
		' X variables; the random and repeated lookups below accept only entries with Fixed = 2.
		For k = 1 To state.Design.NumCXVars
			'need to reset type to covariate
			Call ProcDataHelpers.ResetVariable(state.Design.CVars(k))
			state.Design.CVars(k).Fixed = 2
			state.Design.CVars(k).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
			state.Design.Mdl.Vars(k + state.Design.NumNXVars) = state.Design.CVars(k).Clone()
		Next k
		' NumXVars counts the X and class variables, before the dependent variable is appended.
		state.Design.Mdl.NumXVars = state.Design.NumVars
		'end store random effects
		If state.Design.NumVars <= 0 Then
			state.ErrorMessage = StringTable.ReadString(1233587)
			Exit Sub
		End If
		'store Y variable in last row
		Call ProcDataHelpers.InitializeFactors(panel(1).V(0), 0, 0, state.Design.NumYVars, state.Design.YVars)
		' Only the first dependent variable is kept; it is appended last and its position is
		' stored in YPos.
		If state.Design.NumYVars > 0 Then
			state.Design.NumYVars = 1 'only one dependent variable allowed
			state.Design.NumVars += 1
			ReDim Preserve state.Design.Mdl.Vars(state.Design.NumVars)
			state.Design.Mdl.Vars(state.Design.NumVars) = state.Design.YVars(1).Clone()
			state.Design.YPos = state.Design.NumVars
		Else
			state.ErrorMessage = StringTable.ReadString(1233706)
			Exit Sub

		End If

		ReDim state.Design.Vt(state.Design.NumVars)
		ReDim state.Design.Mdl.VLab(state.Design.NumVars)
		state.Design.Mdl.VLab(0) = StringTable.ReadString(341265)
		' MaxColUsed ends as the highest sheet column among all model variables.
		state.Design.MaxColUsed = 0
		sizeCount = 0
		Call ListSamples.LoadDefaultSizes(sizeCount, 0)
		For k = 1 To state.Design.NumVars
			state.Design.Mdl.VLab(k) = ProcDataHelpers.GetVarDisplayName(state.Design.Mdl.Vars(k), sizeCount, 0)
			state.Design.Vt(k) = state.Design.Mdl.Vars(k).Var.Clone()
			If state.Design.MaxColUsed < state.Design.Vt(k).VarNo Then
				state.Design.MaxColUsed = state.Design.Vt(k).VarNo
			End If
		Next k
		'check dependent variable has not been used as an independent variable
		For k = 1 To state.Design.NumVars - 1
			lastVar = state.Design.NumVars
			If state.Design.Vt(lastVar).VarNo = state.Design.Vt(k).VarNo Then
				state.ErrorMessage = StringTable.ReadString(1233795) + state.Design.Mdl.Vars(lastVar).VarName + StringTable.ReadString(1233840)
				Exit Sub
			End If
		Next k
		' Subjects variable
		Call ProcDataHelpers.InitializeFactors(panel(9).V(0), 0, 0, state.NumSubjectVars, state.SubjectVars)
		state.FixedTerm.TermLabel = panel(8).V(0)
		state.FixedTerm.TermIndex = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {panel(17).V(0)}, Nothing, Nothing, Nothing)
		state.FixedTerm.TermOrder = 99

		count = 0
		' Five random-effect slots, each with its own panel positions for name, grouping id and
		' start. Only slots with a non-blank name are kept, packed into RandomTerms(1..count) in
		' slot order.
		For k = 1 To 5
			Select Case k
				Case 1
					fieldIdx = 175
					idIdx = 177
					startIdx = 176
				Case 2
					fieldIdx = 178
					idIdx = 190
					startIdx = 179
				Case 3
					fieldIdx = 181
					idIdx = 191
					startIdx = 182
				Case 4
					fieldIdx = 184
					idIdx = 189
					startIdx = 185
				Case Else
					fieldIdx = 187
					idIdx = 192
					startIdx = 188
			End Select
			effectName = Trim(panel(fieldIdx).V(0))
			If Len(effectName) > 0 Then
				count = count + 1
				With state.RandomTerms(count)
					.TermLabel = effectName   'name of random effect
					' TermEnd holds the grouping factor's column; each term of this effect is
					' later required to contain it.
					.TermEnd = groupingFactors(1).Var.VarNo 'grouping variable for the random effect
					' The first listed column is translated to its position in Mdl.Vars, matching
					' only class variables (Fixed = 2). No index gives Id 0, and an unmatched
					' column is an error.
					Call SpecParser.ParseIndexList(0, panel(idIdx).V(0), GlobalSettings.FirstRowIndex, numIndexes, indexes, False, "")
					If numIndexes >= 1 Then
						.Variable.Id = indexes(1)
						found = 0
						For v = 1 To state.Design.NumVars
							If .Variable.Id = state.Design.Mdl.Vars(v).Var.VarNo AndAlso state.Design.Mdl.Vars(v).Fixed = 2 Then
								.Variable.Id = v
								.Variable.Var = state.Design.Mdl.Vars(v)
								found = 1
								Exit For
							End If
						Next v
						If found = 0 Then
							state.ErrorMessage = panel(idIdx).V(0) & StringTable.ReadString(1246267)
							Exit Sub
						End If
					Else
						.Variable.Id = 0
					End If
					.TermStart = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {panel(startIdx).V(0)}, Nothing, Nothing, Nothing)
					.TermOrder = 99
				End With
			End If
		Next k
		state.NumRandom = count
		' Random model arrays are resized to the number of named effects; Repeated gets five
		' slots, trimmed to the used count after the loop.
		ReDim Preserve state.RandomMdl(count)
		ReDim Preserve state.RandomModels(count)
		ReDim state.Repeated(5)
		'end random effect
		'repeated statement

		count = 0
		For k = 1 To 5
			Select Case k
				Case 1
					fieldIdx = 207
					idIdx = 208
				Case 2
					fieldIdx = 209
					idIdx = 210
				Case 3
					fieldIdx = 214
					idIdx = 215
				Case 4
					fieldIdx = 218
					idIdx = 219
				Case Else
					fieldIdx = 222
					idIdx = 223
			End Select
			' A slot is used when its pattern value is nonzero.
			If CBool(panel(fieldIdx).V(0)) Then
				count = count + 1
				Call SpecParser.ParseIndexList(0, panel(idIdx).V(0), GlobalSettings.FirstRowIndex, numIndexes, indexes, False, "")
				With state.Repeated(count)
					patternCode = panel(fieldIdx).V(0)
					' Codes 1 to 14 name a pattern, and 15 to 28 the same pattern with
					' heterogeneous variances; any other code gets a default name.
					Select Case patternCode
						Case 1, 15
							.PatternName = StringTable.ReadString(888635)
						Case 2, 16
							.PatternName = StringTable.ReadString(1246336)
						Case 3, 17
							.PatternName = StringTable.ReadString(1246371)
						Case 4, 18
							.PatternName = StringTable.ReadString(1246382)
						Case 5, 19
							.PatternName = StringTable.ReadString(1246409)
						Case 6, 20
							.PatternName = StringTable.ReadString(1246436)
						Case 7, 21
							.PatternName = StringTable.ReadString(1246459)
						Case 8, 22
							.PatternName = StringTable.ReadString(1246482)
						Case 9, 23
							.PatternName = StringTable.ReadString(1246505)
						Case 10, 24
							.PatternName = StringTable.ReadString(1246528)
						Case 11, 25
							.PatternName = StringTable.ReadString(1246547)
						Case 12, 26
							.PatternName = StringTable.ReadString(1246566)
						Case 13, 27
							.PatternName = StringTable.ReadString(1246585)
						Case 14, 28
							.PatternName = StringTable.ReadString(1246604)
						Case Else
							.PatternName = StringTable.ReadString(43632)
					End Select
					Select Case patternCode
						' Heterogeneous codes are folded back onto the base pattern: e.g. code 17
						' gives Pattern 3, Heterogeneous 1, and the name with a suffix appended.
						Case 15 To 28
							.Heterogeneous = 1
							.PatternName = .PatternName & StringTable.ReadString(1246629) 'heterogeneous pattern
							.Pattern = patternCode - 14
						Case Else
							.Heterogeneous = 0 ' uses homogeneous variance
							.Pattern = patternCode
					End Select
					' Same column-to-position translation as for random effects; an unmatched
					' column makes the panel text itself the error message.
					If numIndexes >= 1 Then
						.GroupVar.Id = indexes(1)
						found = 0
						For v = 1 To state.Design.NumVars
							If .GroupVar.Id = state.Design.Mdl.Vars(v).Var.VarNo AndAlso state.Design.Mdl.Vars(v).Fixed = 2 Then
								.GroupVar.Id = v
								.GroupVar.Var = state.Design.Mdl.Vars(v)
								found = 1
								Exit For
							End If
						Next v
						If found = 0 Then
							state.ErrorMessage = panel(idIdx).V(0)
							Exit Sub
						End If
					Else
						.GroupVar.Id = 0 'There is no grouping variable
					End If
				End With
			End If
		Next k
		' At least one repeated statement is required.
		If count = 0 Then
			state.ErrorMessage = StringTable.ReadString(1233986)
			Exit Sub

		End If
		state.NumRepeated = count
		ReDim Preserve state.Repeated(count)

		'end repeated statement
		'get model information
		Call MixedModelBuilder.ParseEffectsFormula(state.FixedTerm, state.Design.NumVars, state.Design.Mdl.Vars)
		If Len(state.FixedTerm.TermName) > 0 Then
			state.ErrorMessage = state.FixedTerm.TermName
			Exit Sub
		End If
		For k = 1 To state.NumRandom
			'find the variable for the random effects
			Call MixedModelBuilder.ParseEffectsFormula(state.RandomTerms(k), state.Design.NumVars, state.Design.Mdl.Vars)

			' Every term of a random effect must include the effect's grouping variable. found
			' records the term index, and a term without it gives an error naming the term number
			' and the effect label.
			For term = 1 To state.RandomTerms(k).TermCount

				found = 0
				For part = 1 To state.RandomTerms(k).TermItems(term).LevelCount
					If state.RandomTerms(k).TermItems(term).Items(part).ItemIndex = state.RandomTerms(k).TermEnd Then 'find the variable
						found = term
						Exit For
					End If
				Next part

				If found = 0 Then
					state.ErrorMessage = StringTable.ReadString(1114174) & CStr(term) & StringTable.ReadString(1234085) & state.RandomTerms(k).TermLabel & StringTable.ReadString(1234130)
					Exit Sub
				End If
			Next term
			If Len(state.RandomTerms(k).TermName) > 0 Then
				state.ErrorMessage = state.RandomTerms(k).TermName
				Exit Sub
			End If
		Next k

		' Method 0 is the one ComputeLikelihood treats as the full likelihood; any other value
		' selects the restricted form.
		state.EstimationMethod = panel(12).V(0) ' MLE method
		If state.EstimationMethod = 0 Then
			state.MethodName = StringTable.ReadString(739484)
		Else
			state.MethodName = StringTable.ReadString(1234211)
		End If
	End Sub
	''' <summary>
	''' Computes the log-likelihood for the pool's current covariance parameters. Along the way it
	''' produces the generalised least squares fixed effects B, the inverse XvX1, the weighted
	''' residual sum EVE and Sigma2. Failure cases return a very large negative value, so
	''' IterateEstimate rejects them against any real best likelihood.
	''' </summary>
	Public Sub ComputeLikelihood(ByRef poolIndex As Integer, ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm) 'Estimates the likelihood for the Current beta and variance components
		Dim tolerance As Double
		Dim quadB As Double
		Dim subj As Integer
		Dim n As Integer
		Dim o As Integer
		Dim r As Integer
		Dim x As Integer
		Dim lnV As Double
		Dim eve As Double
		Dim logDet As Double
		Dim constTerm As Double
		Dim blockSize As Integer
		Dim numEntries As Integer
		Dim totalObs As Integer
		Dim numXs As Integer
		Dim rankX As Integer
		Dim entryValues() As Double
		Dim entryRows() As Integer
		Dim entryCols() As Integer
		Dim subjectData(0) As MixedModelData.MxM_SDataType
		Dim vi(,) As Double
		Dim viInv(,) As Double
		Dim detSign As Double
		Dim trouble As Integer
		Dim det As Double
		Dim rankDef As Integer
		Dim xDet As Double
		Dim xRankDef As Integer
		Dim xvProduct(,) As Double
		Dim xvxPart(,) As Double
		Dim xvyPart() As Double
		Dim cross As Double
		Dim yvyPart As Double

		' A structure flagged as failed gives -1E+20 before any data is read.
		If state.Pool(poolIndex).ROKay = 0 Then
			state.Pool(poolIndex).Likelihood = -1.0E+20
			Exit Sub
		End If
		If state.Pool(poolIndex).GOkay = 0 Then
			state.Pool(poolIndex).Likelihood = -1.0E+20
			Exit Sub
		End If

		state.Pool(poolIndex).Likelihood = 0.0#
		Call MixedModelBuilder.FillGStructure(poolIndex, state, panel) 'find model matrix
		' The stream is rewound because subjects are read sequentially, one record per subject,
		' and the i-th record is paired with Blocks(i).
		state.DataStore.Seek(0, System.IO.SeekOrigin.Begin)
		numXs = state.XInfo.NumXs
		tolerance = state.ZeroTolerance

		With state.Pool(poolIndex)
			ReDim .XVX(numXs, numXs), .XVY(numXs)
			.YVY = 0.0#
			.LnV = 0.0#
			totalObs = 0
			detSign = 1.0#
			trouble = 0

			.LikeTrouble = 0
			For subj = 1 To state.NumSubjects 'subject loop

				With state.DataStore
					.ReadObject(subjectData(0))
				End With

				' BlockId is used as the subject's number of observations, which is the order of
				' its V matrix.
				blockSize = state.Blocks(subj).BlockId 'get how many data columns we have

				totalObs = totalObs + blockSize

				' The residual triplets for this subject are built first, then combined with the
				' random-effect part into vi.
				BuildNonZeroIndex(poolIndex, subj, numEntries, entryRows, entryCols, entryValues, state, panel) 'value for Omega

				BuildInformationMatrix(blockSize, state.NumRandom, subjectData(0), .GR, vi, numEntries, entryRows, entryCols, entryValues)
				' When TimeVarying is 1, the V matrices of the first three subjects are kept, and
				' NumSubjectVis ends as the number kept.
				If (subj <= 3) Then
					If (state.TimeVarying = 1) Then
						.NumSubjectVis = subj
						.Subject(subj).Ni = blockSize
						MixedModelCalculator.CopySymmetricMatrix(blockSize, vi, .Subject(subj).VI)
					End If
				End If

				' InvertWithRank returns the inverse, the determinant and the rank deficiency of
				' V.
				Call MatrixPrintHelpers.InvertWithRank(0, vi, viInv, blockSize, det, rankDef, tolerance) 'calculate determinant of Vi
				' A negative determinant flags trouble but the loop continues, while a rank
				' deficiency stops the subject loop at once; either case ends with the sentinel
				' after the loop.
				If det < 0.0# Then 'this is not a definite positive matrix
					detSign = -1.0# * detSign
					trouble = 1
					.LikeTrouble = 1
				End If
				If rankDef > 0 Then 'Vi is singular
					trouble = 1
					.LikeTrouble = 1
					Exit For
				End If

				' ln|V| of the whole block-diagonal covariance is the sum of the subjects' log
				' determinants; a zero determinant adds nothing.
				If Math.Abs(det) > 0.0# Then .LnV = .LnV + Math.Log(Math.Abs(det))

				' xvProduct is the subject's X'V⁻¹, shared by the X'V⁻¹X and X'V⁻¹y products
				' below.
				MatrixPrintHelpers.MultiplyMatricesSum(1, blockSize, numXs, blockSize, subjectData(0).Xi, viInv, xvProduct)
				MatrixPrintHelpers.MultiplyMatricesSum(0, numXs, blockSize, numXs, xvProduct, subjectData(0).Xi, xvxPart)

				For o = 1 To numXs 'Column loop
					For n = 1 To numXs
						.XVX(n, o) += xvxPart(n, o)
					Next n
				Next o

				MatrixPrintHelpers.MultiplyVectorByMatrix(0, numXs, blockSize, xvProduct, subjectData(0).Yi, xvyPart) 'X'V^-1Y

				For n = 1 To numXs
					.XVY(n) = .XVY(n) + xvyPart(n)
				Next n
				' y'V⁻¹y for this subject, summed over all observation pairs.
				yvyPart = 0.0#
				With subjectData(0)
					For x = 1 To blockSize
						For r = 1 To blockSize
							yvyPart += .Yi(r) * viInv(r, x) * .Yi(x) 'Yi'V^-1Yi
						Next r
					Next x
				End With
				.YVY = .YVY + yvyPart
			Next subj

			' The sentinel is returned before B is computed, so B and EVE keep their previous
			' values.
			If detSign < 0.0# Or trouble = 1 Then
				state.Pool(poolIndex).Likelihood = -1.0E+20
				Exit Sub
			End If

			' B = (X'V⁻¹X)⁻¹ X'V⁻¹y; xDet and xRankDef from this inversion feed the restricted
			' likelihood and the rank of X.
			MatrixPrintHelpers.InvertWithRank(0, .XVX, .XvX1, numXs, xDet, xRankDef, tolerance)
			MatrixPrintHelpers.MultiplyVectorByMatrix(0, numXs, numXs, .XvX1, .XVY, .B) 'find fixed Beta coefficients after covariance has been estimated
			.NumB = numXs

			cross = 0.0#
			For n = 1 To numXs
				cross += .B(n) * .XVY(n)
			Next n
			quadB = 0.0#
			For n = 1 To numXs
				For o = 1 To numXs
					quadB += .B(n) * .XVX(n, o) * .B(o)
				Next o
			Next n

			' EVE expands (y - XB)'V⁻¹(y - XB) as y'V⁻¹y - 2B'X'V⁻¹y + B'X'V⁻¹XB; e.g. scalars
			' y'V⁻¹y = 10, X'V⁻¹y = 4 and X'V⁻¹X = 2 give B = 2 and EVE = 10 - 8 - 8 + 8 = 2.
			.EVE = .YVY - cross - cross + quadB

			rankX = numXs - xRankDef 'rank of X

		End With
		' Sigma2 divides EVE by N for method 0 and by N minus the rank of X otherwise; e.g. EVE
		' 40, 20 observations and rank 4 give 2 and 2.5. A zero or too small denominator falls
		' back to 1.
		If state.EstimationMethod = 0 Then
			If totalObs > 0 Then
				state.Pool(poolIndex).Sigma2 = state.Pool(poolIndex).EVE / totalObs
			Else
				state.Pool(poolIndex).Sigma2 = 1.0#
			End If
		ElseIf totalObs > rankX Then
			state.Pool(poolIndex).Sigma2 = state.Pool(poolIndex).EVE / (totalObs - rankX)
		Else
			state.Pool(poolIndex).Sigma2 = 1.0#
		End If

		' Full log-likelihood -(ln|V| + EVE + N ln 2π)/2; e.g. ln|V| 10, EVE 18 and N 10 give
		' about -(10 + 18 + 18.38)/2 = -23.19. A negative EVE gives the -1E+10 sentinel instead.
		If state.EstimationMethod = 0 Then
			If state.Pool(poolIndex).EVE < 0.0# Then
				state.Pool(poolIndex).Likelihood = -1.0E+10
			Else
				lnV = state.Pool(poolIndex).LnV
				eve = state.Pool(poolIndex).EVE
				state.Pool(poolIndex).Likelihood = lnV + eve + totalObs * Math.Log(2.0# * Math.PI)
				'the negative of the likelihood is used in minimization
				state.Pool(poolIndex).Likelihood = -state.Pool(poolIndex).Likelihood / 2.0#

			End If
		Else
			' The restricted form adds ln det(X'V⁻¹X) and uses N minus the rank of X in the
			' constant; it needs a positive determinant and non-negative EVE and y'V⁻¹y.
			If (xDet <= 0.0#) Or (state.Pool(poolIndex).EVE < 0.0#) Or (state.Pool(poolIndex).YVY < 0.0#) Then
				state.Pool(poolIndex).Likelihood = -1.0E+10

			Else
				lnV = state.Pool(poolIndex).LnV
				eve = state.Pool(poolIndex).EVE
				logDet = Math.Log(xDet)
				constTerm = CDbl(totalObs - rankX) * Math.Log(2.0# * Math.PI)
				state.Pool(poolIndex).Likelihood = lnV + eve + logDet + constTerm
				state.Pool(poolIndex).Likelihood = -state.Pool(poolIndex).Likelihood / 2.0#
			End If

		End If

	End Sub
	''' <summary>
	''' Lists one subject's nonzero residual covariance entries as 1-based triplets, upper triangle
	''' only (col &gt;= row). Two observations are paired only when their BlockStart values match,
	''' and the value comes from that pattern's RMat at their BlockOffsets. E.g. BlockStart (1, 1,
	''' 2) considers pairs (1,1), (1,2), (2,2) and (3,3). The arrays are sized blockSize squared as
	''' an upper bound, and count returns the number filled.
	''' </summary>
	Public Sub BuildNonZeroIndex(ByRef poolIndex As Integer, ByRef subject As Integer, ByRef count As Integer, ByRef rows() As Integer, ByRef cols() As Integer, ByRef entries() As Double, ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm)
		'Subroutine to create matrix for current subject
		Dim size As Integer
		Dim blockSize As Integer
		Dim rowState As Integer
		Dim colState As Integer
		Dim value As Double
		Dim row As Integer
		Dim col As Integer
		Dim rowOffset As Integer
		Dim colOffset As Integer

		With state.Blocks(subject)
			blockSize = .BlockId
			size = blockSize * blockSize

			ReDim rows(size) ' get row
			ReDim cols(size) ' get column
			ReDim entries(size) ' get value
			count = 0
			For row = 1 To blockSize
				rowOffset = .BlockOffsets(row) 'for time between observation
				rowState = .BlockStart(row)
				For col = row To blockSize
					colOffset = .BlockOffsets(col) 'for time between observation
					colState = .BlockStart(col)
					If rowState = colState Then
						value = state.Pool(poolIndex).Perm(rowState).RMat(rowOffset, colOffset)
						If value <> 0.0# Then
							count = count + 1
							rows(count) = row
							cols(count) = col
							entries(count) = value
						End If
					End If
				Next col
			Next row

		End With
	End Sub
	''' <summary>
	''' Moves variance parameters in a direction chosen by component. Component 0 reads them from
	''' the pattern variable's sheet column into Pool.T, 1 writes the pool's current values into the
	''' subject variable's column, and 2 stores them in Params(k).Scale. Any other component does
	''' nothing.
	''' </summary>
	Public Sub SyncParameterValues(ByRef component As Integer, ByRef poolIndex As Integer, ByRef state As MixedModelData.ModelState) 'Gets the initial values for the variance components
		Dim value As Double
		Dim isResidual As Integer
		Dim mode As Integer
		Dim order As Integer
		Dim depth As Integer
		Dim width As Integer
		Dim rowCount As Integer
		Dim lastRow As Integer
		Dim k As Integer
		Dim rank As Integer
		Dim cellValue As Double

		Select Case component
			Case 0 'residual variance
				With state
					' Requires the column's last filled row to equal NumParams, one value per
					' parameter; otherwise an error is set and nothing is read.
					If state.PatternVar.Var.VarNo > 0 Then 'Only if we have defined a variance component
						rowCount = ProcDataHelpers.GetNonEmptyRowCount()
						lastRow = ProcDataHelpers.FindLastFilledRow(state.PatternVar.Var.VarNo, rowCount)
						If lastRow <> state.NumParams Then
							state.ErrorMessage = StringTable.ReadString(1246676)
							Exit Sub
						End If
						ReDim state.Pool(poolIndex).T(state.NumParams)
						For k = 1 To state.NumParams
							state.PatternVar.Var.Row = k
							value = ProcDataHelpers.GetSheetValue(state.PatternVar.Var) 'read value from the factor variable
							' -1.7E+308 is the value written when cells are cleared in component
							' 1, so it is read as 0.
							If value = -1.7E+308 Then value = 0.0#
							state.Pool(poolIndex).T(k) = value
						Next k
						' Reading starting values marks both structures as usable, which
						' ComputeLikelihood checks first.
						With state.Pool(poolIndex)
							.ROKay = 1
							.GOkay = 1
						End With
					End If
				End With
			Case 1 'subject variance component
				With state
					If .SubjectVar.Var.VarNo > 0 Then 'Only if we have defined a variance component

						rowCount = ProcDataHelpers.GetNonEmptyRowCount()
						lastRow = ProcDataHelpers.FindLastFilledRow(.SubjectVar.Var.VarNo, rowCount)

						' The column is first overwritten with the clearing value up to its last
						' filled row, so rows beyond NumParams from an earlier run do not remain.
						For rank = 1 To lastRow 'clear totals for subject variance component
							cellValue = -1.7E+308
							Call ProcDataHelpers.WriteDoubleCell(cellValue, rank, .SubjectVar.Var.VarNo)
						Next rank
						For k = 1 To state.NumParams
							With state.Params(k)
								rank = .Rank
								depth = .Depth
								width = .Width
								isResidual = .Index
								mode = .Mode
								order = .Order

								' Index 0 selects the G parameter at GR(Rank).Grp(Depth), position
								' Width; any other Index selects R, where Mode 1 takes Diag and
								' any other mode takes Corr. Diagonals go through
								' TransformParameter with first argument 2, correlations with
								' ConvergencePrecision.
								If (isResidual = 0) Then
									'Main Matrix
									value = state.Pool(poolIndex).GR(rank).Grp(depth).ParmG(width)
									If (mode = 1) Then
										'Main Matrix Diagonal
										value = MixedModelBuilder.TransformParameter(2, 0, value) 'Diagonal
									End If
								Else
									If (mode = 1) Then
										'M_Parm_R Matrix Diagonal
										value = state.Pool(poolIndex).ParmR(rank).Grp(depth).Diag(width)
										value = MixedModelBuilder.TransformParameter(2, 0, value) 'Diagonal

									Else
										'M_Parm_R Matrix
										value = state.Pool(poolIndex).ParmR(rank).Grp(depth).Corr(width)
										value = MixedModelBuilder.TransformParameter(state.ConvergencePrecision, 0, value)
									End If
								End If
								' Parameter k is written to row k of the subject variable's
								' column.
								Call ProcDataHelpers.WriteDoubleCell(value, k, state.SubjectVar.Var.VarNo) 'add to the corresponding total

							End With

						Next k
					End If
				End With
			' Same lookup as component 1, but the value is kept in Params(k).Scale, which
			' IterateEstimate uses as the origin of its steps.
			Case 2 'For last variance component or other variance components
				For k = 1 To state.NumParams
					With state.Params(k)
						rank = .Rank
						depth = .Depth
						width = .Width
						isResidual = .Index
						mode = .Mode
						order = .Order
						If (isResidual = 0) Then
							'Main Matrix
							value = state.Pool(poolIndex).GR(rank).Grp(depth).ParmG(width)
							If (mode = 1) Then
								'Main Matrix Diagonal
								value = MixedModelBuilder.TransformParameter(2, 0, value) 'Diagonal

							End If
						Else
							If (mode = 1) Then
								'M_Parm_R Matrix Diagonal
								value = state.Pool(poolIndex).ParmR(rank).Grp(depth).Diag(width)
								value = MixedModelBuilder.TransformParameter(2, 0, value) 'Diagonal

							Else
								'M_Parm_R Matrix
								value = state.Pool(poolIndex).ParmR(rank).Grp(depth).Corr(width)
								value = MixedModelBuilder.TransformParameter(state.ConvergencePrecision, 0, value)
							End If
						End If

						state.Params(k).Scale = value

					End With

				Next k
		End Select
	End Sub
End Module
End Namespace
