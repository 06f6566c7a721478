' Builds the summary block for one stage of a group sequential design that compares two Poisson
' rates, appending label and value rows to the shared _output report. The design code in
' _looks(0).GSDesign decides which of the boundary sets BE, BH, BFE and BFH get rows for skipped
' looks, boundary names and binding status. Settings shared by all stages are read from _looks(0),
' while the per-stage information value comes from _looks(Stage). The title and column headings
' are written before any rows, and the keep-together layout is applied last.
Imports RENLEVO.Statistics
Imports RENLEVO.DatabaseCurrent
Imports Reporting
Imports Reporting.AutoReportModule
Imports Reporting.StringTable
Imports Reporting.ListSamples

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

	#Region "Report"

	''' <summary>
	''' ReturnCode is always set to 0 here. Stage is used as an index into _looks and into
	''' InfoMaxVal, so it must lie within both arrays.
	''' </summary>
	Private Sub WriteStageReport2(ByVal Stage As Integer, ByRef ReturnCode As Integer)
		ReturnCode = 0
		Dim StageIndex As Integer
		Dim VecLen As Integer = 0
		_looks(Stage).BE.LoSpentCum(0) = 0
		StageIndex = Stage
		VecLen = 1
		' The title and the two-column heading come first so that every AppendValues row below
		' lands under them.
		SetReportTitleOnly(ReadString(680020), 0, _output)
		Dim ColHeads() As String = {ReadString(449243), ReadString(294819)}
		AutoReportModule.Invoke(ColHeads(0), 0, ColHeads(1), 0, _output)
		AppendValues(ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, _output, "", 0)

		' A skipped-look row is written only when that set's NumSkipped is above 0. By design
		' code, 1 and 2 cover BE; 3 covers BE and BH; 4 and 5 cover BE and BFE; 6 covers all four
		' sets; 7 and 8 cover BFE; 9 covers BFE and BFH. The value shown is the first entry of
		' PanelObjects 58, 59, 60 or 61 for BE, BH, BFE or BFH. Designs 3, 6 and 9 use different
		' label strings for the same set.
		Select Case _looks(0).GSDesign
			Case 1
				If _looks(0).BE.NumSkipped > 0 Then
					AppendValues(ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
				End If
			Case 2
				If _looks(0).BE.NumSkipped > 0 Then
					AppendValues(ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
				End If
			Case 3
				If _looks(0).BE.NumSkipped > 0 Then
					AppendValues(ReadString(1118314), 0, PanelObjects(58).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BH.NumSkipped > 0 Then
					AppendValues(ReadString(1118371), 0, PanelObjects(59).V(0), 0, _output, "", 0)
				End If
			Case 4
				If _looks(0).BE.NumSkipped > 0 Then
					AppendValues(ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BFE.NumSkipped > 0 Then
					AppendValues(ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
				End If
			Case 5
				If _looks(0).BE.NumSkipped > 0 Then
					AppendValues(ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BFE.NumSkipped > 0 Then
					AppendValues(ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
				End If
			Case 6
				If _looks(0).BE.NumSkipped > 0 Then
					AppendValues(ReadString(1118314), 0, PanelObjects(58).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BH.NumSkipped > 0 Then
					AppendValues(ReadString(1118371), 0, PanelObjects(59).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BFE.NumSkipped > 0 Then
					AppendValues(ReadString(1118481), 0, PanelObjects(60).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BFH.NumSkipped > 0 Then
					AppendValues(ReadString(1118538), 0, PanelObjects(61).V(0), 0, _output, "", 0)
				End If
			Case 7
				If _looks(0).BFE.NumSkipped > 0 Then
					AppendValues(ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
				End If
			Case 8
				If _looks(0).BFE.NumSkipped > 0 Then
					AppendValues(ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
				End If
			Case 9
				If _looks(0).BFE.NumSkipped > 0 Then
					AppendValues(ReadString(1118481), 0, PanelObjects(60).V(0), 0, _output, "", 0)
				End If
				If _looks(0).BFH.NumSkipped > 0 Then
					AppendValues(ReadString(1118538), 0, PanelObjects(61).V(0), 0, _output, "", 0)
				End If
		End Select

		AppendValues(ReadString(1118595), 0, Stage.ToString(), 0, _output, "", 0)
		AppendValues(ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, "", 0)
		AppendValues(ReadString(734634), 0, _looks(0).NIM, 0, _output, "", 0)

		' When StageMode is 0, boundary names are listed using the same design-to-set mapping as
		' above. Any other StageMode replaces them with one fixed row.
		If StageMode = 0 Then
			Select Case _looks(0).GSDesign
				Case 1
					AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
				Case 2
					AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
				Case 3
					AppendValues(ReadString(1118743), 0, _looks(0).BE.Name, 0, _output, "", 0)
					AppendValues(ReadString(1118818), 0, _looks(0).BH.Name, 0, _output, "", 0)
				Case 4
					AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
					AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
				Case 5
					AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
					AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
				Case 6
					AppendValues(ReadString(1118743), 0, _looks(0).BE.Name, 0, _output, "", 0)
					AppendValues(ReadString(1118893), 0, _looks(0).BFE.Name, 0, _output, "", 0)
					AppendValues(ReadString(1118818), 0, _looks(0).BH.Name, 0, _output, "", 0)
					AppendValues(ReadString(1118966), 0, _looks(0).BFH.Name, 0, _output, "", 0)
				Case 7
					AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
				Case 8
					AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
				Case 9
					AppendValues(ReadString(1118893), 0, _looks(0).BFE.Name, 0, _output, "", 0)
					AppendValues(ReadString(1118966), 0, _looks(0).BFH.Name, 0, _output, "", 0)
			End Select
		Else
			AppendValues(ReadString(792046), 0, ReadString(1127078), 0, _output, "", 0)
		End If

		' Designs 1 to 3 write no binding row. Designs 4, 5, 7 and 8 write one row: a BFE.Binding
		' of 0 picks one text, and any other value picks the second.
		Select Case _looks(0).GSDesign
			Case 1
			Case 2
			Case 3
			Case 4, 7
				If _looks(0).BFE.Binding = 0 Then
					AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, _output, "", 0)
				Else
					AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, _output, "", 0)
				End If
			Case 5, 8
				If _looks(0).BFE.Binding = 0 Then
					AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, _output, "", 0)
				Else
					AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, _output, "", 0)
				End If
			' When BFE and BFH agree, one combined row is written. When they split as 0/1 or 1/0,
			' each set gets its own row. Any other pair, for example BFE 2 with BFH 0, falls to
			' the Else branch and prints the non-zero text once.
			Case 6, 9
				If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
					AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, _output, "", 0)
				ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
					AppendValues(ReadString(1115502), 0, ReadString(1115464), 0, _output, "", 0)
					AppendValues(ReadString(1115547), 0, ReadString(1115479), 0, _output, "", 0)
				ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
					AppendValues(ReadString(1115502), 0, ReadString(1115479), 0, _output, "", 0)
					AppendValues(ReadString(1115547), 0, ReadString(1115464), 0, _output, "", 0)
				Else
					AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, _output, "", 0)
				End If
		End Select

		' _currentValue is formatted with PowerFormat, while the information rows below use
		' ValueFormat.
		AppendValues(ReadString(13457), 0, FormatNumberValue(_currentValue, PowerFormat), 0, _output, "", 0)

		' At the last stage two information rows are written, one from _looks(0) and one from
		' _looks(Stage). Earlier stages write only the per-stage row. For example, with NumStages
		' 3, Stage 3 gives both rows, and Stage 2 gives one row from _looks(2).InfoMaxVal(2).
		If Stage = _looks(0).NumStages Then
			AppendValues(ReadString(1119108), 0, FormatNumberValue(_looks(0).InfoMaxVal(Stage), ValueFormat), 0, _output, "", 0)
			AppendValues(ReadString(1119167), 0, FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), ValueFormat), 0, _output, "", 0)
		Else
			AppendValues(ReadString(1119230), 0, FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), ValueFormat), 0, _output, "", 0)
		End If

		' This runs after every row has been appended, so the layout call applies to the finished
		' block.
		ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	#End Region
End Class
End Namespace
