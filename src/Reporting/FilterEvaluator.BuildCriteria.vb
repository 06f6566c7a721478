' Builds display text for filter criteria and formulas on the active form, and keeps that form's
' list of filter conditions in step with edits. BuildCriteria and ExtractKeywordTerms turn
' equations and column keywords into text, using names and descriptors held in GlobalSettings.
' FindNameIndex maps a name to its row index. AddCondition, RemoveCondition and
' RemoveUnusedConditions grow and shrink a 1-based condition array whose upper bound is kept equal
' to NumConditions, and IsFilterChanged compares two filters field by field.
' ReplaceVariableReferences renames a variable inside a formula, and AddUndoEntry records such a
' rename on the preview spreadsheet's undo list.
Namespace Reporting
	Partial Module FilterEvaluator

#Region "Variable Subs and Functions Part 3"

		''' <summary>
		''' Works in one of two modes. With an empty outputFormat, the equation is scanned one
		''' character at a time and split into parts of capital letters, with column names spliced
		''' in, and the parts are joined. Otherwise, each marker-plus-index in outputFormat is
		''' replaced by that column's name. Both results are trimmed, stripped of trailing
		''' characters and prefixed before being returned.
		''' </summary>
		Public Function BuildCriteria( _
						  ByVal equation As String,
						  ByVal outputFormat As String,
						  ByVal varCount As Integer,
						  ByVal varIndexes() As Integer) As String

			Dim result As String
			Dim parts() As String
			Dim ch As String
			Dim isLetter As Boolean
			Dim length As Integer, partCount As Integer
			Dim digits As String
			Dim inVariable As Boolean
			Dim pos As Integer, letterCode As Integer, partIndex As Integer, index As Integer

			If outputFormat = "" Then
				'If No Output illustration format, then simply remove variable letters from equation

				partCount = 1
				' parts is used 1-based, so slot 0 stays empty; partCount always points at the
				' part being filled.
				ReDim parts(partCount)
				length = Len(equation)
				For pos = 1 To length
					isLetter = False
					ch = Mid(equation, pos, 1)
					For letterCode = 65 To 90 'loop though Capital letter set
						If ch = Chr(letterCode) Then
							parts(partCount) = parts(partCount) + ch
							isLetter = True
							inVariable = True
							Exit For
						End If
					Next
					If isLetter = False Then
						' A character from the delimiter set, or any non-letter met before a
						' letter, closes the current part and opens an empty one; the empty parts
						' this leaves are skipped by the join below.
						If InStr(StringTable.ReadString(1414822), ch) > 0 Or inVariable = False Then
							partCount = partCount + 1
							ReDim Preserve parts(partCount)
							inVariable = False
						ElseIf ch = StringTable.ReadString(517849) And inVariable Then
							' Inside a variable, the marker is followed by a column number: if the
							' marker is followed by 12, digits collects "12" and ColumnNames(12)
							' is appended to the current part.
							pos = pos + 1
							ch = Mid(equation, pos, 1)
							digits = ""
							Do While InStr(StringTable.ReadString(1065361), ch) > 0
								digits = digits + ch
								pos = pos + 1
								ch = Mid(equation, pos, 1)
								' Mid past the end returns an empty string, so this exit is what
								' ends the digit loop at the end of the equation.
								If pos > length Then Exit Do
							Loop
							parts(partCount) = parts(partCount) + GlobalSettings.ColumnNames(CInt(digits))
							' Steps back one so that the For loop's increment lands on the first
							' character after the digits, and that character is still processed.
							pos = pos - 1
						Else
							parts(partCount) = parts(partCount) + ch
						End If
					End If
				Next
				For partIndex = 1 To partCount
					' Parts that are empty or equal to one excluded string are dropped, and each
					' kept part is followed by the separator string.
					If parts(partIndex) <> "" And parts(partIndex) <> StringTable.ReadString(435369) Then
						result = result + parts(partIndex) + StringTable.ReadString(193492)
					End If
				Next
			Else
				result = outputFormat
				' varIndexes is read from 1 to varCount, so its element 0 is never used.
				For index = 1 To varCount
					'If an Output Illustration exists then replace variable letters with variables
					result = Replace(result, StringTable.ReadString(517849) & varIndexes(index), GlobalSettings.ColumnNames(varIndexes(index)))
				Next
			End If

			result = Trim(result)

			' Removes the trailing character repeatedly until the last character differs from it.
			Do While Right(result, 1) = StringTable.ReadString(37484)
				result = result.Remove(result.Length - 1, 1)
			Loop

			' outputFormat is ByVal, so reusing it as the return buffer does not change the
			' caller's variable.
			outputFormat = StringTable.ReadString(1414845)
			outputFormat = outputFormat + result

			Return outputFormat
		End Function

		''' <summary>
		''' Each column's descriptor is found through ColumnWidths, which is used here as an index
		''' into ColumnDescriptors. Only descriptors with arguments are checked. A match needs the
		''' lowercase keyword followed by a fixed suffix. Matches are kept in column order.
		''' formulaText is assigned only when at least one keyword matches, so otherwise the
		''' caller's value is left unchanged.
		''' </summary>
		Public Sub ExtractKeywordTerms(ByVal text As String, ByRef formulaText As String)

			'This function Creates the formulas that will be displayed to the user

			Dim descriptorIndex As Integer, termCount As Integer, terms() As String
			Dim column As Integer
			Dim index As Integer

			If text <> "" Then
				ReDim terms(0)
				For column = 1 To GlobalSettings.ColumnCount
					descriptorIndex = GlobalSettings.ColumnWidths(column)
					If GlobalSettings.ColumnDescriptors(descriptorIndex).ArgumentCount > 0 Then
						If InStr(text, LCase(GlobalSettings.ColumnDescriptors(descriptorIndex).Keyword) + StringTable.ReadString(37525)) > 0 Then
							termCount = termCount + 1
							ReDim Preserve terms(termCount)
							terms(termCount) = GlobalSettings.ColumnDescriptors(descriptorIndex).Keyword
							' Removing the matched keyword from text stops a later column with the
							' same descriptor from matching it a second time.
							text = Replace(text, LCase(GlobalSettings.ColumnDescriptors(descriptorIndex).Keyword), "")
						End If
					End If
				Next
				If termCount > 0 Then
					If termCount = 1 Then
						formulaText = terms(1) + StringTable.ReadString(1414970)
					ElseIf termCount = 2 Then
						formulaText = terms(1) + StringTable.ReadString(457931) + terms(2) + StringTable.ReadString(1415017)
					Else
						formulaText = ""
						' For three terms A, B and C, this loop adds A and the separator, then the
						' next line adds B, the joining string, C and the closing string.
						For index = 1 To termCount - 2
							formulaText = formulaText + terms(index) + StringTable.ReadString(193492)
						Next
						formulaText = formulaText + terms(termCount - 1) + StringTable.ReadString(1415064) + terms(termCount) + StringTable.ReadString(1415017)
					End If
					formulaText = formulaText + StringTable.ReadString(1415077)
				End If
			End If

		End Sub

		''' <summary>
		''' The search covers RowNames(1) to RowNames(FirstRowIndex) and compares exactly against
		''' the upper-cased name, so only upper-case entries can match. If nothing matches, the
		''' Integer default of 0 is returned.
		''' </summary>
		Public Function FindNameIndex(ByVal name As String) As Integer

			Dim upperName As String
			Dim index As Integer

			upperName = UCase(name)

			For index = 1 To GlobalSettings.FirstRowIndex
				If GlobalSettings.RowNames(index) = upperName Then
					Return index
				End If
			Next

		End Function

		''' <summary>
		''' Removes every non-List condition whose variable name matches one of the rows from
		''' firstVar to firstVar + varCount - 1. For example, with firstVar 3 and varCount 2, rows 3
		''' and 4 are checked.
		''' </summary>
		Friend Sub RemoveUnusedConditions(ByVal firstVar As Integer, ByVal varCount As Integer)
			Dim lastVar As Integer, conditionIndex As Integer, varIndex As Integer

			With AppHost.ActiveDataFactory.GetActiveForm()
				If ._groupByDefinition.Conditions.NumConditions > 0 Then
					lastVar = firstVar + varCount - 1
