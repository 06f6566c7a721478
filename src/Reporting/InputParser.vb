' Turns a text list of variable references into numbered tokens, and pulls operands off an
' expression stack of Object values for evaluation. The stack helpers read from the top slots and
' convert values through SpecialFunctions. They report through a flag when any operand equals the
' sentinel -1.7E+308 or is an empty string, and they lower stackTop by one less than the number of
' operands read. ParseTokens checks the whole string, splits it at separators, resolves each piece
' with ResolveSymbolIndex, expands ranges and fills tokens from index 1. MergeReferencedTokens
' then adds those tokens to a running list, skipping duplicates.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module InputParser

	''' <summary>
	''' Runs from 0 through count inclusive, so items needs at least count + 1 elements. Each entry
	''' gets Items and Indexes arrays with upper bound 2 (three slots). ReDim without Preserve
	''' discards anything the entry held before.
	''' </summary>
	Public Sub InitializeCells(ByRef count As Integer, ByRef items() As AppEnums.ParseItem)
		Dim i As Integer
		For i = 0 To count
			ReDim items(i).Items(2)
			ReDim items(i).Indexes(2)
		Next i
	End Sub

	''' <summary>
	''' Reads the top slot, stack(stackTop - 1), and leaves stackTop unchanged, so the result is
	''' expected to overwrite that same slot.
	''' </summary>
	Public Sub PopNumberOperand(ByRef stackTop As Integer, ByRef operand As Object, ByRef stack() As Object, ByRef missingFlag As Integer, ByRef value As Double, ByRef result As Double)
		operand = stack(stackTop - 1)
		value = SpecialFunctions.GetNumericValue(operand)
		If value = -1.7E+308 Then
			' Replaces the original object with the Double sentinel, so operand and value agree
			' for callers that inspect either one.
			operand = -1.7E+308
			missingFlag = 1
		Else
			missingFlag = 0
		End If
		' Preset to the sentinel; the caller must store a real result or it stays marked as
		' missing.
		result = -1.7E+308
	End Sub

	''' <summary>
	''' Reads the top slot without changing stackTop; an empty converted string sets missingFlag to
	''' 1.
	''' </summary>
	Public Sub PopTextOperand(ByRef stackTop As Integer, ByRef operand As Object, ByRef stack() As Object, ByRef text As String, ByRef missingFlag As Integer)
		operand = SpecialFunctions.GetTextValue(stack(stackTop - 1))
		text = CStr(operand)
		missingFlag = 0
		If text = "" Then missingFlag = 1
	End Sub

	''' <summary>
	''' firstOperand is the top slot and secondOperand the one below it. For example, with stackTop
	''' 5 it reads slots 4 and 3 and leaves stackTop at 4.
	''' </summary>
	Public Sub PopTwoTextOperands(ByRef stackTop As Integer, ByRef firstOperand As Object, ByRef secondOperand As Object, ByRef stack() As Object, ByRef firstText As String, ByRef secondText As String, ByRef missingFlag As Integer)

		firstOperand = SpecialFunctions.GetTextValue(stack(stackTop - 1))

		secondOperand = SpecialFunctions.GetTextValue(stack(stackTop - 2))

		firstText = CStr(firstOperand)
		secondText = CStr(secondOperand)
		missingFlag = 0
		If firstText = "" Then missingFlag = 1
		If secondText = "" Then missingFlag = 1
		stackTop = stackTop - 1
	End Sub

	''' <summary>
	''' With stackTop 6 it reads slots 5, 4 and 3 and leaves stackTop at 4; the flag is set if any
	''' of the three strings is empty.
	''' </summary>
	Public Sub PopThreeTextOperands(ByRef stackTop As Integer, ByRef firstOperand As Object, ByRef secondOperand As Object, ByRef thirdOperand As Object, ByRef stack() As Object, ByRef firstText As String, ByRef secondText As String, ByRef thirdText As String, ByRef missingFlag As Integer)
		firstOperand = SpecialFunctions.GetTextValue(stack(stackTop - 1))
		secondOperand = SpecialFunctions.GetTextValue(stack(stackTop - 2))
		thirdOperand = SpecialFunctions.GetTextValue(stack(stackTop - 3))
		firstText = CStr(firstOperand)
		secondText = CStr(secondOperand)
		thirdText = CStr(thirdOperand)
		missingFlag = 0
		If firstText = "" Then missingFlag = 1
		If secondText = "" Then missingFlag = 1
		If thirdText = "" Then missingFlag = 1
		stackTop = stackTop - 2
	End Sub

	''' <summary>
	''' Every operand is converted and checked even after one is found missing, so all three values
	''' and operands are filled on return. stackTop drops by 2, leaving one slot for the result.
	''' </summary>
	Public Sub PopThreeNumericOperands(ByRef stackTop As Integer, ByRef firstOperand As Object, ByRef secondOperand As Object, ByRef thirdOperand As Object, ByRef stack() As Object, ByRef missingFlag As Integer, ByRef firstValue As Double, ByRef secondValue As Double, ByRef thirdValue As Double, ByRef result As Double)
		missingFlag = 0
		firstOperand = stack(stackTop - 1)
		secondOperand = stack(stackTop - 2)
		thirdOperand = stack(stackTop - 3)
		firstValue = SpecialFunctions.GetNumericValue(firstOperand)
		secondValue = SpecialFunctions.GetNumericValue(secondOperand)
		thirdValue = SpecialFunctions.GetNumericValue(thirdOperand)
		If firstValue = -1.7E+308 Then
			firstOperand = -1.7E+308
			missingFlag = 1
		End If
		If secondValue = -1.7E+308 Then
			secondOperand = -1.7E+308
			missingFlag = 1
		End If
		If thirdValue = -1.7E+308 Then
			thirdOperand = -1.7E+308
			missingFlag = 1
		End If
		stackTop = stackTop - 2
		result = -1.7E+308
	End Sub

	''' <summary>
	''' Same pattern with four operands: slots stackTop-1 down to stackTop-4 are read, and stackTop
	''' drops by 3.
	''' </summary>
	Public Sub PopFourNumericOperands(ByRef stackTop As Integer, ByRef firstOperand As Object, ByRef secondOperand As Object, ByRef thirdOperand As Object, ByRef fourthOperand As Object, ByRef stack() As Object, ByRef missingFlag As Integer, ByRef firstValue As Double, ByRef secondValue As Double, ByRef thirdValue As Double, ByRef fourthValue As Double, ByRef result As Double)
		missingFlag = 0
		firstOperand = stack(stackTop - 1)
		secondOperand = stack(stackTop - 2)
		thirdOperand = stack(stackTop - 3)
		fourthOperand = stack(stackTop - 4)
		firstValue = SpecialFunctions.GetNumericValue(firstOperand)
		secondValue = SpecialFunctions.GetNumericValue(secondOperand)
		thirdValue = SpecialFunctions.GetNumericValue(thirdOperand)
		fourthValue = SpecialFunctions.GetNumericValue(fourthOperand)
		If firstValue = -1.7E+308 Then
			firstOperand = -1.7E+308
			missingFlag = 1
		End If
		If secondValue = -1.7E+308 Then
			secondOperand = -1.7E+308
			missingFlag = 1
		End If
		If thirdValue = -1.7E+308 Then
			thirdOperand = -1.7E+308
			missingFlag = 1
		End If
		If fourthValue = -1.7E+308 Then
			fourthOperand = -1.7E+308
			missingFlag = 1
		End If
		stackTop = stackTop - 3
		result = -1.7E+308
	End Sub

	''' <summary>
	''' Two-operand version: slots stackTop-1 and stackTop-2 are read, and stackTop drops by 1.
	''' </summary>
	Public Sub PopTwoNumericOperands(ByRef stackTop As Integer, ByRef firstOperand As Object, ByRef secondOperand As Object, ByRef stack() As Object, ByRef missingFlag As Integer, ByRef firstValue As Double, ByRef secondValue As Double, ByRef result As Double)
		missingFlag = 0
		firstOperand = stack(stackTop - 1)
		secondOperand = stack(stackTop - 2)
		firstValue = SpecialFunctions.GetNumericValue(firstOperand)
		secondValue = SpecialFunctions.GetNumericValue(secondOperand)
		If firstValue = -1.7E+308 Then
			firstOperand = -1.7E+308
			missingFlag = 1
		End If
		If secondValue = -1.7E+308 Then
			secondOperand = -1.7E+308
			missingFlag = 1
		End If
		stackTop = stackTop - 1
		result = -1.7E+308
	End Sub

	''' <summary>
	''' missingCount is never reset here, so it adds to whatever the caller passed in, and a count
	''' left over from earlier calls also triggers the early exit. stackTop is lowered before any
	''' check, so it drops even when the sub exits early.
	''' </summary>
	Public Sub CoerceOperandPair(ByRef stackTop As Integer, ByRef firstOperand As Object, ByRef secondOperand As Object, ByRef stack() As Object, ByRef missingCount As Integer)
		Dim hasDate, firstIsNumeric, secondIsNumeric As Boolean
		Dim firstType, secondType As VariantType

		firstOperand = stack(stackTop - 1)
		secondOperand = stack(stackTop - 2)
		stackTop = stackTop - 1
		firstType = VarType(firstOperand)
		secondType = VarType(secondOperand)
		' Only Double-typed operands are compared with the sentinel; a string operand can never
		' count as missing at this step.
		If firstType = VariantType.Double Then
			If firstOperand = -1.7E+308 Then
				missingCount = missingCount + 1
			End If
		End If
		If secondType = VariantType.Double Then
			If secondOperand = -1.7E+308 Then
				missingCount = missingCount + 1
			End If
		End If
		If missingCount > 0 Then
			Exit Sub
		End If
		' If either side is a Date, the other side is converted with FormatParser.ConvertCellValue
		' and Values.DataKind.Tertiary, and the numeric and text rules below are skipped.
		If firstType = VariantType.Date Or secondType = VariantType.Date Then
			hasDate = True
		End If
		If hasDate Then
			If Not firstType = VariantType.Date Then
				firstOperand = FormatParser.ConvertCellValue(firstOperand, Values.DataKind.Tertiary)
			End If
			If Not secondType = VariantType.Date Then
				secondOperand = FormatParser.ConvertCellValue(secondOperand, Values.DataKind.Tertiary)
			End If
		Else
			' If neither is numeric, both become trimmed strings. If only the second is numeric,
			' it becomes a string. If only the first is numeric, the second becomes the sentinel
			' and is counted as missing. If both are numeric, they are left unchanged.
			firstIsNumeric = IsNumeric(firstOperand)
			secondIsNumeric = IsNumeric(secondOperand)
			If Not firstIsNumeric Then
				If secondIsNumeric Then
					secondOperand = CStr(secondOperand)
				Else
					firstOperand = Trim(CStr(firstOperand))
					secondOperand = Trim(CStr(secondOperand))
				End If
			Else
				If Not secondIsNumeric Then
					secondOperand = -1.7E+308
					missingCount = missingCount + 1
				End If
			End If
		End If
	End Sub


	''' <summary>
	''' Returns a 1-based variable number, or 0 when nothing matches. Text that starts with the
	''' marker string is read as a number and must lie in 1..variableCount; the rest is looked up by
	''' name.
	''' </summary>
	Public Function ResolveSymbolIndex(ByRef symbol As String, ByRef variableCount As Integer) As Integer
		Dim i As Integer
		Dim number As Double
		Dim text As String

		On Error GoTo L1
		text = UCase(Trim(symbol))
		ResolveSymbolIndex = 0
		If Len(text) = 0 Then
			Exit Function
		End If
		If Left(text, 1) <> StringTable.ReadString(517849) Then GoTo L3

		'Looks like a VarNo
		text = Right(text, Len(text) - 1)
		If Len(text) > 0 Then
			' Non-numeric text makes CDbl raise an error, handled at L1, which returns 0. A
			' fractional value goes through CInt rounding, so "2.5" yields 2.
			number = CDbl(text)
			If 0.0# < number And number <= variableCount Then
				ResolveSymbolIndex = CInt(number)
			Else
				ResolveSymbolIndex = 0
			End If
		Else
			ResolveSymbolIndex = 0
		End If
