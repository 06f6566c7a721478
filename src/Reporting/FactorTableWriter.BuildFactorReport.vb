' Filters the visible data rows into a compact list of report entries, each carrying four factor
' values, their row sum, an optional group label and a description. BuildFactorReport drives the
' pass: for each row it loads values, rejects rows with load errors or negative factors through
' CountNegatives, then rejects rows that the EvaluateThreshold rule flags. The numbers of rejected
' rows are recorded in report.Path and report.Location. Accepted rows fill entries from index 1
' while distinct group labels are collected, sorted and formatted into aliases, and a second pass
' maps each entry to its label's position.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

	''' <summary>
	''' Counts how many of X1..X4 are zero or negative and turns that count into a flag: rule 0
	''' flags any, rule 2 more than one, rule 3 more than two and rule 4 all four, while rules 1 and
	''' 5 and unknown rules never flag. Example: values 3, 0, -1, 4 give a count of 2, which is
	''' flagged under rule 2 but not under rule 3.
	''' </summary>
	Private Sub EvaluateThreshold(ByRef layout As Integer, ByRef rule As Integer, ByRef factorList() As Factors.FactorType, ByRef values() As Object, ByRef result As Integer)

		Dim sum34 As Double
		Dim sum12 As Double
		Dim nonPositiveCount As Integer
		Dim x1 As Double
		Dim x2 As Double
		Dim x3 As Double
		Dim x4 As Double

		nonPositiveCount = 0
		Select Case layout
			Case 0
				x1 = values(factorList(1).Var.VarNo) 'X1
				x2 = values(factorList(2).Var.VarNo) 'X2
				x3 = values(factorList(3).Var.VarNo) 'X3
				x4 = values(factorList(4).Var.VarNo) 'X4
				If (x1 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
				If (x2 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
				If (x3 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
				If (x4 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
			' Layout 1 stores cumulative pairs, so X2 and X4 come from differences; e.g. X1 = 2
			' and a stored X1+X2 of 5 give X2 = 3.
			Case 1
				x1 = values(factorList(1).Var.VarNo) 'X1
				sum12 = values(factorList(2).Var.VarNo) 'X1+X2
				x2 = sum12 - x1 'X2
				x3 = values(factorList(3).Var.VarNo) 'X3
				sum34 = values(factorList(4).Var.VarNo) 'X3+X4
				x4 = sum34 - x3 'X4
				If (x1 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
				If (x2 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
				If (x3 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
				If (x4 <= 0.0) Then nonPositiveCount = nonPositiveCount + 1
		End Select


		result = 0
		Select Case rule
			Case 0
				If (nonPositiveCount > 0) Then result = 1
			Case 1
				result = 0
			Case 2
				If (nonPositiveCount > 1) Then result = 1
			Case 3
				If (nonPositiveCount > 2) Then result = 1
			Case 4
				If (nonPositiveCount > 3) Then result = 1
			Case 5
				result = 0
		End Select

	End Sub

	''' <summary>
	''' Leaves result untouched when earlier errors exist; otherwise it counts negative X values,
	''' and in layout 1 also negative pair sums, for at most six.
	''' </summary>
	Private Sub CountNegatives(ByRef layout As Integer, ByRef priorErrors As Integer, ByRef factorList() As Factors.FactorType, ByRef values() As Object, ByRef result As Integer)

		Dim sum34 As Double
		Dim sum12 As Double
		Dim x1 As Double
		Dim x2 As Double
		Dim x3 As Double
		Dim x4 As Double

		If (priorErrors <> 0) Then Exit Sub

		result = 0
		Select Case layout
			Case 0
				x1 = values(factorList(1).Var.VarNo) 'X1
				x2 = values(factorList(2).Var.VarNo) 'X2
				x3 = values(factorList(3).Var.VarNo) 'X3
				x4 = values(factorList(4).Var.VarNo) 'X4
				If (x1 < 0.0) Then result = result + 1
				If (x2 < 0.0) Then result = result + 1
				If (x3 < 0.0) Then result = result + 1
				If (x4 < 0.0) Then result = result + 1
			Case 1
				x1 = values(factorList(1).Var.VarNo) 'X1
				sum12 = values(factorList(2).Var.VarNo) 'X1+X2
				x2 = sum12 - x1 'X2
				x3 = values(factorList(3).Var.VarNo) 'X3
				sum34 = values(factorList(4).Var.VarNo) 'X3+X4
				x4 = sum34 - x3 'X4
				If (x1 < 0.0) Then result = result + 1
				If (x2 < 0.0) Then result = result + 1
				If (x3 < 0.0) Then result = result + 1
				If (x4 < 0.0) Then result = result + 1
				If (sum12 < 0.0) Then result = result + 1
				If (sum34 < 0.0) Then result = result + 1
		End Select

	End Sub

	Private Sub BuildFactorReport(ByRef report As MetaDataModel.AnalysisInput, ByRef entries() As MetaDataModel.RowItem)

		Dim rowIndex As Integer
		Dim label As String
		Dim errorCount As Integer
		Dim validCount As Integer
		Dim negativeCount As Integer
		Dim thresholdFlag As Integer
		Dim levelIndex As Integer
		Dim values(GlobalSettings.FirstRowIndex) As Object

		' Delay first holds the candidate row count and, after the loop, is replaced by the number
		' of accepted rows.
		report.Delay = ProcDataHelpers.GetNonEmptyRowCount()
		report.Timeout = report.Delay

		' With no rows, only Material is set; entries and the other report fields are left as they
		' were.
		If (report.Delay < 1) Then

			report.Material = StringTable.ReadString(1225657)
			Exit Sub

		End If

		' Arrays run 0..Delay and accepted rows fill from index 1; accepted rows and distinct
		' labels never exceed the row count, so these indexes stay in range.
		ReDim entries(report.Delay)

		Call AllocateEntries(0, report.Delay, entries)


		ReDim report.Labels(report.Delay)
		ReDim report.Aliases(report.Delay)
		report.Decimals = 0
		validCount = 0
		report.Coefficient = 0.0
		report.Limit = 0
		report.Threshold = 0
		report.Attempts = 0
		report.Precision = 0
		report.Path = ""
		report.Location = ""

		For rowIndex = 1 To report.Delay

			If (FilterEvaluator.CanShowRow(rowIndex, True)) Then

				Call ProcDataHelpers.LoadFactorValues(rowIndex, report.Interval, report.Factors, values, errorCount)


				' When loading already reported errors, negativeCount keeps its earlier,
				' non-negative value, so errorCount stays nonzero and the row is still rejected.
				Call CountNegatives(0, errorCount, report.Factors, values, negativeCount)
				errorCount = errorCount + negativeCount

				If (errorCount <> 0) Then

					report.Attempts = report.Attempts + 1
					If (report.Attempts = 1) Then

						' Rejected row numbers form a list joined by the string-table separator,
						' e.g. rows 3 and 7 give "3", separator, "7"; the first number takes no
						' separator.
						report.Path = report.Path & rowIndex.ToString()

					Else

						report.Path = report.Path & StringTable.ReadString(193492) & rowIndex.ToString()

					End If
					GoTo NextRow

				End If

				thresholdFlag = 0


				' Negative values were already rejected above, so with layout 0 the non-positive
				' count here only counts zeros.
				Call EvaluateThreshold(0, report.Sweep, report.Factors, values, thresholdFlag)


				If (thresholdFlag <> 0) Then

					report.Threshold = report.Threshold + 1
					If (report.Threshold = 1) Then

						report.Location = report.Location & rowIndex.ToString()

					Else

						report.Location = report.Location & StringTable.ReadString(193492) & rowIndex.ToString()

					End If
					GoTo NextRow

				End If

				validCount = validCount + 1

				If (report.Periods > 0) Then

					label = Trim(values(report.Factors(report.Periods).Var.VarNo))

					If (Len(label) > 0) Then

						Dim foundIndex As Integer
						foundIndex = 0
						' The linear search keeps Labels(1..Decimals) free of duplicates, and new
						' labels are appended in order of first appearance.
						For levelIndex = 1 To report.Decimals

							If (label = report.Labels(levelIndex)) Then

								foundIndex = levelIndex
								Exit For

							End If

						Next

						If (foundIndex = 0) Then

							report.Decimals = report.Decimals + 1
							report.Labels(report.Decimals) = label

						End If

					End If

				Else

					label = ""

				End If

				entries(validCount).Timestep = report.Timestep
				entries(validCount).Title = label
				entries(validCount).Loads.Timestep = report.Timestep
				entries(validCount).Loads.X1 = values(report.Factors(1).Var.VarNo)
				entries(validCount).Loads.X2 = values(report.Factors(2).Var.VarNo)
				entries(validCount).Loads.X3 = values(report.Factors(3).Var.VarNo)
				entries(validCount).Loads.X4 = values(report.Factors(4).Var.VarNo)
				' Precision totals X1..X4 over all accepted rows, while Coefficient keeps the
				' largest single row sum, starting from 0 so it never drops below 0.
				report.Precision = report.Precision + (entries(validCount).Loads.X1 + entries(validCount).Loads.X2 + entries(validCount).Loads.X3 + entries(validCount).Loads.X4)

				entries(validCount).BaseValue = entries(validCount).Loads.X1 + entries(validCount).Loads.X2 + entries(validCount).Loads.X3 + entries(validCount).Loads.X4

				If (entries(validCount).BaseValue > report.Coefficient) Then

					report.Coefficient = entries(validCount).BaseValue

				End If
				If (report.Sections > 0) Then
					entries(validCount).Description = ProcDataHelpers.FormatValue(values(report.Factors(report.Sections).Var.VarNo), report.Factors(report.Sections))
					' Falls back to the source row number when the formatted description is empty.
					If (Len(entries(validCount).Description) = 0) Then entries(validCount).Description = rowIndex.ToString()
				Else

					entries(validCount).Description = rowIndex.ToString()

				End If
				' Stage keeps the original row number because validCount compacts the indexes.
				entries(validCount).Stage = rowIndex

			Else

				' Limit counts rows hidden by the filter; their numbers are not listed.
				report.Limit = report.Limit + 1

			End If
NextRow:
		Next

		report.Delay = validCount

		' At least one level is reported even when no label was found.
		If (report.Decimals = 0) Then report.Decimals = 1

		If (report.Periods > 0) Then

			' Labels are sorted before aliases and positions are assigned, so Revision follows the
			' sorted order.
			Call CellClassifier.ReorderStrings(report.Factors(report.Periods).Var.VarNo, report.Decimals, report.Labels)

			For levelIndex = 1 To report.Decimals
				report.Aliases(levelIndex) = ProcDataHelpers.FormatValue(report.Labels(levelIndex), report.Factors(report.Periods))
			Next

		End If

		For rowIndex = 1 To report.Delay

			If (report.Periods > 0) Then

				For levelIndex = 1 To report.Decimals

					If (report.Labels(levelIndex) = entries(rowIndex).Title) Then

						' Revision is the 1-based level position and Index is one more, e.g. the
						' third sorted label gives 3 and 4.
						entries(rowIndex).Revision = levelIndex
						entries(rowIndex).Index = levelIndex + 1
						Exit For

					End If

				Next
			Else

				entries(rowIndex).Revision = 1

			End If

		Next

	End Sub

End Class
End Namespace
