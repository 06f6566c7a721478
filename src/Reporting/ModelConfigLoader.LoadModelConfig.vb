' Copies a settings panel into a mixed-model state and builds the model's variable list from it.
' Scalar options, digit patterns, the method code and numeric limits are read first. Then
' covariates, class factors plus one appended subject slot, and the single response variable are
' placed into state.Proc.Mdl.Vars in that order. After that, the fixed-effects term is assembled,
' one repeated-measures entry is tied to the flagged class variable, and the effect formulas are
' parsed. Every failure writes state.ErrorMessage and returns at once, so callers must check that
' field; repeatedVar comes back holding the flagged variable's text.
Namespace Reporting
	Partial Module ModelConfigLoader
		Public Sub LoadModelConfig(ByRef state As MixedModelData.ModelState, ByRef repeatedVar As String, ByRef panel() As Reporting2.PanelObjType)
			Dim pos As Integer
			Dim varNo As Integer

			state.RunOption = panel(248).V(0)
			ListSamples.LoadDefaultSizes(state.LabelOption, 0)

			' Get common values
			state.Option77 = panel(77).V(0)
			state.Option78 = panel(78).V(0)
			state.Option251 = panel(251).V(0)
			state.Option23 = panel(23).V(0)
			state.Option24 = panel(24).V(0)
			state.Option25 = panel(25).V(0)
			state.Option135 = panel(135).V(0)
			state.Option136 = panel(136).V(0)
			state.Option18 = panel(18).V(0)
			state.Option21 = panel(21).V(0)
			state.Option75 = panel(75).V(0)
			state.ExtraOption = 0
			state.Option252 = panel(252).V(0)
			' ExtraOption was just set to 0, so GroupAActive depends only on Option75. None of the
			' three group flags is cleared here, so a value of 1 already in state survives.
			If (state.Option75 > 0) Or (state.ExtraOption > 0) Then
				state.GroupAActive = 1
			End If
			state.Option26 = panel(26).V(0)
			state.Option88 = panel(88).V(0)
			If (state.Option88 > 0) Or (state.Option26 > 0) Or (state.Option75 > 0) Then
				state.GroupBActive = 1
			End If
			state.Option128 = panel(128).V(0)
			state.Option86 = panel(86).V(0)
			state.Option57 = panel(57).V(0)
			If (state.Option57 > 0) Or (state.Option86 > 0) Then
				state.GroupCActive = 1
			End If
			state.Value73 = SpecialFunctions.ToDouble2(panel(73).V(0))
			state.PatternMode = panel(74).V(0)
			' A panel value of 1 maps to pattern mode 0, and every other value, including 0, maps
			' to 2.
			If state.PatternMode = 1 Then
				state.PatternMode = 0
			Else
				state.PatternMode = 2
			End If
			state.DigitCount = 11
			' ReDim gives slots 0 to 11. Slot 0 holds -1 and is skipped by the pattern loop, which
			' starts at 1. Slots 9 and 10 come from panels 90 and 89, in that crossed order.
			ReDim state.DigitSettings(state.DigitCount)
			state.DigitSettings(0) = -1
			state.DigitSettings(1) = panel(80).V(0)
			state.DigitSettings(2) = panel(81).V(0)
			state.DigitSettings(3) = panel(82).V(0)
			state.DigitSettings(4) = panel(83).V(0)
			state.DigitSettings(5) = panel(84).V(0)
			state.DigitSettings(6) = panel(85).V(0)
			state.DigitSettings(7) = panel(87).V(0)
			state.DigitSettings(8) = panel(72).V(0)
			state.DigitSettings(10) = panel(89).V(0)
			state.DigitSettings(9) = panel(90).V(0)
			state.DigitSettings(11) = panel(91).V(0)
			ReDim state.DigitPatterns(state.DigitCount)
			Dim digitIdx As Integer
			For digitIdx = 1 To state.DigitCount
				state.DigitPatterns(digitIdx) = ListSamples.BuildDigitPattern(state.DigitSettings(digitIdx), state.PatternMode)
			Next
			state.MethodType = panel(13).V(0)
			' The panel code is reversed for 0 to 3 (for example, 0 becomes 3 and 3 becomes 0),
			' and 4 stays 4. Any other code keeps the raw value assigned just above.
			Select Case panel(13).V(0)
				Case 0
					state.MethodType = 3
				Case 1
					state.MethodType = 2
				Case 2
					state.MethodType = 1
				Case 3
					state.MethodType = 0
				Case 4
					state.MethodType = 4
			End Select

			Dim scaleText As String
			scaleText = panel(201).V(0)
			state.ScaleValue = CDbl(scaleText)

			GlobalSettings.ChartScale = state.ScaleValue
			state.Limits.Value49 = SpecialFunctions.ToDouble2(panel(49).V(0))
			state.Limits.Value200 = SpecialFunctions.ToDouble2(panel(200).V(0))
			state.Limits.Value198 = SpecialFunctions.ToDouble2(panel(198).V(0))
			state.Limits.ScaleValue = state.ScaleValue
			state.Value253 = SpecialFunctions.ToDouble2(panel(253).V(0))
			state.Value254 = SpecialFunctions.ToDouble2(panel(254).V(0))
			state.Iteration.StartValue = 0
			state.Iteration.StepCount = 1
			state.Iteration.Value46 = SpecialFunctions.ToDouble2(panel(46).V(0))
			state.Iteration.MaxCount = 100
			state.Iteration.Value200 = SpecialFunctions.ToDouble2(panel(200).V(0))
			state.Iteration.Value198 = SpecialFunctions.ToDouble2(panel(198).V(0))
			state.Iteration.Value45 = SpecialFunctions.ToDouble2(panel(45).V(0))
			state.Iteration.Value47 = SpecialFunctions.ToDouble2(panel(47).V(0))
			' Only method type 0, which is panel code 3, seeds the random generator. An error
			' message from that call ends the load.
			If state.MethodType = 0 Then
				state.Iteration.Seed = SpecialFunctions.ToDouble2(panel(110).V(0))
				TextBuilder.InitializeRandom(state.Iteration.Seed, state.Iteration.RandomState, state.ErrorMessage)
				If state.ErrorMessage <> "" Then
					Exit Sub
				End If
			End If
			state.Iteration.Value48 = SpecialFunctions.ToDouble2((panel(48).V(0)))
			' Value53 is read from panel 53 for method type 0 and from panel 228 for every other
			' method.
			If state.MethodType = 0 Then
				state.Iteration.Value53 = SpecialFunctions.ToDouble2(panel(53).V(0))
			Else
				state.Iteration.Value53 = SpecialFunctions.ToDouble2(panel(228).V(0))
			End If
			state.Option199 = SpecialFunctions.ToDouble2(panel(199).V(0))

			state.Convergence.Prec = 0.000006
			state.DefaultCode = 0
			state.Value21 = panel(21).V(0)
			ReDim state.SubjectIndex(2)
			ReDim state.SubjectFlags(2)

			Dim cols() As Integer
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 148
			cols(2) = 203
			cols(3) = 205
			cols(4) = 211
			cols(5) = 216
			cols(6) = 220
			' ReDim allocates a new array, so nameCols keeps the old one and cols can be refilled.
			' In each table, positions 1 to 6 name the panel slots of six variable rows, and slot
			' 0 is unused.
			Dim nameCols() As Integer = cols
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 180
			cols(2) = 204
			cols(3) = 206
			cols(4) = 212
			cols(5) = 217
			cols(6) = 221
			Dim covCols() As Integer = cols

			Dim xList As String
			xList = ""
			Dim listIdx As Integer
			' Panel 28 gives how many covariate rows are used, and nameCols has only positions 1
			' to 6. Each name is followed by separator string 50523 before the list is parsed.
			For listIdx = 1 To panel(28).V(0)
				xList &= panel(nameCols(listIdx)).V(0) & StringTable.ReadString(50523)
			Next
			ProcDataHelpers.InitializeFactors(xList, 0, 0, state.Proc.NumNXVars, state.Proc.XVars)
			If state.Proc.NumNXVars > 0 Then
				Dim xIdx As Integer
				For xIdx = 1 To state.Proc.NumNXVars
					Dim covText As String
					covText = ""
					' All six rows are scanned for the covariate's variable number, not just the
					' used ones. If none matches, covText stays empty and ParseCovItems receives
					' an empty string.
					For pos = 1 To 6
						varNo = SpecParser.ParseSingleIndex(0, panel(nameCols(pos)).V(0))
						If varNo = state.Proc.XVars(xIdx).Var.VarNo Then
							covText = panel(covCols(pos)).V(0)
							Exit For
						End If
					Next
					MixedModelBuilder.ParseCovItems(covText, state.Proc.XVars(xIdx).MxM.COV)
				Next
			End If

			Dim factorCount As Integer
			Dim factorList() As Factors.FactorType
			' factorList and factorCount are reused by the three parses below. Only the first
			' parsed factor of panels 6 and 5 is kept.
			ProcDataHelpers.InitializeFactors(panel(6).V(0), 0, 0, factorCount, factorList)
			If factorCount > 0 Then
				state.Panel6Var = factorList(1).Clone()
			End If
			ProcDataHelpers.InitializeFactors(panel(5).V(0), 0, 0, factorCount, factorList)
			If factorCount > 0 Then
				state.Panel5Var = factorList(1).Clone()
			End If
			ProcDataHelpers.InitializeFactors(panel(1).V(0), 0, 0, factorCount, factorList)
			' The response field may hold zero or one variable, and more than one is rejected. A
			' blank response is caught later, when panel 1 is parsed again.
			Select Case factorCount
				Case 1
					state.ResponseVar = factorList(1).Clone()
				Case 0
				Case Else
					state.ErrorMessage = StringTable.ReadString(1233498)
					Exit Sub
			End Select
			factorCount = 0
			' Covariates take Mdl.Vars slots 1 to NumNXVars and are marked Fixed = 1. This marking
			' keeps them from matching the repeated-group lookup below.
			state.Proc.NumVars = state.Proc.NumNXVars
			ReDim state.Proc.Mdl.Vars(state.Proc.NumVars)
			Dim fixedIdx As Integer
			For fixedIdx = 1 To state.Proc.NumNXVars
				state.Proc.XVars(fixedIdx).Fixed = 1
				state.Proc.Mdl.Vars(fixedIdx) = state.Proc.XVars(fixedIdx).Clone()
			Next

			ReDim cols(6)
			cols(0) = 0
			cols(1) = 130
			cols(2) = 60
			cols(3) = 149
			cols(4) = 150
			cols(5) = 151
			cols(6) = 152
			' The class tables are parallel by row 1 to 6: variable name, type, base level, two
			' custom lists and the repeated flag.
			Dim varCols() As Integer = cols
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 4
			cols(2) = 7
			cols(3) = 10
			cols(4) = 16
			cols(5) = 19
			cols(6) = 22

			Dim typeCols() As Integer = cols
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 144
			cols(2) = 36
			cols(3) = 40
			cols(4) = 44
			cols(5) = 52
			cols(6) = 56

			Dim baseCols() As Integer = cols
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 34
			cols(2) = 38
			cols(3) = 42
			cols(4) = 50
			cols(5) = 54
			cols(6) = 58

			Dim list1Cols() As Integer = cols
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 35
			cols(2) = 39
			cols(3) = 43
			cols(4) = 51
			cols(5) = 55
			cols(6) = 59

			Dim list2Cols() As Integer = cols
			ReDim cols(6)
			cols(0) = 0
			cols(1) = 161
			cols(2) = 162
			cols(3) = 163
			cols(4) = 164
			cols(5) = 165
			cols(6) = 166

			Dim flagCols() As Integer = cols
			repeatedVar = ""
			Dim classList As String
			classList = ""
			Dim yIdx As Integer
			' Rows up to panel 27 feed the class list. If several rows are flagged with non-blank
			' text, the last one wins both repeatedVar and RepeatedIndex.
			For yIdx = 1 To panel(27).V(0)
				classList = classList & panel(varCols(yIdx)).V(0) & StringTable.ReadString(50523)
				If panel(flagCols(yIdx)).V(0) <> 0 Then
					Dim itemText As String
					itemText = Trim(panel(varCols(yIdx)).V(0))
					If Len(itemText) > 0 Then
						repeatedVar = itemText
						state.RepeatedIndex = yIdx
					End If
				End If
			Next
			Dim parseMode As Integer
			parseMode = -1
			Dim parseWidth As Integer
			parseWidth = 5
			Dim classCount As Integer
			Dim classVars() As Factors.FactorType
			SpecParser.BuildFactors(classList, parseMode, parseWidth, classCount, classVars)
			If classCount > 0 Then
				Dim classIdx As Integer
				For classIdx = 1 To classCount
					' Panels 145 and 14 give default type and base. The row that matches the
					' variable overrides the type always, but the base only when its text is
					' non-blank.
					classVars(classIdx).MxM.Class_Item.C_Type = panel(145).V(0)
					classVars(classIdx).MxM.Class_Item.Base = Trim(panel(14).V(0))
					For pos = 1 To 6
						varNo = SpecParser.ParseSingleIndex(0, panel(varCols(pos)).V(0))
						If varNo = classVars(classIdx).Var.VarNo Then
							classVars(classIdx).MxM.Class_Item.C_Type = panel(typeCols(pos)).V(0)
							Dim baseText As String
							baseText = Trim(panel(baseCols(pos)).V(0))
							If Len(baseText) > 0 Then
								classVars(classIdx).MxM.Class_Item.Base = baseText
							End If
							If classVars(classIdx).MxM.Class_Item.C_Type = 7 Then
								Dim list1Text As String
								Dim list2Text As String
								list1Text = Trim(panel(list1Cols(pos)).V(0))
								list2Text = Trim(panel(list2Cols(pos)).V(0))
								' Type 7 takes custom level lists. If only one list is filled, it
								' is parsed into Cust1 whichever field it came from, and NCust2 is
								' left unchanged.
								If Len(list1Text) > 0 And Len(list2Text) > 0 Then
									classVars(classIdx).MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, list1Text, classVars(classIdx).MxM.Class_Item.Cust1)
									classVars(classIdx).MxM.Class_Item.NCust2 = SeriesModule.ParseNumericList(0, list2Text, classVars(classIdx).MxM.Class_Item.Cust2)
								ElseIf Len(list1Text) > 0 Then
									classVars(classIdx).MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, list1Text, classVars(classIdx).MxM.Class_Item.Cust1)
								ElseIf Len(list2Text) > 0 Then
									classVars(classIdx).MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, list2Text, classVars(classIdx).MxM.Class_Item.Cust1)
								End If
							End If

							Exit For
						End If
					Next
				Next
			End If

			' subjectVars has slots 0 and 1. Slot 1 is a subject placeholder with variable number
			' 0.
			Dim subjectVars(1) As Factors.FactorType
			subjectVars(1).Var.VarNo = 0
			Dim extraCount As Integer
			extraCount = 0
			' extraCount is 0, so NumCXVars is classCount + 1 and the last class slot is the
			' subject. For example, 2 class variables give NumCXVars = 3 and SubjectPos = 3.
			state.Proc.NumCXVars = classCount + (extraCount - 0) + 1
			ReDim state.Proc.CVars(state.Proc.NumCXVars)

			If classCount > 0 Then
				Dim copyIdx As Integer
				For copyIdx = 1 To classCount
					state.Proc.CVars(copyIdx) = classVars(copyIdx).Clone()
				Next
			End If
			state.SubjectPos = state.Proc.NumCXVars
			state.SubjectFlags(0) = 0
			subjectVars(1).SubjectType = 1
			state.Proc.CVars(state.SubjectPos) = subjectVars(1).Clone()
			' Reset the starting point for factor variables in observation block
			state.Proc.NumVars = state.Proc.NumVars + state.Proc.NumCXVars
			' Preserve keeps the covariates already stored. Class and subject variables follow
			' them; with 2 covariates and 3 class slots they occupy Mdl.Vars 3 to 5.
			ReDim Preserve state.Proc.Mdl.Vars(state.Proc.NumVars)
			Dim classVarIdx As Integer
			For classVarIdx = 1 To state.Proc.NumCXVars
				ProcDataHelpers.ResetVariable(state.Proc.CVars(classVarIdx))
				' Fixed = 2 marks class variables. This is the marker the repeated-group search
				' requires.
				state.Proc.CVars(classVarIdx).Fixed = 2
				state.Proc.CVars(classVarIdx).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
				state.Proc.Mdl.Vars(classVarIdx + state.Proc.NumNXVars) = state.Proc.CVars(classVarIdx).Clone()    'factor vars
			Next
			state.Proc.Mdl.NumXVars = state.Proc.NumVars

			'Get the Y variable
			If state.Proc.NumVars > 0 Then
				' Panel 1 is parsed again into YVars, and only the first variable is used. The
				' response is appended last and YPos records its slot; in the example above that
				' is 6.
				ProcDataHelpers.InitializeFactors(panel(1).V(0), 0, 0, state.Proc.NumYVars, state.Proc.YVars)
				If state.Proc.NumYVars > 0 Then
					state.Proc.NumYVars = 1
					state.Proc.NumVars = state.Proc.NumVars + 1
					ReDim Preserve state.Proc.Mdl.Vars(state.Proc.NumVars)
					state.Proc.Mdl.Vars(state.Proc.NumVars) = state.Proc.YVars(1).Clone()
					state.Proc.YPos = state.Proc.NumVars
				Else
					state.ErrorMessage = StringTable.ReadString(1233706)
					Exit Sub
				End If
			Else
				state.ErrorMessage = StringTable.ReadString(1233587)
				Exit Sub
			End If
			' Done with the Y variable
			ReDim state.Proc.Vt(state.Proc.NumVars)
			ReDim state.Proc.Mdl.VLab(state.Proc.NumVars)
			' VLab and Vt run from 0 to NumVars. VLab(0) holds a fixed header string, and
			' MaxColUsed ends as the largest variable number among all model variables.
			state.Proc.Mdl.VLab(0) = StringTable.ReadString(341265)
			state.Proc.MaxColUsed = 0
			Dim labelIdx As Integer
			For labelIdx = 1 To state.Proc.NumVars
				state.Proc.Mdl.VLab(labelIdx) = ProcDataHelpers.GetVarDisplayName(state.Proc.Mdl.Vars(labelIdx), state.LabelOption, 0)
				state.Proc.Vt(labelIdx) = state.Proc.Mdl.Vars(labelIdx).Var.Clone()
				If state.Proc.MaxColUsed < state.Proc.Vt(labelIdx).VarNo Then
					state.Proc.MaxColUsed = state.Proc.Vt(labelIdx).VarNo
				End If
			Next
			Dim checkIdx As Integer
			' Only the response, the last slot, is compared against every other variable. A
			' predictor that repeats the response is an error; other duplicates are not checked
			' here.
			For checkIdx = 1 To state.Proc.NumVars - 1
				pos = state.Proc.NumVars
				If state.Proc.Vt(pos).VarNo = state.Proc.Vt(checkIdx).VarNo Then
					state.ErrorMessage = StringTable.ReadString(1233795) & state.Proc.Mdl.Vars(pos).VarName & StringTable.ReadString(1233840)
					Exit Sub
				End If
			Next
			state.FixedTerm.TermIndex = (Math.Abs(panel(17).V(0)))
			Dim termText As String
			termText = ""
			ReDim cols(6)
			' Slot 0 now holds the count panel (27 for class rows, 28 for covariate rows), and
			' slots 1 to 6 hold the same row panels as varCols and nameCols. Any exception while
			' building or aliasing the fixed term becomes a generic error message.
			cols(0) = 27
			cols(1) = 130
			cols(2) = 60
			cols(3) = 149
			cols(4) = 150
			cols(5) = 151
			cols(6) = 152
			Dim firstCols() As Integer = cols
			ReDim cols(6)
			cols(0) = 28
			cols(1) = 148
			cols(2) = 203
			cols(3) = 205
			cols(4) = 211
			cols(5) = 216
			cols(6) = 220
			Dim secondCols() As Integer = cols
			Try
				ModelBuilder2.SetupModelWithIndices(panel, 1, 1, firstCols, secondCols, 167, 8, 169, 100, termText, state.FixedTerm.TermOrder)
				termText = SpecParser.ReplaceAliases(termText)
				state.FixedTerm.TermLabel = termText
			Catch ex As Exception
				state.ErrorMessage = StringTable.ReadString(1233947)
				Exit Sub
			End Try

			Dim groupCount As Integer
			termText = ""
			pos = 0
			' No random terms are set up: both arrays are cut to the single element 0, so the
			' random-term loop below does not run.
			state.NumRandomTerms = pos
			ReDim Preserve state.RandomModels(pos)
			ReDim Preserve state.RandomTerms(pos)
			' Repeated is sized 0 to 5 as scratch space and trimmed to the filled count after the
			' loop.
			ReDim state.Repeated(5)
			pos = 0
			Dim groupIds() As Integer
			Dim patternIdx As Integer
			' The loop runs once and fills Repeated(1). When ParseIndexList yields an id, it must
			' match a class variable (Fixed = 2), and the id is then rewritten from a variable
			' number to that variable's position in Mdl.Vars. If no id is returned, the group
			' stays 0.
			For patternIdx = 1 To 1
				pos = pos + 1
				SpecParser.ParseIndexList(0, repeatedVar, GlobalSettings.FirstRowIndex, groupCount, groupIds, False, "")
				state.Repeated(pos).PatternName = StringTable.ReadString(888635)
				state.Repeated(pos).Heterogeneous = 0
				state.Repeated(pos).Pattern = 1
				If groupCount >= 1 Then
					state.Repeated(pos).GroupVar.Id = groupIds(1)
					Dim found As Integer
					found = 0
					Dim varIndex As Integer
					For varIndex = 1 To state.Proc.NumVars
						If state.Repeated(pos).GroupVar.Id = state.Proc.Mdl.Vars(varIndex).Var.VarNo Then
							If state.Proc.Mdl.Vars(varIndex).Fixed = 2 Then
								state.Repeated(pos).GroupVar.Id = varIndex
								state.Repeated(pos).GroupVar.Var = state.Proc.Mdl.Vars(varIndex)     'marks var as found
								found = 1
								Exit For
							End If
						End If
					Next
					If found = 0 Then
						state.ErrorMessage = StringTable.ReadString(534079) & repeatedVar
						Exit Sub
					End If
				Else
					state.Repeated(pos).GroupVar.Id = 0
				End If
			Next
			If pos = 0 Then
				state.ErrorMessage = StringTable.ReadString(1233986)
				Exit Sub
			End If
			state.NumRepeated = pos
			ReDim Preserve state.Repeated(pos)

			MixedModelBuilder.ParseEffectsFormula(state.FixedTerm, state.Proc.NumVars, state.Proc.Mdl.Vars)
			' ParseEffectsFormula reports a problem through a non-empty TermName, which is passed
			' on as the error message.
			If Len(state.FixedTerm.TermName) > 0 Then
				state.ErrorMessage = state.FixedTerm.TermName
				Exit Sub
			End If
			Dim termIdx As Integer
			For termIdx = 1 To state.NumRandomTerms
				MixedModelBuilder.ParseEffectsFormula(state.RandomTerms(termIdx), state.Proc.NumVars, state.Proc.Mdl.Vars)
				Dim itemIdx As Integer
				For itemIdx = 1 To state.RandomTerms(termIdx).TermCount
					Dim matchIndex As Integer
					matchIndex = 0
					Dim subIdx As Integer
					' Each item of a random term must contain the term's TermEnd index among its
					' levels. Otherwise the error names the item number and the term label.
					For subIdx = 1 To state.RandomTerms(termIdx).TermItems(itemIdx).LevelCount
						If state.RandomTerms(termIdx).TermItems(itemIdx).Items(subIdx).ItemIndex = state.RandomTerms(termIdx).TermEnd Then
							matchIndex = itemIdx
							Exit For
						End If
					Next
					If matchIndex = 0 Then
						state.ErrorMessage = StringTable.ReadString(1114174) & itemIdx & StringTable.ReadString(1234085) & state.RandomTerms(termIdx).TermLabel & StringTable.ReadString(1234130)
						Exit Sub
					End If
				Next
				If Len(state.RandomTerms(termIdx).TermName) > 0 Then
					state.ErrorMessage = state.RandomTerms(termIdx).TermName
					Exit Sub
				End If
			Next
			state.SelectionMode = panel(12).V(0)
			' Selection mode 0 picks one label, and any other value picks the second.
			If state.SelectionMode = 0 Then
				state.SelectionLabel = StringTable.ReadString(739484)
			Else
				state.SelectionLabel = StringTable.ReadString(1234211)
			End If

		End Sub
	End Module
End Namespace
