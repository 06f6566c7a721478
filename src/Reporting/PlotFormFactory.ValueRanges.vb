' Computes value ranges and scaling for plotted series, and builds the arrays of extra reference
' lines. AccumulateSeriesRange finds a series' extremes and runs them through ScaleValue before
' widening the caller's running minimum and maximum. UnscaleValue is ScaleValue's counterpart,
' using the same exp_low modes and the same base of exp_high + 2. Every routine treats -1.7E+308
' as a missing value and skips it or passes it through. The two line builders parse the text specs
' of the lines into values, then fill parallel 1-based line and add-end arrays.
Namespace Reporting
Partial Module PlotFormFactory

	''' <summary>
	''' Reads values(1) to values(count) and only ever widens minv and maxv, so the caller must seed
	''' them first. With count &lt; 1 or an all-missing series they are left unchanged. Example:
	''' values {3, missing, -1} with exp_low 0 widens the range to at least -1..3.
	''' </summary>
	Friend Sub AccumulateSeriesRange(ByVal count As Integer, ByVal values() As Double, ByVal exp_low As Integer, ByVal exp_high As Integer, ByRef minv As Double, ByRef maxv As Double)
		Dim max_value As Double
		Dim min_value As Double

		Dim i As Integer

		If (count < 1) Then Exit Sub

		min_value = 1.0E+308
		max_value = -1.0E+308
		For i = 1 To count
			If values(i) <> -1.7E+308 Then
				If values(i) > max_value Then
					max_value = values(i)
				End If

				If values(i) < min_value Then
					min_value = values(i)
				End If
			End If
		Next i

		' min_value still at its 1.0E+308 seed means no usable value was found.
		If (min_value <> 1.0E+308) And (min_value <> -1.7E+308) Then
			min_value = ScaleValue(min_value, exp_low, exp_high)
			max_value = ScaleValue(max_value, exp_low, exp_high)

			If (max_value > maxv) Then maxv = max_value
			If (min_value < minv) Then minv = min_value
		End If
	End Sub

	''' <summary>
	''' Unlike AccumulateSeriesRange, the value is not passed through ScaleValue, and a zero active
	''' flag leaves the range untouched.
	''' </summary>
	Friend Sub AccumulateValueRange(ByVal active As Integer, ByVal value As Double, ByRef minv As Double, ByRef maxv As Double)
		If active = 0 Then Exit Sub

		If value <> -1.7E+308 Then
			If (value > maxv) Then maxv = value
			If (value < minv) Then minv = value
		End If
	End Sub

	''' <summary>
	''' exp_low 0 and 1 return the value unchanged, and 2 selects exponential scaling. Any other
	''' mode, or non-numeric input, yields the missing marker.
	''' </summary>
	Public Function ScaleValue(ByVal value As Object, ByVal exp_low As Integer, ByVal exp_high As Integer) As Double
		Dim result As Double
		Dim minvalue As Double
		Dim maxvalue As Double
		result = -1.7E+308
		If IsNumeric(value) = True Then

			Select Case (exp_low)
				Case Is = 0 : result = value : Return result
				Case Is = 1 : result = value : Return result

				Case Is = 2
				Case Else
					Return result
			End Select

			If value = -1.7E+308 Then
				result = -1.7E+308
			Else
				' Exponents at or below -9 are clamped, so with exp_high 8 (base 10), 2 gives 100
				' and -12 gives 10^-9.
				If (value > -9) Then
					maxvalue = exp_high + 2
					result = maxvalue ^ value
				Else
					minvalue = exp_high + 2
					result = minvalue ^ -9
				End If
			End If
		End If

		Return result
	End Function

	''' <summary>
	''' Mirrors ScaleValue's modes. In mode 2 the result comes from SpecialFunctions.LogBase with
	''' base exp_high + 2.
	''' </summary>
	Public Function UnscaleValue(ByVal value As Object, ByVal exp_low As Integer, ByVal exp_high As Integer) As Double
		Dim result As Double
		Dim pointvalue As Double
		Dim expvalue As Double

		result = -1.7E+308
		If IsNumeric(value) = True Then

			Select Case (exp_low)
				Case Is = 0 : result = value : Return result
				Case Is = 1 : result = value : Return result

				Case Is = 2
				Case Else
					Return result
			End Select

			If value > 0 Then
				pointvalue = value
				expvalue = exp_high + 2
				result = SpecialFunctions.LogBase(pointvalue, expvalue)
				value = pointvalue
			ElseIf value = -1.7E+308 Then
				result = -1.7E+308
			Else
				result = -9
			End If
		End If

		Return result
	End Function

	''' <summary>
	''' Builds at most one extra line from line1's spec. Entries start at index 1, index 0 is
	''' unused, and both arrays are trimmed to count at the end.
	''' </summary>
	Public Sub FillExtraLinesSingle(ByRef count As Integer, ByRef lines() As LegendStructures.ExtraLineStructure, ByRef addends() As LegendStructures.LineAddEndsType, ByRef line1 As LegendStructures.Line1Type)
		Dim i As Integer
		Dim message As String
		Dim count1 As Integer
		Dim values() As Double
		Dim maxlines As Integer
		Dim linecount As Integer

		maxlines = 1000
		linecount = 0
		ReDim lines(maxlines)
		ReDim addends(maxlines)
		SeriesModule.ResolveValueSpec(line1.Txt, (StringTable.ReadString(533686)), -1.7E+308, 1.7E+308, count1, values, message)
		' Extra resolved values are dropped; only the first becomes a line.
		If count1 > 1 Then count1 = 1
		For i = 1 To count1
			linecount = linecount + 1
			' Capacity starts at 1000 and grows by 100 whenever the next index would pass it.
			If (linecount > maxlines) Then
				maxlines = maxlines + 100
				ReDim Preserve lines(maxlines)
				ReDim Preserve addends(maxlines)
			End If
			' Each line takes its active flag, style and value from line1, and its label is a
			' string-table prefix followed by the value.
			With lines(linecount)
				.Active = line1.Active
				.LineDirection = NLineDirection.Groups
				.Line = line1.Line.Clone
				.Value = values(i)
				.Label = StringTable.ReadString(573853) & values(i).ToString
			End With
			With addends(linecount)
				.AddToStart = line1.LineAddEnds.AddToStart
				.AddToEnd = line1.LineAddEnds.AddToEnd
			End With
		Next i

		count = linecount
		ReDim Preserve lines(count)
		ReDim Preserve addends(count)

	End Sub

	''' <summary>
	''' Appends the lines from the four specs in order: line1, line2, line3, line4. count1 is
	''' overwritten by each ResolveValueSpec call, so each loop uses only its own spec's count.
	''' </summary>
	Public Sub BuildExtraLines(ByRef count As Integer, ByRef lines() As LegendStructures.ExtraLineStructure, ByRef addends() As LegendStructures.LineAddEndsType, ByRef line1 As LegendStructures.Line1Type, ByRef line2 As LegendStructures.Line1Type, ByRef line3 As LegendStructures.Line1Type, ByRef line4 As LegendStructures.Line1Type)
		Dim i As Integer
		Dim message As String
		Dim count1 As Integer
		Dim values1() As Double
		Dim values2() As Double
		Dim values3() As Double
		Dim values4() As Double
		Dim maxlines As Integer
		Dim linecount As Integer

		maxlines = 1000
		linecount = 0
		ReDim lines(maxlines)
		ReDim addends(maxlines)
		SeriesModule.ResolveValueSpec(line1.Txt, (StringTable.ReadString(533686)), -1.7E+308, 1.7E+308, count1, values1, message)
		For i = 1 To count1
			linecount = linecount + 1
			If (linecount > maxlines) Then
				maxlines = maxlines + 100
				ReDim Preserve lines(maxlines)
				ReDim Preserve addends(maxlines)
			End If
			With lines(linecount)
				.Active = line1.Active
				.LineDirection = NLineDirection.rgroupsfixed
				.Line = line1.Line.Clone
				.Value = values1(i)
				.Label = StringTable.ReadString(573882) & values1(i).ToString
			End With
			With addends(linecount)
				.AddToStart = line1.LineAddEnds.AddToStart
				.AddToEnd = line1.LineAddEnds.AddToEnd
			End With
		Next i

		SeriesModule.ResolveValueSpec(line2.Txt, (StringTable.ReadString(533686)), -1.7E+308, 1.7E+308, count1, values2, message)
		For i = 1 To count1
			linecount = linecount + 1
			If (linecount > maxlines) Then
				maxlines = maxlines + 100
				ReDim Preserve lines(maxlines)
				ReDim Preserve addends(maxlines)
			End If
			With lines(linecount)
				.Active = line2.Active
				.LineDirection = NLineDirection.rgroupsfixed
				.Line = line2.Line.Clone
				.Value = values2(i)
				.Label = StringTable.ReadString(573882) & values2(i).ToString
			End With
			With addends(linecount)
				.AddToStart = line2.LineAddEnds.AddToStart
				.AddToEnd = line2.LineAddEnds.AddToEnd
			End With
		Next i

		SeriesModule.ResolveValueSpec(line3.Txt, (StringTable.ReadString(533686)), -1.7E+308, 1.7E+308, count1, values3, message)
		For i = 1 To count1
			linecount = linecount + 1
			If (linecount > maxlines) Then
				maxlines = maxlines + 100
				ReDim Preserve lines(maxlines)
				ReDim Preserve addends(maxlines)
			End If
			With lines(linecount)
				.Active = line3.Active
				.LineDirection = NLineDirection.Groups
				.Line = line3.Line.Clone
				.Value = values3(i)
				.Label = StringTable.ReadString(573853) & values3(i).ToString
			End With
			With addends(linecount)
				.AddToStart = line3.LineAddEnds.AddToStart
				.AddToEnd = line3.LineAddEnds.AddToEnd
			End With
		Next i

		SeriesModule.ResolveValueSpec(line4.Txt, (StringTable.ReadString(533686)), -1.7E+308, 1.7E+308, count1, values4, message)
		For i = 1 To count1
			linecount = linecount + 1
			If (linecount > maxlines) Then
				maxlines = maxlines + 100
				ReDim Preserve lines(maxlines)
				ReDim Preserve addends(maxlines)
			End If
			With lines(linecount)
				.Active = line4.Active
				.LineDirection = NLineDirection.Groups
				.Line = line4.Line.Clone
				.Value = values4(i)
				.Label = StringTable.ReadString(573853) & values4(i).ToString
			End With
			With addends(linecount)
				.AddToStart = line4.LineAddEnds.AddToStart
				.AddToEnd = line4.LineAddEnds.AddToEnd
			End With
		Next i

		' Trimming keeps indices 0 to count, so with no values at all both arrays shrink to a
		' single unused slot.
		count = linecount
		ReDim Preserve lines(count)
		ReDim Preserve addends(count)
	End Sub

End Module
End Namespace
