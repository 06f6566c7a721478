' Applies the active form's filter: ApplyFilter rebuilds the condition strings, parses the
' combined statement into a single layout whose Values4 entries list the referenced variable
' numbers, and marks the group-by definition active when parsing succeeds. When parsing reports an
' error or throws, it re-parses each condition alone to find the failing ones, colours their
' variable cells through SetConditionColors and may show a message box. RunValidation calls
' ApplyFilter and sets the filter state from its result. All working state lives in the active
' form's _groupByDefinition, and each call with conditions replaces ParseStates(0) and Layouts(0).
Namespace Reporting

Partial Module FilterEvaluator
	''' <summary>
	''' Colours the variable cells in two views laid out transposed to each other: PreviewSheet row
	''' 9, column k matches GetSheetView2 row k, column 9. For example, varIndex 3 maps to
	''' PreviewSheet(9, 2) and SheetView2(2, 9). Index 0 uses the separate cell pair (10, 0) and (0,
	''' 10), and a negative index resets everything.
	''' </summary>
	Sub SetConditionColors(ByVal varIndex As Integer, ByVal hasError As Boolean)

		' The loaded flag is cleared while colours change and put back to its saved value at the
		' end, so it is left as it was found.
		Dim wasLoaded As Boolean = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
		AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

		If varIndex < 0 Then

			AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Cells(10, 0).ForeColor = Nothing
			AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2().Cells(0, 10).ForeColor = Nothing
			' The range covers columns 0 to FirstRowIndex - 1, which are the cells used by indices
			' 1 through FirstRowIndex.
			AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Cells(9, 0, 9, GlobalSettings.FirstRowIndex - 1).ForeColor = Nothing
			AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2().Cells(0, 9, GlobalSettings.FirstRowIndex - 1, 9).ForeColor = Nothing

		Else

			Dim cellColor As Color
			If hasError Then
				cellColor = Color.Red
			Else
				' Nothing gives the default Color, which returns the cell to its normal colour.
				cellColor = Nothing
			End If
			If varIndex > 0 Then
				AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Cells(9, varIndex - 1).ForeColor = cellColor
				AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2().Cells(varIndex - 1, 9).ForeColor = cellColor
			Else
				' Index 0 is the number given to list-type conditions in ReportErrors.
				AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Cells(10, 0).ForeColor = cellColor
				AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2().Cells(0, 10).ForeColor = cellColor
			End If
		End If
		AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = wasLoaded

	End Sub

	''' <summary>
	''' Returns True only when the combined statement parses without error. With skipConditions, or
	''' with no conditions, the filter ends up inactive.
	''' </summary>
	Function ApplyFilter(Optional ByVal skipConditions As Boolean = False, Optional ByVal showMessage As Boolean = True) As Boolean
		Dim caughtError As Boolean
		With AppHost.ActiveDataFactory.GetActiveForm()

			' This is the starting capacity of Values4, which grows further down if the parse
			' needs more slots.
			Dim maxValues As Int32 = 100
			Try

				If GlobalSettings.RowCount = 0 Then
					InputParser.EnsureInitialized()
				End If

				Cursor.Current = Cursors.WaitCursor
				Dim idx As Integer
				GlobalSettings.UpdateErrorCode = 0

				If Not ._groupByDefinition.FilterBuilt Or AppHost.ActiveDataFactory.GetActiveForm()._sheetDirtyFlag Then
					BuildFilterStrings(._groupByDefinition.Filter)
				End If
				' Red marks from an earlier run are cleared before conditions are evaluated again.
				SetConditionColors(-1, False)

				._groupByDefinition.Filter.HasError = False
				If ._groupByDefinition.Filter.NumConditions > 0 And Not skipConditions Then

					' Both arrays are reset to a single element, which discards any state left
					' from a previous call.
					ReDim ._groupByDefinition.ParseStates(0)

					ReDim ._groupByDefinition.Layouts(0)
					ReDim ._groupByDefinition.Layouts(0).Values4(maxValues)
					._groupByDefinition.Layouts(0).Left = 500
					._groupByDefinition.Layouts(0).Width = 0
					' Top and Height both start at the non-empty row count. Height is restored to
					' Top below if parsing leaves it at zero or less.
					._groupByDefinition.Layouts(0).Top = ProcDataHelpers.GetNonEmptyRowCount()
					._groupByDefinition.Layouts(0).Height = ._groupByDefinition.Layouts(0).Top

					' ParseEquation reports failure through these fields. A non-empty Prefix holds
					' the message, and a non-zero MinWidth also counts as failure.
					._groupByDefinition.ParseStates(0).Prefix = ""
					._groupByDefinition.ParseStates(0).MinWidth = 0
					If ._groupByDefinition.Filter.NumConditions > 0 Then

						For idx = 1 To ._groupByDefinition.Filter.NumConditions
							._groupByDefinition.Filter.Conditions(idx).ConditionString = BuildConditionText(._groupByDefinition.Filter.Conditions(idx), AppEnums.EncodingChoice.Unicode)
						Next idx
						BuildStatement(._groupByDefinition.Filter)
					End If
					' If the statement is empty after range functions are applied, Width becomes
					' 0. The filter is then inactive but no error is flagged.
					._groupByDefinition.ParseStates(0).Suffix = EquationParser.ApplyRangeFunctions(._groupByDefinition.Filter.Statement)
					If ._groupByDefinition.ParseStates(0).Suffix <> "" Then
						EquationParser.ParseEquation(._groupByDefinition.ParseStates(0), ._groupByDefinition.Layouts(0))
						If Len(._groupByDefinition.ParseStates(0).Prefix) > 0 Or ._groupByDefinition.ParseStates(0).MinWidth <> 0 Then
							GoTo ReportErrors
						End If
						' For example, Row 0 with 120 parsed positions exceeds 100, so maxValues
						' becomes 100 + 0 + 120 + 50 = 270.
						If ._groupByDefinition.Layouts(0).Row + ._groupByDefinition.ParseStates(0).Row > maxValues Then
							maxValues = maxValues + ._groupByDefinition.Layouts(0).Row + ._groupByDefinition.ParseStates(0).Row + 50
							ReDim Preserve ._groupByDefinition.Layouts(0).Values4(maxValues)
						End If

						' Positions are appended after any existing entries, using 1-based slots.
						For idx = 1 To ._groupByDefinition.ParseStates(0).Row
							._groupByDefinition.Layouts(0).Row = ._groupByDefinition.Layouts(0).Row + 1
							._groupByDefinition.Layouts(0).Values4(._groupByDefinition.Layouts(0).Row).VarNo = ._groupByDefinition.ParseStates(0).Positions(idx)
							._groupByDefinition.Layouts(0).Values4(._groupByDefinition.Layouts(0).Row).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
						Next idx
						If ._groupByDefinition.Layouts(0).Row > 0 Then
							' The array is trimmed so its upper bound equals the number of entries
							' used.
							ReDim Preserve ._groupByDefinition.Layouts(0).Values4(._groupByDefinition.Layouts(0).Row)
						End If
						If ._groupByDefinition.Layouts(0).Height <= 0 Then
							._groupByDefinition.Layouts(0).Height = ._groupByDefinition.Layouts(0).Top
						End If
						' A Width of 1 is what makes IsActive True at Finish.
						._groupByDefinition.Layouts(0).Width = 1
					Else
						._groupByDefinition.Layouts(0).Width = 0
					End If
				Else
					._groupByDefinition.Layouts(0).Row = 0
					._groupByDefinition.Layouts(0).Width = 0
				End If
				Cursor.Current = Cursors.Default
			Catch ex As Exception

				Cursor.Current = Cursors.Default
				caughtError = True
				' The exception text is stored in Prefix so that ReportErrors can use it as the
				' error text.
				._groupByDefinition.ParseStates(0).Prefix = ex.Message
				._groupByDefinition.Layouts(0).Width = 0
				GoTo ReportErrors

			End Try
' Reached by normal flow and by the jump back from ReportErrors. On that error path Width is 0, so
' the function returns False.
Finish:
			._groupByDefinition.IsActive = (._groupByDefinition.Layouts(0).Width > 0)
			Return ._groupByDefinition.IsActive
' Reached only by GoTo, either from a failed combined parse or from the Catch block.
ReportErrors:
			Dim prevIdx As Integer, condIdx As Integer
			Dim skipColoring As Boolean, parseFailed As Boolean, errorCount As Integer
			' Indexed by condition number starting at 1, so slot 0 is unused.
			Dim varNumbers() As Integer = New Integer(._groupByDefinition.Filter.NumConditions) {}
			Dim errorText As String = ""
			If Not caughtError Then

				' Each condition is parsed on its own to find which ones fail. Each failure adds a
				' numbered message to errorText.
				For condIdx = 1 To ._groupByDefinition.Filter.NumConditions
					If ._groupByDefinition.Filter.Conditions(condIdx).ConditionType = AppEnums.ConditionKind.List Then
						varNumbers(condIdx) = 0
					Else
						varNumbers(condIdx) = FindNameIndex(._groupByDefinition.Filter.Conditions(condIdx).VarName)
					End If
					._groupByDefinition.Filter.Conditions(condIdx).HasError = False
					._groupByDefinition.ParseStates(0).Prefix = ""
					._groupByDefinition.ParseStates(0).MinWidth = 0
					._groupByDefinition.ParseStates(0).Suffix = EquationParser.ApplyRangeFunctions(._groupByDefinition.Filter.Conditions(condIdx).ConditionString)
					If ._groupByDefinition.ParseStates(0).Suffix <> "" Then
						EquationParser.ParseEquation(._groupByDefinition.ParseStates(0), ._groupByDefinition.Layouts(0))
						If Len(._groupByDefinition.ParseStates(0).Prefix) > 0 Or ._groupByDefinition.ParseStates(0).MinWidth <> 0 Then
							._groupByDefinition.Filter.Conditions(condIdx).HasError = True
							errorCount = errorCount + 1
							If errorText = "" Then
								errorText = CStr(errorCount) + StringTable.ReadString(379157) + ._groupByDefinition.ParseStates(0).Prefix
							Else
								errorText = errorText + StringTable.ReadString(199251) + CStr(errorCount) + StringTable.ReadString(379157) + ._groupByDefinition.ParseStates(0).Prefix
							End If
							' A non-zero MinWidth makes the dialog show a fixed message in place
							' of the collected texts.
							If ._groupByDefinition.ParseStates(0).MinWidth <> 0 Then
								parseFailed = True
							End If
						End If
					End If
					' If an earlier condition on the same variable failed, colouring is skipped so
					' a later passing condition cannot clear its red. For example, conditions 1
					' and 3 both use variable 4 and only condition 1 fails: condition 3 leaves the
					' red in place.
					skipColoring = False
					For prevIdx = 1 To condIdx - 1
						If varNumbers(condIdx) = varNumbers(prevIdx) Then
							If ._groupByDefinition.Filter.Conditions(prevIdx).HasError Then
								skipColoring = True
								Exit For
							End If
						End If
					Next prevIdx
					If Not skipColoring Then
						SetConditionColors(varNumbers(condIdx), ._groupByDefinition.Filter.Conditions(condIdx).HasError)
					End If

				Next condIdx

			Else
				errorText = ._groupByDefinition.ParseStates(0).Prefix
			End If
			Cursor.Current = Cursors.Default
			' The dialog appears only when the sheet is not dirty and showMessage is True. The
			' error state below is recorded either way.
			If Not AppHost.ActiveDataFactory.GetActiveForm()._sheetDirtyFlag And showMessage Then
				Dim msg As String
				If Not AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag Then
					msg = StringTable.ReadString(1414090)
				Else
					msg = StringTable.ReadString(1414191)
				End If
				msg = msg + StringTable.ReadString(1414321) + ._groupByDefinition.Filter.Statement + StringTable.ReadString(199413)
				msg = msg + StringTable.ReadString(379308)
				If parseFailed Then
					msg = msg + StringTable.ReadString(379329)
				ElseIf errorText <> "" Then
					msg = msg + errorText + StringTable.ReadString(199413)
				Else
					msg = msg + StringTable.ReadString(1414342)
				End If
				msg = msg + StringTable.ReadString(1414467)
				msg = msg + StringTable.ReadString(1414570)
				msg = msg + StringTable.ReadString(1414659)
				msg = msg + StringTable.ReadString(1414758)

				Dim answer As DialogResult = MessageBox.Show(msg, StringTable.ReadString(1414797), MessageBoxButtons.OK, MessageBoxIcon.Hand)
				' Opens the variable info panel if it is not already showing.
				If Not AppHost.ActiveDataFactory.GetActiveForm().VarInfoShowingFlag Then AppHost.ActiveDataFactory.GetActiveForm().ToggleVarInfo()
			End If

			' Forces the filter inactive and flags the error before returning through Finish.
			._groupByDefinition.Layouts(0).Width = 0
			._groupByDefinition.Filter.HasError = True
			GoTo Finish


		End With
	End Function

	''' <summary>
	''' Validates the filter and updates the filter state from the result.
	''' </summary>
	Public Sub RunValidation()

		If ApplyFilter() Then
			' Turns the filter on directly if it was active before, has no group-by, or sheet
			' index 1 is current. Otherwise ConfirmGroupByChange handles the group-by case.
			If AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.PreviouslyActive Or Not AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.HasGroupBy Or GlobalSettings.CurrentSheetSettings.Index = 1 Then

				SetFilterState(True, False)
			Else
				ConfirmGroupByChange()
			End If
			ImportSpecParser.ReportStatus(5020)
		Else

			' On failure, the filter goes back to whatever active state it had before.
			SetFilterState(AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.PreviouslyActive, False)
		End If
	End Sub
End Module
End Namespace
