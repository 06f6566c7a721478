' Writes the rows of two reference-limit tables into Document, one table per call. Each method
' returns without writing anything when HnVar is 1 and IsGrouped is 0. Otherwise it writes a
' section title and walks every group row of Grid, visiting each variable column and then column 0
' when there are several variables. Limits are formatted with FormatMaskF either as stored (HnVar
' 0) or after TransformValue with that row's power and additive constant from FactorsA. The
' third-column table carries both lower and upper limits with their Lcl and Ucl values, the fourth
' only the side chosen by TableMode, and both finish with the same keep-together layout.
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class ReferenceIntervals

		Private Sub WriteThirdColumnRows(ByVal HnVar As Integer)

			' Not even the section title is written in this case; HnVar values other than 0 and 1
			' fall through and take the transformed path.
			If HnVar = 1 And IsGrouped = 0 Then
				Exit Sub
			End If

			' The first argument is fixed at 0 here, whereas WriteFourthColumnRows passes
			' TableMode.
			WriteSectionTitle(0, HnVar, 1)

			For CurrentRow = 1 To GroupRowCount
				' A spanning label row heads each group only when there are both several group
				' rows and several variables; it spans VariableCount + 2 cells and takes the label
				' of the group's first variable column.
				If GroupRowCount > 1 And VariableCount > 1 Then
					If HnVar = 0 Then
						AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
					Else
						AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
					End If
				End If

				' With several variables one extra pass is made for column 0. For example,
				' VariableCount 3 gives passes 1 to 4, and pass 4 maps to Grid column 0, so that
				' column is printed last. With one variable only column 1 is read.
				Dim RowString As Integer = VariableCount
				If VariableCount > 1 Then
					RowString = VariableCount + 1
				End If

				For ColumnIndex = 1 To RowString
					Dim ColumnString As Integer = ColumnIndex
					If ColumnString = VariableCount + 1 Then ColumnString = 0

					' RowValues is reallocated for each row, so no value from the previous row
					' carries over.
					ReDim RowValues(8)

					With Grid(CurrentRow, ColumnString)
						' A lone variable is labelled by FirstLabel, several variables by each
						' column's Caption.
						If VariableCount < 2 Then
							If IsGrouped = 0 Then
								RowValues(0) = .FirstLabel
							Else
								RowValues(0) = .FirstLabel
							End If
						Else
							RowValues(0) = .Caption
						End If
						RowValues(1) = .PrintStudy

						If HnVar = 0 Then
							RowValues(2) = ListSamples.FormatNumberValue(.LowerLimit, FormatMaskF)
							RowValues(3) = ListSamples.FormatNumberValue(.LowerLimitLcl, FormatMaskF)
							RowValues(4) = ListSamples.FormatNumberValue(.LowerLimitUcl, FormatMaskF)
							RowValues(5) = ListSamples.FormatNumberValue(.UpperLimit, FormatMaskF)
							RowValues(6) = ListSamples.FormatNumberValue(.UpperLimitLcl, FormatMaskF)
							RowValues(7) = ListSamples.FormatNumberValue(.UpperLimitUcl, FormatMaskF)
						Else
							' The transform parameters are indexed by group row, so every column
							' of one row shares them, and FactorsA needs an entry for each row up
							' to GroupRowCount.
							Dim powertrans As Integer = FactorsA(CurrentRow).Var.powertrans
							Dim addconstant As Double = FactorsA(CurrentRow).Var.addconstant
							RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .LowerLimit), FormatMaskF)
							RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .LowerLimitLcl), FormatMaskF)
							RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .LowerLimitUcl), FormatMaskF)
							RowValues(5) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .UpperLimit), FormatMaskF)
							RowValues(6) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .UpperLimitLcl), FormatMaskF)
							RowValues(7) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .UpperLimitUcl), FormatMaskF)
						End If
					End With

					' The empty strings insert a blank cell after PrintStudy and another between
					' the lower and upper triples, giving ten cells per row.
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, "", 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, "", 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Document, "", ReportMode)
				Next
			Next

			' The finished block gets the same keep-together settings as the fourth-column table.
			AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub


		Private Sub WriteFourthColumnRows(ByVal HnVar As Integer)

			If HnVar = 1 And IsGrouped = 0 Then
				Exit Sub
			End If

			' TableMode is passed to the title here as well as choosing the limit side below.
			WriteSectionTitle(TableMode, HnVar, 1)

			For CurrentRow = 1 To GroupRowCount
				If GroupRowCount > 1 And VariableCount > 1 Then
					AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
				End If

				Dim RowString As Integer = VariableCount
				If VariableCount > 1 Then
					RowString = VariableCount + 1
				End If

				For ColumnIndex = 1 To RowString
					Dim ColumnString As Integer = ColumnIndex
					If ColumnString = VariableCount + 1 Then ColumnString = 0

					ReDim RowValues(8)

					' Column selection and labels follow the same rules as in
					' WriteThirdColumnRows.
					With Grid(CurrentRow, ColumnString)
						If VariableCount < 2 Then
							RowValues(0) = .FirstLabel
						Else
							RowValues(0) = .Caption
						End If
						RowValues(1) = .PrintStudy

						' TableMode 1 selects the upper limit with its Lcl and Ucl, and any other
						' value selects the lower limit; either side is raw when HnVar is 0 and
						' transformed otherwise.
						If TableMode = 1 Then
							If HnVar = 0 Then
								RowValues(2) = ListSamples.FormatNumberValue(.UpperLimit, FormatMaskF)
								RowValues(3) = ListSamples.FormatNumberValue(.UpperLimitLcl, FormatMaskF)
								RowValues(4) = ListSamples.FormatNumberValue(.UpperLimitUcl, FormatMaskF)
							Else
								Dim powertrans As Integer = FactorsA(CurrentRow).Var.powertrans
								Dim addconstant As Double = FactorsA(CurrentRow).Var.addconstant
								RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .UpperLimit), FormatMaskF)
								RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .UpperLimitLcl), FormatMaskF)
								RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .UpperLimitUcl), FormatMaskF)
							End If
						ElseIf HnVar = 0 Then
							RowValues(2) = ListSamples.FormatNumberValue(.LowerLimit, FormatMaskF)
							RowValues(3) = ListSamples.FormatNumberValue(.LowerLimitLcl, FormatMaskF)
							RowValues(4) = ListSamples.FormatNumberValue(.LowerLimitUcl, FormatMaskF)
						Else
							Dim powertrans As Integer = FactorsA(CurrentRow).Var.powertrans
							Dim addconstant As Double = FactorsA(CurrentRow).Var.addconstant
							RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .LowerLimit), FormatMaskF)
							RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .LowerLimitLcl), FormatMaskF)
							RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powertrans, addconstant, .LowerLimitUcl), FormatMaskF)
						End If
					End With

					' One blank cell follows PrintStudy, then the three values, six cells in all.
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, "", 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Document, "", ReportMode)
				Next
			Next

			AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

	End Class
End Namespace
