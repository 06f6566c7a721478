' Formats the figures of a two-row comparison and of hypothesis tests into text cells and appends
' each row to the report through AutoReportModule.AppendValues. Every number goes through
' ListSamples.FormatNumberValue with a caller-chosen format string, so these methods only shape
' rows and never change the numbers they are given. The confidence writers emit three rows from
' one table object: row 1, row 2, then a totals row that adds the proportion difference and its
' limits. The result and hypothesis writers each emit one row, leave some cells blank when an
' input equals -1.7E+308, and leave nothing in the report between calls.
Namespace Reporting
Partial Module HypothesisReport
	''' <summary>
	''' Appends three rows in a fixed order, so callers that print column headers must do so first;
	''' the label column is passed alignment 0 and every numeric column uses the caller's alignment.
	''' </summary>
	Public Sub WriteConfidenceRows(ByVal limits As EstimateTypes.ConLimType, ByVal table As LogLinearModels.AnalysisOptions, ByVal alignment As Integer, ByRef report As Reporting2.HeType)

		' Write first line
		Dim cells(5) As Object
		' Index 0 is never filled, so cells(1) through cells(5) map straight onto the five columns
		' passed to AppendValues.
		cells(1) = table.Row1Label
		cells(2) = ListSamples.FormatNumberValue(table.Row1Cell1, table.CountFormat)
		cells(3) = ListSamples.FormatNumberValue(table.Row1Cell2, table.CountFormat)
		cells(4) = ListSamples.FormatNumberValue(table.Row1Total, table.CountFormat)
		cells(5) = ListSamples.FormatNumberValue(table.Row1Proportion, table.ProportionFormat)
		AutoReportModule.AppendValues(cells(1), 0, cells(2), alignment, cells(3), alignment, cells(4), alignment, cells(5), alignment, report, "", 0)

		' ReDim without Preserve discards row 1's values, so no text from the first row can carry
		' into the second.
		ReDim cells(5)
		cells(1) = table.Row2Label
		cells(2) = ListSamples.FormatNumberValue(table.Row2Cell1, table.CountFormat)
		cells(3) = ListSamples.FormatNumberValue(table.Row2Cell2, table.CountFormat)
		cells(4) = ListSamples.FormatNumberValue(table.Row2Total, table.CountFormat)
		cells(5) = ListSamples.FormatNumberValue(table.Row2Proportion, table.ProportionFormat)
		AutoReportModule.AppendValues(cells(1), 0, cells(2), alignment, cells(3), alignment, cells(4), alignment, cells(5), alignment, report, "", 0)

		' The totals row needs seven slots because it adds the lower and upper limits after the
		' difference column.
		ReDim cells(7)
		cells(1) = StringTable.ReadString(834020)
		cells(2) = ListSamples.FormatNumberValue(table.Column1Total, table.CountFormat)
		cells(3) = ListSamples.FormatNumberValue(table.Column2Total, table.CountFormat)
		cells(4) = ListSamples.FormatNumberValue(table.GrandTotal, table.CountFormat)
		' The difference is computed here rather than read from the table, e.g. proportions 0.40
		' and 0.25 give 0.15, shown in ProportionFormat like the limits beside it.
		cells(5) = ListSamples.FormatNumberValue(table.Row1Proportion - table.Row2Proportion, table.ProportionFormat)
		cells(6) = ListSamples.FormatNumberValue(limits.Lower, table.ProportionFormat)
		cells(7) = ListSamples.FormatNumberValue(limits.Upper, table.ProportionFormat)
		AutoReportModule.AppendValues(cells(1), 0, cells(2), alignment, cells(3), alignment, cells(4), alignment, cells(5), alignment, cells(6), alignment, cells(7), alignment, report, "", 0)

	End Sub
	''' <summary>
	''' Builds and appends exactly the same three rows as WriteConfidenceRows, from the same fields
	''' in the same order.
	''' </summary>
	Public Sub WriteConfidenceSummary(ByVal limits As EstimateTypes.ConLimType, ByVal table As LogLinearModels.AnalysisOptions, ByVal alignment As Integer, ByRef report As Reporting2.HeType)

		' Write first line
		Dim cells(5) As Object
		cells(1) = table.Row1Label
		cells(2) = ListSamples.FormatNumberValue(table.Row1Cell1, table.CountFormat)
		cells(3) = ListSamples.FormatNumberValue(table.Row1Cell2, table.CountFormat)
		cells(4) = ListSamples.FormatNumberValue(table.Row1Total, table.CountFormat)
		cells(5) = ListSamples.FormatNumberValue(table.Row1Proportion, table.ProportionFormat)
		AutoReportModule.AppendValues(cells(1), 0, cells(2), alignment, cells(3), alignment, cells(4), alignment, cells(5), alignment, report, "", 0)

		ReDim cells(5)
		cells(1) = table.Row2Label
		cells(2) = ListSamples.FormatNumberValue(table.Row2Cell1, table.CountFormat)
		cells(3) = ListSamples.FormatNumberValue(table.Row2Cell2, table.CountFormat)
		cells(4) = ListSamples.FormatNumberValue(table.Row2Total, table.CountFormat)
		cells(5) = ListSamples.FormatNumberValue(table.Row2Proportion, table.ProportionFormat)
		AutoReportModule.AppendValues(cells(1), 0, cells(2), alignment, cells(3), alignment, cells(4), alignment, cells(5), alignment, report, "", 0)

		ReDim cells(7)
		cells(1) = StringTable.ReadString(834020)
		cells(2) = ListSamples.FormatNumberValue(table.Column1Total, table.CountFormat)
		cells(3) = ListSamples.FormatNumberValue(table.Column2Total, table.CountFormat)
		cells(4) = ListSamples.FormatNumberValue(table.GrandTotal, table.CountFormat)
		cells(5) = ListSamples.FormatNumberValue(table.Row1Proportion - table.Row2Proportion, table.ProportionFormat)
		cells(6) = ListSamples.FormatNumberValue(limits.Lower, table.ProportionFormat)
		cells(7) = ListSamples.FormatNumberValue(limits.Upper, table.ProportionFormat)
		AutoReportModule.AppendValues(cells(1), 0, cells(2), alignment, cells(3), alignment, cells(4), alignment, cells(5), alignment, cells(6), alignment, cells(7), alignment, report, "", 0)

	End Sub
	''' <summary>
	''' Writes one estimate row: two input values, the point value, its lower and upper limits, and
	''' the interval width, all in valueFormat.
	''' </summary>
	Public Sub WriteResultRow(ByRef label As String, ByRef limits As EstimateTypes.ConLimType, ByRef firstValue As Double, ByRef secondValue As Double, ByRef valueFormat As String, ByRef alignment As Integer, ByRef report As Reporting2.HeType)

		Dim cells(7) As Object
		cells(1) = label
		cells(2) = ListSamples.FormatNumberValue(firstValue, valueFormat)
		cells(3) = ListSamples.FormatNumberValue(secondValue, valueFormat)
		cells(4) = ListSamples.FormatNumberValue(limits.Value, valueFormat)
		cells(5) = ListSamples.FormatNumberValue(limits.Lower, valueFormat)
		cells(6) = ListSamples.FormatNumberValue(limits.Upper, valueFormat)

		' write width
		Dim width As Double
		' Width is only filled when neither limit equals -1.7E+308. For limits 0.12 and 0.31 it is
		' 0.19; otherwise cells(7) stays Nothing and that column is passed as an empty object.
		If Not limits.Lower = -1.7E+308 And Not limits.Upper = -1.7E+308 Then
			width = limits.Upper - limits.Lower
			cells(7) = ListSamples.FormatNumberValue(width, valueFormat)
		End If

		' Here both the label and the first value column use alignment 0, and only the columns
		' from the second value onward take the caller's alignment.
		AutoReportModule.AppendValues(cells(1), 0, cells(2), 0, cells(3), alignment, cells(4), alignment, cells(5), alignment, cells(6), alignment, cells(7), alignment, report, "", 0)

	End Sub
	''' <summary>
	''' Same row as WriteResultRow except that the point value, limits and width use limitFormat, so
	''' they can show more or fewer decimals than the two input values.
	''' </summary>
	Public Sub WriteResultRowDetailed(ByRef label As String, ByRef limits As EstimateTypes.ConLimType, ByRef firstValue As Double, ByRef secondValue As Double, ByRef valueFormat As String, ByRef limitFormat As String, ByRef alignment As Integer, ByRef report As Reporting2.HeType)

		Dim cells(7) As Object
		cells(1) = label
		cells(2) = ListSamples.FormatNumberValue(firstValue, valueFormat)
		cells(3) = ListSamples.FormatNumberValue(secondValue, valueFormat)
		cells(4) = ListSamples.FormatNumberValue(limits.Value, limitFormat)
		cells(5) = ListSamples.FormatNumberValue(limits.Lower, limitFormat)
		cells(6) = ListSamples.FormatNumberValue(limits.Upper, limitFormat)

		' write width
		Dim width As Double
		If Not limits.Lower = -1.7E+308 And Not limits.Upper = -1.7E+308 Then
			width = limits.Upper - limits.Lower
			cells(7) = ListSamples.FormatNumberValue(width, limitFormat)
		End If

		AutoReportModule.AppendValues(cells(1), 0, cells(2), 0, cells(3), alignment, cells(4), alignment, cells(5), alignment, cells(6), alignment, cells(7), alignment, report, "", 0)

	End Sub
	''' <summary>
	''' Writes one test row: both values, their difference, the test statistic, its probability, and
	''' a decision text chosen against alpha.
	''' </summary>
	Public Sub WriteHypothesisRow(ByRef label As String, ByRef firstValue As Double, ByRef secondValue As Double, ByRef hypothesis As AnalysisModels.HypoType, ByRef alpha As Double, ByRef statFormat As String, ByRef probFormat As String, ByRef valueFormat As String, ByRef report As Reporting2.HeType)

		' Compute
		Dim values() As Object
		Dim probText As String
		Dim difference As Double
		' A difference is only computed when both values are non-negative. For 12.5 and 9.0 it
		' gives 3.5; if either is negative, -1.7E+308 is passed on to the formatter instead.
		If firstValue >= 0 And secondValue >= 0 Then
			difference = (firstValue - secondValue)
		Else
			difference = -1.7E+308
		End If
		Dim rejectText As String = StringTable.ReadString(202321)
		Dim acceptText As String = StringTable.ReadString(202328)
		ReDim values(3)
		Dim decisionText As String
		Dim statText As String
		values(1) = ListSamples.FormatNumberValue(firstValue, valueFormat)
		values(2) = ListSamples.FormatNumberValue(secondValue, valueFormat)
		values(3) = ListSamples.FormatNumberValue(difference, valueFormat)
		' A negative probability or a statistic equal to -1.7E+308 leaves the last three columns
		' empty instead of printing a statistic with no decision.
		If hypothesis.Prob < 0 Or hypothesis.Ts = -1.7E+308 Then
			statText = ""
			probText = ""
			decisionText = ""
		Else
			statText = ListSamples.FormatNumberValue(hypothesis.Ts, statFormat)
			probText = ListSamples.FormatNumberValue(hypothesis.Prob, probFormat)
			' The comparison is inclusive: Prob 0.05 with alpha 0.05 selects rejectText, as does
			' 0.03, while 0.06 selects acceptText.
			If hypothesis.Prob <= alpha Then
				decisionText = rejectText
			Else
				decisionText = acceptText
			End If
		End If
		' All columns, including the label, are passed alignment 0, so this row takes no alignment
		' parameter from the caller.
		AutoReportModule.AppendValues(label, 0, values(1), 0, values(2), 0, values(3), 0, statText, 0, probText, 0, decisionText, 0, report, "", 0)

	End Sub
	''' <summary>
	''' Same layout as WriteHypothesisRow, but the third value column holds numerator divided by
	''' denominator, formatted with ratioFormat.
	''' </summary>
	Public Sub WriteHypothesisRatioRow(ByRef label As String, ByRef firstCount As Integer, ByRef secondCount As Integer, ByRef numerator As Double, ByRef denominator As Double, ByRef hypothesis As AnalysisModels.HypoType, ByRef alpha As Double, ByRef statFormat As String, ByRef probFormat As String, ByRef valueFormat As String, ByRef ratioFormat As String, ByRef report As Reporting2.HeType)

		' Compute
		Dim values() As Object
		Dim probText As String
		Dim ratio As Double
		' The denominator must be strictly positive, so zero never reaches the division. For 6 and
		' 4 the ratio is 1.5; for a zero denominator or a negative numerator it becomes -1.7E+308.
		If numerator >= 0 And denominator > 0 Then
			ratio = numerator / denominator
		Else
			ratio = -1.7E+308
		End If
		Dim rejectText As String = StringTable.ReadString(202321)
		Dim acceptText As String = StringTable.ReadString(202328)
		ReDim values(3)
		Dim decisionText As String
		Dim statText As String
		values(1) = ListSamples.FormatNumberValue(numerator, valueFormat)
		values(2) = ListSamples.FormatNumberValue(denominator, valueFormat)
		values(3) = ListSamples.FormatNumberValue(ratio, ratioFormat)
		' The same blanking and inclusive alpha test as WriteHypothesisRow decide the statistic,
		' probability and decision columns.
		If hypothesis.Prob < 0 Or hypothesis.Ts = -1.7E+308 Then
			statText = ""
			probText = ""
			decisionText = ""
		Else
			statText = ListSamples.FormatNumberValue(hypothesis.Ts, statFormat)
			probText = ListSamples.FormatNumberValue(hypothesis.Prob, probFormat)
			If hypothesis.Prob <= alpha Then
				decisionText = rejectText
			Else
				decisionText = acceptText
			End If
		End If
		' The row is passed in the same seven-column shape as WriteHypothesisRow, so both kinds of
		' test can sit under one set of column headers.
		AutoReportModule.AppendValues(label, 0, values(1), 0, values(2), 0, values(3), 0, statText, 0, probText, 0, decisionText, 0, report, "", 0)

	End Sub
End Module
End Namespace
