' Writes one report section for the entry numbered GrN. It covers the entry's info values, its
' PPwr, and one three-column row for each enabled delta in _looks(GrN). The loop walks the delta
' slots counted by _looks(0).NumDels and skips slots that _looks(0) has switched off. The title
' and header block are written before the first row. The footer and the keep-together layout are
' added only after the loop finishes. Row is passed by reference so the caller gets back the
' number of rows counted.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

	Private Sub WriteEntry(ByVal GrN As Integer, ByRef Row As Integer)
		Dim i As Integer, k As Integer, m As Object
		Dim Defs() As String, Labels() As String
		Dim NumRow As Integer, OrdS As Integer

		' When GrN is at or above EntryCount, nothing is written and Row keeps whatever value the
		' caller passed in.
		If GrN < EntryCount Then
			k = 0
			Row = 0
			_looks(GrN).BE.LoSpentCum(0) = 0
			m = Reporting.SpecialFunctions.CountCombinations(GrN, EntryCount - 1)
			i = 0

			' Slot 1 is the design delta and slot 2 is the data delta. Every slot from 3 up is a
			' custom delta.
			For OrdS = 1 To _looks(0).NumDels
				' A zero flag jumps to Cont, so neither the header nor the row counter is touched
				' for that slot.
				If OrdS = 1 And _looks(0).DelDesignFlag = 0 Then GoTo Cont
				If OrdS = 2 And _looks(0).DelDataFlag = 0 Then GoTo Cont
				' k records that the header has been written. The header is also written on any
				' pass where Row is still 0.
				If Row = 0 Or k = 0 Then
					k = 1
					Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1123558) & GrN.ToString, 0, Report)
					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(GrN).InfoMaxVal(GrN), InfoFormat), 0, Report, 3)
					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123657), 0, Reporting.ListSamples.FormatNumberValue(_looks(GrN).InfoVal(GrN), InfoFormat), 0, Report, 3)
					' The ratio line appears only when the maximum is positive, which avoids
					' dividing by zero. For example, InfoVal 3 and InfoMaxVal 4 give 0.75,
					' formatted with PropsFormat.
					If _looks(GrN).InfoMaxVal(GrN) > 0 Then _
						Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123704), 0, Reporting.ListSamples.FormatNumberValue(_looks(GrN).InfoVal(GrN) / _looks(GrN).InfoMaxVal(GrN), PropsFormat), 0, Report, 3)
					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123773), 0, Reporting.ListSamples.FormatNumberValue(_looks(GrN).PPwr, CarriedFormat), 0, Report, 3)

					Defs = New String() {Reporting.StringTable.ReadString(1123808), Reporting.StringTable.ReadString(943570), Reporting.StringTable.ReadString(1123821)}
					Labels = New String() {Reporting.StringTable.ReadString(397575), Reporting.StringTable.ReadString(294819), Reporting.StringTable.ReadString(1123844)}
					Reporting.AutoReportModule.Invoke(Defs(0), 0, Defs(1), 0, Defs(2), 0, Report)
					Reporting.AutoReportModule.Invoke(Labels(0), 0, Labels(1), 0, Labels(2), 0, Report)
				End If
				' Cells are filled from index 1. The AppendValues call below reads only indexes 1
				' to 3.
				ReDim RowBuffer(10)
				NumRow = 0
				' For entry 0, each enabled slot adds to Row but no data row is written.
				If GrN > 0 Then
					Select Case OrdS
						Case 1
							If _looks(0).DelDesignFlag Then
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.StringTable.ReadString(602227)
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.ListSamples.FormatNumberValue(_looks(GrN).Del(OrdS).Delta, CarriedFormat)
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.ListSamples.FormatNumberValue(_looks(GrN).CPwr(OrdS), CarriedFormat)
							End If
						Case 2
							If _looks(0).DelDataFlag Then
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.StringTable.ReadString(201744)
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.ListSamples.FormatNumberValue(_looks(GrN).Del(OrdS).Delta, CarriedFormat)
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.ListSamples.FormatNumberValue(_looks(GrN).CPwr(OrdS), CarriedFormat)
							End If
						Case Else
							If _looks(0).DelCustomFlag Then
								NumRow = NumRow + 1
								' Custom slots are numbered from 1, so slot 3 is labelled with the
								' suffix 1.
								RowBuffer(NumRow) = Reporting.StringTable.ReadString(1123867) & (OrdS - 2).ToString
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.ListSamples.FormatNumberValue(_looks(GrN).Del(OrdS).Delta, CarriedFormat)
								NumRow = NumRow + 1
								RowBuffer(NumRow) = Reporting.ListSamples.FormatNumberValue(_looks(GrN).CPwr(OrdS), CarriedFormat)
							End If
					End Select
					' NumRow stays 0 when the slot's flag is off. In that case no row is appended
					' and Row does not change.
					If NumRow > 0 Then
						Row = Row + 1
						Reporting.AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, Report, "", 0)
					End If
				Else
					Row = Row + 1
				End If
Cont:
			Next OrdS
			Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, Report, 0)
			Reporting.AutoReportModule.ApplyKeepTogetherLayout(Report, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
		End If

	End Sub
End Class
End Namespace
