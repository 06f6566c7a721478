' Gathers two numeric samples from sheet rows StartRow to EndRow for a two-sample comparison. It
' stores them in ValuesOne and ValuesTwo, and keeps the row number of each value at the same index
' in the label arrays. ComputeTwoGroupStatistics takes each sample from a different variable.
' FillSampleData takes both samples from one variable and splits the rows by the group code that
' CellClassifier assigns. Both methods reset SampleOne, SampleTwo and TTestResult first, then
' leave N as the count and Mean as a running sum of the values.
Option Strict Off
Option Explicit On

Namespace Reporting

	Partial Friend NotInheritable Class TwoSampleReport

		'array for each group

		Private Sub ComputeTwoGroupStatistics()
			With ReportPanel
				StyleMapper.AppendLine(.RichTextBox_Notes, Messages(89))
			End With
			' The first sample comes from the variable at CurrentVarIndex and the second from the
			' variable at CurrentGroup, and both are read as numeric.
			ActiveVariable.VarNo = FactorsBackup(CurrentVarIndex).Var.VarNo
			ReferenceVariable.VarNo = FactorsBackup(CurrentGroup).Var.VarNo
			ActiveVariable.InternalType = ZENDEZO.Enums._InternalType.Numeric
			ReferenceVariable.InternalType = ZENDEZO.Enums._InternalType.Numeric
			GroupTwoName = ProcDataHelpers.GetVarDisplayName(FactorsBackup(CurrentVarIndex), VariableLabelCode, 0)
			GroupThreeName = ProcDataHelpers.GetVarDisplayName(FactorsBackup(CurrentGroup), VariableLabelCode, 0)
			GroupLabelOne = GroupTwoName
			GroupLabelTwo = GroupThreeName
			' Filling starts at index 1 because N is incremented before each store, so index 0
			' stays unused.
			ReDim ValuesOne(ObservationCount)
			ReDim ValuesTwo(ObservationCount)
			ReDim _categoryLabels(ObservationCount)
			ReDim _groupTwoLabels(ObservationCount)
			MultiGroupAnalysis.ResetMean(SampleOne)
			MultiGroupAnalysis.ResetMean(SampleTwo)
			MultiGroupAnalysis.ResetTwoMeansTTest(TTestResult)
			' On every 1000th row the loop checks for cancellation and writes the row number to
			' the notes.
			For RowIndex = StartRow To EndRow
				If RowIndex Mod 1000 = 0 Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(RowIndex))
				End If

				If FilterEvaluator.CanShowRow(RowIndex, True) Then
					ActiveVariable.Row = RowIndex
					CellValue = ProcDataHelpers.GetSheetValue(ActiveVariable)
					' Each variable is tested on its own, so a row missing in one can still add to
					' the other, and the two samples may differ in size. For example, values 5,
					' missing and 7 in rows 1 to 3 give N = 2, ValuesOne(1) = 5, ValuesOne(2) = 7,
					' labels "1" and "3", and Mean = 12.
					If Not ActiveVariable.IsMissing Then
						'group 1
						SampleOne.N = SampleOne.N + 1
						ValuesOne(SampleOne.N) = CDbl(CellValue)
						_categoryLabels(SampleOne.N) = CStr(RowIndex)
						SampleOne.Mean = SampleOne.Mean + CellValue
					End If

					ReferenceVariable.Row = RowIndex
					CellValue = ProcDataHelpers.GetSheetValue(ReferenceVariable)
					If Not ReferenceVariable.IsMissing Then
						'group 2
						SampleTwo.N = SampleTwo.N + 1
						ValuesTwo(SampleTwo.N) = CDbl(CellValue)
						_groupTwoLabels(SampleTwo.N) = CStr(RowIndex)
						SampleTwo.Mean = SampleTwo.Mean + CellValue
					End If

				End If

			Next 'for each record in data file
		End Sub

		Private Sub FillSampleData()
			With ReportPanel
				StyleMapper.AppendLine(.RichTextBox_Notes, Messages(3))
			End With
			ActiveVariable.VarNo = FactorsBackup(CurrentVarIndex).Var.VarNo
			ActiveVariable.InternalType = ZENDEZO.Enums._InternalType.Numeric
			VarTitle = ProcDataHelpers.GetVarDisplayName(FactorsBackup(CurrentVarIndex), VariableLabelCode, 0)
			ReDim ValuesOne(ObservationCount)
			ReDim ValuesTwo(ObservationCount)
			ReDim _categoryLabels(ObservationCount)
			ReDim _groupTwoLabels(ObservationCount)
			MultiGroupAnalysis.ResetMean(SampleOne)
			MultiGroupAnalysis.ResetMean(SampleTwo)
			MultiGroupAnalysis.ResetTwoMeansTTest(TTestResult)
			GroupOneName = ProcDataHelpers.GetVarDisplayName(FactorsBackup(CurrentVarIndex), VariableLabelCode, 0)
			GroupTwoName = CellClassifier.FormatFactorLabel(GroupOneCode, BreakParams, Factors, DataGrid, VariableLabelCode, FlagValue, False)
			GroupThreeName = CellClassifier.FormatFactorLabel(GroupTwoCode, BreakParams, Factors, DataGrid, VariableLabelCode, FlagValue, False)
			' Each group label joins the variable name, a stored separator string and that group's
			' factor label.
			GroupLabelOne = GroupOneName & StringTable.ReadString(950758) & GroupTwoName
			GroupLabelTwo = GroupOneName & StringTable.ReadString(950758) & GroupThreeName
			For RowIndex = StartRow To EndRow
				If RowIndex Mod 1000 = 0 Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(RowIndex))
				End If

				If FilterEvaluator.CanShowRow(RowIndex, True) Then
					' Rows whose class matches neither code are skipped. The two checks are
					' independent, so if GroupOneCode equals GroupTwoCode, a row enters both
					' samples.
					RowStatus = CellClassifier.ClassifyRowGroup(RowIndex, BreakParams, Factors, DataGrid)
					If RowStatus = GroupOneCode Then
						ActiveVariable.Row = RowIndex
						CellValue = ProcDataHelpers.GetSheetValue(ActiveVariable)
						If Not ActiveVariable.IsMissing Then
							'group 1
							SampleOne.N = SampleOne.N + 1
							ValuesOne(SampleOne.N) = CDbl(CellValue)
							_categoryLabels(SampleOne.N) = CStr(RowIndex)
							SampleOne.Mean = SampleOne.Mean + CellValue
						End If
					End If

					If RowStatus = GroupTwoCode Then
						ActiveVariable.Row = RowIndex
						CellValue = ProcDataHelpers.GetSheetValue(ActiveVariable)
						If Not ActiveVariable.IsMissing Then
							'group 2
							SampleTwo.N = SampleTwo.N + 1
							ValuesTwo(SampleTwo.N) = CDbl(CellValue)
							_groupTwoLabels(SampleTwo.N) = CStr(RowIndex)
							SampleTwo.Mean = SampleTwo.Mean + CellValue
						End If 'if CellValue is missing
					End If

				End If

			Next 'for each record in data file
		End Sub
	End Class

End Namespace
