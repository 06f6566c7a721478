' Assembles a log-linear model record from dialog panel values and derives its formula text and
' display labels. BuildModel reads the panel slots for the model type and lays out the response,
' fixed and categorical predictors, and the optional frequency and extra variables in model.Vars.
' It uses ParseFactorList to turn free-text variable lists into factor arrays, and BuildInModel or
' the panel to set the formula before ModelFitting.ParseModelFormula runs. BuildLabels needs
' model.df, NumXs and VLab to be filled already. All state passes through the model record, which
' is passed ByRef.
Option Strict Off
Option Explicit On
Imports ZENDEZO.Enums
Namespace Reporting
Module ModelBuilder
	
	''' <summary>
	''' labelMode 0 shifts term labels down one slot. For example, with NumXs=3, XLab(0..3) is the
	''' constant text, df(2).Label, df(3).Label and VLab(responseIndex). Any other mode gives
	''' XLab(0..4): slot 0 is left empty, slots 1..3 are df(1..3).Label and slot 4 is the response
	''' label.
	''' </summary>
	Public Sub BuildLabels(ByRef labelMode As Integer, ByRef responseIndex As Integer, ByRef labelOption As Integer, ByRef model As LogLinearModels.MdlModelType)
		Dim prevTerm, term, labelIndex, lastLabel As Integer
		Dim termLabel, shortLabel As String
		Dim varIndex As Integer
		Dim splitText As String
		For term = 1 To model.NumXs
			prevTerm = term - 1
			termLabel = ""
			' A term with no variables gets the same fixed text that is used for XLab(0) and
			' VLab(0).
			If model.df(term).NumVars = 0 Then
				termLabel = StringTable.ReadString(341265)
				shortLabel = termLabel
			Else
				ModelBuilder2.BuildTermLabel(term, labelOption, model, termLabel, shortLabel)
			End If
			model.df(term).Label = termLabel
			' ReDim without Preserve drops any earlier LSMean entries, leaving one slot that
			' carries the short label.
			ReDim model.df(term).LSMean(0)
			model.df(term).LSMean(0).Ls.Label = shortLabel
		Next
		If labelMode = 0 Then
			lastLabel = model.NumXs
			ReDim model.XLab(lastLabel)
			ReDim model.XLab1(lastLabel)
			ReDim model.XLab2(lastLabel)
			' With NumXs = 0 in mode 0, the label arrays have a single slot and stay unset.
			If model.NumXs > 0 Then
				model.XLab(0) = StringTable.ReadString(341265)
				model.XLab(lastLabel) = model.VLab(responseIndex)
				For labelIndex = 1 To model.NumXs - 1
					model.XLab(labelIndex) = model.df(labelIndex + 1).Label
				Next
			End If
		Else
			lastLabel = model.NumXs + 1
			ReDim model.XLab(lastLabel)
			ReDim model.XLab1(lastLabel)
			ReDim model.XLab2(lastLabel)
			model.XLab(lastLabel) = model.VLab(responseIndex)
			For labelIndex = 1 To model.NumXs
				model.XLab(labelIndex) = model.df(labelIndex).Label
			Next
		End If
		' Each label is split into two display lines, tried in order: split at the first separator
		' token if it is present; keep labels of 12 characters or fewer whole; else split at the
		' second token; else call SplitInHalf with an empty split text.
		For labelIndex = 0 To lastLabel
			If InStr(model.XLab(labelIndex), StringTable.ReadString(195739)) <> 0 Then
				splitText = StringTable.ReadString(195739)
				ListSamples.SplitInHalf(splitText, model.XLab(labelIndex), model.XLab1(labelIndex), model.XLab2(labelIndex))
			ElseIf Len(model.XLab(labelIndex)) <= 12 Then
				model.XLab1(labelIndex) = model.XLab(labelIndex)
				model.XLab2(labelIndex) = ""
			ElseIf InStr(model.XLab(labelIndex), StringTable.ReadString(241810)) <> 0 Then
				splitText = StringTable.ReadString(241810)
				ListSamples.SplitInHalf(splitText, model.XLab(labelIndex), model.XLab1(labelIndex), model.XLab2(labelIndex))
			Else
				splitText = ""
				ListSamples.SplitInHalf(splitText, model.XLab(labelIndex), model.XLab1(labelIndex), model.XLab2(labelIndex))
			End If
		Next
		' Two passes over the same flag in the same order: one sizes CatVarIdUsed and one fills it
		' with 1-based variable indexes. Slot 0 stays unused.
		For varIndex = 1 To model.NumXVars
			If model.Vars(varIndex).CatVarIdUsed = 1 Then
				model.NumCatVarIdUsed = model.NumCatVarIdUsed + 1
			End If
		Next
		ReDim model.CatVarIdUsed(model.NumCatVarIdUsed)
		labelIndex = 0
		For varIndex = 1 To model.NumXVars
			If model.Vars(varIndex).CatVarIdUsed = 1 Then
				labelIndex = labelIndex + 1
				model.CatVarIdUsed(labelIndex) = varIndex
			End If
		Next
	End Sub
	
	''' <summary>
	''' Blank input sets count to 0 and leaves factors untouched. In checkOnly mode the text is
	''' validated and count is set, but factors is never written.
	''' </summary>
	Public Sub ParseFactorList(ByRef source As Object, ByRef setting1 As Integer, ByRef setting2 As Integer, ByRef count As Integer, ByRef factors() As Factors.FactorType, Optional ByVal checkOnly As Boolean = False, Optional ByRef errorText As String = "")
		Dim termType As Integer
		Dim typeCodes() As Integer
		Dim partIndex, capacity, partCount As Integer
		Dim refText As String
		Dim refValues() As Object
		Dim factorText As String
		Dim parts(0) As String
		Dim spare(0) As String
		ReDim refValues(0)
		ReDim typeCodes(0)
		Dim varNo, firstVar, lastVar As Integer
		Dim varNumbers(0) As Integer
		factorText = Trim(CStr(source))
		If PanelLoader.IsBlank(factorText) Then
			count = 0
			Exit Sub
		End If
		Dim tokenA As String = StringTable.ReadString(121311)
		Dim tokenB As String = StringTable.ReadString(50523)
		' The order of these steps matters. Later calls look for tokens that earlier ones produce:
		' the text written here (ID 50523) and the one written next (ID 37525) become the
		' delimiters passed to RemoveDelimitedSection.
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenA, tokenB)
		tokenB = StringTable.ReadString(49839)
		tokenA = StringTable.ReadString(37525)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenB, tokenA)
		tokenB = StringTable.ReadString(493421)
		tokenA = StringTable.ReadString(244243)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenB, tokenA)
		tokenB = StringTable.ReadString(437982)
		tokenA = StringTable.ReadString(244243)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenB, tokenA)
		tokenB = StringTable.ReadString(493426)
		tokenA = StringTable.ReadString(295317)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenB, tokenA)
		tokenB = StringTable.ReadString(493431)
		tokenA = StringTable.ReadString(295317)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenB, tokenA)
		tokenB = StringTable.ReadString(50523)
		tokenA = StringTable.ReadString(37525)
		Dim tokenC As String = StringTable.ReadString(37224)
		factorText = SeriesModule.RemoveDelimitedSection(factorText, tokenB, tokenA, tokenC)
		tokenC = StringTable.ReadString(37484)
		' The replacement token (ID 493436) inserted by these delimited-section calls is turned
		' into Values.SecondaryText at the end of the chain. IDs 37484 and 78222 are folded into
		' Values.PrimaryText, which then acts as the list separator.
		Dim replacement1 As String = StringTable.ReadString(493436)
		tokenB = StringTable.ReadString(37525)
		tokenA = StringTable.ReadString(37224)
		factorText = SeriesModule.ReplaceDelimitedSection(factorText, tokenC, replacement1, tokenB, tokenA)
		tokenC = StringTable.ReadString(78222)
		Dim replacement2 As String = StringTable.ReadString(493436)
		tokenB = StringTable.ReadString(37525)
		tokenA = StringTable.ReadString(37224)
		factorText = SeriesModule.ReplaceDelimitedSection(factorText, tokenC, replacement2, tokenB, tokenA)
		Dim replacement3 As String = StringTable.ReadString(493436)
		tokenC = StringTable.ReadString(37525)
		tokenB = StringTable.ReadString(37224)
		factorText = SeriesModule.ReplaceDelimitedSection(factorText, Values.SecondaryText, replacement3, tokenC, tokenB)
		Dim replacement4 As String = StringTable.ReadString(493436)
		tokenC = StringTable.ReadString(37525)
		tokenB = StringTable.ReadString(37224)
		factorText = SeriesModule.ReplaceDelimitedSection(factorText, Values.PrimaryText, replacement4, tokenC, tokenB)
		tokenC = StringTable.ReadString(37484)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenC, Values.PrimaryText)
		tokenC = StringTable.ReadString(78222)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenC, Values.PrimaryText)
		tokenC = StringTable.ReadString(493436)
		factorText = ListSamples.ReplaceUntilStable(factorText, tokenC, Values.SecondaryText)
		' Normalisation can remove everything; that case is treated like blank input.
		If Len(factorText) < 1 Then
			count = 0
			Exit Sub
		End If
		ReDim parts(1)
		ReDim spare(1)
		' Work arrays are 1-based and grow in steps of 100 slots, so slot 0 is never used.
		capacity = 100
		ReDim varNumbers(capacity)
		ReDim refValues(capacity)
		ReDim typeCodes(capacity)
		refText = ""
		' When no PrimaryText separator survives normalisation, whitespace separates the parts.
		If InStr(factorText, Values.PrimaryText) > 0 Then
			partCount = SeriesModule.SplitByAnyChar(factorText, Values.PrimaryText, parts)
		Else
			partCount = SeriesModule.SplitOnSpaces(factorText, parts)
		End If
		count = 0
		' A zero FirstRowIndex is replaced globally with 256, which then serves as the upper bound
		' on variable numbers here and in later calls.
		If GlobalSettings.FirstRowIndex = 0 Then
			GlobalSettings.FirstRowIndex = 256
		End If
		For partIndex = 1 To partCount
			' ParseTermSpec returns a variable range, reference text and term type for one part; a
			' firstVar of 0 or less marks the part as unparseable.
			ModelBuilder2.ParseTermSpec(parts(partIndex), firstVar, lastVar, refText, termType, setting1, setting2)
			If firstVar > 0 Then
				' A reversed range is normalised. For example, 5..3 becomes 3..5 and adds three
				' entries (3, 4, 5), all sharing this part's refText and termType.
				If firstVar > lastVar Then
					SpecialFunctions.Swap(firstVar, lastVar)
				End If
				' A range that falls partly or wholly outside 1..FirstRowIndex adds nothing and
				' raises no error.
				If 0 < firstVar And lastVar <= GlobalSettings.FirstRowIndex And firstVar <= GlobalSettings.FirstRowIndex And lastVar > 0 Then
					For varNo = firstVar To lastVar
						count = count + 1
						If count > capacity Then
							capacity = capacity + 100
							ReDim Preserve varNumbers(capacity)
							ReDim Preserve refValues(capacity)
							ReDim Preserve typeCodes(capacity)
						End If
						varNumbers(count) = varNo
						' typeCodes and refValues are set only when reference text exists. Numeric
						' text is stored as a Double and other text as a string.
						If Len(refText) > 0 Then
							typeCodes(count) = termType
							If IsNumeric(refText) Then
								refValues(count) = SpecialFunctions.ToDouble2(refText)
							Else
								refValues(count) = refText
							End If
						End If
					Next
				End If
			Else
				' errorText is filled before the checkOnly test, so a caller that only checks
				' still gets the message. Otherwise error 33000 is raised with that description.
				errorText = ListSamples.Quote(parts(partIndex), False) & StringTable.ReadString(1273914)
				If checkOnly Then
					Exit Sub
				End If
				Err.Description = errorText
				Err.Raise(33000)
			End If
		Next
		ReDim parts(0)
		ReDim spare(0)
		factorText = ""
		' ReDim discards any previous factors. Entries 1..count follow the parse order and may
		' contain duplicate variable numbers if ranges overlap.
		If count > 0 And Not checkOnly Then
			ReDim factors(count)
			For partIndex = 1 To count
				factors(partIndex).Var.VarNo = varNumbers(partIndex)
				factors(partIndex).VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, factors(partIndex).Var.VarNo)
				factors(partIndex).VarLabel = ProcDataHelpers.GetLabelText(factors(partIndex).Var.VarNo)
				factors(partIndex).VarNameLabel = ProcDataHelpers.GetVarDisplayName(factors(partIndex), GlobalSettings.PrimaryFontInfo, 0)
				factors(partIndex).C_Type = typeCodes(partIndex)
				' An unset refValues slot has length 0, giving RefFlag 0 and an empty Ref.
				If Len(refValues(partIndex)) = 0 Then
					factors(partIndex).RefFlag = 0
					factors(partIndex).Ref = ""
				Else
					factors(partIndex).RefFlag = 1
					If Not IsNumeric(refValues(partIndex)) Then
						factors(partIndex).Ref = refValues(partIndex)
					Else
						factors(partIndex).Ref = SpecialFunctions.ToDouble2(refValues(partIndex))
					End If
				End If
			Next
		End If
	End Sub
	
	''' <summary>
	''' Joins the predictor names with the separator token (ID 244252). In orders 2–4, a variable
	''' with Fixed = 1 appears MaxOrder times in a row, while the others appear once. For example,
	''' with A fixed, B categorical and MaxOrder 3, the result is A,A,A,B joined by the separator.
	''' Any other MaxOrder leaves InModel unchanged.
	''' </summary>
	Public Sub BuildInModel(ByRef model As LogLinearModels.MdlModelType)
		Dim varIndex As Integer
		Select Case model.MaxOrder
			Case 0
				' Order 0 is rewritten to 10000 before the names are joined, so later code sees
				' 10000, not 0.
				If model.MaxOrder = 0 Then
					model.MaxOrder = 10000
				End If
				model.InModel = ""
				For varIndex = 1 To model.NumXVars
					model.InModel = model.InModel & model.Vars(varIndex).VarName
					If varIndex < model.NumXVars Then
						model.InModel = model.InModel & StringTable.ReadString(244252)
					End If
				Next
			Case 1
				model.InModel = ""
				For varIndex = 1 To model.NumXVars
					model.InModel = model.InModel & model.Vars(varIndex).VarName
					If varIndex < model.NumXVars Then
						model.InModel = model.InModel & StringTable.ReadString(244252)
					End If
				Next
			Case 2
				model.InModel = ""
				For varIndex = 1 To model.NumXVars
					model.InModel = model.InModel & model.Vars(varIndex).VarName
					If model.Vars(varIndex).Fixed = 1 Then
						model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
					End If
					If varIndex < model.NumXVars Then
						model.InModel = model.InModel & StringTable.ReadString(244252)
					End If
				Next
			Case 3
				model.InModel = ""
				For varIndex = 1 To model.NumXVars
					model.InModel = model.InModel & model.Vars(varIndex).VarName
					If model.Vars(varIndex).Fixed = 1 Then
						model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
						model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
					End If
					If varIndex < model.NumXVars Then
						model.InModel = model.InModel & StringTable.ReadString(244252)
					End If
				Next
			Case 4
				model.InModel = ""
				For varIndex = 1 To model.NumXVars
					model.InModel = model.InModel & model.Vars(varIndex).VarName
					If model.Vars(varIndex).Fixed = 1 Then
						model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
						model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
						model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
					End If
					If varIndex < model.NumXVars Then
						model.InModel = model.InModel & StringTable.ReadString(244252)
					End If
				Next
		End Select
	End Sub
	
	''' <summary>
	''' panelIndexes maps the same logical settings to different panel slots for model types 0 and
	''' 1; index 11 is the intercept switch.
	''' </summary>
	Public Sub BuildModel(ByVal modelType As Integer, ByRef model As LogLinearModels.MdlModelType, ByRef panel() As Reporting2.PanelObjType)
		Dim panelIndexes() As Integer
		Dim setting2, setting1, position, xIndex, cIndex, resetIndex, varIndex As Integer
		Dim orderChoice As Object
		model.MyType = modelType
		Select Case model.MyType
			Case 0
				panelIndexes = New Integer() {14, 1, 3, 203, 204, 98, 4, 2, 110, 148, 128, 6}
			Case 1
				panelIndexes = New Integer() {14, 1, 70, 203, 204, 71, 4, 2, 161, 164, 162, 166}
		End Select
		' A panel value of 0 gives Intercept 1 and NoInt 0; a value of 1 gives Intercept 0 and
		' NoInt 1.
		model.Intercept = Math.Abs(panel(panelIndexes(11)).V(0) - 1)
		model.NoInt = Math.Abs(1 - model.Intercept)
		ListSamples.LoadDefaultSizes(model.VariableNames, 0)
		ProcDataHelpers.InitializeFactors(panel(panelIndexes(1)).V(0), 0, 0, model.NumYVars, model.YVars)
		' Only the first response is kept; none at all sets FormError and stops before any
		' variables are laid out.
		If model.NumYVars > 1 Then
			model.NumYVars = 1
		ElseIf model.NumYVars = 0 Then
			model.FormError = StringTable.ReadString(1112390)
			Exit Sub
		End If
		ProcDataHelpers.InitializeFactors(panel(panelIndexes(2)).V(0), 0, 0, model.NumNXVars, model.XVars)
		setting1 = panel(panelIndexes(3)).V(0)
		setting2 = panel(panelIndexes(4)).V(0)
		' Categorical predictors come from free text through ParseFactorList, using the two panel
		' settings passed on to ParseTermSpec.
		ParseFactorList(panel(panelIndexes(5)).V(0), setting1, setting2, model.NumCXVars, model.CVars)
		model.NumXVars = model.NumNXVars + model.NumCXVars
		ProcDataHelpers.InitializeFactors(panel(panelIndexes(6)).V(0), 0, 0, model.NumFreqs, model.FVars)
		If model.NumFreqs > 1 Then
			model.NumFreqs = 1
		End If
		ProcDataHelpers.InitializeFactors(panel(panelIndexes(7)).V(0), 0, 0, model.NumTVars, model.TVars)
		If model.NumTVars > 1 Then
			model.NumTVars = 1
		End If
		' Layout of Vars: numeric predictors (Fixed 1), categorical predictors (Fixed 2), the
		' response at YPos = NumXVars + 1, then the optional frequency (Fixed 4) and extra
		' variable (Fixed 1) appended at FPos and TPos. A FPos or TPos of 0 means that variable is
		' absent.
		model.NumVars = model.NumXVars + 1
		model.YPos = model.NumVars
		model.YVarNo = model.YVars(1).Var.VarNo
		model.YName = ProcDataHelpers.GetVarDisplayName(model.YVars(1), model.VariableNames, 0)
		ReDim model.Vars(model.NumVars)
		position = 0
		For xIndex = 1 To model.NumNXVars
			position = position + 1
			model.Vars(position) = model.XVars(xIndex).Clone()
			model.Vars(position).Fixed = 1
			' A predictor equal to the response sets FormError and returns with Vars only partly
			' filled.
			If model.XVars(xIndex).Var.VarNo = model.YVarNo Then
				model.FormError = StringTable.ReadString(1112439)
				Exit Sub
			End If
		Next
		For cIndex = 1 To model.NumCXVars
			position = position + 1
			model.Vars(position) = model.CVars(cIndex).Clone()
			model.Vars(position).Fixed = 2
			model.Vars(position).Var.InternalType = _InternalType.TextOrNumeric
			If model.CVars(cIndex).Var.VarNo = model.YVarNo Then
				model.FormError = StringTable.ReadString(1112439)
				Exit Sub
			End If
		Next
		position = position + 1
		model.Vars(position) = model.YVars(1).Clone()
		model.Vars(position).Fixed = 1
		If model.NumFreqs > 0 Then
			model.NumVars = model.NumVars + 1
			ReDim Preserve model.Vars(model.NumVars)
			model.FPos = model.NumVars
			model.Vars(model.FPos) = model.FVars(1).Clone()
			model.FVarNo = model.FVars(1).Var.VarNo
			model.FName = ProcDataHelpers.GetVarDisplayName(model.FVars(1), model.VariableNames, 0)
			model.Vars(model.FPos).Fixed = 4
		Else
			model.FPos = 0
		End If
		If model.NumTVars > 0 Then
			model.NumVars = model.NumVars + 1
			ReDim Preserve model.Vars(model.NumVars)
			model.TPos = model.NumVars
			model.TName = ProcDataHelpers.GetVarDisplayName(model.TVars(1), model.VariableNames, 0)
			model.Vars(model.NumVars) = model.TVars(1).Clone()
			model.TVarNo = model.TVars(1).Var.VarNo
			model.Vars(model.TPos).Fixed = 1
		Else
			model.TPos = 0
		End If
		' Only the response and the categorical predictors are reset; their slots are YPos and
		' NumNXVars+1 to NumNXVars+NumCXVars.
		ProcDataHelpers.ResetVariable(model.Vars(model.YPos))
		For resetIndex = 1 To model.NumCXVars
			ProcDataHelpers.ResetVariable(model.Vars(resetIndex + model.NumNXVars))
		Next
		' VLab and Vt are indexed like Vars. MaxColumnUsed ends up as the largest VarNo among all
		' model variables.
		ReDim model.VLab(model.NumVars)
		model.VLab(0) = StringTable.ReadString(341265)
		ReDim model.Vt(model.NumVars)
		model.MaxColumnUsed = 0
		For varIndex = 1 To model.NumVars
			model.VLab(varIndex) = ProcDataHelpers.GetVarDisplayName(model.Vars(varIndex), model.VariableNames, 0)
			model.Vt(varIndex) = model.Vars(varIndex).Var.Clone()
			If model.MaxColumnUsed < model.Vars(varIndex).Var.VarNo Then
				model.MaxColumnUsed = model.Vars(varIndex).Var.VarNo
			End If
		Next
		' Choices 0–3 map to orders 1–4, choice 4 to order 0, and choice 5 to order 5. Any other
		' value leaves MaxOrder unchanged.
		orderChoice = panel(panelIndexes(8)).V(0)
		If orderChoice = 0 Then
			model.MaxOrder = 1
		ElseIf orderChoice = 1 Then
			model.MaxOrder = 2
		ElseIf orderChoice = 2 Then
			model.MaxOrder = 3
		ElseIf orderChoice = 3 Then
			model.MaxOrder = 4
		ElseIf orderChoice = 4 Then
			model.MaxOrder = 0
		ElseIf orderChoice = 5 Then
			model.MaxOrder = 5
		End If
		Select Case model.MaxOrder
			Case 0, 1, 2, 3, 4
				BuildInModel(model)
			' Order 5, or any leftover value, takes the formula text and the order directly from
			' the panel instead of building them.
			Case Else
				model.InModel = panel(panelIndexes(9)).V(0)
				model.MaxOrder = CInt(SpecialFunctions.ToDouble2(panel(panelIndexes(10)).V(0)))
		End Select
		' The formula is uppercased and two alternative tokens are rewritten to the one with ID
		' 50523 before ParseModelFormula reads it. That call may set FormError, which callers
		' should check.
		model.InModel = UCase(model.InModel)
		model.InModel = ListSamples.ReplaceUntilStable(model.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
		model.InModel = ListSamples.ReplaceUntilStable(model.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))
		ModelFitting.ParseModelFormula(model)
		If Len(model.FormError) > 0 Then
			Exit Sub
		End If
	End Sub
End Module
End Namespace