188:
					For conditionIndex = 1 To ._groupByDefinition.Conditions.NumConditions
						If ._groupByDefinition.Conditions.Conditions(conditionIndex).ConditionType <> AppEnums.ConditionKind.List Then
							For varIndex = firstVar To lastVar
								If UCase(._groupByDefinition.Conditions.Conditions(conditionIndex).VarName) = GlobalSettings.RowNames(varIndex) Then
									RemoveCondition(conditionIndex, AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.Conditions)
									' A removal shifts later conditions down and lowers
									' NumConditions, so control jumps back to the label and the
									' scan restarts from the first condition instead of continuing
									' with stale indices.
									GoTo 188
								End If
							Next
						End If
					Next
				End If
			End With

		End Sub

		''' <summary>
		''' start must lie between 1 and NumConditions. For example, with three conditions and start
		''' 2, condition 2 becomes a clone of condition 3, the count drops to 2 and the array is cut
		''' back to upper bound 2.
		''' </summary>
		Friend Sub RemoveCondition(ByVal start As Integer, ByRef filter As AppEnums.FilterType)

			Dim index As Integer

			For index = start To filter.NumConditions - 1
				filter.Conditions(index) = CType(filter.Conditions(index + 1).Clone, AppEnums.FilterConditionType)
			Next

			filter.NumConditions = filter.NumConditions - 1
			ReDim Preserve filter.Conditions(filter.NumConditions)

		End Sub

		''' <summary>
		''' Appends one condition with default logic and values. A numeric varName is read as a
		''' column number, clamped to the range 1 to FirstRowIndex ("0" becomes 1), and replaced by
		''' that column's name.
		''' </summary>
		Public Sub AddCondition(ByRef filter As AppEnums.FilterType, _
										  Optional ByVal kind As AppEnums.ConditionKind = AppEnums.ConditionKind.Equals,
										  Optional ByVal varName As String = "")

			' ********************************************************************
			' Purpose: Adds a conditions to the Filter
			Dim columnIndex As Integer

			filter.NumConditions = filter.NumConditions + 1
			ReDim Preserve filter.Conditions(filter.NumConditions)
			With filter.Conditions(filter.NumConditions)
				If IsNumeric(varName) Then
					'It is the column number, so set it as such
					columnIndex = CInt(varName)
					If columnIndex > GlobalSettings.FirstRowIndex Then
						columnIndex = GlobalSettings.FirstRowIndex
					End If
					If columnIndex < 1 Then
						columnIndex = 1
					End If
					varName = GlobalSettings.ColumnNames(columnIndex)
				End If

				.VarName = varName
				.ConditionType = kind
				.ListLogic = AppEnums.RangeOperator.LessThan
				.ListValues = ""
				.RangeLogic1 = AppEnums.RangeOperator.NotEqualTo
				.RangeLogic2 = AppEnums.RangeOperator.GreaterThan
				.RangeValue1 = ""
				.RangeValue2 = ""
				.RangeCombineType = AppEnums.CombineType.[And]
				.AdvancedString = ""
				.ConditionComplete = False
				' The condition string is built last because it is derived from the fields of this
				' same condition, which are set above.
				.ConditionString = BuildConditionText(filter.Conditions(filter.NumConditions),
																	AppEnums.EncodingChoice.Unicode)
			End With
		End Sub

		''' <summary>
		''' Returns True on the first difference found: combine type, statement, count, and then
		''' each condition's fields in order. The per-condition loop runs only when both counts are
		''' equal, so both arrays can be indexed with the same index.
		''' </summary>
		Public Function IsFilterChanged(ByVal oldFilter As AppEnums.FilterType, ByVal newFilter As AppEnums.FilterType) As Boolean

			Dim index As Integer

			If oldFilter.ConditionCombineType <> newFilter.ConditionCombineType Then
				'Different types of conditions
				Return True

			ElseIf oldFilter.Statement <> newFilter.Statement Then
				'Different conditions (or completeness of the condition)
				Return True

			ElseIf oldFilter.NumConditions <> newFilter.NumConditions Then
				Return True

			Else
				'Run through and check to see if anything has changed.
				For index = 1 To oldFilter.NumConditions


					With oldFilter.Conditions(index)
						If .VarName <> newFilter.Conditions(index).VarName Then
							'Different variable name
							Return True
						End If
						If .ConditionType <> newFilter.Conditions(index).ConditionType Then
							'different condition type
							Return True
						End If
						If .ConditionString <> newFilter.Conditions(index).ConditionString Then
							'different condition string
							Return True
						End If
						If .ConditionComplete <> newFilter.Conditions(index).ConditionComplete Then
							'Different Completeness of condition
							Return True
						End If
						If .ListLogic <> newFilter.Conditions(index).ListLogic Then
							'Different Logic type for List
							Return True
						End If
						If .ListValues <> newFilter.Conditions(index).ListValues Then
							'Different List Values
							Return True
						End If
						If .RangeLogic1 <> newFilter.Conditions(index).RangeLogic1 Then
							'different logical comparison for range logic number 1
							Return True
						End If
						If .RangeLogic2 <> newFilter.Conditions(index).RangeLogic2 Then
							'different logical comparison for range logic number 2
							Return True
						End If
						If .RangeValue1 <> newFilter.Conditions(index).RangeValue1 Then
							Return True
						End If
						If .RangeValue2 <> newFilter.Conditions(index).RangeValue2 Then
							Return True
						End If
						If .RangeCombineType <> newFilter.Conditions(index).RangeCombineType Then
							Return True
						End If
						If .AdvancedString <> newFilter.Conditions(index).AdvancedString Then
							Return True
						End If
					End With
				Next
			End If

			Return False

		End Function

		Public Sub WarnIfStatementSet()

			Dim answer As DialogResult

			With AppHost.ActiveDataFactory.GetActiveForm()
				If ._groupByDefinition.IsVariableSpreadsheetShowing = True Then

					'Check for Advanced String if condition is advanced.
					If ._groupByDefinition.Conditions.Statement <> "" Then

						answer = MessageBox.Show(StringTable.ReadString(1415204), StringTable.ReadString(1414797), MessageBoxButtons.OK, MessageBoxIcon.Information)
						' Shown only while the variable spreadsheet is visible and the filter has
						' a non-empty statement; after the message, the filter state is reset with
						' SetFilterState(False, False).
						SetFilterState(False, False)
					End If

				End If
			End With

		End Sub

		Public Sub AddUndoEntry(ByVal position As Integer,
													  ByVal oldName As String,
													  ByVal newName As String,
													   Optional ByVal addToUndo As Boolean = True)
			'This subroutine handles the undo redo variable changes
			If AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag Then

				' Records a rename only when the form is loaded, the filter has conditions or the
				' column selection has rows, and the sheet's dirty flag is False. The parser is
				' initialized first if no rows are known yet.
				If AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.Conditions.NumConditions > 0 Or AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount > 0 Then

					If GlobalSettings.RowCount = 0 Then
						InputParser.EnsureInitialized()
					End If
					If AppHost.ActiveDataFactory.GetActiveForm()._sheetDirtyFlag = False Then
						Dim undoAction As FilterUndoAction = New FilterUndoAction(position, oldName, newName)

						'add to undoredo structure only if there is a usable change
						If addToUndo And (undoAction.ApplyConditions Or undoAction.ApplyValueSearch) Then
							' The action is inserted just before the current last entry of the
							' undo list, not appended after it.
							AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.UndoList.Insert(AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.UndoList.Count - 1, undoAction)
						End If
					End If
				End If
			End If

		End Sub

		''' <summary>
		''' Returns whether the formula changed, ignoring case. If the old name is absent or equals
		''' the new name apart from case, the function exits early and returns False. Each
		''' occurrence whose neighbours match the delimiter sets keeps its original text; every
		''' other occurrence is replaced by newName.
		''' </summary>
		Public Function ReplaceVariableReferences(ByVal oldName As String, ByVal newName As String, ByRef formula As String) As Boolean

			Dim upperOldName As String
			Dim upperFormula As String
			Dim workFormula As String
			Dim parseError As String
			Dim savedNames() As String
			Dim segments() As String
			Dim parsePosition As Integer
			Dim savedCount As Integer
			Dim segmentCount As Integer

			upperFormula = UCase(formula)
			workFormula = formula
			upperOldName = UCase(oldName)

			Try
				If InStr(upperFormula, upperOldName) Then
					'first make sure the old name is even in the formula, if not, then do not do the following search and replace

					Dim rightDelimiters As String
					Dim leftDelimiters As String
					Dim nextChar As String
					Dim prevChar As String
					Dim offset As Integer
					Dim upperWork As String
					Dim position As Integer
					Dim savedIndex As Integer
					Dim segmentIndex As Integer

					rightDelimiters = StringTable.ReadString(1415372)
					leftDelimiters = StringTable.ReadString(1415453)

					If upperOldName = UCase(newName) Then
						Exit Function
					End If

					' A parse error ends the function with formula unchanged. The loop near the
					' end puts segments(1..segmentCount), quoted, back in place of numbered
					' placeholders.
					InputParser.SplitSegments(workFormula, segmentCount, segments, parsePosition, parseError)
					If Len(parseError) > 0 Then
						Exit Function
					End If

					workFormula = Trim(workFormula)
					upperWork = UCase(workFormula)
					position = InStr(upperWork, upperOldName)
					' InStr finds an empty string at position 1, so forcing 0 keeps an empty old
					' name from looping without end.
					If upperOldName = "" Then
						position = 0
					End If

					Do While position > 0
						If position > 1 Then
							prevChar = Mid(upperWork, position - 1, 1)
							offset = 0
							' Skips back over one specific filler character to reach the real
							' neighbour; the offset bound keeps the index at 1 or higher.
							Do While prevChar = StringTable.ReadString(50523) And offset < position - 2
								offset = offset + 1
								prevChar = Mid(upperWork, position - 1 - offset, 1)
							Loop
						Else
							prevChar = StringTable.ReadString(393449)
						End If
						If position + Len(oldName) <= Len(workFormula) Then
							nextChar = Mid(workFormula, position + Len(oldName), 1)
							offset = 0
							Do While nextChar = StringTable.ReadString(50523)
								offset = offset + 1
								nextChar = Mid(upperWork, position + Len(oldName) + offset, 1)
							Loop
						Else
							nextChar = StringTable.ReadString(393449)
						End If
						If InStr(rightDelimiters, nextChar) Or InStr(leftDelimiters, prevChar) Then
							savedCount = savedCount + 1
							ReDim Preserve savedNames(savedCount)
							savedNames(savedCount) = Mid(workFormula, position, Len(oldName))
							workFormula = workFormula.Remove(position - 1, Len(oldName))
							workFormula = workFormula.Insert(position - 1, StringTable.ReadString(517849))
							' Replace with count 1 changes only the first occurrence, which is the
							' one at position. Both strings get the same substitution, so
							' positions in upperWork and workFormula stay aligned.
							upperWork = Replace(upperWork, upperOldName, StringTable.ReadString(517849), 1, 1)
						Else
							workFormula = workFormula.Remove(position - 1, Len(oldName))
							workFormula = workFormula.Insert(position - 1, StringTable.ReadString(534395))
							upperWork = Replace(upperWork, upperOldName, StringTable.ReadString(534395), 1, 1)
						End If
						position = InStr(upperWork, upperOldName)
					Loop

					' Markers are restored left to right in the order the names were saved, so
					' each occurrence gets back its own original casing.
					For savedIndex = 1 To savedCount
						position = InStr(workFormula, StringTable.ReadString(517849))
						workFormula = workFormula.Remove(position - 1, 1)
						workFormula = workFormula.Insert(position - 1, savedNames(savedIndex))
					Next

					workFormula = Replace(workFormula, StringTable.ReadString(534395), newName)

					For segmentIndex = 1 To segmentCount
						workFormula = Replace(workFormula, StringTable.ReadString(388185) + Format(segmentIndex, StringTable.ReadString(525706)), ListSamples.Quote(segments(segmentIndex), False))
					Next

					' formula is written only here, so early exits and exceptions leave the
					' caller's formula as it was passed in.
					formula = workFormula
				End If
			Catch ex As Exception
			End Try

			Return upperFormula <> UCase(workFormula)

		End Function

#End Region

	End Module
End Namespace
