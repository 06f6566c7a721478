' Writes one stage's summary block to ReportSheet for a group-sequential design. It writes the
' title, a header pair, the stage count, optional skipped-look rows, the current stage and
' hypothesis text, then boundary names (or a fixed test-type row), the futility binding type, the
' SE estimate and the information values. Design-wide settings come from _looks(0) and per-stage
' values from _looks(StageNum). GSDesign decides which boundary families (BE, BH, BFE, BFH)
' appear. Rows are appended in call order, so the order of the calls below is the row order, and
' the layout call comes last after every row is in place.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

	''' <summary>
	''' Cnt is passed by reference and cleared to zero at entry, so the caller's variable always
	''' comes back as zero; StageNum must be a valid index into _looks.
	''' </summary>
	Private Sub WriteStageSummary(ByVal StageNum As Integer, ByRef Cnt As Integer)
		Cnt = 0
		Dim ii As Integer
		Dim i As Integer = 0

		' Writes back into the shared stage data, not just the report: the first cumulative-spent
		' entry of this stage's BE boundary is forced to zero every time the summary is written.
		_looks(StageNum).BE.LoSpentCum(0) = 0
		ii = StageNum
		i = 1

		' Header Info
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, ReportSheet)
		' The two strings are passed as a label/value pair in a single header row.
		Dim j() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
		AutoReportModule.Invoke(j(0), 0, j(1), 0, ReportSheet)
		AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, ReportSheet, "", 0)

		' GSDesign picks the boundary families: 1–2 use BE; 3 uses BE and BH; 4–5 use BE and BFE;
		' 6 uses all four; 7–8 use BFE; 9 uses BFE and BFH. A skipped-look row is added only when
		' that family's NumSkipped is above zero. Its value is taken from panel object 58, 59, 60
		' or 61 for BE, BH, BFE or BFH. Any other GSDesign value adds no rows here.
		Select Case _looks(0).GSDesign
			Case 1
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSheet, "", 0)
				End If
			Case 2
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSheet, "", 0)
				End If
			Case 3
				If _looks(0).BE.NumSkipped > 0 Then
					' Designs 3 and 6 use different label strings for BE than designs 1, 2, 4 and
					' 5, even though the value comes from the same panel object.
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, ReportSheet, "", 0)
				End If
			Case 4
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSheet, "", 0)
				End If
			Case 5
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSheet, "", 0)
				End If

			Case 6
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BFH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, ReportSheet, "", 0)
				End If

			Case 7
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSheet, "", 0)
				End If

			Case 8
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSheet, "", 0)
				End If
			Case 9
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, ReportSheet, "", 0)
				End If

				If _looks(0).BFH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, ReportSheet, "", 0)
				End If

		End Select


		' The stage being summarised, which can differ from the total stage count written above.
		AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, StageNum.ToString, 0, ReportSheet, "", 0)

		AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportSheet, "", 0)
		' A SuppressOutput value of zero lists the boundary names for the design, using the same
		' family mapping as above. Any other value replaces them with a single fixed two-sided
		' test-type row.
		If SuppressOutput = 0 Then
			Select Case _looks(0).GSDesign
				Case 1
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportSheet, "", 0)
				Case 2
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportSheet, "", 0)
				Case 3
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, ReportSheet, "", 0)
				Case 4
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportSheet, "", 0)
				Case 5
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportSheet, "", 0)
				Case 6
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, ReportSheet, "", 0)
				Case 7
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportSheet, "", 0)
				Case 8
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportSheet, "", 0)
				Case 9
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, ReportSheet, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, ReportSheet, "", 0)
			End Select
		Else
			AutoReportModule.AppendValues("Type of Test", 0, "2-Sided", 0, ReportSheet, "", 0)
		End If

		' Designs 1–3 add no futility row. Designs 4, 5, 7 and 8 look only at BFE.Binding, where 0
		' gives Binding and every other value gives Non-Binding.
		Select Case _looks(0).GSDesign
		Case 1
		Case 2
		Case 3
		Case 4, 7
			If _looks(0).BFE.Binding = 0 Then
				AutoReportModule.AppendValues("Futility Type:", 0, "Efficacy-Futility (Binding)", 0, ReportSheet, "", 0)
			Else
				AutoReportModule.AppendValues("Futility Type:", 0, "Efficacy-Futility (Non-Binding)", 0, ReportSheet, "", 0)
			End If
		Case 5, 8
			If _looks(0).BFE.Binding = 0 Then
				AutoReportModule.AppendValues("Futility Type:", 0, "Efficacy-Futility (Binding)", 0, ReportSheet, "", 0)
			Else
				AutoReportModule.AppendValues("Futility Type:", 0, "Efficacy-Futility (Non-Binding)", 0, ReportSheet, "", 0)
			End If
		Case 6, 9
			' Designs 6 and 9 combine both futility flags. Both 0 gives one Binding row. A 0/1 mix
			' in either order gives two separately labelled rows. Every other combination falls to
			' the last branch: for example, BFE=1 with BFH=1, or BFE=2 with BFH=0, each give one
			' Non-Binding row.
			If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
				AutoReportModule.AppendValues("Futility Type:", 0, "Efficacy-Futility (Binding)", 0, ReportSheet, "", 0)

			ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, "Efficacy-Futility (Binding)", 0, ReportSheet, "", 0)
				AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, "Efficacy-Futility (Non-Binding)", 0, ReportSheet, "", 0)
			ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
				AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, "Efficacy-Futility (Non-Binding)", 0, ReportSheet, "", 0)
				AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, "Efficacy-Futility (Binding)", 0, ReportSheet, "", 0)
			Else
				AutoReportModule.AppendValues("Futility Type:", 0, "Efficacy-Futility (Non-Binding)", 0, ReportSheet, "", 0)
			End If

		End Select

		' The value comes from the running-total field, formatted with its own stored format.
		AutoReportModule.AppendValues("SE Estimate", 0, ListSamples.FormatNumberValue(_runningTotal, _runningTotalFormat), 0, ReportSheet, "", 0)
		' Only the final stage gets two information rows. For example, with NumStages=3:
		' StageNum=3 writes the planned value from _looks(0) and the stage value from _looks(3),
		' both at index 3. StageNum=2 writes only _looks(2).InfoMaxVal(2), under a different
		' label.
		If (StageNum = _looks(0).NumStages) Then
			AutoReportModule.AppendValues("Planned Information", 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(StageNum), _maxValFormat), 0, ReportSheet, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(StageNum).InfoMaxVal(StageNum), _maxValFormat), 0, ReportSheet, "", 0)
		Else
			AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(StageNum).InfoMaxVal(StageNum), _maxValFormat), 0, ReportSheet, "", 0)
		End If

		' Called after every row is appended, so the layout covers the whole block built above.
		' The spacing and margin arguments are fixed literals.
		AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
