Namespace Reporting
	''' <summary>
	''' Helpers for splitting and parsing text. The arrays they fill hold data from index 1, and
	''' callers should rely on the returned count rather than UBound, because several routines leave
	''' the array larger than the count.
	''' </summary>
	Module SeriesModule

		Public Sub ReadNormalizedCoefficients(ByVal coefficientCount As Integer, ByVal text As String, _
		  ByRef coefficients() As Double, ByRef errorCode As Integer)

			'Reads the numbers in text into coefficients(1..coefficientCount) and scales them
			'by the last one.
			'errorCode = 0 : No error occurred
			'errorCode = 1 : Fewer than coefficientCount numbers were specified
			'errorCode = 2 : A value is zero
			'errorCode = 3 : The values do not increase in absolute value
			errorCode = 0
			Dim count As Integer
			Dim values(1) As Double
			ReDim coefficients(coefficientCount)
			Dim scale As Double
			Dim i As Integer
			Dim k As Integer

			count = ParseNumericList(0, text, values)
			' Numbers beyond coefficientCount are ignored. With errorCode 1 every coefficient
			' stays 0.
			If count < coefficientCount Then
				errorCode = 1
			Else
				' The 0 sentinel lets the first value pass the increasing check. Zero values are
				' already rejected on the line before.
				coefficients(0) = 0.0#
				For i = 1 To coefficientCount
					coefficients(i) = System.Math.Abs(values(i))
					If coefficients(i) = 0.0# Then
						errorCode = 2
						Exit Sub
					End If
					' Absolute values must strictly increase, so a repeated value also gives
					' errorCode 3. On errors 2 and 3 the array is left partly filled and unscaled.
					If coefficients(i) <= coefficients(i - 1) Then
						errorCode = 3
						Exit Sub
					End If
				Next i

				'Scale array coefficients
				scale = coefficients(coefficientCount)
				For k = 1 To coefficientCount
					coefficients(k) = coefficients(k) / scale
				Next k
				coefficients(coefficientCount) = 1.0#
			End If
		End Sub

		Public Sub GenerateSequence(ByVal firstValue As Double, ByVal lastValue As Double, ByVal stepSize As Double, _
		  ByRef count As Integer, ByRef values() As Double)

			'Returns an array values(1..count) of numbers in ascending order from the smaller to the
			'larger of firstValue and lastValue. The difference between any two consecutive numbers
			'(except possibly between the last two numbers) is the absolute value of stepSize.
			If firstValue = lastValue Then
				count = 1
				ReDim values(count)
				values(1) = lastValue
				Exit Sub
			End If

			Dim maxCount As Integer
			Dim current As Double
			Dim increment As Double
			Dim highValue As Double
			Dim lowValue As Double = firstValue
			Dim j As Integer
			highValue = lastValue
			increment = System.Math.Abs(stepSize)

			'Reverse values if the first value is larger than the last value
			If lowValue > highValue Then
				SpecialFunctions.Swap(lowValue, highValue)
			End If

			'Special case if the step is zero
			If stepSize = 0.0# Then
				count = 2
				ReDim values(count)
				values(1) = lowValue
				values(2) = highValue
				Exit Sub
			End If

			'Create the first number and put it in the list
			maxCount = 5000
			ReDim values(maxCount)
			count = 1
			current = lowValue
			values(1) = lowValue

			'Create remaining numbers such that any two consecutive numbers differ by the step,
			'except possibly for the last two
			For j = 1 To Integer.MaxValue
				current = SpecialFunctions.AddValues(current, increment)
				count = count + 1

				'Resize values if too small
				If count > maxCount Then
					maxCount = maxCount + 1000
					ReDim Preserve values(maxCount)
				End If

				'Add next value if it is not too large
				If current < highValue - 0.000001 Then
					values(count) = current
				Else
					values(count) = highValue
					Exit For
				End If
			Next j

			'Resize array values so it only contains the appropriate number of elements
			ReDim Preserve values(count)
		End Sub

		Public Function SplitFields(ByVal text As String, ByRef fields() As String) As Integer

			'Splits text into elements. The separator set depends on the symbols present in text.
			'The number of elements is returned.
			Dim separators As String = ""
			If InStr(text, StringTable.ReadString(428204)) <> 0 Then
				text = Replace(text, StringTable.ReadString(428204), StringTable.ReadString(261249))
				separators = StringTable.ReadString(261249)
			Else
				separators = StringTable.ReadString(29421)
			End If

			Return SplitByAnyChar(text, separators, fields)

		End Function

		Public Function SplitByAnyChar(ByVal text As String, ByVal delimiters As String, ByRef parts() As String) As Integer

			'Split the string text into substrings that are separated by any single character
			'in the set delimiters. These substrings are put into array parts(1..n).
			'The number of substrings is returned.

			'text        delimiters     Result  n  parts
			'"1 2 3"      " "                   3   1 2 3
			'"1,2,3"      " "                   1   1,2,3
			'"1,2,3"      ","                   3   1 2 3
			'"1,2 3"      ", "                  3   1 2 3

			Dim startPosition As Integer
			Dim partIndex As Integer
			Dim position As Integer
			Dim partLength As Integer
			' At most Len(text) + 1 parts can occur, so the array is never too small.
			Dim upperBound As Integer = Len(text) + 8
			ReDim parts(upperBound)

			startPosition = 1
			partIndex = 1

			' Consecutive delimiters give empty parts, as does a leading or trailing delimiter.
			' For example, "1,,2" with "," gives "1", "", "2". Empty text returns 1 with parts(1)
			' = "".
			For position = 1 To Len(text)
				If InStr(delimiters, Mid(text, position, 1)) <> 0 Then
					'get length of element before delimiter
					partLength = position - startPosition
					'place element in list
					If partLength > 0 Then
						parts(partIndex) = Mid(text, startPosition, partLength)
					Else
						parts(partIndex) = ""
					End If
					partIndex = partIndex + 1
					startPosition = position + 1
				End If
			Next position

			'place last substring
			parts(partIndex) = Mid(text, startPosition)

			ReDim Preserve parts(partIndex)
			Return partIndex

		End Function

		Public Function SplitEntryTokens(ByVal entryIndex As Integer, ByRef tokens() As String) As Integer

			'Splits the entry entryIndex of the update notes into tokens and replaces the
			'placeholder symbols in each token.
			Dim count As Integer = SplitByAnyChar(GlobalSettings.UpdateNotes(entryIndex), StringTable.ReadString(78222), tokens)
			Dim i As Integer
			Dim j As Integer

			' Checking the whole entry first avoids a pass over the tokens when the placeholder is
			' absent.
			If InStr(GlobalSettings.UpdateNotes(entryIndex), StringTable.ReadString(534305)) > 0 Then
				For i = 1 To count
					tokens(i) = Replace(tokens(i), StringTable.ReadString(534305), Values.PrimaryText)
				Next i
			End If
			If InStr(GlobalSettings.UpdateNotes(entryIndex), StringTable.ReadString(534344)) > 0 Then
				For j = 1 To count
					tokens(j) = Replace(tokens(j), StringTable.ReadString(534344), Values.SecondaryText)
				Next j
			End If
			Return count
		End Function

		Public Function GetTextBefore(ByVal text As String, ByVal marker As String, ByVal emptyValue As String) As Object

			'Returns the text before marker, or "" if there is none or it equals emptyValue
			Dim markerPosition As Integer = InStr(text, marker) - 1
			Dim result As Object
			If markerPosition > 0 Then
				If Left(text, markerPosition) = emptyValue Then
					result = ""
				Else
					result = Left(text, markerPosition)
				End If
			Else
				result = ""
			End If
			Return result
		End Function

		Public Function GetTextAfter(ByVal text As String, ByVal marker As String, ByVal emptyValue As String) As Object

			'Returns the text after marker, or "" if there is none or it equals emptyValue
			Dim markerPosition As Integer = InStr(text, marker) - 1
			Dim result As Object
			' For example, with "ab:cd" and ":" this is 5 - 1 - 2 = 2, which gives "cd". Only the
			' first marker counts.
			Dim remainingLength As Integer = If(markerPosition < 0, 0, text.Length - marker.Length - markerPosition)
			If remainingLength > 0 Then
				If Right(text, remainingLength) = emptyValue Then
					result = ""
				Else
					result = Right(text, remainingLength)
				End If
			Else
				result = ""
			End If
			Return result
		End Function

		Public Function SplitQuotedFields(ByVal text As String, ByVal delimiters As String, ByRef fields() As String, _
		  ByRef minimumCount As Integer, ByRef mode As Integer) As Integer

			'Splits text into fields separated by any character in delimiters. The array holds at
			'least minimumCount fields. If mode = 1 a symbol within each field is replaced.
			Dim startPosition As Integer
			Dim fieldIndex As Integer
			Dim position As Integer
			Dim k As Integer
			Dim partLength As Integer
			Dim upperBound As Integer = Len(text) + 8
			ReDim fields(upperBound)

			startPosition = 1
			fieldIndex = 1
			Dim lastIndex As Integer

			For position = 1 To Len(text)
				If InStr(delimiters, Mid(text, position, 1)) <> 0 Then
					partLength = position - startPosition
					If partLength > 0 Then
						fields(fieldIndex) = Mid(text, startPosition, partLength)
					Else
						fields(fieldIndex) = ""
					End If
					fieldIndex = fieldIndex + 1
					startPosition = position + 1
				End If
			Next position

			'place last field
			fields(fieldIndex) = Mid(text, startPosition)

			' Slots above fieldIndex added for minimumCount are Nothing. Len treats them as 0, so
			' the mode 1 loop skips them.
			If fieldIndex > minimumCount Then
				lastIndex = fieldIndex
				ReDim Preserve fields(fieldIndex)
			Else
				lastIndex = minimumCount
				ReDim Preserve fields(minimumCount)
			End If

			If mode = 1 Then
				For k = 1 To lastIndex
					If Len(fields(k)) > 0 Then
						If InStr(fields(k), StringTable.ReadString(534385)) > 0 Then
							fields(k) = ListSamples.ReplaceAll(fields(k), StringTable.ReadString(534385), StringTable.ReadString(78222))
						End If
					End If
				Next k
			End If

			' This returns the number of fields actually found, not the padded size.
			Return fieldIndex
		End Function

		Public Function NormalizeAndSplit(ByVal text As String, ByRef parts() As String) As Integer

			'Replaces the separator symbols in text with spaces and splits text on spaces
			text = Replace(text, Values.PrimaryText, StringTable.ReadString(50523))
			text = Replace(text, StringTable.ReadString(78222), StringTable.ReadString(50523))
			' Replace makes one non-overlapping pass, and its output can contain the pattern
			' again, so it repeats until none is left.
			' An empty pattern, which InStr reports at position 1 and Replace leaves in place, ends it.
			Do While InStr(text, StringTable.ReadString(121311)) > 0 And Len(StringTable.ReadString(121311)) > 0
				text = Replace(text, StringTable.ReadString(121311), StringTable.ReadString(50523))
			Loop

			Return SplitOnSpaces(text, parts)
		End Function

		Public Function SplitTopLevelGroups(ByVal text As String, ByRef groups() As String, Optional ByVal removeMarkers As Boolean = True) As Integer

			'Splits text into elements. Separators inside a group enclosed by the group symbol
			'are kept within the element.
			Dim character As String
			Dim inGroup As Boolean
			Dim textLength As Integer
			Dim count As Integer
			Dim depth As Integer
			Dim hasContent As Boolean
			Dim marked As String = ""
			Dim i As Integer
			Dim k As Integer

			textLength = text.Length
			For i = 1 To textLength
				character = Mid(text, i, 1)
				' Separator characters inside a group are written as temporary markers so the
				' later split does not break the group apart.
				If character = StringTable.ReadString(388185) Then
					If inGroup Then
						' A group symbol seen before any content in the group goes one level
						' deeper. After content it closes one level.
						If Not hasContent Then
							depth = depth + 1
						Else
							depth = depth - 1
						End If
						' When the outermost group closes, its markers become lasting
						' placeholders. Only markers from a group that is never closed remain to
						' be changed back below.
						If depth = 0 Then
							inGroup = False
							marked = Replace(marked, StringTable.ReadString(478572), StringTable.ReadString(388016))
							marked = Replace(marked, StringTable.ReadString(534392), StringTable.ReadString(293506))
							marked = Replace(marked, StringTable.ReadString(534395), StringTable.ReadString(293509))
						End If
					Else
						inGroup = True
						depth = 1
					End If
					marked = marked & StringTable.ReadString(388185)
				ElseIf character = StringTable.ReadString(50523) Then
					If inGroup Then
						hasContent = True
						marked = marked & StringTable.ReadString(478572)
					Else
						marked = marked & character
					End If
				ElseIf character = Values.PrimaryText Then
					If inGroup Then
						hasContent = True
						marked = marked & StringTable.ReadString(534392)
					Else
						marked = marked & character
					End If
				ElseIf character = StringTable.ReadString(78222) Then
					If inGroup Then
						hasContent = True
						marked = marked & StringTable.ReadString(534395)
					Else
						marked = marked & character
					End If
				ElseIf inGroup Then
					hasContent = True
					marked = marked & character
				Else
					marked = marked & character
				End If
			Next i

			' Markers left from an unclosed group turn back into separators, so such text still
			' splits normally.
			marked = Replace(marked, StringTable.ReadString(478572), StringTable.ReadString(50523))
			marked = Replace(marked, StringTable.ReadString(534392), StringTable.ReadString(50523))
			marked = Replace(marked, StringTable.ReadString(534395), StringTable.ReadString(50523))
			count = NormalizeAndSplit(marked, groups)

			' The placeholders are restored to the characters they replaced, after the split, so
			' they never act as separators.
			For k = 1 To count
				groups(k) = Replace(groups(k), StringTable.ReadString(388016), StringTable.ReadString(50523))
				groups(k) = Replace(groups(k), StringTable.ReadString(293506), Values.PrimaryText)
				groups(k) = Replace(groups(k), StringTable.ReadString(293509), StringTable.ReadString(78222))
				If removeMarkers Then
					groups(k) = Replace(groups(k), StringTable.ReadString(388185), "")
				End If
			Next k
			Return count
		End Function

		Public Function SplitNestedGroups(ByVal text As String, ByVal delimiter As String, ByRef parts() As String, _
		  Optional ByVal removeMarkers As Boolean = False) As Integer

			'Splits text on delimiter. Delimiters inside a group enclosed by the group symbol
			'are kept within the element.
			Dim character As String
			Dim inGroup As Boolean
			Dim textLength As Integer
			Dim count As Integer
			Dim depth As Integer
			Dim hasContent As Boolean
			Dim marked As String = ""
			Dim i As Integer
			Dim k As Integer

			textLength = text.Length
			For i = 1 To textLength
				character = Mid(text, i, 1)
				' This follows the same group and depth rules as SplitTopLevelGroups, but only the
				' single character delimiter is protected.
				If character = StringTable.ReadString(388185) Then
					If inGroup Then
						If Not hasContent Then
							depth = depth + 1
						Else
							depth = depth - 1
						End If
						If depth = 0 Then
							inGroup = False
							marked = Replace(marked, StringTable.ReadString(478572), StringTable.ReadString(388016))
						End If
					Else
						inGroup = True
						depth = 1
					End If
					marked = marked & StringTable.ReadString(388185)
				ElseIf character = delimiter Then
					If inGroup Then
						hasContent = True
						marked = marked & StringTable.ReadString(478572)
					Else
						marked = marked & character
					End If
				ElseIf inGroup Then
					hasContent = True
					marked = marked & character
				Else
					marked = marked & character
				End If
			Next i

			' Markers left from an unclosed group become delimiters again before the split.
			marked = Replace(marked, StringTable.ReadString(478572), delimiter)
			count = SplitByAnyChar(marked, delimiter, parts)

			For k = 1 To count
				parts(k) = Replace(parts(k), StringTable.ReadString(388016), delimiter)
				If removeMarkers Then
					parts(k) = Replace(parts(k), StringTable.ReadString(388185), "")
				End If
			Next k
			Return count
		End Function

		Public Sub SplitCleanedFields(ByRef count As Integer, ByRef text As String, ByRef fields() As String)

			'Replaces repeated symbols in text and splits the result into fields
			Dim cleaned As String = text
			' The loop body always runs once, even if the pattern is absent.
			Do
				cleaned = ListSamples.ReplaceWithMode(0, cleaned, StringTable.ReadString(121311), StringTable.ReadString(50523))
			Loop While InStr(cleaned, StringTable.ReadString(121311)) > 0
			count = SplitByAnyChar(cleaned, StringTable.ReadString(534398), fields)
		End Sub

		Public Function ParseNumericList(ByRef mode As Integer, ByRef text As String, ByRef numbers() As Double) As Integer

			'Converts the numbers in text into numbers(1..n) and returns n. Items that are not
			'numbers are skipped. If mode = 1 the list is shifted by one and numbers(1) is set to 1.
			Dim tokens(1) As String
			Dim value As Double
			Dim m As Integer
			Dim errorCode As Integer
			Dim i As Integer
			Dim count As Integer
			Dim tokenCount As Integer
			Dim trimmed As String = Trim(text)

			If Len(trimmed) > 0 Then
				tokenCount = NormalizeAndSplit(trimmed, tokens)
				' The extra slot leaves room for the mode 1 shift. UBound is tokenCount + 1 even
				' when tokens are skipped, so use the returned count.
				ReDim numbers(tokenCount + 1)
				count = 0
				For i = 1 To tokenCount
					SpecialFunctions.ConvertToNumber(tokens(i), value, errorCode)
					If errorCode = 0 Then
						count = count + 1
						numbers(count) = value
					End If
				Next i
				' The returned count excludes the inserted 1, so with mode 1 valid data runs to
				' numbers(count + 1).
				If mode = 1 Then
					For m = count + 1 To 2 Step -1
						numbers(m) = numbers(m - 1)
					Next m
					numbers(1) = 1.0#
				End If
			Else
				count = 0
				ReDim numbers(1)
				' On empty text, mode 1 still yields numbers(1) = 1 with a count of 0.
				If mode = 1 Then
					For m = count + 1 To 2 Step -1
						numbers(m) = numbers(m - 1)
					Next m
					numbers(1) = 1.0#
				End If
			End If
			Return count
		End Function

		Public Function SplitOnSpaces(ByVal text As String, ByRef parts() As String) As Integer

			'Splits text into substrings separated by single spaces
			Dim startPosition As Integer
			Dim separator As String
			Dim partIndex As Integer
			Dim position As Integer
			Dim upperBound As Integer
			Dim partLength As Integer

			' Repeats are collapsed first, so empty parts can arise only from a leading or
			' trailing separator. An empty pattern matches nothing.
			Do While InStr(text, StringTable.ReadString(121311)) > 0 And Len(StringTable.ReadString(121311)) > 0
				text = ListSamples.ReplaceWithMode(0, text, StringTable.ReadString(121311), StringTable.ReadString(50523))
			Loop

			upperBound = Len(text) + 1
			ReDim parts(upperBound)
			startPosition = 1
			partIndex = 1
			separator = StringTable.ReadString(50523)

			For position = 1 To Len(text)
				If InStr(separator, Mid(text, position, 1)) <> 0 Then
					partLength = position - startPosition
					If partLength > 0 Then
						parts(partIndex) = Mid(text, startPosition, partLength)
					Else
						parts(partIndex) = ""
					End If
					partIndex = partIndex + 1
					startPosition = position + 1
				End If
			Next position

			'place last substring
			parts(partIndex) = Mid(text, startPosition)
			ReDim Preserve parts(partIndex)
			Return partIndex
		End Function

		Public Sub ParseRangeSpecification(ByRef specification As String, ByRef kind As Integer, ByRef lowValue As Double, _
		  ByRef highValue As Double, ByRef message As String)

			'Reads a range keyword followed by two numbers from specification.
			'kind = -1 if an error occurred (message contains the error).
			message = ""
			lowValue = 0.0#
			highValue = 0.0#
			kind = 0
			Dim textLength As Integer
			Dim count As Integer
			Dim parts() As String = Nothing
			Dim upperText As String = UCase(Trim(specification))

			' The length given to Left must equal the length of the keyword, and the same number
			' of characters is stripped below. The text is uppercased, so the keyword matches
			' regardless of case.
			If Left(upperText, 9) = StringTable.ReadString(534405) Then
				textLength = Len(upperText)
				If textLength > 9 Then
					upperText = Trim(Right(upperText, Len(upperText) - 9))
					count = NormalizeAndSplit(upperText, parts)
					Select Case count
						' Exactly two numbers are required. A part that is not numeric is read as
						' 0 and raises no error. No order between lowValue and highValue is
						' enforced.
						Case 2
							kind = 3
							If IsNumeric(parts(1)) Then
								lowValue = SpecialFunctions.ParseDouble(parts(1))
							Else
								lowValue = 0.0#
							End If
							If IsNumeric(parts(2)) Then
								highValue = SpecialFunctions.ParseDouble(parts(2))
							Else
								highValue = 0.0#
							End If
						Case Else
							message = StringTable.ReadString(534424)
							kind = -1
							Exit Sub
					End Select
				Else
					kind = -1
					message = StringTable.ReadString(534576)
					Exit Sub
				End If
			ElseIf Left(upperText, 5) = StringTable.ReadString(534695) Then
				textLength = Len(upperText)
				If textLength > 5 Then
					upperText = Trim(Right(upperText, Len(upperText) - 5))
					count = NormalizeAndSplit(upperText, parts)
					Select Case count
						Case 2
							kind = 1
							If IsNumeric(parts(1)) Then
								lowValue = SpecialFunctions.ParseDouble(parts(1))
							Else
								lowValue = 0.0#
							End If
							If IsNumeric(parts(2)) Then
								highValue = SpecialFunctions.ParseDouble(parts(2))
							Else
								highValue = 0.0#
							End If
						Case Else
							message = StringTable.ReadString(534424)
							kind = -1
							Exit Sub
					End Select
				Else
					kind = -1
					message = StringTable.ReadString(534576)
					Exit Sub
				End If
			ElseIf Left(upperText, 4) = StringTable.ReadString(534706) Then
				textLength = Len(upperText)
				' kind is set before parsing. This keyword never yields an error, and it falls
				' back to 0 and 1 when the numbers are missing or wrong.
				kind = 2
				If textLength > 4 Then
					upperText = Trim(Right(upperText, Len(upperText) - 4))
					count = NormalizeAndSplit(upperText, parts)
					Select Case count
						Case 2
							If IsNumeric(parts(1)) Then
								lowValue = SpecialFunctions.ParseDouble(parts(1))
							Else
								lowValue = 0.0#
							End If
							If IsNumeric(parts(2)) Then
								highValue = SpecialFunctions.ParseDouble(parts(2))
							Else
								highValue = 1.0#
							End If
						Case Else
							lowValue = 0.0#
							highValue = 1.0#
					End Select
				Else
					lowValue = 0.0#
					highValue = 1.0#
				End If
			End If
		End Sub

		Public Sub ParseCharsToNumber(ByRef charactersToRemove As String, ByRef text As String, ByRef value As Double)

			'Removes every character of charactersToRemove from text and converts the rest to a number
			Dim i As Integer
			Dim characterCount As Integer
			' This works on a copy, so text itself is never assigned here. A result that is not
			' numeric gives 0, the same as a real zero.
			Dim cleaned As String = text

			characterCount = Len(charactersToRemove)
			For i = 1 To characterCount
				ListSamples.RemoveAllOccurrences(cleaned, Mid(charactersToRemove, i, 1))
			Next i
			If IsNumeric(cleaned) Then
				value = SpecialFunctions.ParseDouble(cleaned)
			Else
				value = 0.0#
			End If
		End Sub

		Public Sub ShowErrorMessage()

			'Shows the message that belongs to the current error number
			Select Case Err.Number
				Case 32000
					MessageBox.Show(StringTable.ReadString(534715), StringTable.ReadString(534752), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Case 32001
					MessageBox.Show(StringTable.ReadString(534771), StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
				Case 32002
					MessageBox.Show(GlobalSettings.UpdateUrl, StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
					' The URL is shown once and then cleared.
					GlobalSettings.UpdateUrl = ""
				Case 32004
					MessageBox.Show(StringTable.ReadString(534815), StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
				Case 32005
					MessageBox.Show(StringTable.ReadString(534953), StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
				Case 32007
					MessageBox.Show(StringTable.ReadString(534988), StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
				Case 32766
					MessageBox.Show(StringTable.ReadString(535472), StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
				Case 33000
					MessageBox.Show(Err.Description, StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
				Case Else ' Handle other situations here...
					MessageBox.Show(ErrorToString(Err.Number), StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Select

			' The flag set depends on whether the error was 32000.
			If GlobalSettings.IsPValueShown Then
				If Err.Number = 32000 Then
					GlobalSettings.IsConfidenceShown = True
				Else
					GlobalSettings.IsProbabilityCalculated = True
				End If
			End If

		End Sub

		Friend Sub ShowFatalMessage(ByVal message As String)

			'Common routine to post an error message
			GlobalSettings.IsProbabilityCalculated = True
			MessageBox.Show(message, StringTable.ReadString(534794), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Sub

		Public Sub FindIndexOf(ByRef items() As String, ByRef index As Integer, ByRef item As String)

			'Searches the first index items of items() for item.
			'index is changed to the position of item if found
			'index is changed to -1 if item is not in items()
			Dim i As Integer
			Dim searchCount As Integer
			Dim upperBound As Integer = UBound(items, 1)

			searchCount = index
			' On a match index is left at i - 1, so a match in items(3) gives 2, not 3. Duplicates
			' return the first match. A searchCount of zero or less gives -1.
			index = 0
			For i = 1 To searchCount
				'If i is greater than the upper bound of items() then exit the for loop
				If i > upperBound Then
					Exit For
				End If

				If items(i) = item Then
					Exit Sub
				End If
				index = index + 1
			Next i
			index = -1
		End Sub

		Public Sub FindTrimmedIndexOf(ByRef items() As String, ByRef index As Integer, ByRef item As String)

			'Searches the first index items of items() for item. Trimming of data on both sides
			'is done. index is changed to the position of item if found and is changed to -1
			'if not present.
			Dim i As Integer
			Dim searchCount As Integer
			Dim upperBound As Integer = UBound(items, 1)

			searchCount = index
			' The same offset rule applies as in FindIndexOf: a match in items(i) returns i - 1.
			index = 0
			For i = 1 To searchCount
				'If i is greater than the upper bound of items() then exit the for loop
				If i > upperBound Then
					Exit For
				End If

				If Trim(items(i)) = Trim(item) Then
					Exit Sub
				End If
				index = index + 1
			Next i
			index = -1
		End Sub

		Public Function TrimSurroundingChars(ByVal text As String) As String

			'Trims text of blanks and removes the enclosing characters at both ends.
			'Returns an empty string if nothing remains.
			text = Trim(text)
			Dim i As Integer
			Dim leadingCount As Integer
			Dim trailingCount As Integer
			Dim resultLength As Integer
			Dim startPosition As Integer
			Dim textLength As Integer = Len(text)
			Dim result As String

			Select Case textLength
				Case 0
					result = ""
				Case 1
					' A single character is returned unless it is one of these two symbols.
					If text = StringTable.ReadString(439064) Or text = StringTable.ReadString(50523) Then
						result = ""
					Else
						result = text
					End If
				Case Else
					'Find the number of enclosing characters at the beginning of the string
					leadingCount = 0
					For i = 1 To textLength
						If InStr(StringTable.ReadString(535549), Mid(text, i, 1)) = 0 Then
							Exit For
						End If
						leadingCount = i
					Next i
					'Find the number of enclosing characters at the end of the string
					trailingCount = 0
					' Leading and trailing runs are counted separately and need not match. If
					' every character is in the set, both counts equal textLength and the result
					' is "".
					For i = textLength To 1 Step -1
						If InStr(StringTable.ReadString(535549), Mid(text, i, 1)) = 0 Then
							Exit For
						End If
						trailingCount = trailingCount + 1
					Next i
					startPosition = 1 + leadingCount
					resultLength = textLength - leadingCount - trailingCount
					If resultLength <= 0 Then
						result = ""
					Else
						result = Mid(text, startPosition, resultLength)
					End If
			End Select
			Return result
		End Function

		Public Function RemoveDelimitedSection(ByRef text As String, ByRef removeSymbol As String, _
		  ByRef openSymbol As String, ByRef closeSymbol As String) As String

			'Removes any removeSymbol in text that is between openSymbol and closeSymbol
			Dim state As Integer
			Dim character As String
			Dim i As Integer
			Dim textLength As Integer = Len(text)
			Dim built As String
			Dim result As String

			' Fewer than three characters cannot hold an open symbol, content and a close symbol,
			' so the text is returned as is.
			If textLength < 3 Then
				result = text
			ElseIf InStr(text, openSymbol) = 0 Then
				result = text
			Else
				state = 0
				built = ""
				For i = 1 To textLength
					character = Mid(text, i, 1)
					' Open symbols inside a section count as content, so sections do not nest. A
					' section that is never closed runs to the end of the text. Characters are
					' compared one at a time, so a symbol longer than one character never matches.
					If character = openSymbol And state = 0 Then
						state = 1
						built = built & character
					ElseIf state = 1 And character = closeSymbol Then
						state = 0
						built = built & character
					ElseIf state = 0 Then
						built = built & character
					ElseIf character <> removeSymbol Then
						built = built & character
					End If
				Next i
				result = built
			End If
			Return result
		End Function

		Public Function ReplaceDelimitedSection(ByRef text As String, ByRef oldSymbol As String, ByVal newSymbol As String, _
		  ByRef openSymbol As String, ByRef closeSymbol As String) As String

			'Replaces any oldSymbol in text with newSymbol when it is between openSymbol and closeSymbol
			Dim state As Integer
			Dim character As String
			Dim i As Integer
			Dim textLength As Integer = Len(text)
			Dim built As String
			Dim result As String

			If textLength < 3 Then
				result = text
			ElseIf InStr(text, openSymbol) = 0 Then
				result = text
			Else
				state = 0
				built = ""
				For i = 1 To textLength
					character = Mid(text, i, 1)
					' This uses the same section rules as RemoveDelimitedSection.
					If character = openSymbol And state = 0 Then
						state = 1
						built = built & character
					ElseIf state = 1 And character = closeSymbol Then
						state = 0
						built = built & character
					ElseIf state = 0 Then
						built = built & character
					ElseIf character <> oldSymbol Then
						built = built & character
					Else
						built = built & newSymbol
					End If
				Next i
				result = built
			End If
			Return result
		End Function

		Public Sub TrimTrailingSeparator(ByRef text As String)

			'Removes the last character in text if it is one of two separator symbols
			text = Trim(text)
			' Only one character is removed. Trimming first keeps trailing blanks from hiding it.
			If Right(text, 1) = StringTable.ReadString(163827) Or Right(text, 1) = StringTable.ReadString(244237) Then
				text = Left(text, Len(text) - 1)
			End If

		End Sub

		Public Function StripTrailingCharacter(ByRef text As String) As String

			'Removes the last character in text if it is the trailing symbol
			Dim textLength As Integer
			Dim result As String

			If Right(text, 1) = StringTable.ReadString(244243) Then
				textLength = Len(text)
				' A text that is only the symbol is returned unchanged.
				If textLength > 1 Then
					result = Left(text, textLength - 1)
				Else
					result = text
				End If
			Else
				result = text
			End If
			Return result
		End Function

		Public Function BuildSequence(ByVal mode As Integer, ByVal text As String, ByRef values() As Double, _
		  ByVal minValue As Double, ByVal maxValue As Double) As Integer

			'Converts the items in text into the array values. Each item has the form
			'first[,last[,step]]. Numbers and dates are accepted. Values below minValue are set to
			'minValue and values above maxValue are set to maxValue. Items that can not be
			'converted are skipped. The number of values is returned.
			Dim separator As String
			Dim i As Integer
			Dim count As Integer
			Dim maxCount As Integer
			Dim itemCount As Integer
			Dim partCount As Integer
			Dim stepCount As Integer
			Dim item As String
			Dim items(1) As String
			Dim parts(1) As String
			Dim stepParts(1) As String

			' mode chooses which symbol separates first from last within one item.
			If mode = 0 Then
				separator = StringTable.ReadString(244243)
			Else
				separator = StringTable.ReadString(493439)
			End If

			'Remove surrounding blanks
			item = Trim(text)
			Dim stepSize As Double
			If Len(item) < 1 Then
				count = 0
			Else
				'Estimate and change dimension of values in increments of 100
				maxCount = 100
				ReDim values(maxCount)
				itemCount = NormalizeAndSplit(item, items)
				count = 0
				Dim current As Double
				Dim firstValue As Double
				Dim lastValue As Double
				For i = 1 To itemCount
					item = Trim(items(i))
					If Len(item) > 0 Then
						partCount = SplitByAnyChar(item, separator, parts)
						Select Case partCount
							Case 1
								'Check for numeric conversion
								If IsNumeric(parts(1)) Then
									firstValue = SpecialFunctions.ParseDouble(parts(1))
									If firstValue < minValue Then
										firstValue = minValue
									End If
									If firstValue > maxValue Then
										firstValue = maxValue
									End If
								ElseIf ProcDataHelpers.IsDateValue(parts(1)) Then
									' Dates become OLE Automation date numbers, so dates and plain
									' numbers are compared against minValue and maxValue on one
									' scale.
									firstValue = CDate(parts(1)).ToOADate()
									If firstValue < minValue Then
										firstValue = minValue
									End If
									If firstValue > maxValue Then
										firstValue = maxValue
									End If
								Else
									firstValue = -1.7E+308
								End If
								lastValue = firstValue
								stepSize = 1.0#

							Case 2
								' These characters are removed from the second part before the
								' check for a step separator.
								ListSamples.RemoveAllOccurrences(parts(2), StringTable.ReadString(37224))
								If InStr(parts(2), StringTable.ReadString(37525)) = 0 Then
									stepSize = 1.0#
									If IsNumeric(parts(1)) Then
										firstValue = SpecialFunctions.ParseDouble(parts(1))
										If firstValue < minValue Then
											firstValue = minValue
										End If
										If firstValue > maxValue Then
											firstValue = maxValue
										End If
									ElseIf ProcDataHelpers.IsDateValue(parts(1)) Then
										firstValue = CDate(parts(1)).ToOADate()
										If firstValue < minValue Then
											firstValue = minValue
										End If
										If firstValue > maxValue Then
											firstValue = maxValue
										End If
									Else
										firstValue = -1.7E+308
									End If
									If IsNumeric(parts(2)) Then
										lastValue = SpecialFunctions.ParseDouble(parts(2))
										If lastValue < minValue Then
											lastValue = minValue
										End If
										If lastValue > maxValue Then
											lastValue = maxValue
										End If
									ElseIf ProcDataHelpers.IsDateValue(parts(2)) Then
										lastValue = CDate(parts(2)).ToOADate()
										If lastValue < minValue Then
											lastValue = minValue
										End If
										If lastValue > maxValue Then
											lastValue = maxValue
										End If
									Else
										lastValue = -1.7E+308
									End If
								Else
									stepCount = SplitByAnyChar(parts(2), StringTable.ReadString(37525), stepParts)
									If IsNumeric(parts(1)) Then
										firstValue = SpecialFunctions.ParseDouble(parts(1))
										If firstValue < minValue Then
											firstValue = minValue
										End If
										If firstValue > maxValue Then
											firstValue = maxValue
										End If
									ElseIf ProcDataHelpers.IsDateValue(parts(1)) Then
										firstValue = CDate(parts(1)).ToOADate()
										If firstValue < minValue Then
											firstValue = minValue
										End If
										If firstValue > maxValue Then
											firstValue = maxValue
										End If
									Else
										firstValue = -1.7E+308
									End If
									If IsNumeric(stepParts(1)) Then
										lastValue = SpecialFunctions.ParseDouble(stepParts(1))
										If lastValue < minValue Then
											lastValue = minValue
										End If
										If lastValue > maxValue Then
											lastValue = maxValue
										End If
									ElseIf ProcDataHelpers.IsDateValue(stepParts(1)) Then
										lastValue = CDate(stepParts(1)).ToOADate()
										If lastValue < minValue Then
											lastValue = minValue
										End If
										If lastValue > maxValue Then
											lastValue = maxValue
										End If
									Else
										lastValue = -1.7E+308
									End If
									If IsNumeric(stepParts(2)) Then
										stepSize = SpecialFunctions.ParseDouble(stepParts(2))
									ElseIf ProcDataHelpers.IsDateValue(stepParts(2)) Then
										stepSize = CDate(stepParts(2)).ToOADate()
									Else
										stepSize = 1.0#
									End If
								End If

							' An item with three or more parts is skipped.
							Case Else
								firstValue = -1.7E+308
								lastValue = -1.7E+308
						End Select

						'Keep the range valid
						If firstValue > lastValue Then
							SpecialFunctions.Swap(firstValue, lastValue)
						End If

						' -1.7E+308 marks a part that was neither a number nor a date. An item
						' with such a part adds nothing.
						If firstValue <> -1.7E+308 And lastValue <> -1.7E+308 Then
							If firstValue <= lastValue Then
								stepSize = Math.Abs(stepSize)
							Else
								stepSize = -Math.Abs(stepSize)
							End If
							' A zero step would make the For loop run forever, so it becomes 1.
							If stepSize = 0.0# Then
								stepSize = 1.0#
							End If

							' Clamping applies to the end points only, not to the step. For
							' example, first 2, last 8, step 3 gives 2, 5, 8, but with maxValue 6
							' it gives 2, 5.
							For current = firstValue To lastValue Step stepSize
								count = count + 1
								If count > maxCount Then
									maxCount = maxCount + 100
									' Growth is limited by GlobalSettings.DefaultRowHeight. Past
									' that the message is shown and error 32007 is raised, so the
									' routine ends without returning a count.
									If maxCount <= GlobalSettings.DefaultRowHeight Then
										ReDim Preserve values(maxCount)
									Else
										MessageBox.Show(StringTable.ReadString(535554) & text)
										Err.Raise(32007)
									End If
								End If
								values(count) = current
							Next current
						End If
					End If
				Next i

				ReDim items(0)
				ReDim parts(0)
				item = ""
			End If

			ReDim Preserve values(count)
			Return count
		End Function

		Public Sub ResolveValueSpec(ByVal specification As String, ByVal noneText As String, ByVal minValue As Double, _
		  ByVal maxValue As Double, ByRef count As Integer, ByRef values() As Double, ByRef message As String)

			'Converts specification into the array values. count is 0 if specification equals noneText.
			message = ""
			Dim upperText As String = Trim(UCase(specification))
			' On a match, values and message are left untouched and count is 0.
			If upperText = Trim(UCase(noneText)) Then
				count = 0
			ElseIf InStr(upperText, StringTable.ReadString(533686)) > 0 Then
				' The added text is appended only when this token is missing.
				If InStr(upperText, StringTable.ReadString(533681)) = 0 Then
					upperText = upperText & StringTable.ReadString(535587)
				End If
				' maxValue is passed before minValue.
				count = RangeSolver.ComputeStepValues(upperText, maxValue, minValue, values, -1, 2, message)
			Else
				count = BuildSequence(0, upperText, values, minValue, maxValue)
				If count = 0 Then
					message = StringTable.ReadString(535598)
				End If
			End If
		End Sub

		Public Function ParseIntegerField(ByVal value As Object) As Integer

			'Returns the integer in the second field of value, or 0
			Dim fields() As String = Nothing
			Dim result As Integer
			Dim count As Integer = SplitByAnyChar(CStr(value), StringTable.ReadString(78470), fields)
			' Only exactly two fields are read. CInt rounds a fractional value and throws
			' OverflowException outside the Integer range.
			Select Case count
				Case 2
					If IsNumeric(fields(2)) Then
						result = CInt(fields(2))
					Else
						result = 0
					End If
				Case Else
					result = 0
			End Select
			Return result
		End Function

		Public Sub SplitLeadingInteger(ByRef text As String, ByRef separator As String, ByRef number As Integer, _
		  ByRef remainder As String)

			'Reads the integer before separator in text and returns the rest of text in remainder
			Dim separatorPosition As Integer
			Dim digits As String
			Dim textLength As Integer = text.Length
			Dim i As Integer
			Dim character As String
			digits = ""
			separatorPosition = 0

			For i = 1 To textLength
				character = Mid(text, i, 1)
				' Every character before the separator is collected, not only digits, and CInt
				' must accept the result. For example, "12:abc " with ":" gives 12 and "abc". Only
				' trailing blanks are trimmed from the remainder.
				If character <> separator Then
					digits = digits & character
				Else
					separatorPosition = i
					Exit For
				End If
			Next i

			If Len(digits) > 0 Then
				number = CInt(digits)
			Else
				number = 0
			End If
			textLength = textLength - separatorPosition
			If textLength >= 1 Then
				remainder = RTrim(Mid(text, separatorPosition + 1, textLength))
			Else
				remainder = ""
			End If
		End Sub

		Public Sub SplitTrailingInteger(ByRef text As String, ByRef head As String, ByRef number As Integer)

			'Reads the digits at the end of text into number and returns the text before them in head
			Dim lastTextPosition As Integer
			Dim digits As String
			Dim textLength As Integer = text.Length
			digits = ""
			lastTextPosition = 0

			For i As Integer = textLength To 1 Step -1
				Dim character As String = Mid(text, i, 1)
				' Digits are gathered from the end back to the first non-digit, which stays in
				' head. For example, "item42" gives "item" and 42. A long run of digits overflows
				' CInt.
				If IsNumeric(character) Then
					digits = character & digits
				Else
					lastTextPosition = i
					Exit For
				End If
			Next i

			If Len(digits) > 0 Then
				number = CInt(digits)
			Else
				number = 0
			End If
			If lastTextPosition >= 1 Then
				head = Mid(text, 1, lastTextPosition)
			Else
				head = ""
			End If
		End Sub

		Public Function SplitByString(ByVal text As String, ByVal separator As String, ByRef parts() As String) As Integer

			'Splits text into substrings separated by the string separator.
			'The number of substrings is returned.
			Dim startPosition As Integer
			Dim partIndex As Integer
			Dim position As Integer
			Dim partLength As Integer
			Dim separatorLength As Object = Len(separator)
			Dim upperBound As Integer = Len(text) + 8
			ReDim parts(upperBound)

			startPosition = 1
			partIndex = 1

			' The loop stops where a full separator no longer fits.
			For position = 1 To CInt(Len(text) - separatorLength + 1)
				' The window has the separator's length, so it must match the separator exactly.
				' For example, "a--b" with "--" gives "a" and "b".
				If InStr(separator, Mid(text, position, CInt(separatorLength))) <> 0 Then
					partLength = position - startPosition
					If partLength > 0 Then
						parts(partIndex) = Mid(text, startPosition, partLength)
					Else
						parts(partIndex) = ""
					End If
					partIndex = partIndex + 1
					startPosition = CInt(position + separatorLength)
				End If
			Next position

			'place last substring
			parts(partIndex) = Mid(text, startPosition)
			ReDim Preserve parts(partIndex)
			Return partIndex
		End Function
	End Module
End Namespace
