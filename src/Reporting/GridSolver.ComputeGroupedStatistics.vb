' Scans the visible rows and, for each row that loads cleanly, records a key, a response from
' column Int106, per-column sums, minimums and maximums, and up to four distinct values per
' column. The key is the weighted sum of the first Int85 - 1 columns. After an argsort on the
' keys, rows that share a key are grouped. The within-group sum of squares of their responses goes
' into Double57 and its degrees of freedom into Double55. With too few usable rows, _errorMessage
' is set instead.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class GridSolver

#Region " ComputeGroupedStatistics "

	Private Sub ComputeGroupedStatistics()

		' This is the main computational subroutine.

		StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(15))

		Int14 = Capacity + 1
		ReDim DoubleMatrix1(Capacity, 4)
		Int13 = Int85

		ReDim DoubleArray13(Int80)
		ReDim DoubleArray7(Int80)
		ReDim DoubleArray11(Int85)
		ReDim DoubleArray14(Int85)
		ReDim DoubleArray15(Int85)

		' Sentinels near the Double limits, so the first loaded value always replaces them.
		For Int102 = 1 To Int85
			DoubleArray14(Int102) = 1.7E+308
			DoubleArray15(Int102) = -1.7E+308
		Next Int102

		Int66 = 0
		Int12 = Int85 - 1

		ReDim ObjectArray2(Int83)
		ReDim IntArray5(Int80)

		' Initialize some values.
		Int66 = 0
		Int11 = 0
		Int65 = 0

		For Int75 = Int81 To Int80
			If Int75 Mod 1000 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1366211) & Int75)
			End If
			If FilterEvaluator.CanShowRow(Int75, True) Then
				ProcDataHelpers.LoadRowValuesOrBlank(Int75, Int85, _variables, ObjectArray2, Int33)
				If Int33 = 0 Then
					Int66 = Int66 + 1
					IntArray5(Int66) = Int75
					DoubleArray7(Int66) = CDbl(ObjectArray2(Int106))

					For Int102 = 1 To Capacity
						Double6 = CDbl(ObjectArray2(IntArray11(Int102)))
						' Column 0 counts the distinct values held in columns 1 to 4, and once
						' four are held, later values are ignored; values 2, 2, 5 leave a count of
						' 2 with 2 and 5 stored.
						If DoubleMatrix1(Int102, 0) = 0 Then
							DoubleMatrix1(Int102, 1) = Double6
							DoubleMatrix1(Int102, 0) = 1.0#
						ElseIf DoubleMatrix1(Int102, 0) < 4 Then
							Int10 = CInt(DoubleMatrix1(Int102, 0))
							Int9 = 0
							For Int103 = 1 To Int10
								If Double6 = DoubleMatrix1(Int102, Int103) Then
									Int9 = 1
									Exit For
								End If
							Next Int103
							If Int9 = 0 Then
								' Increment the total used count
								DoubleMatrix1(Int102, 0) = 1.0# + DoubleMatrix1(Int102, 0)
								DoubleMatrix1(Int102, CInt(DoubleMatrix1(Int102, 0))) = Double6
							End If
						End If
					Next Int102

					DoubleArray13(Int66) = 0
					For Int102 = 1 To Int12
						DoubleArray13(Int66) = DoubleArray13(Int66) + ObjectArray2(IntArray7(Int102)) * _weights(Int102)
					Next Int102

					DoubleArray11(0) = DoubleArray11(0) + 1.0#
					For Int102 = 1 To Int85
						Double9 = CDbl(ObjectArray2(IntArray7(Int102)))
						DoubleArray11(Int102) = DoubleArray11(Int102) + Double9
						If Double9 < DoubleArray14(Int102) Then
							DoubleArray14(Int102) = Double9
						End If
						If Double9 > DoubleArray15(Int102) Then
							DoubleArray15(Int102) = Double9
						End If
					Next Int102
				ElseIf Int33 = 1 AndAlso _variables(Int85).IsMissing Then
					Int66 = Int66 + 1
					Int65 = Int65 + 1
					DoubleArray7(Int66) = -1.7E+308
					IntArray5(Int66) = Int75
					DoubleArray13(Int66) = -1.7E+308
				End If
			End If
		Next Int75

		' Determine if enough viable rows to do any computations.
		ChartHelpers.PollForCancel()
		' Requires at least Int85 rows without the blank sentinel.
		If Int66 - Int65 < Int85 Then
			_errorMessage = _messages(28)
			Exit Sub
		End If

		For Int102 = 1 To Int13
			' Turns each column sum into a mean using the row count kept in element 0.
			If DoubleArray11(0) > 0 Then DoubleArray11(Int102) = DoubleArray11(Int102) / DoubleArray11(0)
		Next Int102

		ReDim IntArray2(Int66)
		ReDim Preserve DoubleArray13(Int66)

		ArraySorter.ArgSortDoubles(Int66, DoubleArray13, IntArray2)

		' Initialize these variables
		Int8 = 0
		' Every group holds at least two rows, so about half the row count bounds the number of
		' groups.
		ReDim DoubleArray5(CInt(Int66 / 2))
		ReDim DoubleArray6(CInt(Int66 / 2))
		ReDim IntArray4(CInt(Int66 / 2))
		' Starting at position Int65 + 1 skips the Int65 sentinel keys, which the code expects at
		' the front of the sorted order.
		Double5 = DoubleArray13(IntArray2(Int65 + 1))

		Int7 = -1

		' This loop computes the sums of squares used below.
		For Int34 = Int65 + 2 To Int66
			If Int34 Mod 1000 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1366248) & Int34)
			End If
			Int75 = IntArray2(Int34)
			If DoubleArray13(Int75) = Double5 Then
				' The first tie opens a group seeded with the previous sorted row, so keys 3, 3, 3
				' form one group of count 3.
				If Int7 = -1 Then
					Int8 = Int8 + 1
					IntArray4(Int8) = 1
					Double4 = DoubleArray7(IntArray2(Int34 - 1))
					DoubleArray5(Int8) = Double4
					DoubleArray6(Int8) = Double4 * Double4
				End If
				Int7 = 0
				IntArray4(Int8) = IntArray4(Int8) + 1
				DoubleArray5(Int8) = DoubleArray5(Int8) + DoubleArray7(Int75)
				DoubleArray6(Int8) = DoubleArray6(Int8) + DoubleArray7(Int75) * DoubleArray7(Int75)
			Else
				Double5 = DoubleArray13(Int75)
				Int7 = -1
			End If
		Next Int34

		Double57 = 0
		Double55 = 0
		If Int8 > 0 Then
			For Int6 = 1 To Int8
				Double55 = Double55 + IntArray4(Int6) - 1.0#
				' Squares minus squared sum over count: responses 1, 2, 3 give 14 - 36/3 = 2, with
				' 2 degrees of freedom.
				Double49 = DoubleArray6(Int6) - DoubleArray5(Int6) / IntArray4(Int6) * DoubleArray5(Int6)
				Double57 += Double49
			Next Int6
		End If
		' Reset some arrays that will no longer be used to free up some space.
		IntArray4 = Nothing
		DoubleArray5 = Nothing
		DoubleArray6 = Nothing
		IntArray2 = Nothing
		DoubleArray13 = Nothing
	End Sub

#End Region

End Class
End Namespace
