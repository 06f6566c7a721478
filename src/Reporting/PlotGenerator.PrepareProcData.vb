' Evaluates a stored formula for each observation, accumulates fit statistics, and writes the
' per-observation results to the procedure data storage. ComputeStatistics calls ParseCodes to
' fill FormulaParts, then calls EvaluateObservation once per observation. Each call reloads
' TokenList, scans its tokens against OperandStack and ValueStack, and records LastValue, the
' residual and the fitted value. ComputeStatistics sets FirstPassFlag to 1 for that loop, so
' YValues is written only then. ExportResults calls PrepareProcData and then copies YValues,
' ObservedValues and the limits into the storage items that are active. -1.7E+308 serves
' throughout as the missing-value sentinel.
Namespace Reporting

	Partial Friend NotInheritable Class PlotGenerator

		Private Sub ParseSegments()

			Dim LegalChars As String

			' With ColumnIndex 1 nothing is evaluated, and LastValue is left at the missing
			' sentinel.
			If ColumnIndex = 1 Then
				LastValue = -1.7E+308
				Exit Sub
			End If

			'Fill in the formula parts from the parameter values
			For LoopIndex = 1 To TypeCode
				' The digits after the first character of the option name select the parameter, so
				' a name like "p3" puts ParamValues(3) into that formula slot.
				FormatIndex = Len(OptionNames(RowMap(LoopIndex)))
				FormatIndex = CInt(SpecialFunctions.ParseDouble(Right(OptionNames(RowMap(LoopIndex)), FormatIndex - 1)))
				FormulaParts(RowMap(LoopIndex)) = Trim(CStr(ParamValues(FormatIndex)))
			Next

			' The working token list is reloaded from FormulaParts before every scan.
			For LoopIndex = 1 To TokenCount
				TokenList(LoopIndex) = FormulaParts(LoopIndex)
			Next

			ScanFlag = 1
			OutCount = 1
			FunctionTokenCount = 0
			LoopIndex = 1
			LegalChars = GlobalSettings.PrinterName & StringTable.ReadString(1109859)

			'Scan the tokens
			Do While LoopIndex <= TokenCount
				CurrentToken = TokenList(LoopIndex)
				FirstChar = Left(CurrentToken, 1)

				' Tokens starting with the marker string take the next ValueStack entry in order,
				' tokens starting with a character in LegalChars are parsed as numeric constants,
				' and any other token is an operator. For an operator, FunctionCode is the
				' operator's 1-based position in OperatorChars.
				If FirstChar = StringTable.ReadString(517849) Then
					StatusMessage = StringTable.ReadString(306729)
					FunctionTokenCount += 1
					OperandStack(OutCount) = ValueStack(FunctionTokenCount)
					OutCount += 1
				ElseIf InStr(LegalChars, FirstChar) > 0 Then
					StatusMessage = StringTable.ReadString(193410)
					OperandStack(OutCount) = SpecialFunctions.ParseDouble(CurrentToken)
					OutCount += 1
				Else
					StatusMessage = StringTable.ReadString(517306)
					FunctionCode = InStr(OperatorChars, Left(TokenList(LoopIndex), 1))
					EvaluateFunction()
				End If
				LoopIndex += 1
			Loop

			' The formula's value is read from the top operand slot, which is OutCount - 1.
			LastValue = OperandStack(OutCount - 1)

		End Sub

		Private Sub EvaluateObservation()

			Dim LegalChars As String

			' A row that fails the filter, or that has any missing value other than the one at
			' VarIndex, is blanked and skipped. When the value at VarIndex is the only missing
			' one, PointState becomes 2 and the formula is still evaluated.
			If FilterEvaluator.CanShowRow(ObsIndex, True) Then
				PointState = 0
				ProcDataHelpers.LoadRowValuesOrBlank(ObsIndex, VarIndex, PanelValues, RawValues, MissingCount)
				FittedValues(ObsIndex) = CDbl(RawValues(DependentIndex))
				If MissingCount > 0 Then
					If PanelValues(VarIndex).IsMissing Then
						If MissingCount = 1 Then
							PointState = 2
							PreviousValue = -1.7E+308
							LastValue = -1.7E+308
							PreviousPoint = -1.7E+308
							ObservedValues(ObsIndex) = -1.7E+308
							FittedValues(ObsIndex) = -1.7E+308
						Else
							PointState = 1
							LastValue = -1.7E+308
							PreviousValue = -1.7E+308
							PreviousPoint = -1.7E+308
							ObservedValues(ObsIndex) = -1.7E+308
							FittedValues(ObsIndex) = -1.7E+308
							If FirstPassFlag = 1 Then
								YValues(ObsIndex) = -1.7E+308
							End If
							Exit Sub
						End If
					Else
						If FirstPassFlag = 1 Then
							YValues(ObsIndex) = -1.7E+308
						End If
						PointState = 1
						PreviousValue = -1.7E+308
						LastValue = -1.7E+308
						PreviousPoint = -1.7E+308
						ObservedValues(ObsIndex) = -1.7E+308
						FittedValues(ObsIndex) = -1.7E+308
						Exit Sub
					End If
				End If
			Else
				If FirstPassFlag = 1 Then
					YValues(ObsIndex) = -1.7E+308
				End If
				PointState = 1
				LastValue = -1.7E+308
				PreviousValue = -1.7E+308
				PreviousPoint = -1.7E+308
				ObservedValues(ObsIndex) = -1.7E+308
				FittedValues(ObsIndex) = -1.7E+308
				Exit Sub
			End If

			'Load the values used by the formula
			For LoopIndex = 1 To ErrorCount
				ValueStack(LoopIndex) = CDbl(RawValues(ValueIndexes(LoopIndex)))
			Next

			For LoopIndex = 1 To TokenCount
				TokenList(LoopIndex) = FormulaParts(LoopIndex)
			Next

			ScanFlag = 1
			OutCount = 1
			FunctionTokenCount = 0
			LoopIndex = 1
			LegalChars = GlobalSettings.PrinterName & StringTable.ReadString(1109859)

			'Scan the tokens
			Do While LoopIndex <= TokenCount
				CurrentToken = TokenList(LoopIndex)
				FirstChar = Left(CurrentToken, 1)

				If FirstChar = StringTable.ReadString(517849) Then
					StatusMessage = StringTable.ReadString(306729)
					FunctionTokenCount += 1
					OperandStack(OutCount) = ValueStack(FunctionTokenCount)
					OutCount += 1
				ElseIf InStr(LegalChars, FirstChar) > 0 Then
					StatusMessage = StringTable.ReadString(193410)
					OperandStack(OutCount) = SpecialFunctions.ParseDouble(CurrentToken)
					OutCount += 1
				Else
					StatusMessage = StringTable.ReadString(517306)
					FunctionCode = InStr(OperatorChars, Left(TokenList(LoopIndex), 1))
					EvaluateFunction()
				End If
				LoopIndex += 1
			Loop

			LastValue = OperandStack(OutCount - 1)

			'Compute the residual
			If RawValues(DependentIndex) <> -1.7E+308 Then
				PreviousPoint = CDbl(RawValues(DependentIndex) - LastValue)
				PreviousValue = LastValue
				ObservedValues(ObsIndex) = PreviousPoint
			Else
				PreviousPoint = -1.7E+308
				PreviousValue = -1.7E+308
				ObservedValues(ObsIndex) = -1.7E+308
			End If

			' YValues is filled only during the ComputeStatistics pass, and ExportResults later
			' reads it unchanged.
			If FirstPassFlag = 1 Then
				YValues(ObsIndex) = LastValue
			End If

		End Sub

		Private Sub ExportResults()

			PrepareProcData()

			' PrepareProcData reports a storage form error through ResultMessage, and in that case
			' nothing is written.
			If ResultMessage <> "" Then
				Exit Sub
			End If

			If Not GlobalSettings.CurrentProcDataStorage.Active Then
				Exit Sub
			End If

			For ObsIndex = 1 To NumObservations
				If ObsIndex Mod 1000 = 0 Then
					StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(ObsIndex))
				End If

				' Limits are computed only when item 2 or item 3 is active. They form a band of
				' Margin * StoredValueA on each side of ScratchValueC, as it stands after
				' SolveSystem. A missing centre gives missing limits.
				If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(3) Then
					SolveSystem()
					If ScratchValueC <> -1.7E+308 Then
						UpperLimit = ScratchValueC + Margin * StoredValueA
						LowerLimit = ScratchValueC - Margin * StoredValueA
					Else
						UpperLimit = -1.7E+308
						LowerLimit = -1.7E+308
					End If
				End If

				For CharIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
					If GlobalSettings.CurrentProcDataStorage.ItemIsActive(CharIndex) Then
						' Item 1 is the formula value, items 2 and 3 are the lower and upper
						' limits, and item 4 is the residual.
						Select Case CharIndex
							Case 1
								ProcDataHelpers.StoreDouble(YValues(ObsIndex), ObsIndex, CharIndex, 0)
							Case 2
								ProcDataHelpers.StoreDouble(LowerLimit, ObsIndex, CharIndex, 0)
							Case 3
								ProcDataHelpers.StoreDouble(UpperLimit, ObsIndex, CharIndex, 0)
							Case 4
								ProcDataHelpers.StoreDouble(ObservedValues(ObsIndex), ObsIndex, CharIndex, 0)
						End Select
					End If
				Next
			Next

			ProcDataHelpers.WriteReportHeader(PanelForm, ReportCursor, "")

		End Sub

		Private Sub PrepareProcData()

			' Slot 0 is unused. Item 4 gets no name or label, and only item 1 gets a label.
			Dim ItemNames(4) As String
			Dim ItemLabels(4) As String

			ItemNames(1) = StringTable.ReadString(1050181) & ProcDataHelpers.FormatValueLabel(0, 0, 0, DependentIndex)
			ItemLabels(1) = ItemNames(1)
			ItemNames(2) = StringTable.ReadString(935436)
			ItemNames(3) = StringTable.ReadString(935471)

			GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {166, 167, 168, 169}, Nothing, 1, "", "", 170, 171, 172, 173, 174, 175, 176, 177, ItemNames, ItemLabels, Nothing, PanelObjects, "")

			If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
				ResultMessage = GlobalSettings.CurrentProcDataStorage.FormError
			End If

		End Sub

		Private Sub ParseCodes()

			For LoopIndex = 1 To TypeCode
				FormatIndex = Len(OptionNames(RowMap(LoopIndex)))
				FormatIndex = CInt(SpecialFunctions.ParseDouble(Right(OptionNames(RowMap(LoopIndex)), FormatIndex - 1)))
				FormulaParts(RowMap(LoopIndex)) = Trim(CStr(ParamValues(FormatIndex)))
			Next

		End Sub

		Private Sub ComputeStatistics()

			TotalMax = 0
			StatusCode = 0

			ParseCodes()

			ObservationCount = 0
			UpperBound = 0
			LowerBound = 0
			FirstPassFlag = 1

			For ObsIndex = 1 To NumObservations
				If ObsIndex Mod 1000 = 0 Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(ObsIndex))
				End If

				EvaluateObservation()

				' Only fully valid points count, and a residual whose magnitude equals _maxValue
				' is excluded. TotalMax sums the squared residuals, LowerBound sums the observed
				' values and UpperBound sums their squares.
				If PointState = 0 And Not (Math.Abs(PreviousPoint) = _maxValue) Then
					ObservationCount += 1
					TotalMax += PreviousPoint * PreviousPoint
					LowerBound = LowerBound + RawValues(DependentIndex)
					UpperBound = UpperBound + RawValues(DependentIndex) * RawValues(DependentIndex)
				End If
			Next

			ChartHelpers.PollForCancel()
			FirstPassFlag = 0

			If ObservationCount > 0 Then
				' Because division binds tighter than subtraction, this is the sum of squares
				' minus the squared sum over n. For observations 1, 2 and 3 it gives 14 - 36 / 3 =
				' 2. When no point is valid, StepSize keeps its previous value.
				StepSize = UpperBound - LowerBound * LowerBound / ObservationCount
			End If

		End Sub

	End Class

End Namespace
