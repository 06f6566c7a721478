' Writes one design-level table to the report sink. It first writes a title block with max and
' estimated sample size, percent of max N and power, then a Delta/Control Rate header. After that
' it adds one row for each enabled delta entry of Looks(0). Entry 1 is the baseline-to-design row,
' entry 2 is the design-to-data row, and higher entries are custom rows. A footer and a
' keep-together layout close the table, and NumRows hands back the count of rows counted.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI
#Region "Vars"

#End Region

#Region "Local Methods"

	''' <summary>
	''' When SpentK is not below LookCount, nothing is written and NumRows keeps the value the
	''' caller passed in.
	''' </summary>
	Private Sub WriteSpendRows(ByVal SpentK As Integer, ByRef NumRows As Integer)

		If SpentK < LookCount Then

			Dim nd As Integer, nc As Integer
			Dim NumCols As Integer
			Dim I As Object
			Dim HeadTop() As String, HeadBottom() As String

			Dim FirstFlag As Integer = 0
			NumRows = 0

			Looks(SpentK).BE.LoSpentCum(0) = 0

			'' create header --------------------------------------------
			I = Reporting.SpecialFunctions.CountCombinations(SpentK, LookCount - 1)
			nc = 0
			' Only the flags on Looks(0) decide which entries appear, whatever SpentK is.
			For nd = 1 To Looks(0).NumDels

				' Disabled design and data entries are skipped here, before the header check, so
				' they never cause the header to be written.
				If nd = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
				If nd = 2 And Looks(0).DelDataFlag = 0 Then Continue For

				' The header is written on the first entry reached while FirstFlag is still 0.
				If NumRows = 0 Or FirstFlag = 0 Then
					FirstFlag = 1 'displays header for this table
					Reporting.AutoReportModule.SetReportTitleOnly("Design Level " + SpentK.ToString, 0, ReportSink)

					Reporting.AutoReportModule.AppendFormattedNumber("Max Sample Size", 0, Reporting.ListSamples.FormatNumberValue(Looks(SpentK).InfoMaxVal(SpentK), _numberFormat2), 0, ReportSink, 3)
					Reporting.AutoReportModule.AppendFormattedNumber("Estimated Sample Size", 0, Reporting.ListSamples.FormatNumberValue(Looks(SpentK).InfoVal(SpentK), _numberFormat2), 0, ReportSink, 3)
					' The guard avoids division by zero; for example, an estimate of 80 against a
					' max of 100 gives 0.8, formatted with _propsFormat.
					If Looks(SpentK).InfoMaxVal(SpentK) > 0 Then Reporting.AutoReportModule.AppendFormattedNumber("% of Max N", 0, Reporting.ListSamples.FormatNumberValue(Looks(SpentK).InfoVal(SpentK) / Looks(SpentK).InfoMaxVal(SpentK), _propsFormat), 0, ReportSink, 3)

					Reporting.AutoReportModule.AppendFormattedNumber("Power ", 0, Reporting.ListSamples.FormatNumberValue(Looks(SpentK).PPwr, TotalFormat), 0, ReportSink, 3)

					'Display the Header for the Design Levels
					HeadTop = New String() {"Design Level ", " ", " "}
					HeadBottom = New String() {"", "Delta", "Control Rate"}
					Reporting.AutoReportModule.Invoke(HeadTop(0), 0, HeadTop(1), 0, HeadTop(2), 0, ReportSink)
					Reporting.AutoReportModule.Invoke(HeadBottom(0), 0, HeadBottom(1), 0, HeadBottom(2), 0, ReportSink)

				End If '' create header

				'' create body ----------------------------
				ReDim _rowValues(10)
				NumCols = 0

				' At level 0 no body row is written, but each entry reached still adds one to
				' NumRows.
				If SpentK > 0 Then

					Select Case nd
						Case 1 'Design
							If Looks(0).DelDesignFlag = 0 Then Continue For
							' Columns are stored from index 1 because NumCols is incremented
							' before each store, and AppendValues reads only indexes 1 to 3.
							NumCols += 1 : _rowValues(NumCols) = "Baseline to Design"
							NumCols += 1 : _rowValues(NumCols) = Reporting.ListSamples.FormatNumberValue(Looks(SpentK).Del(nd).Delta, TotalFormat)
							NumCols += 1 : _rowValues(NumCols) = Reporting.ListSamples.FormatNumberValue(Looks(SpentK).CPwr(nd), TotalFormat)
						Case 2 'Data
							If Looks(0).DelDataFlag = 0 Then Continue For
							NumCols += 1 : _rowValues(NumCols) = "Design to Data"
							NumCols += 1 : _rowValues(NumCols) = Reporting.ListSamples.FormatNumberValue(Looks(SpentK).Del(nd).Delta, TotalFormat)
							NumCols += 1 : _rowValues(NumCols) = Reporting.ListSamples.FormatNumberValue(Looks(SpentK).CPwr(nd), TotalFormat)
						Case Else 'Custom
							If Looks(0).DelCustomFlag = 0 Then Continue For
							' Custom numbering starts after the two fixed entries, so nd = 3 gives
							' "Custom 1".
							NumCols += 1 : _rowValues(NumCols) = "Custom " & (nd - 2).ToString
							NumCols += 1 : _rowValues(NumCols) = Reporting.ListSamples.FormatNumberValue(Looks(SpentK).Del(nd).Delta, TotalFormat)
							NumCols += 1 : _rowValues(NumCols) = Reporting.ListSamples.FormatNumberValue(Looks(SpentK).CPwr(nd), TotalFormat)
					End Select

					If NumCols > 0 Then
						NumRows += 1
						Reporting.AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, ReportSink, "", 0) ' create body ---------------------------------
					End If

				Else
					NumRows += 1
				End If

			Next nd

			' The footer and layout are applied even when no body row was written.
			Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, ReportSink, 0)
			Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportSink, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End If

	End Sub

#End Region

End Class
End Namespace
