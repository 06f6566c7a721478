' Turns a fixed number of value/precision pairs into one row of formatted cells for WriteRow2, in
' two sizes: twenty pairs and twenty-one pairs. Each method formats every value with FormatValue,
' using its paired integer cast to ZENDEZO.Enums._Precision and an empty third argument. It stores
' the results in an array whose slot 0 stays Nothing, so pair n lands at index n. It then hands
' that array, the ByRef target, the text and the mode to WriteRow2 unchanged. The two methods
' share no state and differ only in array length.
Namespace Reporting
Partial Module AutoReportModule

	''' <summary>
	''' Takes twenty value/precision pairs in order, where pair n becomes index n of the array. text
	''' defaults to an empty string and mode to 0, and both are passed through without being read
	''' here.
	''' </summary>
	Public Sub WriteFormattedValues(value1 As Object, precision1 As Int32, value2 As Object, precision2 As Int32, value3 As Object, precision3 As Int32, value4 As Object, precision4 As Int32, value5 As Object, precision5 As Int32, value6 As Object, precision6 As Int32, value7 As Object, precision7 As Int32, value8 As Object, precision8 As Int32, value9 As Object, precision9 As Int32, value10 As Object, precision10 As Int32, value11 As Object, precision11 As Int32, value12 As Object, precision12 As Int32, value13 As Object, precision13 As Int32, value14 As Object, precision14 As Int32, value15 As Object, precision15 As Int32, value16 As Object, precision16 As Int32, value17 As Object, precision17 As Int32, value18 As Object, precision18 As Int32, value19 As Object, precision19 As Int32, value20 As Object, precision20 As Int32, ByRef target As Reporting2.HeType, Optional text As String = "", Optional mode As Int32 = 0)
		' A VB array bound of 20 means 21 slots, indices 0 through 20, so the twenty values fit
		' after the unused slot 0.
		Dim values(20) As Object
      ' Slot 0 is set to Nothing explicitly to keep the array 1-based, so a caller's value3 is
      ' values(3) when WriteRow2 reads the row.
      values(0) = Nothing
      ' CType turns the integer into the enum without checking that the number names a member, so
      ' any Int32 gets through this cast. Each value is formatted here, in order 1 through 20,
      ' before WriteRow2 runs.
      values(1) = FormatValue(value1, CType(precision1, ZENDEZO.Enums._Precision), "")
      values(2) = FormatValue(value2, CType(precision2, ZENDEZO.Enums._Precision), "")
      values(3) = FormatValue(value3, CType(precision3, ZENDEZO.Enums._Precision), "")
      values(4) = FormatValue(value4, CType(precision4, ZENDEZO.Enums._Precision), "")
      values(5) = FormatValue(value5, CType(precision5, ZENDEZO.Enums._Precision), "")
      values(6) = FormatValue(value6, CType(precision6, ZENDEZO.Enums._Precision), "")
      values(7) = FormatValue(value7, CType(precision7, ZENDEZO.Enums._Precision), "")
      values(8) = FormatValue(value8, CType(precision8, ZENDEZO.Enums._Precision), "")
      values(9) = FormatValue(value9, CType(precision9, ZENDEZO.Enums._Precision), "")
      values(10) = FormatValue(value10, CType(precision10, ZENDEZO.Enums._Precision), "")
      values(11) = FormatValue(value11, CType(precision11, ZENDEZO.Enums._Precision), "")
      values(12) = FormatValue(value12, CType(precision12, ZENDEZO.Enums._Precision), "")
      values(13) = FormatValue(value13, CType(precision13, ZENDEZO.Enums._Precision), "")
      values(14) = FormatValue(value14, CType(precision14, ZENDEZO.Enums._Precision), "")
      values(15) = FormatValue(value15, CType(precision15, ZENDEZO.Enums._Precision), "")
      values(16) = FormatValue(value16, CType(precision16, ZENDEZO.Enums._Precision), "")
      values(17) = FormatValue(value17, CType(precision17, ZENDEZO.Enums._Precision), "")
      values(18) = FormatValue(value18, CType(precision18, ZENDEZO.Enums._Precision), "")
      values(19) = FormatValue(value19, CType(precision19, ZENDEZO.Enums._Precision), "")
      values(20) = FormatValue(value20, CType(precision20, ZENDEZO.Enums._Precision), "")
      ' Only the formatted array reaches WriteRow2. The raw values and precision integers are not
      ' passed on, so WriteRow2 sees whatever FormatValue returned for each slot.
      Call WriteRow2(values, target, text, mode)
	End Sub
	''' <summary>
	''' Works the same way as WriteFormattedValues but takes twenty-one pairs, so value21 lands at
	''' index 21.
	''' </summary>
	Public Sub InvokeWithPrecision(value1 As Object, precision1 As Int32, value2 As Object, precision2 As Int32, value3 As Object, precision3 As Int32, value4 As Object, precision4 As Int32, value5 As Object, precision5 As Int32, value6 As Object, precision6 As Int32, value7 As Object, precision7 As Int32, value8 As Object, precision8 As Int32, value9 As Object, precision9 As Int32, value10 As Object, precision10 As Int32, value11 As Object, precision11 As Int32, value12 As Object, precision12 As Int32, value13 As Object, precision13 As Int32, value14 As Object, precision14 As Int32, value15 As Object, precision15 As Int32, value16 As Object, precision16 As Int32, value17 As Object, precision17 As Int32, value18 As Object, precision18 As Int32, value19 As Object, precision19 As Int32, value20 As Object, precision20 As Int32, value21 As Object, precision21 As Int32, ByRef target As Reporting2.HeType, Optional text As String = "", Optional mode As Int32 = 0)
		' A bound of 21 gives 22 slots, 0 through 21: one unused slot plus twenty-one formatted
		' values.
		Dim values(21) As Object
      values(0) = Nothing
      ' Uses the same cast and FormatValue call as the twenty-pair method, applied to pairs 1
      ' through 21 in order.
      values(1) = FormatValue(value1, CType(precision1, ZENDEZO.Enums._Precision), "")
      values(2) = FormatValue(value2, CType(precision2, ZENDEZO.Enums._Precision), "")
      values(3) = FormatValue(value3, CType(precision3, ZENDEZO.Enums._Precision), "")
      values(4) = FormatValue(value4, CType(precision4, ZENDEZO.Enums._Precision), "")
      values(5) = FormatValue(value5, CType(precision5, ZENDEZO.Enums._Precision), "")
      values(6) = FormatValue(value6, CType(precision6, ZENDEZO.Enums._Precision), "")
      values(7) = FormatValue(value7, CType(precision7, ZENDEZO.Enums._Precision), "")
      values(8) = FormatValue(value8, CType(precision8, ZENDEZO.Enums._Precision), "")
      values(9) = FormatValue(value9, CType(precision9, ZENDEZO.Enums._Precision), "")
      values(10) = FormatValue(value10, CType(precision10, ZENDEZO.Enums._Precision), "")
      values(11) = FormatValue(value11, CType(precision11, ZENDEZO.Enums._Precision), "")
      values(12) = FormatValue(value12, CType(precision12, ZENDEZO.Enums._Precision), "")
      values(13) = FormatValue(value13, CType(precision13, ZENDEZO.Enums._Precision), "")
      values(14) = FormatValue(value14, CType(precision14, ZENDEZO.Enums._Precision), "")
      values(15) = FormatValue(value15, CType(precision15, ZENDEZO.Enums._Precision), "")
      values(16) = FormatValue(value16, CType(precision16, ZENDEZO.Enums._Precision), "")
      values(17) = FormatValue(value17, CType(precision17, ZENDEZO.Enums._Precision), "")
      values(18) = FormatValue(value18, CType(precision18, ZENDEZO.Enums._Precision), "")
      values(19) = FormatValue(value19, CType(precision19, ZENDEZO.Enums._Precision), "")
      values(20) = FormatValue(value20, CType(precision20, ZENDEZO.Enums._Precision), "")
      values(21) = FormatValue(value21, CType(precision21, ZENDEZO.Enums._Precision), "")
      ' Makes the same hand-off to WriteRow2 with target, text and mode untouched, but with a row
      ' one cell longer.
      Call WriteRow2(values, target, text, mode)
	End Sub

End Module
End Namespace
