' Builds one report row from 13 to 19 value and precision pairs. Each value goes through
' FormatValue with its precision code cast to Enums._Precision and an empty string as the third
' argument. The results are stored in an object array, which WriteRow2 then writes to output
' together with the optional row label and style. The methods differ only in how many pairs they
' take, and each sizes its array so that pair k lands at index k, with index 0 left as Nothing.
' The 19-pair form is named InvokeWithPrecision, so a caller with 19 pairs must call it by that
' name rather than WriteFormattedValues.
#Region "Imports"
Imports ZENDEZO
#End Region

Namespace Reporting
	Partial Module AutoReportModule

		''' <summary>
		''' Picked by overload resolution when 13 value and precision pairs come before output; the
		''' precision arguments are plain Int32 codes, and output is taken ByRef and handed on to
		''' WriteRow2 as is.
		''' </summary>
		Public Sub WriteFormattedValues(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' New Object(13) gives the upper bound, not the length, so the array has 14 slots,
			' indices 0 through 13: one spare leading slot plus one per pair.
			Dim values As Object() = New Object(13) {}
			' Slot 0 stays Nothing so that the formatted value of pair k sits at index k; for
			' example, value7 ends up in values(7). WriteRow2 receives this leading Nothing as
			' part of the array.
			values(0) = Nothing
			' CType from Int32 to the enum does no range check, so an integer that matches no
			' member of Enums._Precision reaches FormatValue unchanged; every call in this file
			' passes an empty string as the third argument.
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			' The last pair fills index 13, the same number given as the bound to New. Adding a
			' pair means raising both the bound and this final index, or the assignment throws
			' IndexOutOfRangeException.
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			' Runs only after all thirteen FormatValue calls have returned in argument order. If
			' any of them throws, no row is written and the later values are never formatted.
			' rowLabel and rowStyle pass through unchanged, defaulting to an empty string and 0
			' when omitted.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

		''' <summary>
		''' Same flow as the 13-pair form with one more pair. Every overload shares the same
		''' optional trailing parameters, so the compiler chooses among them by the number of
		''' leading value and precision arguments, here 14.
		''' </summary>
		Public Sub WriteFormattedValues(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByVal value14 As Object, ByVal precision14 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' Bound 14 gives 15 elements: index 0 plus indices 1 to 14, one for each pair.
			Dim values As Object() = New Object(14) {}
			' The leading Nothing keeps index k aligned with argument k, as in the other
			' overloads, so values(14) holds the formatted value14.
			values(0) = Nothing
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			' The final index equals the bound given to New, so the array is full once this
			' assignment completes.
			values(14) = FormatValue(value14, CType(precision14, Enums._Precision), "")
			' The 15-element array, the ByRef output and the optional label and style go to
			' WriteRow2 only after all 14 values have been formatted.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

		''' <summary>
		''' Handles 15 pairs. Its array length is again one more than the pair count: 16 here,
		''' against 14 for 13 pairs and 20 for 19 pairs.
		''' </summary>
		Public Sub WriteFormattedValues(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByVal value14 As Object, ByVal precision14 As Int32, ByVal value15 As Object, ByVal precision15 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' Bound 15 gives indices 0 through 15, so the fifteenth pair fits at index 15 without
			' resizing.
			Dim values As Object() = New Object(15) {}
			' Index 0 is never formatted, so it stays Nothing even when every passed value is
			' non-null.
			values(0) = Nothing
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			values(14) = FormatValue(value14, CType(precision14, Enums._Precision), "")
			' The precision15 code is cast the same unchecked way as the others before FormatValue
			' sees it.
			values(15) = FormatValue(value15, CType(precision15, Enums._Precision), "")
			' Each FormatValue call above has already run in order from value1 to value15, so
			' WriteRow2 always receives a fully filled array.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

		''' <summary>
		''' Handles 16 pairs; it differs from the 15-pair form only by value16 and precision16 and
		''' the larger array.
		''' </summary>
		Public Sub WriteFormattedValues(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByVal value14 As Object, ByVal precision14 As Int32, ByVal value15 As Object, ByVal precision15 As Int32, ByVal value16 As Object, ByVal precision16 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' Bound 16 gives 17 elements: the empty slot at 0 and slots 1 to 16 for the pairs.
			Dim values As Object() = New Object(16) {}
			values(0) = Nothing
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			values(14) = FormatValue(value14, CType(precision14, Enums._Precision), "")
			values(15) = FormatValue(value15, CType(precision15, Enums._Precision), "")
			' Index 16 is the last slot; a seventeenth pair would not fit in this array and
			' belongs to the next overload.
			values(16) = FormatValue(value16, CType(precision16, Enums._Precision), "")
			' The trailing rowLabel and rowStyle are not examined here; WriteRow2 gets them
			' exactly as the caller gave them or as their defaults.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

		''' <summary>
		''' Handles 17 pairs in the same way as the other overloads, with output still passed ByRef
		''' after the last precision argument.
		''' </summary>
		Public Sub WriteFormattedValues(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByVal value14 As Object, ByVal precision14 As Int32, ByVal value15 As Object, ByVal precision15 As Int32, ByVal value16 As Object, ByVal precision16 As Int32, ByVal value17 As Object, ByVal precision17 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' Bound 17 gives 18 elements, so that value17 can sit at index 17.
			Dim values As Object() = New Object(17) {}
			values(0) = Nothing
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			values(14) = FormatValue(value14, CType(precision14, Enums._Precision), "")
			values(15) = FormatValue(value15, CType(precision15, Enums._Precision), "")
			values(16) = FormatValue(value16, CType(precision16, Enums._Precision), "")
			' A null value17 is still passed to FormatValue like any other value; whatever it
			' returns is what index 17 holds.
			values(17) = FormatValue(value17, CType(precision17, Enums._Precision), "")
			' All seventeen formatted results plus the leading Nothing are handed over in one
			' call.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

		''' <summary>
		''' Handles 18 pairs and is the largest method named WriteFormattedValues. Calls with more
		''' pairs must go to InvokeWithPrecision.
		''' </summary>
		Public Sub WriteFormattedValues(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByVal value14 As Object, ByVal precision14 As Int32, ByVal value15 As Object, ByVal precision15 As Int32, ByVal value16 As Object, ByVal precision16 As Int32, ByVal value17 As Object, ByVal precision17 As Int32, ByVal value18 As Object, ByVal precision18 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' Bound 18 gives 19 elements, indices 0 through 18.
			Dim values As Object() = New Object(18) {}
			values(0) = Nothing
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			values(14) = FormatValue(value14, CType(precision14, Enums._Precision), "")
			values(15) = FormatValue(value15, CType(precision15, Enums._Precision), "")
			values(16) = FormatValue(value16, CType(precision16, Enums._Precision), "")
			values(17) = FormatValue(value17, CType(precision17, Enums._Precision), "")
			' The eighteenth pair takes the last slot, index 18.
			values(18) = FormatValue(value18, CType(precision18, Enums._Precision), "")
			' Reached only if none of the eighteen FormatValue calls throws.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

		''' <summary>
		''' Takes 19 pairs and follows the same steps as the WriteFormattedValues overloads, but
		''' under a different name. It is therefore never chosen by a call written as
		''' WriteFormattedValues, whatever the argument count.
		''' </summary>
		Public Sub InvokeWithPrecision(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByVal value6 As Object, ByVal precision6 As Int32, ByVal value7 As Object, ByVal precision7 As Int32, ByVal value8 As Object, ByVal precision8 As Int32, ByVal value9 As Object, ByVal precision9 As Int32, ByVal value10 As Object, ByVal precision10 As Int32, ByVal value11 As Object, ByVal precision11 As Int32, ByVal value12 As Object, ByVal precision12 As Int32, ByVal value13 As Object, ByVal precision13 As Int32, ByVal value14 As Object, ByVal precision14 As Int32, ByVal value15 As Object, ByVal precision15 As Int32, ByVal value16 As Object, ByVal precision16 As Int32, ByVal value17 As Object, ByVal precision17 As Int32, ByVal value18 As Object, ByVal precision18 As Int32, ByVal value19 As Object, ByVal precision19 As Int32, ByRef output As Reporting2.HeType, Optional ByVal rowLabel As String = "", Optional ByVal rowStyle As Int32 = 0)
			' Bound 19 gives 20 elements: index 0 plus one slot for each of the nineteen pairs.
			Dim values As Object() = New Object(19) {}
			' Kept as Nothing here too, so the array passed to WriteRow2 has the same layout as in
			' the overloads above.
			values(0) = Nothing
			values(1) = FormatValue(value1, CType(precision1, Enums._Precision), "")
			values(2) = FormatValue(value2, CType(precision2, Enums._Precision), "")
			values(3) = FormatValue(value3, CType(precision3, Enums._Precision), "")
			values(4) = FormatValue(value4, CType(precision4, Enums._Precision), "")
			values(5) = FormatValue(value5, CType(precision5, Enums._Precision), "")
			values(6) = FormatValue(value6, CType(precision6, Enums._Precision), "")
			values(7) = FormatValue(value7, CType(precision7, Enums._Precision), "")
			values(8) = FormatValue(value8, CType(precision8, Enums._Precision), "")
			values(9) = FormatValue(value9, CType(precision9, Enums._Precision), "")
			values(10) = FormatValue(value10, CType(precision10, Enums._Precision), "")
			values(11) = FormatValue(value11, CType(precision11, Enums._Precision), "")
			values(12) = FormatValue(value12, CType(precision12, Enums._Precision), "")
			values(13) = FormatValue(value13, CType(precision13, Enums._Precision), "")
			values(14) = FormatValue(value14, CType(precision14, Enums._Precision), "")
			values(15) = FormatValue(value15, CType(precision15, Enums._Precision), "")
			values(16) = FormatValue(value16, CType(precision16, Enums._Precision), "")
			values(17) = FormatValue(value17, CType(precision17, Enums._Precision), "")
			values(18) = FormatValue(value18, CType(precision18, Enums._Precision), "")
			' The nineteenth and final pair fills index 19, the bound given to New.
			values(19) = FormatValue(value19, CType(precision19, Enums._Precision), "")
			' WriteRow2 receives the 20-element array, the ByRef output, and the row label and
			' style, after all nineteen values have been formatted in argument order.
			WriteRow2(values, output, rowLabel, rowStyle)
		End Sub

	End Module
End Namespace
