' Builds the summary table at the end of the chart report from four entries of Coefficients, one
' value column per entry, and writes nothing when ShowSummary is zero. Rows go through
' AutoReportModule in call order, so the order of the calls below is the order of the rows. Each
' call receives the shared ChartSettingsState, and the class fields RowValues, LoopIndex and Ratio
' act as scratch space between calls. After the header rows, each statistic fills RowValues and is
' appended, groups are separated by AppendRow, two derived ratio rows follow, and a keep-together
' layout is applied last.
Namespace Reporting
Partial Friend NotInheritable Class ChartReport

#Region "Main Code"

	''' <summary>
	''' Relies on Coefficients holding at least four entries, because indices 0 to 3 are read
	''' directly with no bounds check.
	''' </summary>
	Private Sub RenderFooterTable()

		' Only the exact value zero suppresses the table; any other value, including a negative
		' one, renders it.
		If ShowSummary = 0 Then
			Return
		End If

		' Runs before the title and any rows are added, so the justification is already in place
		' when the table content is written.
		AutoReportModule.ApplyRulerJustifications(Rulers(6), ChartSettingsState)

		' Writes the title with SetReportTitleOnly, before the two header rows that follow.
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897067), 0, ChartSettingsState)
		' The first header row passes an empty string in its fourth text slot, while every other
		' slot takes a string-table entry.
		AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(830375), 0, ChartSettingsState)
		' The second header row puts TargetName in both the second and third text slots.
		AutoReportModule.Invoke(StringTable.ReadString(397575), 0, TargetName, 0, TargetName, 0, StringTable.ReadString(850397), 0, StringTable.ReadString(294830), 0, ChartSettingsState)
		' ReDim without Preserve makes a fresh four-slot array (indices 0 to 3) on each call, so
		' no values from an earlier render are kept.
		ReDim RowValues(3)

		For LoopIndex = 0 To 3
			' Degrees of freedom are stored raw, not passed through FormatNumberValue, unlike
			' every later row.
			RowValues(LoopIndex) = Coefficients(LoopIndex).Dof
		Next

		AutoReportModule.AppendValues(StringTable.ReadString(1145896), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		' From here on, columns 0 and 1 use NumberFormat and columns 2 and 3 use PercentFormat.
		' Every slot is overwritten before each AppendValues, so no earlier row leaks into the
		' next one.
		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).LowBound, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).LowBound, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).LowBound, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).LowBound, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(207229), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		' Ends the first group of statistics, so the next group starts in a separate row block.
		AutoReportModule.AppendRow(ChartSettingsState)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).SumResidSq, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).SumResidSq, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).SumResidSq, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).SumResidSq, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(83264), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).BetaHat, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).BetaHat, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).BetaHat, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).BetaHat, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1145927), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).HighBound, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).HighBound, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).HighBound, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).HighBound, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(11769), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).Intercept3, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).Intercept3, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).Intercept3, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).Intercept3, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1145956), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).StdErrBeta, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).StdErrBeta, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).StdErrBeta, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).StdErrBeta, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(83279), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		' Second group boundary, between the standard-error row and the sum-of-squares group.
		AutoReportModule.AppendRow(ChartSettingsState)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).SumSq, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).SumSq, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).SumSq, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).SumSq, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(327366), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).Determinant, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).Determinant, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).Determinant, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).Determinant, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1145985), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).Variance, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).Variance, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).Variance, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).Variance, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(423052), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).Slope, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).Slope, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).Slope, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).Slope, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1146008), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).Covariance, NumberFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).Covariance, NumberFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).Covariance, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).Covariance, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1146037), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		' Third group boundary. The two rows after it format all four columns with PercentFormat
		' instead of the split used above.
		AutoReportModule.AppendRow(ChartSettingsState)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).VarX, PercentFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).VarX, PercentFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).VarX, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).VarX, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1146082), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		RowValues(0) = ListSamples.FormatNumberValue(Coefficients(0).MeanX2, PercentFormat)
		RowValues(1) = ListSamples.FormatNumberValue(Coefficients(1).MeanX2, PercentFormat)
		RowValues(2) = ListSamples.FormatNumberValue(Coefficients(2).MeanX2, PercentFormat)
		RowValues(3) = ListSamples.FormatNumberValue(Coefficients(3).MeanX2, PercentFormat)
		AutoReportModule.AppendValues(StringTable.ReadString(1146131), 0, RowValues(0), ValuePrecision, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, ChartSettingsState, "", 0)

		' The first ratio divides column 1's LowBound by column 0's. If the divisor is zero, Ratio
		' is set to 0 so the division never runs. For example, with LowBound values 4 and 2, Ratio
		' is 2 / 4 = 0.5.
		If Coefficients(0).LowBound <> 0 Then
			Ratio = Coefficients(1).LowBound / Coefficients(0).LowBound
		Else
			Ratio = 0
		End If
		' This row fills only the third value slot, after two empty slots with zero precision, so
		' the ratio sits alone in that position.
		AutoReportModule.AppendValues(StringTable.ReadString(1146182), 0, "", 0, "", 0, ListSamples.FormatNumberValue(Ratio, PercentFormat), ValuePrecision, ChartSettingsState, "", 0)

		' The second ratio reuses the first one as its divisor, so these steps must keep this
		' order. Continuing the example, a column-2 LowBound of 3 gives 3 / 0.5 = 6. If the first
		' ratio was 0, this one is also 0.
		If Ratio <> 0 Then
			Ratio = Coefficients(2).LowBound / Ratio
		Else
			Ratio = 0
		End If
		' Uses the same layout as the previous ratio row, with the value only in the third slot.
		AutoReportModule.AppendValues(StringTable.ReadString(1146209), 0, "", 0, "", 0, ListSamples.FormatNumberValue(Ratio, PercentFormat), ValuePrecision, ChartSettingsState, "", 0)

		' Comes last, after every row, including both ratio rows, has been appended. Adding rows
		' after this call would put them after the layout step.
		AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

#End Region

End Class
End Namespace