' Common exit: both successful and failed lookups clear the working text here.
L0:
		text = ""
		Exit Function

' Any runtime error, from CDbl or from indexing RowNames, ends up returning 0.
L1:
		ResolveSymbolIndex = 0
		Resume L0


L3:
		'Look for this variable as a name
		For i = 1 To variableCount
			' Exact comparison against the upper-cased, trimmed input, so a stored name only
			' matches when it is upper case.
			If GlobalSettings.RowNames(i) = text Then
				ResolveSymbolIndex = i
				Exit Function
			End If
		Next i
		GoTo L0

	End Function

	''' <summary>
	''' On success message is "" and tokens(1..tokenCount) hold the variables in input order; index
	''' 0 is unused. On any failure message is set and tokenCount is 0. Ranges are expanded, and
	''' duplicates are not removed here.
	''' </summary>
	Public Sub ParseTokens(ByRef inputText As String, ByRef tokenCount As Integer, ByRef tokens() As Values.ValueType, ByRef variableCount As Integer, ByRef message As String)
		'Parses out the variables from the input string.
		Dim character As String
		Dim text As String
		Dim doubleSeparator, hyphenSeparator, separatorHyphen As String
		Dim position, action, textLength, firstIndex, lastIndex As Integer
		Dim capacity As Integer = 10

		ReDim tokens(capacity)
		message = ""
		text = Trim(UCase(inputText))
		tokenCount = 0

		textLength = Len(text)
		If textLength = 0 Then
			message = StringTable.ReadString(835158)
			Return
		End If

		'Check for characters that are not allowed
		doubleSeparator = Values.PrimaryText + Values.PrimaryText
		' The hyphen strings built here catch a hyphen placed directly next to a separator, on
		' either side.
		hyphenSeparator = StringTable.ReadString(244243) + Values.PrimaryText
		separatorHyphen = Values.PrimaryText + StringTable.ReadString(244243)
		If InStr(text, doubleSeparator, CompareMethod.Binary) > 0 Then
			message = StringTable.ReadString(1420933) + ListSamples.Quote(doubleSeparator, False) + StringTable.ReadString(201514)
			Return
		End If

		If InStr(text, StringTable.ReadString(1420984), CompareMethod.Binary) > 0 Then
			message = StringTable.ReadString(1420933) + ListSamples.Quote(StringTable.ReadString(1420984), False) + StringTable.ReadString(201514)
			Return
		End If

		If InStr(text, hyphenSeparator, CompareMethod.Binary) > 0 Then
			message = StringTable.ReadString(1420989) + ListSamples.Quote(hyphenSeparator, False) + StringTable.ReadString(201514)
			Return
		End If

		If InStr(text, separatorHyphen, CompareMethod.Binary) > 0 Then
			message = StringTable.ReadString(1420989) + ListSamples.Quote(separatorHyphen, False) + StringTable.ReadString(201514)
			Return
		End If

		' A trailing separator or hyphen is rejected up front, so the loop below never has to
		' handle an empty final token.
		If Right(text, 1) = Values.PrimaryText Then
			message = StringTable.ReadString(1421040) + ListSamples.Quote(Values.PrimaryText, False) + StringTable.ReadString(201514)
			Return
		End If

		If Right(text, 1) = StringTable.ReadString(244243) Then
			message = StringTable.ReadString(1421040) + ListSamples.Quote(StringTable.ReadString(244243), False) + StringTable.ReadString(201514)
			Return
		End If


		position = 1
		Do
			Dim token As String = ""
			character = Mid(text, position, 1)

			' Collects characters until a separator, a hyphen or the end of the text; the stopping
			' character is left in character.
			Do Until character = Values.PrimaryText Or character = StringTable.ReadString(244243) Or position > textLength
				token = token + character
				position = position + 1
				character = Mid(text, position, 1)
			Loop

			' An empty character marks the end of input for the action checks below.
			If position > textLength Then
				character = ""
			End If

			Dim index As Integer = ResolveSymbolIndex(token, variableCount)

			' An unresolved name or number stops parsing, and the failing token is appended to the
			' message.
			If index <= 0 Then
				message = GlobalSettings.UpdateMessages(555) + StringTable.ReadString(280206) + token
				tokenCount = 0
				Return
			End If

			' Action 1 means another item follows a separator; action 2 means this was the last
			' item.
			If character = Values.PrimaryText Then
				action = 1
			ElseIf character = "" Then
				action = 2
			ElseIf Not character = StringTable.ReadString(244243) Then
				message = GlobalSettings.UpdateMessages(556)
				tokenCount = 0
				Return
			Else
				' Range branch: the token before the hyphen is the start, and the token after it
				' is resolved as the end.
				firstIndex = index
				position = position + 1
				token = ""
				character = Mid(text, position, 1)
				Do Until character = Values.PrimaryText Or character = StringTable.ReadString(244243) Or position > textLength
					token = token + character
					position = position + 1
					character = Mid(text, position, 1)
				Loop

				If position > textLength Then
					character = ""
				End If

				index = ResolveSymbolIndex(token, variableCount)
				If index = 0 Then
					message = GlobalSettings.UpdateMessages(557)
					tokenCount = 0
					Return
				End If

				lastIndex = index

				' A second hyphen straight after a range, such as a-b-c, is rejected.
				If character = StringTable.ReadString(244243) Then
					message = GlobalSettings.UpdateMessages(551)
					tokenCount = 0
					Return
				End If

				'add the variables here
				position = position + 1
				' Descending ranges are made ascending, so "5-2" yields tokens 2, 3, 4 and 5.
				If firstIndex > index Then
					Call SpecialFunctions.SwapValues(firstIndex, lastIndex)
				End If

				For index = firstIndex To lastIndex

					tokenCount = tokenCount + 1

					' The array grows in steps of 10 whenever tokenCount passes its upper bound.
					If tokenCount > capacity Then
						capacity = capacity + 10
						ReDim Preserve tokens(capacity)
					End If

					tokens(tokenCount).VarNo = index

					Call ProcDataHelpers.ReadDataType(tokens(tokenCount))
				Next
				If character = "" Then
					Exit Sub
				End If
				' position was already moved past the separator above, so the next pass starts on
				' the next item.
				Continue Do
			End If

			tokenCount = tokenCount + 1

			If tokenCount > capacity Then
				capacity = capacity + 10
				ReDim Preserve tokens(capacity)
			End If

			tokens(tokenCount).VarNo = index

			Call ProcDataHelpers.ReadDataType(tokens(tokenCount))

			Select Case action
				Case 1

				Case 2
					Exit Sub
			End Select

			' Steps over the separator that ended this item.
			position = position + 1
		Loop
	End Sub

	''' <summary>
	''' hyphenPosition must point at the hyphen between the two bounds. On success message is left
	''' untouched and spanLength is last minus first. spanLength is also 0 on failure, so callers
	''' must check message rather than spanLength.
	''' </summary>
	Public Sub ParseRangeBounds(ByRef spec As String, ByRef variableCount As Integer, ByRef hyphenPosition As Integer, ByRef spanLength As Integer, ByRef firstVariable As Integer, ByRef lastVariable As Integer, ByRef startPosition As Integer, ByRef endPosition As Integer, ByRef message As String)
		'Used to check the variable name for errors.
		'Once it checks out, returns the start, end, #, and the string
		Dim position As Integer
		Dim character As String
		Dim textLength As Integer
		Dim parsedValue As Object

		spanLength = 0 'indicates that it is O.K.
		'Find the position of the first hyphen
		textLength = Len(spec)
		startPosition = 0
		firstVariable = 0
		position = hyphenPosition
		' Scans backward from the hyphen for the marker string; the digits between the marker and
		' the hyphen give the first variable.
		Do While position >= 1
			If Mid(spec, position, 1) = StringTable.ReadString(517849) Then startPosition = position : position = 0
			position = position - 1
		Loop
		If startPosition < 1 Then
			message = GlobalSettings.UpdateMessages(496)
			Exit Sub
		End If
		Dim numberText As String
		numberText = Mid(spec, startPosition + 1, hyphenPosition - startPosition - 1)
		parsedValue = SpecialFunctions.ParseDouble(numberText)
		If parsedValue > 0 And parsedValue <= variableCount Then firstVariable = CInt(parsedValue) Else message = StringTable.ReadString(1421107) : Exit Sub
		'Find the position of the second hyphen
		endPosition = textLength
		lastVariable = 0
		' Scans forward for a separator or the other stop string; if neither is found, the bound
		' runs to the end of spec.
		For position = hyphenPosition To textLength
			character = Mid(spec, position, 1)
			If character = Values.PrimaryText Or character = StringTable.ReadString(37224) Then endPosition = position - 1 : position = textLength + 1
		Next position
		If endPosition = 0 Then
			message = GlobalSettings.UpdateMessages(496)
			Exit Sub
		End If
		' Starts two characters past the hyphen. For example, with the hyphen at 3 and length 5,
		' it reads Mid(spec, 5, 1).
		numberText = Mid(spec, hyphenPosition + 2, endPosition - hyphenPosition - 1)
		parsedValue = SpecialFunctions.ParseDouble(numberText)
		If parsedValue > 0 And parsedValue <= variableCount Then
			lastVariable = CInt(parsedValue)
		Else
			message = GlobalSettings.UpdateMessages(497)
			Exit Sub
		End If
		' Bounds are swapped so that firstVariable <= lastVariable, and spanLength is never
		' negative.
		If lastVariable < firstVariable Then SpecialFunctions.SwapValues(lastVariable, firstVariable)
		spanLength = lastVariable - firstVariable
	End Sub

	''' <summary>
	''' Adds to list(1..listCount) each new token with a positive VarNo that is not already present.
	''' Because listCount grows as tokens are added, repeats inside newTokens are filtered too. list
	''' must already have an upper bound of at least 1 for the first insert; after that it grows by
	''' 10 when full.
	''' </summary>
	Public Sub MergeReferencedTokens(ByRef listCount As Integer, ByRef newCount As Integer, ByRef newTokens() As Values.ValueType, ByRef list() As Values.ValueType)
		Dim found, newIndex, listIndex As Integer
		For newIndex = 1 To newCount
			If listCount > 0 Then
				'The variable list is not empty.
				found = 0
				For listIndex = 1 To listCount
					If list(listIndex).VarNo = newTokens(newIndex).VarNo Then
						found = 1
						Exit For
					End If
				Next listIndex
				If found = 0 Then

					If newTokens(newIndex).VarNo > 0 Then
						listCount = listCount + 1
						If listCount > UBound(list) Then ReDim Preserve list(UBound(list) + 10)
						list(listCount) = newTokens(newIndex)
					End If
				End If
			Else

				If newTokens(newIndex).VarNo > 0 Then
					listCount = 1
					list(listCount) = newTokens(newIndex)
				End If
			End If
		Next newIndex
	End Sub


End Module
End Namespace
