Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

	''' <summary>
	''' The one-sided counterpart of WriteFifthColumnRows, as WriteFourthColumnRows is of
	''' WriteThirdColumnRows: the same rows and footers, with the one limit that TableMode
	''' names (1 the upper, any other value the lower) and its confidence limits in place of both.
	''' </summary>
	Private Sub WriteSixthColumnRows(ByVal Samp As Integer)
		' As in the two-sided table, the back-transformed section is written only when IsGrouped
		' is nonzero.
		If Samp = 1 And IsGrouped = 0 Then
			Exit Sub
		End If
		WriteSectionTitle(TableMode, Samp, 2)

		For CurrentRow = 1 To GroupRowCount
			If GroupRowCount > 1 And VariableCount > 1 Then
				AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
			End If

			Dim L As Integer = VariableCount
			If VariableCount > 1 Then L = VariableCount + 1

			For ColumnIndex = 1 To L
				Dim ObsNum As Integer = ColumnIndex
				If ObsNum = VariableCount + 1 Then ObsNum = 0

				ReDim RowValues(8)
				With Grid(CurrentRow, ObsNum)
					If VariableCount < 2 Then
						RowValues(0) = .FirstLabel
					Else
						RowValues(0) = .Caption
					End If
					RowValues(1) = .ObsName

					' TableMode 1 shows the upper limit's triple, any other value the lower limit's.
					Dim Limits(2) As Double
					If TableMode = 1 Then
						Limits(0) = .ZScoreLow : Limits(1) = .ZScoreHigh : Limits(2) = .Probability
					Else
						Limits(0) = .DataValue : Limits(1) = .ZScore : Limits(2) = .ZScorePredictedValue
					End If
					For k As Integer = 0 To 2
						If Samp = 1 Then Limits(k) = ProcDataHelpers.TransformValue(FactorsA(CurrentRow).Var.powertrans, FactorsA(CurrentRow).Var.addconstant, Limits(k))
						RowValues(2 + k) = ListSamples.FormatNumberValue(Limits(k), FormatMaskF)
					Next
				End With
				AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, "", 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Document, "", ReportMode)
			Next
		Next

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
		AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
