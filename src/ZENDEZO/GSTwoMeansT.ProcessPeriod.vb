' Builds the report section for one look, Row, from the shared _looks data and writes it to
' _report through AutoReportModule. It writes a page heading with the information values and
' power, then a three-column table with one row per enabled delta entry, then a footer and layout
' settings. C returns the number of delta entries counted for this look.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

	Private Sub ProcessPeriod(ByVal Row As Integer, ByRef C As Integer)
		' Rows at or beyond MaxStageIndex produce no output and leave C unchanged.
		If Row < MaxStageIndex Then
			Dim K As Integer
			Dim T As Object
			Dim GtK As Integer
			GtK = 0
			C = 0
			' Resets the first cumulative spending value for this look as a side effect of
			' building the section.
			_looks(Row).BE.LoSpentCum(0) = 0.0
			T = SpecialFunctions.CountCombinations(Row, MaxStageIndex - 1)
			K = 0
			Dim N As Integer
			Dim MT() As String
			Dim tba() As String
			For I As Integer = 1 To _looks(0).NumDels
				' Entry 1 is the design delta and entry 2 the data delta, and each is skipped
				' entirely when its flag is zero. Custom entries are only filtered later, inside
				' the Select.
				If (I = 1) And (_looks(0).DelDesignFlag = 0) Then
					Continue For
				ElseIf (I = 2) And (_looks(0).DelDataFlag = 0) Then
					Continue For
				End If

				' The heading is written on the first pass because GtK starts at 0, and again on
				' any pass where no entry has been counted yet.
				If (C = 0) Or (GtK = 0) Then
					GtK = 1
					'PAGE HEADING
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Row.ToString, 0, _report)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Row).InfoMaxVal(Row), MaxValFormat), 0, _report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(Row).InfoVal(Row), MaxValFormat), 0, _report, 3)
					' The ratio line is only written when the maximum is positive, which keeps the
					' division away from zero.
					If (_looks(Row).InfoMaxVal(Row) > 0.0) Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(Row).InfoVal(Row) / _looks(Row).InfoMaxVal(Row), ValFormat), 0, _report, 3)
					End If
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(Row).PPwr, PowerFormat), 0, _report, 3)

					tba = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
					MT = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
					AutoReportModule.Invoke(tba(0), 0, tba(1), 0, tba(2), 0, _report)
					AutoReportModule.Invoke(MT(0), 0, MT(1), 0, MT(2), 0, _report)
				End If
				'END PAGE HEADING
				ReDim RowBuffer(10)
				' N counts the filled cells of RowBuffer, which uses indices 1 to 3.
				N = 0
				If (Row > 0) Then
					Select Case I
						Case 1
							If _looks(0).DelDesignFlag <> 0 Then
								N = N + 1
								RowBuffer(N) = StringTable.ReadString(602227)
								N = N + 1
								RowBuffer(N) = ListSamples.FormatNumberValue(_looks(Row).Del(I).Delta, PowerFormat)
								N = N + 1
								RowBuffer(N) = ListSamples.FormatNumberValue(_looks(Row).CPwr(I), PowerFormat)
							End If
						Case 2
							If _looks(0).DelDataFlag <> 0 Then
								N = N + 1
								RowBuffer(N) = StringTable.ReadString(201744)
								N = N + 1
								RowBuffer(N) = ListSamples.FormatNumberValue(_looks(Row).Del(I).Delta, PowerFormat)
								N = N + 1
								RowBuffer(N) = ListSamples.FormatNumberValue(_looks(Row).CPwr(I), PowerFormat)
							End If
						Case Else
							If _looks(0).DelCustomFlag <> 0 Then
								N = N + 1
								' Custom labels are numbered from 1, so I = 3 gets the suffix "1".
								RowBuffer(N) = StringTable.ReadString(1123867) & (I - 2).ToString
								N = N + 1
								RowBuffer(N) = ListSamples.FormatNumberValue(_looks(Row).Del(I).Delta, PowerFormat)
								N = N + 1
								RowBuffer(N) = ListSamples.FormatNumberValue(_looks(Row).CPwr(I), PowerFormat)
							End If
					End Select
					' A row is appended and counted only when its flag allowed cells to be filled.
					If N > 0 Then
						C = C + 1
						AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, _report, "", 0)
					End If
				Else
					' For Row 0 every surviving entry is counted, but no table row is written.
					C = C + 1
				End If
			Next I

			' The footer and keep-together layout are applied once, after all entries.
			AutoReportModule.AddFooterText(StringTable.ReadString(1123870), 0, _report, 0)
			AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End If
	End Sub

End Class
End Namespace
