' Writes one report section of observation rows from Grid, followed by footer lines and a final
' layout pass. Each row takes its cells from one Grid entry, shown raw when Samp is 0 or passed
' through the group row's power transform otherwise. The method fills the shared RowValues buffer
' and appends each row to Document.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

	Private Sub WriteFifthColumnRows(ByVal Samp As Integer)
		' The section is skipped only when Samp is 1 and the data is not grouped, so Samp 0 always
		' writes.
		If Samp = 1 And IsGrouped = 0 Then
			Exit Sub
		End If
		WriteSectionTitle(0, Samp, 2)

		For CurrentRow = 1 To GroupRowCount
			' A group label line is written only when there are both several group rows and
			' several variables.
			If GroupRowCount > 1 And VariableCount > 1 Then
				AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
			End If

			Dim L As Integer = VariableCount
			If VariableCount > 1 Then L = VariableCount + 1

			For ColumnIndex = 1 To L

				Dim ObsNum As Integer = ColumnIndex
				If ObsNum = VariableCount + 1 Then
					ObsNum = 0
				End If

				' ReDim without Preserve gives a fresh nine-slot buffer on each pass, so no value
				' carries over from the previous row.
				ReDim RowValues(8)

				Dim Temp = Grid
				Dim VarLoopTemp = CurrentRow
				Dim ObsNumTemp = ObsNum


				' With a single variable the row is labelled by FirstLabel; otherwise it uses
				' Caption.
				If VariableCount < 2 Then
					RowValues(0) = Temp(VarLoopTemp, ObsNumTemp).FirstLabel
				Else
					RowValues(0) = Temp(VarLoopTemp, ObsNumTemp).Caption
				End If

				RowValues(1) = Temp(VarLoopTemp, ObsNumTemp).ObsName
				If Samp = 0 Then
					RowValues(2) = ListSamples.FormatNumberValue(Temp(VarLoopTemp, ObsNumTemp).DataValue, FormatMaskF)
					RowValues(3) = ListSamples.FormatNumberValue(Temp(VarLoopTemp, ObsNumTemp).ZScore, FormatMaskF)
					RowValues(4) = ListSamples.FormatNumberValue(Temp(VarLoopTemp, ObsNumTemp).ZScorePredictedValue, FormatMaskF)
					RowValues(5) = ListSamples.FormatNumberValue(Temp(VarLoopTemp, ObsNumTemp).ZScoreLow, FormatMaskF)
					RowValues(6) = ListSamples.FormatNumberValue(Temp(VarLoopTemp, ObsNumTemp).ZScoreHigh, FormatMaskF)
					RowValues(7) = ListSamples.FormatNumberValue(Temp(VarLoopTemp, ObsNumTemp).Probability, FormatMaskF)
				Else
					' The transform parameters come from FactorsA at the group row index, so
					' FactorsA needs an entry for every row from 1 to GroupRowCount.
					Dim TransPower As Integer = FactorsA(CurrentRow).Var.powertrans
					Dim TransConstant As Double = FactorsA(CurrentRow).Var.addconstant
					RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(TransPower, TransConstant, Temp(VarLoopTemp, ObsNumTemp).DataValue), FormatMaskF)
					RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(TransPower, TransConstant, Temp(VarLoopTemp, ObsNumTemp).ZScore), FormatMaskF)
					RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(TransPower, TransConstant, Temp(VarLoopTemp, ObsNumTemp).ZScorePredictedValue), FormatMaskF)
					RowValues(5) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(TransPower, TransConstant, Temp(VarLoopTemp, ObsNumTemp).ZScoreLow), FormatMaskF)
					RowValues(6) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(TransPower, TransConstant, Temp(VarLoopTemp, ObsNumTemp).ZScoreHigh), FormatMaskF)
					RowValues(7) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(TransPower, TransConstant, Temp(VarLoopTemp, ObsNumTemp).Probability), FormatMaskF)
				End If
				' The empty strings in the third and seventh positions leave blank spacer columns
				' between the value groups.
				AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, "", 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, "", 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Document, "", ReportMode)
			Next
		Next

		' The footer alternates label text and values, all taken from Grid(1, 1) only.
		Dim Str(5) As String
		Str(0) = StringTable.ReadString(1325825)
		Str(1) = ListSamples.FormatNumberValue(Grid(1, 1).Rank, StringTable.ReadString(293613))
		Str(2) = StringTable.ReadString(1325886)
		Str(3) = ListSamples.FormatNumberValue(Grid(1, 1).Score, StringTable.ReadString(293613))
		Str(4) = StringTable.ReadString(1325901)
		Str(5) = ListSamples.FormatNumberValue(Grid(1, 1).Spread, StringTable.ReadString(560295))
		AutoReportModule.AddFooterText(String.Concat(Str), 0, Document, 0)
		If ShowDetails <> 0 Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1325944) & Grid(1, 1).CodeNumber.ToString() & StringTable.ReadString(193492) & TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(566560)), 0, Document, 0)
		End If
		' The layout is applied last, after all rows and footers are in Document.
		AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
