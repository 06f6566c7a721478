' Writes one report block for look XL into ReportBuffer. The block opens with a title, summary
' lines of information values and power, and a three-column header. Then comes one row per enabled
' entry with its label, delta and cumulative power, closed by a footer and a keep-together layout.
' _looks(0) supplies the entry count and flags that decide which entries appear, while _looks(XL)
' supplies the printed values. TextRow reports back how many rows were counted.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

	''' <summary>
	''' When XL is at or past LastIndex nothing is written and TextRow keeps its incoming value.
	''' Otherwise TextRow ends as the number of rows written when XL is above 0, or as the number of
	''' entries not skipped when XL is 0.
	''' </summary>
	Private Sub WriteSpendRows(ByVal XL As Integer, ByRef TextRow As Integer)
		If XL >= LastIndex Then Exit Sub
		Dim ILen As Object
		Dim JCount As Integer

		JCount = 0
		TextRow = 0

		' The first cumulative spend slot of this look is reset to zero on every call that gets
		' past the index check.
		_looks(XL).BE.LoSpentCum(0) = 0.0#

		ILen = Reporting.SpecialFunctions.CountCombinations(XL, LastIndex - 1)

		Dim ITemp As Integer = 0
		For I As Integer = 1 To _looks(0).NumDels
			' Entries 1 and 2 are skipped entirely when their flag is 0, so they neither trigger
			' the header nor count toward TextRow.
			If I = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
			If I = 2 And _looks(0).DelDataFlag = 0 Then Continue For

			' The header block is written on any pass while TextRow is still 0, that is, before
			' the first counted row.
			If TextRow = 0 Or JCount = 0 Then
				JCount = 1
				Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1123558) & XL.ToString, 0, ReportBuffer)
				Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(XL).InfoMaxVal(XL), InfoFormat), 0, ReportBuffer, 3)
				Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123657), 0, Reporting.ListSamples.FormatNumberValue(_looks(XL).InfoVal(XL), InfoFormat), 0, ReportBuffer, 3)
				' The ratio line appears only for a positive maximum, which avoids division by
				' zero; for example, 30 over 60 prints 0.5.
				If _looks(XL).InfoMaxVal(XL) > 0.0# Then
					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123704), 0, Reporting.ListSamples.FormatNumberValue(_looks(XL).InfoVal(XL) / _looks(XL).InfoMaxVal(XL), PropsFormat), 0, ReportBuffer, 3)
				End If
				Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123773), 0, Reporting.ListSamples.FormatNumberValue(_looks(XL).PPwr, AccumulatedFormat), 0, ReportBuffer, 3)
				Dim HeaderStr(2) As String
				Dim LTitleStr(2) As String
				HeaderStr(0) = Reporting.StringTable.ReadString(1123808)
				HeaderStr(1) = Reporting.StringTable.ReadString(943570)
				HeaderStr(2) = Reporting.StringTable.ReadString(1123821)
				LTitleStr(0) = Reporting.StringTable.ReadString(397575)
				LTitleStr(1) = Reporting.StringTable.ReadString(294819)
				LTitleStr(2) = Reporting.StringTable.ReadString(1123844)
				Reporting.AutoReportModule.Invoke(HeaderStr(0), 0, HeaderStr(1), 0, HeaderStr(2), 0, ReportBuffer)
				Reporting.AutoReportModule.Invoke(LTitleStr(0), 0, LTitleStr(1), 0, LTitleStr(2), 0, ReportBuffer)
			End If
			' ReDim gives a fresh array on each pass, so no cell from the previous entry carries
			' over; only cells 1 to 3 are filled.
			ReDim RowValues(10)
			Dim ICount As Integer = 0
			' For look 0 no row is built, but TextRow still counts the entry.
			If XL > 0 Then
				Select Case I
					Case 1
						If _looks(0).DelDesignFlag <> 0 Then
							ICount += 1
							RowValues(ICount) = Reporting.StringTable.ReadString(602227)
							ICount += 1
							RowValues(ICount) = Reporting.ListSamples.FormatNumberValue(_looks(XL).Del(I).Delta, AccumulatedFormat)
							ICount += 1
							RowValues(ICount) = Reporting.ListSamples.FormatNumberValue(_looks(XL).CPwr(I), AccumulatedFormat)
						End If
					Case 2
						If _looks(0).DelDataFlag <> 0 Then
							ICount += 1
							RowValues(ICount) = Reporting.StringTable.ReadString(201744)
							ICount += 1
							RowValues(ICount) = Reporting.ListSamples.FormatNumberValue(_looks(XL).Del(I).Delta, AccumulatedFormat)
							ICount += 1
							RowValues(ICount) = Reporting.ListSamples.FormatNumberValue(_looks(XL).CPwr(I), AccumulatedFormat)
						End If
					Case Else
						If _looks(0).DelCustomFlag <> 0 Then
							ICount += 1
							' Custom entries are numbered from 1, so entry I=3 gets suffix 1 and
							' I=5 gets suffix 3.
							RowValues(ICount) = Reporting.StringTable.ReadString(1123867) & (I - 2).ToString
							ICount += 1
							RowValues(ICount) = Reporting.ListSamples.FormatNumberValue(_looks(XL).Del(I).Delta, AccumulatedFormat)
							ICount += 1
							RowValues(ICount) = Reporting.ListSamples.FormatNumberValue(_looks(XL).CPwr(I), AccumulatedFormat)
						End If
				End Select
				' ICount stays 0 when the matching flag is off, in which case no row is written
				' and TextRow is unchanged.
				If ICount > 0 Then
					TextRow += 1
					Reporting.AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, ReportBuffer, "", 0)
				End If
			Else
				TextRow += 1
			End If
		Next
		' The footer and layout settings are applied only after every entry has been processed, so
		' they cover the whole block.
		Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, ReportBuffer, 0)
		Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
