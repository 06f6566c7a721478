' Builds one stage's summary block in the shared report `_report`. It writes a title, two column
' headings and then label/value rows for the stage count, skipped looks, the stage number, the
' hypothesis and the design. Boundary names or a print-mode note follow, then binding settings, a
' reference value and maximum values. Labels come from `StringTable`, and design-level values come
' from `_looks(0)` while per-stage figures come from `_looks(stage)`. The `GSDesign` code of
' `_looks(0)` decides which of `BE`, `BH`, `BFE` and `BFH` appear. The keep-together layout is
' applied once, after every row has been appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

	''' <summary>
	''' `errorCode` is only ever set to 0 here, so a normal return always reports 0. `stage` indexes
	''' both `_looks` and `InfoMaxVal`, so it must be valid for both arrays.
	''' </summary>
	Private Sub WriteStageReport(ByVal stage As Integer, ByRef errorCode As Integer)

		errorCode = 0
		' Clears the first cumulative entry of this stage's `BE` boundary before the report rows
		' are written.
		_looks(stage).BE.LoSpentCum(0) = 0

		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _report)
		Dim columnTitles() As String = {StringTable.ReadString(448718 + 525), StringTable.ReadString(294819)}
		AutoReportModule.Invoke(columnTitles(0), 0, columnTitles(1), 0, _report)
		AutoReportModule.AppendValues(StringTable.ReadString(1117667 + 525), 0, CStr(_looks(0).NumStages), 0, _report, "", 0)
		' A boundary whose `NumSkipped` is above 0 adds one row showing the first `V` value of its
		' panel object: `BE` uses 58, `BH` 59, `BFE` 60 and `BFH` 61. The label offset depends on
		' the design. `BE` uses +69 in designs 1, 2, 4 and 5 but +122 in 3 and 6, and `BFE` uses
		' +236 in 4, 5, 7 and 8 but +289 in 6 and 9. A design code outside 1–9 adds no row.
		Select Case _looks(0).GSDesign

			Case 1, 2
			If _looks(0).BE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 69), 0, _panelObjects(58).V(0), 0, _report, "", 0)
			End If

			Case 3
			If _looks(0).BE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 122), 0, _panelObjects(58).V(0), 0, _report, "", 0)
			End If
			If _looks(0).BH.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 179), 0, _panelObjects(59).V(0), 0, _report, "", 0)
			End If

			Case 4, 5
			If _looks(0).BE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 69), 0, _panelObjects(58).V(0), 0, _report, "", 0)
			End If
			If _looks(0).BFE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 236), 0, _panelObjects(60).V(0), 0, _report, "", 0)
			End If

			Case 6
			If _looks(0).BE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 122), 0, _panelObjects(58).V(0), 0, _report, "", 0)
			End If
			If _looks(0).BH.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 179), 0, _panelObjects(59).V(0), 0, _report, "", 0)
			End If
			If _looks(0).BFE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 289), 0, _panelObjects(60).V(0), 0, _report, "", 0)
			End If
			If _looks(0).BFH.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 346), 0, _panelObjects(61).V(0), 0, _report, "", 0)
			End If

			Case 7, 8
			If _looks(0).BFE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 236), 0, _panelObjects(60).V(0), 0, _report, "", 0)
			End If

			Case 9
			If _looks(0).BFE.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 289), 0, _panelObjects(60).V(0), 0, _report, "", 0)
			End If
			If _looks(0).BFH.NumSkipped > 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1118192 + 346), 0, _panelObjects(61).V(0), 0, _report, "", 0)
			End If
		End Select

		' These three rows are written for every design, after any skipped-look rows.
		AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, stage.ToString, 0, _report, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(814458), 0, _looks(0).Mean2Design, 0, _report, "", 0)
		' When `_printMode` is 0, the boundary names are listed for the design. Any other value
		' replaces them with one fixed note row, so the `ElseIf` acts as a plain `Else`.
		If _printMode = 0 Then
			Select Case _looks(0).GSDesign
				Case 1, 2
				AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)

				Case 3
				AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)

				AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)

				Case 4, 5
				AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)

				AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

				Case 6
				AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)

				AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)

				AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)

				AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _report, "", 0)

				' Designs 7 and 8 write the same single `BFE` row, and `BE` is not listed for
				' either.
				Case 7
				AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
				Case 8
				AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
				Case 9
				AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)

				AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _report, "", 0)

			End Select

		ElseIf _printMode <> 0 Then
			AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, _report, "", 0)
		End If

		' Designs 1–3 add no binding row. Designs 4, 5, 7 and 8 check `BFE` alone: 0 picks the
		' first text and anything else picks the second.
		Select Case _looks(0).GSDesign
			Case 1, 2, 3

			Case 4, 7
			If _looks(0).BFE.Binding = 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
			Else
				AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
			End If

			Case 5, 8
			If _looks(0).BFE.Binding = 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
			Else
				AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
			End If

			' For designs 6 and 9, matching settings give one combined row. For example, `BFE`=1
			' with `BFH`=0 gives two rows with swapped texts. Any pair not matched above, such as
			' 1 and 1 or a value other than 0 or 1, falls to the combined row with the second
			' text.
			Case 6, 9
			If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
			ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
				AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
			ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
				AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
			Else
				AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
			End If
		End Select

		' The reference value is formatted with `ReferenceFormat` through `ListSamples`.
		Dim sY As String = StringTable.ReadString(13457)
		Dim iY As Integer = 0

		AutoReportModule.AppendValues(sY, iY, ListSamples.FormatNumberValue(ReferenceValue, ReferenceFormat), 0, _report, "", 0)

		' At the last stage, two maximum rows appear, one from `_looks(0)` and one from
		' `_looks(stage)`, both indexed by `stage`. For example, with `NumStages` 3, stage 3
		' writes both rows, while stage 2 writes only the row from `_looks(2)`.
		If stage = _looks(0).NumStages Then
			AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(stage), MaxValFormat), 0, _report, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), MaxValFormat), 0, _report, "", 0)

		Else
			AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), MaxValFormat), 0, _report, "", 0)
		End If

		' Runs after all rows have been appended, using the fixed alignment, block kind and
		' spacing arguments shown.
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
