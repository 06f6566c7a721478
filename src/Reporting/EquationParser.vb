' Turns expression text over columns into a postfix token list and evaluates it for one row at a
' time, and also rewrites and splits filter and call statements. ParseEquation normalises the
' text, swaps column names for numbered tags, tokenizes into state.Headers, has ToPostfix fill
' state.ColumnNames and saves that list in state.Tags. EvaluateExpression reads Tags, Ranges,
' EndRow and EndColumn, so ParseEquation must run first. Both share one ExportSettings value
' passed ByRef, and failures come back as message text in state.Prefix, checked after each step.
' The clause routines split text into comparisons, rewrite each and rejoin them.
Option Strict Off
Option Explicit On
Namespace Reporting
Module EquationParser

	' *****************************************************************************
	' * Routine: ToPostfix
	' *
	' * Description: Reorders the tokens of a parsed expression into postfix
	' * order, using a stack and the precedence of each operator.
	' *
	' ****************************************************************************/
	Public Sub ToPostfix(ByRef state As AppEnums.ExportSettings)
		' Works as a shunting-yard pass: state.Headers(1..Margin) is read in order, operands go
		' straight to the output list state.ColumnNames, and state.RowNames is the operator stack.
		' stackTop is the next free stack slot, so the top entry sits at stackTop − 1; outIndex is
		' the next free output slot.
		Dim stackTop, outIndex, precedence As Integer
		Dim tokenIndex As Integer = 1
		outIndex = 1
		stackTop = 1
		Dim token, kind As String
		Dim below As Integer
		Dim topToken As String

		Do While tokenIndex <= state.Margin
			token = state.Headers(tokenIndex)
			' The branch is chosen by the kind ClassifyLeadingChar returns for the token's first
			' character, compared against table strings.
			kind = InputParser.ClassifyLeadingChar(token)

			Select Case kind
				' Operand kinds 193410, 306729 and 306717 need no reordering and are written to
				' the output at once.
				Case StringTable.ReadString(193410), StringTable.ReadString(306729), StringTable.ReadString(306717)
					state.ColumnNames(outIndex) = token
					outIndex = outIndex + 1
				Case StringTable.ReadString(37525)
					' A 37525 token is pushed and stays on the stack as a barrier that the
					' operator loops below never pop past.
					state.RowNames(stackTop) = token
					stackTop = stackTop + 1
				Case StringTable.ReadString(37224)
					' stackTop is first moved onto the top entry, then operators go to the output
					' until the barrier is reached. The barrier is left at index stackTop, which
					' is now the free slot, so the next push overwrites it and the bracket pair
					' itself produces no output.
					stackTop = stackTop - 1
					If stackTop < 0 Then Error 244
					Do While state.RowNames(stackTop) <> StringTable.ReadString(37525) And state.RowNames(stackTop) <> Values.PrimaryText
						state.ColumnNames(outIndex) = state.RowNames(stackTop)
						outIndex = outIndex + 1
						stackTop = stackTop - 1
						If stackTop < 0 Then Error 244
					Loop
				' A PrimaryText token flushes the operators pushed since the last 37525 or
				' PrimaryText barrier, as a 37224 does, but the final increment keeps that barrier
				' on the stack so the enclosing bracket stays open for the next argument; the
				' PrimaryText token itself is neither pushed nor output.
				Case Values.PrimaryText
					stackTop = stackTop - 1
					If stackTop < 0 Then Error 244
					Do While state.RowNames(stackTop) <> StringTable.ReadString(37525) And state.RowNames(stackTop) <> Values.PrimaryText
						state.ColumnNames(outIndex) = state.RowNames(stackTop)
						outIndex = outIndex + 1
						stackTop = stackTop - 1
						If stackTop < 0 Then Error 244
					Loop
					stackTop = stackTop + 1
				Case Else
					' below points at the current top entry; clamping it to 1 makes an empty stack
					' read slot 1, and the stackTop > 1 test in the loop then stops any popping.
					below = stackTop - 1
					If below < 1 Then below = 1
					topToken = state.RowNames(below)
					' Precedence is looked up by the position of the operator's first character in
					' GlobalSettings.ActiveSheetName, used as an index into
					' GlobalSettings.ColumnDescriptors; a character absent from that string gives
					' InStr 0 and so descriptor 0.
					precedence = GlobalSettings.ColumnDescriptors(InStr(GlobalSettings.ActiveSheetName, Left(token, 1))).Precedence

					' Pops while the top operator has precedence at least as high (>=), so
					' operators of equal precedence run left to right: for A − B + C the − is
					' output before + is pushed, giving A B − C +. A bracket or separator on top
					' ends the loop.
					While GlobalSettings.ColumnDescriptors(InStr(GlobalSettings.ActiveSheetName, Left(topToken, 1))).Precedence >= precedence And stackTop > 1 And topToken <> StringTable.ReadString(37224) And topToken <> StringTable.ReadString(37525) And topToken <> Values.PrimaryText
						state.ColumnNames(outIndex) = topToken
						outIndex = outIndex + 1
						stackTop = stackTop - 1
						If stackTop < 0 Then Error 244
						topToken = state.RowNames(stackTop)
						below = stackTop - 1
						If below < 1 Then below = 1
						' topToken is re-read from the new top entry, one below the free slot,
						' before the next test.
						topToken = state.RowNames(below)
					End While

					' The incoming operator is pushed only after every higher or equal one above
					' the barrier has left the stack.
					state.RowNames(stackTop) = token
					stackTop = stackTop + 1
			End Select
			tokenIndex = tokenIndex + 1
		Loop

		' After the last token the stack is drained from the top down to index 0, skipping bracket
		' and separator entries; every other entry, including whatever sits in slot 0, is appended
		' to the output.
		Do While stackTop > 0
			stackTop = stackTop - 1
			If state.RowNames(stackTop) <> StringTable.ReadString(37224) And state.RowNames(stackTop) <> StringTable.ReadString(37525) And state.RowNames(stackTop) <> Values.PrimaryText Then
				state.ColumnNames(outIndex) = state.RowNames(stackTop)
				outIndex = outIndex + 1
			End If
		Loop

		' EndColumn is outIndex − 2, one less than the number of entries written: with 4 entries
		' outIndex is 5 and EndColumn is 3. ParseEquation and EvaluateExpression both use
		' EndColumn as the length of the postfix list.
		state.EndColumn = outIndex - 2
	End Sub


	' *****************************************************************************
	' * Routine: EvaluateExpression
	' *
	' * Description: Evaluates the postfix expression for one row of values.
	' *
	' ****************************************************************************/
	Public Sub EvaluateExpression(ByRef state As AppEnums.ExportSettings, ByRef layout As AppEnums.ColumnLayout, ByRef rowValues As Object())
		' Column is forced to 1, so the pass loop below runs exactly once per call, for the single
		' row whose values are in rowValues.
		state.Column = 1
		Dim rangeCount As Integer
		Dim rangeText As String
		Dim argA, argB, argC, argD As Object
		Dim rangeOther, rangeFirst, valueIndex, item, opCode, rangeEnd, rangeLast, opCount, opFlag As Integer
		Dim colonPos, pass, tokenIndex As Integer
		Dim token, kind As String
		Dim valueCount, itemCount As Integer

		For pass = 1 To state.Column
			valueCount = 0
			' Gathers the values for every column reference, in the order ParseEquation recorded
			' them in state.Ranges, into the flat list state.Extras. The column-reference branch
			' below consumes Extras strictly in that same order through valueIndex, so the two
			' walks must stay aligned.
			For tokenIndex = 1 To state.EndRow
				' End = 0 marks a single column at Start; otherwise each column from Start to End
				' is taken, so Start 3 and End 5 add three values.
				If state.Ranges(tokenIndex).End = 0 Then
					valueCount = valueCount + 1
					' When layout.Index is past layout.Height there is no row to read and the
					' −1.7E+308 sentinel is stored instead; ParseEquation turns a bare PrinterName
					' value into the same sentinel.
					If layout.Index <= layout.Height Then
						state.Extras(valueCount) = rowValues(state.Ranges(tokenIndex).Start)
					Else
						state.Extras(valueCount) = -1.7E+308
					End If
				Else
					For item = state.Ranges(tokenIndex).Start To state.Ranges(tokenIndex).End
						valueCount = valueCount + 1
						If layout.Index <= layout.Height Then
							state.Extras(valueCount) = rowValues(item)
						Else
							state.Extras(valueCount) = -1.7E+308
						End If
					Next
				End If
			Next

			' Restores the postfix list saved in state.Tags into ColumnNames, so the tokens read
			' below are the ones ParseEquation produced whatever ColumnNames holds on entry;
			' ColumnNames is also handed to EvaluateOpcode.
			For tokenIndex = 1 To state.EndColumn
				state.ColumnNames(tokenIndex) = state.Tags(tokenIndex)
			Next

			' state.Items is the value stack of the postfix evaluation; itemCount is its next free
			' slot and valueIndex counts the Extras entries used so far.
			itemCount = 1
			valueIndex = 0
			tokenIndex = 1
			Do While tokenIndex <= state.EndColumn
				token = state.ColumnNames(tokenIndex)
				kind = InputParser.ClassifyLeadingChar(token)
				Select Case kind
					Case StringTable.ReadString(193410)
						' A 193410 token is pushed as its own text.
						state.Items(itemCount) = token
						itemCount = itemCount + 1
					Case StringTable.ReadString(306717)
						' A 306717 token carries an index in its characters 2 to 4; the value
						' pushed is the state.Footers entry that SplitSegments stored under that
						' index.
						state.Items(itemCount) = state.Footers(CInt(SpecialFunctions.ParseDouble(Mid(token, 2, 3))))
						itemCount = itemCount + 1
					Case StringTable.ReadString(306729)
						' A 306729 token is a column reference. With a 244243 separator,
						' ParseRangeBounds yields rangeFirst to rangeLast and one Extras value is
						' pushed per column in that span; without one, a single value is pushed. A
						' message from ParseRangeBounds in state.Prefix ends the evaluation.
						rangeText = token
						rangeCount = 0
						colonPos = InStr(rangeText, StringTable.ReadString(244243))
						If colonPos > 0 Then
							InputParser.ParseRangeBounds(rangeText, GlobalSettings.FirstRowIndex, colonPos, rangeCount, rangeFirst, rangeLast, rangeOther, rangeEnd, state.Prefix)
							If state.Prefix > "" Then Exit Sub
							For item = rangeFirst To rangeLast
								valueIndex = valueIndex + 1
								state.Items(itemCount) = state.Extras(valueIndex)
								itemCount = itemCount + 1
							Next
						Else
							valueIndex = valueIndex + 1
							state.Items(itemCount) = state.Extras(valueIndex)
							itemCount = itemCount + 1
						End If
					Case StringTable.ReadString(517306)
						' Operator and function tokens are applied by EvaluateOpcode, which works
						' on Items and itemCount in place; a message in state.Prefix stops the
						' evaluation with DefaultValue left as it was.
						InputParser.EvaluateOpcode(opCode, argA, argB, argC, argD, opCount, tokenIndex, state.ColumnNames, state.Items, itemCount, token, state.Prefix, state.Weights, opFlag)
						If Len(state.Prefix) > 0 Then Exit Sub
				End Select
				tokenIndex = tokenIndex + 1
			Loop

			' The result is the entry on top of the value stack, at itemCount − 1.
			state.DefaultValue = state.Items(itemCount - 1)
		Next
	End Sub


	' *****************************************************************************
	' * Routine: ParseEquation
	' *
	' * Description: Parses the expression text into tokens (functions, column
	' * references, numbers and operators) and stores them in postfix order.
	' * Any error message is returned in the state's Prefix.
	' *
	' ****************************************************************************/
	Public Sub ParseEquation(ByRef state As AppEnums.ExportSettings, ByRef layout As AppEnums.ColumnLayout)
		Dim functionTag As String
		Dim rangeSepCount As Integer
		Dim scanChar As String
		Dim rangeCount As Integer
		Dim expressionCopy, functionCall, symbolChars, valueChars As String
		Dim firstIndex, lastIndex As Double
		Dim position As Integer
		Dim token As String
		Dim rangeOther, scanPos, rangeFirst As Integer
		Dim firstDigits, nextChar As String
		Dim functionIndex As Integer
		Dim block As String
		Dim replacement As String = ""
		Dim currentLength, inQuote As Integer
		' The text as typed is kept for the message given when several columns appear without any
		' operator.
		Dim originalText As String = state.Suffix

		' Each preparation step reports failure through state.Prefix, and the routine returns at
		' the first non-empty message.
		InputParser.ExpandBlocks(state.Suffix, state.Prefix)
		If Len(state.Prefix) > 0 Then Exit Sub

		' SplitSegments fills state.Footers, which EvaluateExpression later reads for 306717
		' tokens.
		InputParser.SplitSegments(state.Suffix, state.StartColumn, state.Footers, state.StartRow, state.Prefix)
		If Len(state.Prefix) > 0 Then Exit Sub

		Dim index, charCode, rangeEnd, rangeLast, exprLength, lastRow, nameLength, maxColumn, capacity, minColumn, maxNameLength, multiArgument, length, argTotal, depth, parenPos, scanStart, signMode As Integer
		Dim lastDigits As String
		Dim startLength, blockStart As Integer
		Dim leadChars, operatorChars As String
		Dim tokenCount As Integer
		Dim columnName, columnTag As String
		Dim hasOperator As Boolean
		Dim functionNo As Integer

		' Every 50523 string is removed and the text uppercased; if what remains sorts no higher
		' than the 50523 string there is nothing to parse and the routine returns.
		ListSamples.RemoveAllOccurrences(state.Suffix, StringTable.ReadString(50523))
		state.Suffix = UCase(state.Suffix)
		If state.Suffix <= StringTable.ReadString(50523) Then Exit Sub

		' Token arrays start at layout.Left slots and GrowTokenArrays enlarges them as tokens are
		' added. Tags is emptied until the new postfix list is saved at the end.
		ReDim state.Items(layout.Left)
		ReDim state.RowNames(layout.Left)
		ReDim state.ColumnNames(layout.Left)
		ReDim state.Tags(0)
		ReDim state.Headers(layout.Left)
		ReDim state.Extras(layout.Left)
		ReDim state.Positions(layout.Left)
		ReDim state.Ranges(layout.Left)
		state.EndRow = 0

		If state.Prefix > StringTable.ReadString(50523) Then Exit Sub

		InputParser.BuildSuggestion(1, state.Suffix, state.Prefix)
		If state.Prefix > StringTable.ReadString(50523) Then Exit Sub

		InputParser.BuildSuggestion(2, state.Suffix, state.Prefix)
		If state.Prefix > StringTable.ReadString(50523) Then Exit Sub

		' Mark the names of known functions
		For functionNo = 1 To GlobalSettings.ColumnCount
			index = GlobalSettings.ColumnWidths(functionNo)
			If GlobalSettings.ColumnDescriptors(index).Name <> StringTable.ReadString(478492) Then
				' Each function name, reached through the index in GlobalSettings.ColumnWidths and
				' skipping those named 478492, that appears followed by 37525 gets the 956993
				' marker and is lowercased. Lowercasing keeps later names in this loop from
				' matching inside text already marked, since InStr compares case-sensitively here.
				functionCall = GlobalSettings.ColumnDescriptors(index).Name & StringTable.ReadString(37525)
				If InStr(state.Suffix, functionCall) > 0 Then
					If GlobalSettings.ColumnDescriptors(index).ArgumentCount >= 2 Then multiArgument = 1
					functionTag = StringTable.ReadString(956993) & LCase(functionCall)
					state.Suffix = ListSamples.ReplaceAll(state.Suffix, functionCall, functionTag)
				End If
			End If
		Next

		' Uppercasing again undoes that lowercasing once all names are marked; the markers stay.
		state.Suffix = UCase(state.Suffix)

		' Each block starting at a 1420295 string is cut out up to the 37224 that brings bracket
		' depth back to 0, then wrapped in an extra 37525 and 37224 pair. Inside the block 1420295
		' is swapped for 1420304 so the loop does not find the same block again; the swap is
		' undone after the loop.
		Do While InStr(state.Suffix, StringTable.ReadString(1420295)) > 0
			blockStart = InStr(state.Suffix, StringTable.ReadString(1420295))
			exprLength = Len(state.Suffix)
			depth = 0
			block = ""
			For index = blockStart To exprLength
				block = block & Mid(state.Suffix, index, 1)
				If Mid(state.Suffix, index, 1) = StringTable.ReadString(37525) Then
					depth = depth + 1
				ElseIf Mid(state.Suffix, index, 1) = StringTable.ReadString(37224) Then
					depth = depth - 1
					If depth = 0 Then
						' Setting index to exprLength ends the scan right after the matching
						' closer.
						index = exprLength
						replacement = ListSamples.ReplaceAll(block, StringTable.ReadString(1420295), StringTable.ReadString(1420304))
					End If
				End If
			Next
			replacement = StringTable.ReadString(37525) & replacement & StringTable.ReadString(37224)
			state.Suffix = ListSamples.ReplaceAll(state.Suffix, block, replacement)
		Loop

		If InStr(state.Suffix, StringTable.ReadString(1420304)) > 0 Then
			state.Suffix = ListSamples.ReplaceAll(state.Suffix, StringTable.ReadString(1420304), StringTable.ReadString(1420295))
		End If

		' A 1420313 string may appear at most once; a second one gives message 530. When present,
		' state.Weights is sized to GlobalSettings.FirstRowIndex.
		If InStr(state.Suffix, StringTable.ReadString(1420313)) > 0 Then
			index = InStr(state.Suffix, StringTable.ReadString(1420313))
			If InStr(index + 1, state.Suffix, StringTable.ReadString(1420313)) <> 0 Then
				state.Prefix = GlobalSettings.UpdateMessages(530)
				Exit Sub
			End If
			ReDim state.Weights(GlobalSettings.FirstRowIndex)
		End If

		' 956996 is folded into the 956993 marker so later steps test only one marker.
		state.Suffix = ListSamples.ReplaceAll(state.Suffix, StringTable.ReadString(956996), StringTable.ReadString(956993))

		' Lower the letters of each marked function name
		exprLength = Len(state.Suffix)
		position = 1
		Do
			position = InStr(position, state.Suffix, StringTable.ReadString(956993))
			If position > 0 Then
				For index = position + 1 To exprLength
					charCode = Asc(Mid(state.Suffix, index, 1))
					' Only A to Z (codes 65 to 90) are lowered, by adding 32; the first other
					' character ends the name. The search resumes one past the marker.
					If Not (65 <= charCode And charCode <= 90) Then Exit For
					Mid(state.Suffix, index, 1) = Chr(charCode + 32)
				Next
				position = position + 1
			End If
		Loop Until position = 0 Or position >= exprLength

		' Character sets for the sign scan and the tokenizer: PrimaryText joins the lead and
		' operator sets, and GlobalSettings.PrinterName the symbol and value sets.
		leadChars = StringTable.ReadString(1422653) & Values.PrimaryText
		operatorChars = StringTable.ReadString(957435) & Values.PrimaryText
		symbolChars = StringTable.ReadString(1422676) & GlobalSettings.PrinterName
		valueChars = StringTable.ReadString(1422699) & GlobalSettings.PrinterName

		exprLength = Len(state.Suffix)
		inQuote = 0
		' Texts of two characters or fewer skip this scan. A run of symbolChars characters is
		' scanned when it opens the text (signMode 1) or follows a leadChars character (signMode
		' 2). Inside the run each 435369 is swapped for 261249 until after the column names are
		' replaced; a 295317 opens a quoted stretch and the next one ends the run.
		If exprLength > 2 Then
			position = 1
			Do
				token = Mid(state.Suffix, position, 1)
				nextChar = Mid(state.Suffix, position + 1, 1)
				signMode = 0
				If position = 1 And InStr(symbolChars, token) > 0 Then signMode = 1
				If InStr(leadChars, token) > 0 And InStr(symbolChars, nextChar) > 0 Then signMode = 2
				If signMode > 0 Then
					For index = position + 1 To exprLength
						token = Mid(state.Suffix, index, 1)
						If InStr(symbolChars, token) > 0 Then
							If token = StringTable.ReadString(295317) Then
								If inQuote = 0 Then
									inQuote = 1
									position = position + 1
									Continue For
								End If
								inQuote = 0
								Exit For
							End If
							position = position + 1
						ElseIf token = StringTable.ReadString(435369) Then
							Mid(state.Suffix, index, 1) = StringTable.ReadString(261249)
							position = position + 1
						Else
							position = position + 1
							Exit For
						End If
					Next
				Else
					position = position + 1
				End If
			Loop While position < exprLength
		End If

		' Replace column names with their column numbers, longest names first
		maxNameLength = 0
		For index = 1 To GlobalSettings.FirstRowIndex
			nameLength = Len(GlobalSettings.ColumnNames(index))
			If nameLength > maxNameLength Then maxNameLength = nameLength
		Next

		' startLength equals maxNameLength, so the length test below always passes. Going from
		' long to short means a longer name such as ABC is replaced by its tag before AB is
		' searched, so AB cannot match inside it.
		startLength = maxNameLength
		state.Row = 0
		capacity = 100
		ReDim state.Positions(capacity)

		For length = startLength To 1 Step -1
			If length <= maxNameLength Then
				For index = 1 To GlobalSettings.FirstRowIndex
					columnName = UCase(GlobalSettings.ColumnNames(index))
					If Len(columnName) = length Then
						If InStr(state.Suffix, columnName) > 0 Then
							' Each found name becomes the 517849 string followed by its column
							' number. state.Row counts the names found and state.Positions records
							' their columns, growing 100 slots at a time; RowLimit keeps the
							' largest last filled row among them.
							columnTag = StringTable.ReadString(517849) & Format(index, "")
							state.Suffix = ListSamples.ReplaceWithMode(0, state.Suffix, columnName, columnTag)
							state.Row = state.Row + 1
							If state.Row > capacity Then
								capacity = capacity + 100
								ReDim Preserve state.Positions(capacity)
							End If
							state.Positions(state.Row) = index
							lastRow = ProcDataHelpers.FindLastFilledRow(index, layout.Top)
							If state.RowLimit < lastRow Then state.RowLimit = lastRow
						End If
					End If
				Next
			End If
		Next

		' When the 1420322 string appears, Positions is rebuilt to hold every column from the
		' lowest to the highest found and RowLimit is recomputed over them: with columns 5, 2 and
		' 7 found, Row becomes 6 and Positions holds 2 to 7.
		If InStr(state.Suffix, StringTable.ReadString(1420322)) > 0 Then
			maxColumn = state.Positions(1)
			minColumn = maxColumn
			state.RowLimit = 0
			For index = 2 To state.Row
				If state.Positions(index) > maxColumn Then maxColumn = state.Positions(index)
				If state.Positions(index) < minColumn Then minColumn = state.Positions(index)
			Next
			state.Row = maxColumn - minColumn + 1
			ReDim state.Positions(state.Row)
			For index = 1 To state.Row
				state.Positions(index) = index + minColumn - 1
				lastRow = ProcDataHelpers.FindLastFilledRow(state.Positions(index), layout.Top)
				If state.RowLimit < lastRow Then state.RowLimit = lastRow
			Next
		End If

		' With layout.Count = 1, a positive RowLimit sets state.Height, and with no filled rows
		' Height is copied into RowLimit instead; for any other count RowLimit takes Height.
		If layout.Count = 1 Then
			If state.RowLimit > 0 Then
				state.Height = state.RowLimit
			Else
				state.RowLimit = state.Height
			End If
		Else
			state.RowLimit = state.Height
		End If

		' Undoes the 435369 swap from the sign scan, then replaces 957006 with 957021.
		state.Suffix = ListSamples.ReplaceAll(state.Suffix, StringTable.ReadString(261249), StringTable.ReadString(435369))
		state.Suffix = ListSamples.ReplaceAll(state.Suffix, StringTable.ReadString(957006), StringTable.ReadString(957021))

		' Any letter left over is an unknown name
		For index = 65 To 90
			' Code 69, the letter E, is exempt from this check; any other leftover letter makes
			' BuildCriteria build the message from the text and the columns found.
			If index <> 69 Then
				If InStr(state.Suffix, Chr(index)) > 0 Then
					state.Prefix = FilterEvaluator.BuildCriteria(state.Suffix, "", state.Row, state.Positions)
					Exit Sub
				End If
			End If
		Next

		' A 1420327 string left in the text is reported the same way.
		If InStr(state.Suffix, StringTable.ReadString(1420327)) > 0 Then
			state.Prefix = FilterEvaluator.BuildCriteria(state.Suffix, "", state.Row, state.Positions)
			Exit Sub
		End If

		FilterEvaluator.ExtractKeywordTerms(state.Suffix, state.Prefix)
		If state.Prefix <> "" Then Exit Sub

		' Split the expression into tokens
		state.Suffix = UCase(state.Suffix)
		exprLength = Len(state.Suffix)
		tokenCount = 0
		position = 1
		' Each branch consumes one token from position and leaves position on the first character
		' after it; the loop also ends as soon as state.Prefix holds a message.
		Do While position <= exprLength And state.Prefix = ""
			token = Mid(state.Suffix, position, 1)
			' A 956993 marker starts a function name that runs up to the next 37525. After the
			' update, position sits on that 37525, which the next pass reads as its own token. The
			' name is swapped for its descriptor's Code, searched over ColumnDescriptors 1 to
			' ColumnCount; an unknown name gives messages 533 and 534.
			If token = StringTable.ReadString(956993) Then
				hasOperator = True
				parenPos = InStr(position, state.Suffix, StringTable.ReadString(37525))
				token = Mid(state.Suffix, position + 1, parenPos - position - 1)
				position = position + Len(token) + 1
				functionIndex = 0
				For index = 1 To GlobalSettings.ColumnCount
					If GlobalSettings.ColumnDescriptors(index).Name = token Then
						token = GlobalSettings.ColumnDescriptors(index).Code
						functionIndex = index
						Exit For
					End If
				Next
				If functionIndex = 0 Then
					state.Prefix = GlobalSettings.UpdateMessages(533) & StringTable.ReadString(50523) & token & StringTable.ReadString(50523) & GlobalSettings.UpdateMessages(534)
					Exit Sub
				End If
				' For codes listed in 1420511, the text inside the call is scanned at bracket
				' depth 1: each PrimaryText adds 1 and each range found by ParseRangeBounds adds
				' its rangeCount and is skipped. argTotal is appended to the token, so three plain
				' arguments split by two PrimaryText separators give 2.
				If InStr(StringTable.ReadString(1420511), token) > 0 Then
					argTotal = 0
					scanPos = position + 1
					depth = 1
					expressionCopy = state.Suffix
					Do While depth > 0
						scanChar = Mid(state.Suffix, scanPos, 1)
						If scanChar = StringTable.ReadString(37525) Then depth = depth + 1
						If scanChar = StringTable.ReadString(37224) Then depth = depth - 1
						If scanChar = Values.PrimaryText And depth = 1 Then argTotal = argTotal + 1
						If scanChar = StringTable.ReadString(244243) And depth = 1 Then
							scanStart = scanPos
							InputParser.ParseRangeBounds(expressionCopy, GlobalSettings.FirstRowIndex, scanStart, rangeCount, rangeFirst, rangeLast, rangeOther, rangeEnd, state.Prefix)
							If state.Prefix > "" Then Exit Sub
							argTotal = argTotal + rangeCount
							scanPos = rangeEnd - 1
						End If
						scanPos = scanPos + 1
					Loop
				End If
				tokenCount = tokenCount + 1
				GrowTokenArrays(state, layout, tokenCount)
				state.Headers(tokenCount) = token
				If InStr(StringTable.ReadString(1420511), token) > 0 Then
					state.Headers(tokenCount) = token & CStr(argTotal)
				End If
			ElseIf token = StringTable.ReadString(517849) Then
				' A 517849 tag is a column reference. Characters from the 1420332 set are appended
				' to it; those not in 1420322 become digits of the first column before a 244243
				' separator and of the last column after it, and a second separator gives message
				' 491.
				nextChar = Mid(state.Suffix, position + 1, 1)
				If nextChar = StringTable.ReadString(244243) Then
					rangeSepCount = 1
				Else
					rangeSepCount = 0
				End If
				firstDigits = ""
				lastDigits = ""
				Do While InStr(StringTable.ReadString(1420332), nextChar) > 0 And position <= exprLength
					position = position + 1
					token = token & nextChar
					If InStr(StringTable.ReadString(1420322), nextChar) = 0 Then
						If rangeSepCount = 0 Then
							firstDigits = firstDigits & nextChar
						Else
							lastDigits = lastDigits & nextChar
						End If
					End If
					nextChar = Mid(state.Suffix, position + 1, 1)
					If nextChar = StringTable.ReadString(244243) Then
						rangeSepCount = rangeSepCount + 1
						If rangeSepCount > 1 Then
							state.Prefix = GlobalSettings.UpdateMessages(491)
							Exit Sub
						End If
					End If
				Loop
				' Each reference adds one state.Ranges entry, numbered by EndRow, which
				' EvaluateExpression walks in the same order.
				state.EndRow = state.EndRow + 1
				position = position + 1
				tokenCount = tokenCount + 1
				GrowTokenArrays(state, layout, tokenCount)
				state.Headers(tokenCount) = token
				' The first column must lie in 1 to GlobalSettings.FirstRowIndex. A last column of
				' 0 means a single column; any other must be in range too, and a reversed span is
				' swapped, so columns 7 to 3 are stored as Start 3 and End 7.
				firstIndex = Int(SpecialFunctions.ParseDouble(firstDigits))
				If firstIndex <= 0 Or firstIndex > GlobalSettings.FirstRowIndex Then
					state.Prefix = FilterEvaluator.BuildCriteria(state.Suffix, token, state.Row, state.Positions)
					Exit Sub
				End If
				lastIndex = Int(SpecialFunctions.ParseDouble(lastDigits))
				If lastIndex <> 0 Then
					If lastIndex <= 0 Or lastIndex > GlobalSettings.FirstRowIndex Then
						state.Prefix = FilterEvaluator.BuildCriteria(state.Suffix, token, state.Row, state.Positions)
						Exit Sub
					End If
					If lastIndex > 0 AndAlso firstIndex > lastIndex Then
						SpecialFunctions.Swap(firstIndex, lastIndex)
					End If
				End If
				state.Ranges(state.EndRow).Start = CInt(firstIndex)
				state.Ranges(state.EndRow).End = CInt(lastIndex)
			ElseIf StringTable.ReadString(388185) = token Then
				' A 388185 character starts a token of exactly four characters, taken as it
				' stands.
				tokenCount = tokenCount + 1
				GrowTokenArrays(state, layout, tokenCount)
				state.Headers(tokenCount) = Mid(state.Suffix, position, 4)
				position = position + 4
			ElseIf InStr(valueChars, token) > 0 Then
				' A run of valueChars characters forms one value token; a 435369 inside it also
				' takes the character after it, whatever that is. A token that is exactly
				' GlobalSettings.PrinterName becomes the −1.7E+308 sentinel text.
				currentLength = Len(state.Suffix)
				nextChar = Mid(state.Suffix, position + 1, 1)
				Do While InStr(valueChars, nextChar) > 0 And currentLength >= position
					token = token & nextChar
					position = position + 1
					If nextChar = StringTable.ReadString(435369) Then
						token = token & Mid(state.Suffix, position + 1, 1)
						position = position + 1
					End If
					nextChar = Mid(state.Suffix, position + 1, 1)
				Loop
				position = position + 1
				tokenCount = tokenCount + 1
				GrowTokenArrays(state, layout, tokenCount)
				state.Headers(tokenCount) = token
				If state.Headers(tokenCount) = GlobalSettings.PrinterName Then
					state.Headers(tokenCount) = Format(-1.7E+308, "")
				End If
			ElseIf InStr(operatorChars, token) > 0 Then
				' Apart from PrimaryText and 37224, an operator character absorbs following
				' 241810, 244249 or 244246 characters into one compound; a character followed by
				' itself gives message 494. The compounds 956782 or 397904, 956787 or 397909, and
				' 956792 or 397914 become 1109856, 295249 and 955617; any other compound gives
				' message 495.
				hasOperator = True
				If token <> Values.PrimaryText And token <> StringTable.ReadString(37224) Then
					nextChar = Mid(state.Suffix, position + 1, 1)
					Do While nextChar = StringTable.ReadString(241810) Or nextChar = StringTable.ReadString(244249) Or nextChar = StringTable.ReadString(244246)
						If token = nextChar Then
							state.Prefix = GlobalSettings.UpdateMessages(494) & StringTable.ReadString(50523) & nextChar & StringTable.ReadString(957475)
							Exit Sub
						End If
						token = token & nextChar
						position = position + 1
						nextChar = Mid(state.Suffix, position + 1, 1)
					Loop
					If token = StringTable.ReadString(956782) Or token = StringTable.ReadString(397904) Then
						token = StringTable.ReadString(1109856)
					ElseIf token = StringTable.ReadString(956787) Or token = StringTable.ReadString(397909) Then
						token = StringTable.ReadString(295249)
					ElseIf token = StringTable.ReadString(956792) Or token = StringTable.ReadString(397914) Then
						token = StringTable.ReadString(955617)
					ElseIf Len(token) > 1 Then
						state.Prefix = GlobalSettings.UpdateMessages(495)
						Exit Sub
					End If
				End If
				position = position + 1
				tokenCount = tokenCount + 1
				GrowTokenArrays(state, layout, tokenCount)
				state.Headers(tokenCount) = token
			Else
				' Any other character cannot start a token, and BuildCriteria builds the message.
				state.Prefix = FilterEvaluator.BuildCriteria(state.Suffix, token, state.Row, state.Positions)
				Exit Sub
			End If
		Loop

		' Margin is the token count that ToPostfix reads.
		state.Margin = tokenCount

		' Several column references with no operator or function among them are rejected, with the
		' original text quoted in the message; a single reference alone is allowed.
		If Not hasOperator And state.Row > 1 Then
			state.Prefix = StringTable.ReadString(1421165) & ListSamples.Quote(originalText, False) & StringTable.ReadString(1422724)
			Exit Sub
		End If

		' ParseEquation stops before saving when state.MinWidth is nonzero after ToPostfix.
		' Otherwise the postfix list is copied into Tags, sized to EndColumn, so
		' EvaluateExpression can restore it for each row.
		ToPostfix(state)
		If state.MinWidth <> 0 Then Exit Sub

		ReDim state.Tags(state.EndColumn)
		For tokenCount = 1 To state.EndColumn
			state.Tags(tokenCount) = state.ColumnNames(tokenCount)
		Next
	End Sub

	' The token arrays grow by 500 slots at a time, in every branch that adds a token.
	Private Sub GrowTokenArrays(ByRef state As AppEnums.ExportSettings, ByRef layout As AppEnums.ColumnLayout, tokenCount As Integer)
		' layout.Left is the shared capacity and grows with the arrays; since each call follows a
		' single increment of tokenCount, one step of 500 is always enough. Tags is not grown here
		' because it is sized only after ToPostfix.
		If tokenCount > layout.Left Then
			layout.Left = layout.Left + 500
			ReDim Preserve state.Items(layout.Left)
			ReDim Preserve state.RowNames(layout.Left)
			ReDim Preserve state.ColumnNames(layout.Left)
			ReDim Preserve state.Headers(layout.Left)
			ReDim Preserve state.Extras(layout.Left)
			ReDim Preserve state.Positions(layout.Left)
			ReDim Preserve state.Ranges(layout.Left)
		End If
	End Sub


	' *****************************************************************************
	' * Routine: NormalizeReference
	' *
	' * Description: Rewrites the conditions of a clause so that dates compared
	' * with date columns become numbers.
	' *
	' ****************************************************************************/
	Public Function NormalizeReference(text As String) As Object
		Dim hasDates As Boolean
		Dim dateColumns(GlobalSettings.FirstRowIndex) As Integer
		Dim dateCount, col As Integer
		Dim parts(), pieces() As String
		Dim result As String
		Dim partCount, pieceCount As Integer
		Dim prepared As String
		Dim partIndex, pieceIndex As Integer

		' Collects the columns whose ProcedureRecords entry is Values.DataKind.Tertiary; only
		' whether any exist changes the result, and with none the text is returned as given.
		For col = 1 To GlobalSettings.FirstRowIndex
			If GlobalSettings.ProcedureRecords(col) = Values.DataKind.Tertiary Then
				dateCount = dateCount + 1
				dateColumns(dateCount) = col
				hasDates = True
			End If
		Next
		ReDim Preserve dateColumns(dateCount)

		If hasDates Then
			ReDim parts(0)
			ReDim pieces(0)
			result = ""
			' The text goes through TransformQuotedText, is split into parts at 261249 and each
			' part into pieces at 388016, and each piece is rewritten by RewriteRange. Parts are
			' rejoined with 37525 and pieces with 37224 in place of the split characters; an empty
			' part or piece emits just that joiner.
			prepared = ProcDataHelpers.TransformQuotedText(text, "")
			partCount = SeriesModule.SplitByAnyChar(prepared, StringTable.ReadString(261249), parts)
			For partIndex = 1 To partCount
				If parts(partIndex) = "" Then
					result = result & StringTable.ReadString(37525)
				Else
					pieceCount = SeriesModule.SplitByAnyChar(parts(partIndex), StringTable.ReadString(388016), pieces)
					For pieceIndex = 1 To pieceCount
						If pieces(pieceIndex) = "" And Not (partIndex = partCount) Then
							result = result & StringTable.ReadString(37224)
						Else
							result = result & RewriteRange(pieces(pieceIndex))
							If pieceIndex <> pieceCount Then
								result = result & StringTable.ReadString(37224)
							End If
						End If
					Next
					If partIndex <> partCount Then
						result = result & StringTable.ReadString(37525)
					End If
				End If
			Next
			' Leftover comparison characters 534392, 534395 and 293506 are mapped to 241810,
			' 244249 and 244246, the same mapping RewriteRange applies to the operators it finds.
			result = Replace(result, StringTable.ReadString(534392), StringTable.ReadString(241810))
			result = Replace(result, StringTable.ReadString(534395), StringTable.ReadString(244249))
			result = Replace(result, StringTable.ReadString(293506), StringTable.ReadString(244246))
			Return result
		End If
		Return text
	End Function


	' *****************************************************************************
	' * Routine: ApplyRangeFunctions
	' *
	' * Description: Rewrites the conditions of a clause that hold lists or
	' * refer to date columns.
	' *
	' ****************************************************************************/
	Public Function ApplyRangeFunctions(text As String) As String
		Dim dateNames() As String
		' The clause is rewritten only when it holds PrimaryText or names a Tertiary column;
		' otherwise it is returned as given.
		Dim hasSeparator As Boolean = InStr(text, Values.PrimaryText) <> 0
		ReDim dateNames(GlobalSettings.FirstRowIndex)
		Dim dateCount, col As Integer
		Dim parts(), pieces() As String
		Dim result As String
		Dim partCount, pieceCount As Integer
		Dim prepared As String
		Dim partIndex, pieceIndex As Integer

		' Collects the RowNames of Tertiary columns that appear in the uppercased text;
		' NormalizeConstraint compares fields against these names after uppercasing the field.
		For col = 1 To GlobalSettings.FirstRowIndex
			If GlobalSettings.ProcedureRecords(col) = Values.DataKind.Tertiary Then
				If InStr(UCase(text), GlobalSettings.RowNames(col)) <> 0 Then
					dateCount = dateCount + 1
					dateNames(dateCount) = GlobalSettings.RowNames(col)
				End If
			End If
		Next
		ReDim Preserve dateNames(dateCount)

		If hasSeparator Or dateCount > 0 Then
			ReDim parts(0)
			ReDim pieces(0)
			result = ""
			' Splits, rejoins and maps operators as NormalizeReference does, but each piece goes
			' through NormalizeConstraint with the collected names.
			prepared = ProcDataHelpers.TransformQuotedText(text, "")
			partCount = SeriesModule.SplitByAnyChar(prepared, StringTable.ReadString(261249), parts)
			For partIndex = 1 To partCount
				If parts(partIndex) = "" Then
					result = result & StringTable.ReadString(37525)
				Else
					pieceCount = SeriesModule.SplitByAnyChar(parts(partIndex), StringTable.ReadString(388016), pieces)
					For pieceIndex = 1 To pieceCount
						If pieces(pieceIndex) = "" And Not (partIndex = partCount) Then
							result = result & StringTable.ReadString(37224)
						Else
							result = result & NormalizeConstraint(pieces(pieceIndex), dateCount, dateNames)
							If pieceIndex <> pieceCount Then
								result = result & StringTable.ReadString(37224)
							End If
						End If
					Next
					If partIndex <> partCount Then
						result = result & StringTable.ReadString(37525)
					End If
				End If
			Next
			result = Replace(result, StringTable.ReadString(534392), StringTable.ReadString(241810))
			result = Replace(result, StringTable.ReadString(534395), StringTable.ReadString(244249))
			result = Replace(result, StringTable.ReadString(293506), StringTable.ReadString(244246))
			Return result
		End If
		Return text
	End Function


	' *****************************************************************************
	' * Routine: NormalizeConstraint
	' *
	' * Description: Rewrites a single comparison. A list of values becomes one
	' * comparison per value; dates compared with date columns become numbers.
	' *
	' ****************************************************************************/
	Public Function NormalizeConstraint(condition As String, dateCount As Integer, dateNames As String()) As String
		Dim sides(), items() As String
		Dim ch, nextCh, joiner As String
		Dim isList As Boolean
		Dim length As Integer = Len(condition)
		ReDim sides(2)
		ReDim items(1)
		Dim compareOp As String = ""
		joiner = ""
		Dim sideCount, itemCount As Integer
		Dim work As String
		Dim other As String = ""
		Dim field As String = ""
		Dim result As String = ""
		work = condition

		' A 293509 anywhere marks the condition as a list of values.
		If InStr(work, StringTable.ReadString(293509)) <> 0 Then isList = True

		Dim pos, dateIndex, itemIndex, valueIndex As Integer
		Dim matched As Boolean
		Dim nameIndex As Integer

		' The first operator character found decides the split and ends the scan: 534392 gives
		' 241810 with joiner 395416; 534395 gives 244249, or 397909 when followed by 534392;
		' 293506 gives 244246, or 397914 or 397904 when followed by 534395 or 534392. All but the
		' first use joiner 306623, and for two-character forms the second character is removed
		' from the whole text before splitting.
		For pos = 1 To length
			ch = Mid(work, pos, 1)
			Select Case ch
				Case StringTable.ReadString(534392)
					sideCount = SeriesModule.SplitByAnyChar(work, ch, sides)
					compareOp = StringTable.ReadString(241810)
					joiner = StringTable.ReadString(395416)
					Exit For
				Case StringTable.ReadString(534395)
					' A 534395 or 293506 in the last position is not treated as an operator, and
					' the scan moves on.
					If pos < length Then
						nextCh = Mid(work, pos + 1, 1)
						If nextCh = StringTable.ReadString(534392) Then
							work = Replace(work, StringTable.ReadString(534392), "")
							sideCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(534395), sides)
							compareOp = StringTable.ReadString(397909)
							joiner = StringTable.ReadString(306623)
							Exit For
						End If
						sideCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(534395), sides)
						joiner = StringTable.ReadString(306623)
						compareOp = StringTable.ReadString(244249)
						Exit For
					End If
				Case StringTable.ReadString(293506)
					If pos < length Then
						nextCh = Mid(work, pos + 1, 1)
						If nextCh = StringTable.ReadString(534395) Then
							work = Replace(work, StringTable.ReadString(534395), "")
							sideCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(293506), sides)
							compareOp = StringTable.ReadString(397914)
							joiner = StringTable.ReadString(306623)
							Exit For
						End If
						If nextCh = StringTable.ReadString(534392) Then
							work = Replace(work, StringTable.ReadString(534392), "")
							sideCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(293506), sides)
							compareOp = StringTable.ReadString(397904)
							joiner = StringTable.ReadString(306623)
							Exit For
						End If
						sideCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(293506), sides)
						joiner = StringTable.ReadString(306623)
						compareOp = StringTable.ReadString(244246)
						Exit For
					End If
			End Select
		Next

		' Without an operator, the condition is returned with each 293509 turned into PrimaryText.
		If joiner = "" And compareOp = "" Then
			isList = False
			work = Replace(work, StringTable.ReadString(293509), Values.PrimaryText)
			Return work
		End If

		' For a list, the side holding 293509 is split into items and the other side is the field.
		' Items that look like dates become OLE Automation day numbers when the field matches a
		' date name. Each item becomes its own bracketed comparison, so three items give three
		' comparisons joined by two joiners; if neither side holds 293509, itemCount stays 0 and
		' the result is empty.
		If isList Then
			If InStr(sides(1), StringTable.ReadString(293509)) <> 0 Then
				itemCount = SeriesModule.SplitByAnyChar(sides(1), StringTable.ReadString(293509), items)
				field = sides(2)
			ElseIf InStr(sides(2), StringTable.ReadString(293509)) <> 0 Then
				itemCount = SeriesModule.SplitByAnyChar(sides(2), StringTable.ReadString(293509), items)
				field = sides(1)
			End If
			If dateCount > 0 Then
				For dateIndex = 1 To dateCount
					If UCase(field) = dateNames(dateIndex) Then
						For itemIndex = 1 To itemCount
							If ProcDataHelpers.IsDateValue(items(itemIndex)) Then
								items(itemIndex) = CStr(CDate(items(itemIndex)).ToOADate())
							End If
						Next
					End If
				Next
			End If
			For valueIndex = 1 To itemCount
				result = result & StringTable.ReadString(37525) & field & compareOp & items(valueIndex) & StringTable.ReadString(37224)
				If valueIndex < itemCount Then
					result = result & joiner
				End If
			Next
		ElseIf dateCount > 0 Then
			' The side matching a date name becomes the field and a date on the other side becomes
			' a day number; the result always puts the field on the left with compareOp unchanged.
			' With no match the condition is returned as given.
			For nameIndex = 1 To dateCount
				If UCase(sides(1)) = dateNames(nameIndex) Then
					field = sides(1)
					other = sides(2)
					If ProcDataHelpers.IsDateValue(other) Then
						other = CStr(CDate(other).ToOADate())
					End If
					matched = True
					Exit For
				End If
				If UCase(sides(2)) = dateNames(nameIndex) Then
					field = sides(2)
					other = sides(1)
					If ProcDataHelpers.IsDateValue(other) Then
						other = CStr(CDate(other).ToOADate())
					End If
					matched = True
					Exit For
				End If
			Next
			If matched Then
				result = field & compareOp & other
			Else
				result = condition
			End If
		Else
			result = condition
		End If
		Return result
	End Function


	' *****************************************************************************
	' * Routine: RewriteRange
	' *
	' * Description: Rewrites a single comparison so that a date compared with a
	' * date column becomes a number.
	' *
	' ****************************************************************************/
	Public Function RewriteRange(condition As String) As String
		Dim sides() As String
		Dim ch, nextCh, rightSide As String
		Dim length As Integer = Len(condition)
		ReDim sides(2)
		Dim compareOp As String = ""
		Dim sideCount As Integer
		Dim leftSide As String = ""
		rightSide = ""
		Dim pos, col As Integer

		' The first operator character decides the split: 534392 gives 241810, 534395 gives
		' 244249, and 293506 gives 244246, or 397914 when followed by 534395, which is then
		' removed from the whole condition. A 293506 in the last position is passed over, and only
		' the first two sides are used.
		For pos = 1 To length
			ch = Mid(condition, pos, 1)
			Select Case ch
				Case StringTable.ReadString(534392)
					sideCount = SeriesModule.SplitByAnyChar(condition, ch, sides)
					compareOp = StringTable.ReadString(241810)
					Exit For
				Case StringTable.ReadString(534395)
					sideCount = SeriesModule.SplitByAnyChar(condition, StringTable.ReadString(534395), sides)
					compareOp = StringTable.ReadString(244249)
					Exit For
				Case StringTable.ReadString(293506)
					If pos < length Then
						nextCh = Mid(condition, pos + 1, 1)
						If nextCh = StringTable.ReadString(534395) Then
							condition = Replace(condition, StringTable.ReadString(534395), "")
							sideCount = SeriesModule.SplitByAnyChar(condition, StringTable.ReadString(293506), sides)
							compareOp = StringTable.ReadString(397914)
							Exit For
						End If
						sideCount = SeriesModule.SplitByAnyChar(condition, StringTable.ReadString(293506), sides)
						compareOp = StringTable.ReadString(244246)
						Exit For
					End If
			End Select
		Next

		' With no operator, the condition is returned as given.
		If compareOp = "" Then Return condition
		leftSide = sides(1)
		rightSide = sides(2)
		' Only the left side is tested: when, uppercased, it matches the RowNames of a Tertiary
		' column and the right side looks like a date, the right side becomes its OLE Automation
		' day number.
		For col = 1 To GlobalSettings.FirstRowIndex
			If UCase(leftSide) = GlobalSettings.RowNames(col) AndAlso GlobalSettings.ProcedureRecords(col) = Values.DataKind.Tertiary Then
				If ProcDataHelpers.IsDateValue(rightSide) Then
					rightSide = CStr(CDate(rightSide).ToOADate())
				End If
			End If
		Next
		Return leftSide & compareOp & rightSide
	End Function


	' *****************************************************************************
	' * Routine: BuildFormulaText
	' *
	' * Description: Joins name and value pairs into the text of a formula.
	' *
	' ****************************************************************************/
	Public Function BuildFormulaText(count As Integer, ByRef names As String(), ByRef settings As String()) As String
		Dim name As String
		Dim result As String = ""
		Dim value As String
		Dim index As Integer

		' Pairs are emitted in order as 50523, name, PrimaryText, value and SecondaryText; a pair
		' whose trimmed name and value are both empty is skipped.
		For index = 1 To count
			name = Trim(names(index))
			value = Trim(settings(index))
			' A name holding PrimaryText is wrapped in 37525 and 37224 unless it already holds
			' 37525, since SplitArguments does not split at a PrimaryText inside brackets.
			If InStr(name, Values.PrimaryText) <> 0 Then
				If InStr(name, StringTable.ReadString(37525)) = 0 Then
					name = StringTable.ReadString(37525) & name & StringTable.ReadString(37224)
				End If
			End If
			If name.Length > 0 Or value.Length > 0 Then
				result = result & StringTable.ReadString(50523) & name & Values.PrimaryText & value & Values.SecondaryText
			End If
		Next

		' The trailing SecondaryText is dropped and the list wrapped in 478544 and 37224; with no
		' pairs the result is just those two strings.
		If Right(result, 1) = Values.SecondaryText Then
			result = Trim(Left(result, result.Length - 1))
		End If
		Return StringTable.ReadString(478544) & result & StringTable.ReadString(37224)
	End Function


	' *****************************************************************************
	' * Routine: ParseArguments
	' *
	' * Description: Splits a filter statement into its conditions and values.
	' * Returns the number of pairs found.
	' *
	' ****************************************************************************/
	Public Function ParseArguments(text As String, ByRef conditions As String(), ByRef settings As String()) As Integer
		Dim items(), parts() As String
		Dim count As Integer
		Dim head As String
		Dim itemCount, partCount As Integer
		Dim body As String = text
		' head is the first seven characters; after 424612 and 424615 are turned into 37525, an
		' uppercase match with 424618 marks text whose items are split into condition and value
		' pairs.
		head = Left(body, 7)
		ReDim items(0)
		ReDim parts(0)
		ReDim conditions(0)
		ReDim settings(0)
		Dim itemIndex As Integer
		Dim parsedFilter As AppEnums.FilterType
		Dim k As Integer

		' Blank text returns 0 with both arrays sized 0.
		If Trim(text) <> "" Then
			head = Replace(head, StringTable.ReadString(424612), StringTable.ReadString(37525))
			head = Replace(head, StringTable.ReadString(424615), StringTable.ReadString(37525))
			If UCase(head) = StringTable.ReadString(424618) Then
				' The seven-character head and one closing 37224, 388013 or 279562 are dropped
				' before SplitTopLevelItems splits the body into items.
				body = Right(body, body.Length - 7)
				If Right(body, 1) = StringTable.ReadString(37224) Or Right(body, 1) = StringTable.ReadString(388013) Or Right(body, 1) = StringTable.ReadString(279562) Then
					body = Left(body, body.Length - 1)
				End If
				itemCount = FilterEvaluator.SplitTopLevelItems(body, items)
				If itemCount >= 1 Then
					ReDim conditions(itemCount)
					ReDim settings(itemCount)
					count = 0
					For itemIndex = 1 To itemCount
						items(itemIndex) = Trim(items(itemIndex))
						If items(itemIndex) <> "" Then
							' Each nonblank item is split by SplitArguments: one part is a value
							' with an empty condition, two or more give condition and value, and
							' parts after the second are ignored. Blank items add nothing, so
							' count can end below itemCount.
							partCount = SplitArguments(items(itemIndex), parts)
							If partCount = 1 Then
								count = count + 1
								conditions(count) = ""
								settings(count) = Trim(parts(1))
							ElseIf partCount >= 2 Then
								count = count + 1
								conditions(count) = Trim(parts(1))
								settings(count) = Trim(parts(2))
							End If
						End If
					Next
				End If
				' The arrays are trimmed to count, and each condition is replaced by the Statement
				' that FilterEvaluator.ParseFilterText makes of it.
				ReDim Preserve conditions(count)
				ReDim Preserve settings(count)
				For k = 1 To count
					FilterEvaluator.ParseFilterText(conditions(k), parsedFilter)
					conditions(k) = parsedFilter.Statement
				Next
			Else
				' Text without the head becomes a single pair: an empty condition and the whole
				' text as value.
				count = 1
				ReDim conditions(count)
				ReDim settings(count)
				conditions(count) = ""
				settings(count) = text
			End If
		End If
		Return count
	End Function


	' *****************************************************************************
	' * Routine: SplitArguments
	' *
	' * Description: Splits an argument list at separators that are outside of
	' * quotes and parentheses. Returns the number of parts.
	' *
	' ****************************************************************************/
	Public Function SplitArguments(text As String, ByRef parts As String()) As Integer
		Dim ch As String
		Dim inParens, inQuotes As Boolean
		Dim length, quoteDepth, parenDepth As Integer
		Dim hasContent As Boolean
		Dim marked As String = ""
		Dim pos As Integer
		length = text.Length

		' Builds a copy of text in which each PrimaryText outside quotes and brackets becomes the
		' 478572 string, then splits the copy there: two top-level separators give three parts,
		' while one inside brackets leaves the text whole.
		For pos = 1 To length
			ch = Mid(text, pos, 1)
			' A 388185 opens quotes at depth 1. Inside quotes another 388185 raises the depth
			' while no quoted content has been seen and lowers it afterwards; quotes close at
			' depth 0. hasContent is never reset, so after the first quoted character later quotes
			' only count down.
			If ch = StringTable.ReadString(388185) Then
				If inQuotes Then
					If Not hasContent Then
						quoteDepth = quoteDepth + 1
					Else
						quoteDepth = quoteDepth - 1
					End If
					If quoteDepth = 0 Then inQuotes = False
				Else
					inQuotes = True
					quoteDepth = 1
				End If
				marked = marked & StringTable.ReadString(388185)
			ElseIf ch = Values.PrimaryText Then
				If inQuotes Or inParens Then
					marked = marked & ch
				Else
					marked = marked & StringTable.ReadString(478572)
				End If
			ElseIf ch = StringTable.ReadString(37525) Then
				' Inside quotes brackets are plain text; outside, only the outermost 37525 sets
				' inParens, nested ones raise parenDepth, and the 37224 that takes parenDepth from
				' 1 to 0 clears it.
				If inQuotes Then
					marked = marked & ch
				ElseIf parenDepth > 0 Then
					parenDepth = parenDepth + 1
					marked = marked & ch
				Else
					parenDepth = 1
					inParens = True
					marked = marked & StringTable.ReadString(37525)
				End If
			ElseIf ch = StringTable.ReadString(37224) Then
				If inQuotes Then
					marked = marked & ch
				ElseIf parenDepth = 1 Then
					parenDepth = 0
					marked = marked & StringTable.ReadString(37224)
					inParens = False
				Else
					parenDepth = parenDepth - 1
					marked = marked & ch
				End If
			ElseIf inQuotes Then
				hasContent = True
				marked = marked & ch
			Else
				marked = marked & ch
			End If
		Next

		' Every 261249 and 388016 character is removed from the copy before splitting.
		ListSamples.RemoveAllOccurrences(marked, StringTable.ReadString(261249))
		ListSamples.RemoveAllOccurrences(marked, StringTable.ReadString(388016))
		Return SeriesModule.SplitByAnyChar(marked, StringTable.ReadString(478572), parts)
	End Function


	' *****************************************************************************
	' * Routine: BuildSignature
	' *
	' * Description: Joins key and value pairs into the text of a call.
	' *
	' ****************************************************************************/
	Public Function BuildSignature(name As String, count As Integer, ByRef keys As String(), ByRef settings As String()) As String
		Dim key, value As String
		Dim result As String = ""
		Dim index As Integer

		' Each nonempty pair becomes 50523, key, 241810, value and PrimaryText, and the trailing
		' PrimaryText is dropped. The list follows 438604 and name, with SecondaryText and 50523
		' after the name only when it is not empty, and is closed by 37224; SplitParameters splits
		' at that 241810 outside quotes and brackets.
		For index = 1 To count
			key = Trim(keys(index))
			value = Trim(settings(index))
			If key.Length > 0 Or value.Length > 0 Then
				result = result & StringTable.ReadString(50523) & key & StringTable.ReadString(241810) & value & Values.PrimaryText
			End If
		Next

		If Right(result, 1) = Values.PrimaryText Then
			result = Trim(Left(result, result.Length - 1))
		End If
		Return StringTable.ReadString(438604) & name & If(name <> "", Values.SecondaryText & StringTable.ReadString(50523), "") & result & StringTable.ReadString(37224)
	End Function


	' *****************************************************************************
	' * Routine: ParseObjective
	' *
	' * Description: Splits a statement into its target and its key and value
	' * pairs. Returns the number of pairs found, or zero on error.
	' *
	' ****************************************************************************/
	Public Function ParseObjective(text As String, ByRef target As String, ByRef keys As String(), ByRef settings As String()) As Integer
		Dim items(), args(), parts() As String
		Dim count As Integer
		Dim head As String
		Dim itemIndex, itemCount, argCount, partCount As Integer
		Dim body As String = text
		head = Left(body, 7)
		ReDim items(0)
		ReDim args(0)
		ReDim parts(0)
		ReDim keys(0)
		ReDim settings(0)
		Dim argIndex, k As Integer

		' Any exception while parsing resets count to 0 and both arrays to size 0.
		Try
			If Trim(text) <> "" Then
				' Only text whose first seven characters match 424633 when uppercased is parsed;
				' other nonblank text returns 0 and leaves target as it was.
				If UCase(head) = StringTable.ReadString(424633) Then
					body = Right(body, body.Length - 7)
					If Right(body, 1) = StringTable.ReadString(37224) Then
						body = Left(body, body.Length - 1)
					End If
					' With one item there is no target and that item holds the arguments; with two
					' or more the first is the target and the second the arguments, and further
					' items are ignored.
					itemCount = FilterEvaluator.SplitTopLevelItems(body, items)
					If itemCount = 1 Then
						target = ""
						itemIndex = 1
					ElseIf itemCount >= 2 Then
						target = Trim(items(1))
						itemIndex = 2
					End If
					count = 0
					items(itemIndex) = Trim(items(itemIndex))
					If items(itemIndex) <> "" Then
						' One enclosing 37525 and 37224 pair around the argument item is stripped,
						' and 1420566 is turned into PrimaryText so SplitArguments splits there
						' too.
						If Left(items(itemIndex), 1) = StringTable.ReadString(37525) And Right(items(itemIndex), 1) = StringTable.ReadString(37224) Then
							items(itemIndex) = Right(items(itemIndex), items(itemIndex).Length - 1)
							items(itemIndex) = Left(items(itemIndex), items(itemIndex).Length - 1)
						End If
						items(itemIndex) = Replace(items(itemIndex), StringTable.ReadString(1420566), Values.PrimaryText)
						argCount = SplitArguments(items(itemIndex), args)
						ReDim keys(argCount)
						ReDim settings(argCount)
						' Each argument is split by SplitParameters into key and value, a single
						' part giving an empty key; the one-argument and many-argument branches
						' fill the arrays the same way.
						If argCount = 1 Then
							partCount = SplitParameters(args(1), parts)
							If partCount = 1 Then
								count = count + 1
								keys(count) = ""
								settings(count) = Trim(parts(1))
							ElseIf partCount >= 2 Then
								count = count + 1
								keys(count) = Trim(parts(1))
								settings(count) = Trim(parts(2))
							End If
						ElseIf argCount >= 2 Then
							For argIndex = 1 To argCount
								partCount = SplitParameters(args(argIndex), parts)
								If partCount = 1 Then
									count = count + 1
									keys(count) = ""
									settings(count) = Trim(parts(1))
								ElseIf partCount >= 2 Then
									count = count + 1
									keys(count) = Trim(parts(1))
									settings(count) = Trim(parts(2))
								End If
							Next
						End If
					End If
					ReDim Preserve keys(count)
					ReDim Preserve settings(count)
					' After the arrays are trimmed to count, a leading 37525 on a key or value is
					' removed, and a trailing 37224 only when the leading one was.
					For k = 1 To count
						If Left(keys(k), 1) = StringTable.ReadString(37525) Then
							keys(k) = Right(keys(k), keys(k).Length - 1)
							If Right(keys(k), 1) = StringTable.ReadString(37224) Then
								keys(k) = Left(keys(k), keys(k).Length - 1)
							End If
						End If
						If Left(settings(k), 1) = StringTable.ReadString(37525) Then
							settings(k) = Right(settings(k), settings(k).Length - 1)
							If Right(settings(k), 1) = StringTable.ReadString(37224) Then
								settings(k) = Left(settings(k), settings(k).Length - 1)
							End If
						End If
					Next
				Else
					count = 0
					ReDim keys(count)
					ReDim settings(count)
				End If
			End If
		Catch ex As Exception
			count = 0
			ReDim keys(count)
			ReDim settings(count)
		End Try
		Return count
	End Function


	' *****************************************************************************
	' * Routine: SplitParameters
	' *
	' * Description: Splits a parameter into its key and value at a separator
	' * that is outside of quotes and parentheses. Returns the number of parts.
	' *
	' ****************************************************************************/
	Public Function SplitParameters(text As String, ByRef parts As String()) As Integer
		Dim ch As String
		Dim inParens, inQuotes As Boolean
		Dim length, count, quoteDepth, parenDepth As Integer
		Dim hasContent As Boolean
		Dim marked As String = ""
		Dim pos As Integer
		length = text.Length

		' Uses the same quote and bracket tracking as SplitArguments, but the separator turned
		' into 478572 is 241810, so key 241810 value gives two parts.
		For pos = 1 To length
			ch = Mid(text, pos, 1)
			If ch = StringTable.ReadString(388185) Then
				If inQuotes Then
					If Not hasContent Then
						quoteDepth = quoteDepth + 1
					Else
						quoteDepth = quoteDepth - 1
					End If
					If quoteDepth = 0 Then inQuotes = False
				Else
					inQuotes = True
					quoteDepth = 1
				End If
				marked = marked & StringTable.ReadString(388185)
			ElseIf ch = StringTable.ReadString(241810) Then
				If inQuotes Or inParens Then
					marked = marked & ch
				Else
					marked = marked & StringTable.ReadString(478572)
				End If
			ElseIf ch = StringTable.ReadString(37525) Then
				If inQuotes Then
					marked = marked & ch
				ElseIf parenDepth > 0 Then
					parenDepth = parenDepth + 1
					marked = marked & ch
				Else
					parenDepth = 1
					inParens = True
					marked = marked & StringTable.ReadString(37525)
				End If
			ElseIf ch = StringTable.ReadString(37224) Then
				If inQuotes Then
					marked = marked & ch
				ElseIf parenDepth = 1 Then
					parenDepth = 0
					marked = marked & StringTable.ReadString(37224)
					inParens = False
				Else
					parenDepth = parenDepth - 1
					marked = marked & ch
				End If
			ElseIf inQuotes Then
				hasContent = True
				marked = marked & ch
			Else
				marked = marked & ch
			End If
		Next

		ListSamples.RemoveAllOccurrences(marked, StringTable.ReadString(261249))
		ListSamples.RemoveAllOccurrences(marked, StringTable.ReadString(388016))
		count = SeriesModule.SplitByAnyChar(marked, StringTable.ReadString(478572), parts)
		Return count
	End Function
End Module
End Namespace
