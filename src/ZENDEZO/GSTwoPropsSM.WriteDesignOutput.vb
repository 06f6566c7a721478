' Renders one look's group-sequential boundary table into Report: a header block on the first
' stage, one row per stage from 1 to StageCount, a footer for the final look, and a closing
' keep-together layout call. Design-wide settings (GSDesign, AlternativeHypo, AltHypoStr, SM) come
' from _looks(0), bounds and information proportions from _looks(lookIndex), and each row's
' observed Z from _looks(stage). The same GSDesign value picks the headings, the tab ruler, the
' row columns and the decision label, so a header case and its row case must be changed together.
' The routine also writes shared state: it zeroes the look's BE.LoSpentCum(0), forces
' _looks(0).AlternativeHypo to 2 for designs 2, 5 and 8, and refills the class-level RowValues
' array for every row.
Option Strict Off
Option Explicit On

Imports RENLEVO1
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM
	
	
	''' <summary>
	''' lookIndex picks whose bounds are printed and how far observed values go: stages after
	''' lookIndex keep their bounds but lose Z and label. lineCount is ByRef and returns the stage
	''' count, StageCount when it is at least 1 and 0 otherwise. Callers need _looks filled for
	''' indexes 0 through the larger of lookIndex and StageCount.
	''' </summary>
	Private Sub WriteDesignOutput(ByVal lookIndex As Integer, ByRef lineCount As Integer)
		
		Dim ruler As Reporting2.RulerType
		
		Dim futureText As String
		Dim stage As Integer
		Dim headerShown As Integer
		Dim hpText As String
		Dim consText As String
		Dim obfText As String
		Dim pocockText As String
		
		Dim stopText As String
		
		lineCount = 0
		headerShown = 0
		' Reset on every call, before any output, even a call that writes no rows.
		_looks(lookIndex).BE.LoSpentCum(0) = 0
		' Stages start at 1, so index 0 of HiBndZ, LoBndZ and InfoPropsAct is never read here.
		For stage = 1 To StageCount
			' Both counters were zeroed above and both become nonzero during stage 1, so the
			' header block runs once, before the first row; with StageCount below 1 no header is
			' written.
			If lineCount = 0 Or headerShown = 0 Then
				headerShown = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & lookIndex.ToString, 0, Report)
				' The maximum information figure is read from _looks(lookIndex) at index lookIndex
				' and formatted with _deltaFormat.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), _deltaFormat), 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), Report)
				
				' The ruler must match the row width below: design 1 uses 7 tabs for five columns,
				' designs 2, 3, 4 and 7 use 9 tabs for six columns, and designs 5, 6, 8 and 9 use
				' 9 tabs for eight columns.
				Select Case _looks(0).GSDesign
					Case 1 'Design = Individual Tests
						AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Report)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 2, 3 'Design = O'Brien & Fleming Conservative
						' Design 2 always reports with AlternativeHypo 2, while design 3 keeps
						' whatever _looks(0) holds; the forced value stays in _looks(0) after this
						' call.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 4 'Design = O'Brien-Fleming
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 5, 6 'Design = Pocock
						' Same pairing as designs 2 and 3: design 5 forces AlternativeHypo to 2,
						' design 6 leaves it as it is.
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
						' The two group headings are written in swapped order depending on
						' AlternativeHypo, while the row code keeps the BE/BFE pair in columns 2
						' and 3 and the BH/BFH pair in columns 4 and 5 for both values.
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						End If
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 7 'Design = Constant Boundaries
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 8, 9 ' 8=Haybittle Peto, 9=Kim & DeMets
						' Designs 8 and 9 use exactly the headings of designs 5 and 6; design 8
						' forces AlternativeHypo to 2 as design 5 does.
						If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						End If
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					' Any other GSDesign value writes only the common title lines, with no column
					' headings or ruler.
					Case Else
				End Select
			End If
			' Counted before the row is built, so lineCount rises for every stage whatever
			' GSDesign is.
			lineCount = lineCount + 1
			' The prefix goes only on the last stage row of the final look, when lookIndex, the
			' stage and _finalStage all equal StageCount. Example: StageCount 4 with _finalStage 4
			' marks stage 4 of look 4 only; with _finalStage 5 it never appears.
			If lookIndex = StageCount And stage = StageCount And StageCount = _finalStage Then
				futureText = StringTable.ReadString(195739)
			Else
				futureText = ""
			End If
			' ReDim without Preserve gives a fresh 21-element array each stage, so a column this
			' row leaves unset, such as Z when the look's Z is -1.7E+308, carries nothing over
			' from the previous row.
			ReDim RowValues(20)
			Select Case _looks(0).GSDesign
				Case 1 'Design = Individual Tests
					RowValues(0) = stage.ToString
					If _looks(lookIndex).Z <> -1.7E+308 Then RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, LegendText)
					' AlternativeHypo 2 shows and tests the upper bound HiBndZ; any other value
					' uses LoBndZ with the comparison reversed.
					If _looks(0).AlternativeHypo = 2 Then
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.HiBndZ(stage)), ConclusionText)
					Else
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.LoBndZ(stage)), ConclusionText)
					End If
					RowValues(3) = futureText & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), _propsFormat)
					
					' The label starts at a default string, is cleared when the stage's Z equals
					' -1.7E+308, and becomes 1119628 only when Z strictly crosses the chosen
					' bound. Example: AlternativeHypo 2 and HiBndZ(stage) 2.5: Z 2.7 gives
					' 1119628, Z 2.5 keeps the default.
					stopText = StringTable.ReadString(1119611)
					If _looks(stage).Z = -1.7E+308 Then
						stopText = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
							stopText = StringTable.ReadString(1119628)
						End If
					Else
						If _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
							stopText = StringTable.ReadString(1119628)
						End If
					End If
					RowValues(4) = stopText
					' For stages beyond lookIndex only the stage number, bound and information
					' remain. Example: lookIndex 2 with StageCount 4 leaves stages 3 and 4 without
					' Z or label.
					If lookIndex < stage Then
						RowValues(1) = ""
						RowValues(4) = ""
					End If
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Report, "", 0)
				Case 2, 3 'Design = O'Brien & Fleming Conservative
					RowValues(0) = stage.ToString
					If _looks(lookIndex).Z <> -1.7E+308 Then RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, LegendText)
					' Repeated for each row; because it only ever sets 2, runs after the first
					' change nothing.
					If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
					' Column 2 holds the BE bound and column 3 the BH bound on the opposite side;
					' for AlternativeHypo other than 2 the HiBndZ and LoBndZ roles swap.
					If _looks(0).AlternativeHypo = 2 Then
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.HiBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BH.LoBndZ(stage)), ConclusionText)
					Else
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.LoBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BH.HiBndZ(stage)), ConclusionText)
					End If
					RowValues(4) = futureText & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), _propsFormat)
					
					' The BE crossing is tested first, so if Z lies beyond both bounds, which
					' needs BH.LoBndZ above BE.HiBndZ, label 1119679 wins; a Z between or on the
					' bounds keeps the default.
					consText = StringTable.ReadString(1119611)
					If _looks(stage).Z = -1.7E+308 Then
						consText = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
							consText = StringTable.ReadString(1119679)
						ElseIf _looks(stage).Z < _looks(lookIndex).BH.LoBndZ(stage) Then
							consText = StringTable.ReadString(1119716)
						End If
					ElseIf _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
						consText = StringTable.ReadString(1119679)
					ElseIf _looks(stage).Z > _looks(lookIndex).BH.HiBndZ(stage) Then
						consText = StringTable.ReadString(1119716)
					End If
					RowValues(5) = consText
					If lookIndex < stage Then
						RowValues(1) = ""
						RowValues(5) = ""
					End If
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
				' Same layout as designs 2 and 3, but the opposite bound comes from BFE and
				' AlternativeHypo is never forced here.
				Case 4 'Design = O'Brien-Fleming
					RowValues(0) = stage.ToString
					If _looks(lookIndex).Z <> -1.7E+308 Then RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, LegendText)
					If _looks(0).AlternativeHypo = 2 Then
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.HiBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.LoBndZ(stage)), ConclusionText)
					Else
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.LoBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.HiBndZ(stage)), ConclusionText)
					End If
					RowValues(4) = futureText & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), _propsFormat)
					
					' Design 4 uses labels 1119753 and 1119786 instead of those of designs 2 and
					' 3; an equal Z crosses neither bound.
					obfText = StringTable.ReadString(1119611)
					If _looks(stage).Z = -1.7E+308 Then
						obfText = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
							obfText = StringTable.ReadString(1119753)
						ElseIf _looks(stage).Z < _looks(lookIndex).BFE.LoBndZ(stage) Then
							obfText = StringTable.ReadString(1119786)
						End If
					Else
						If _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
							obfText = StringTable.ReadString(1119753)
						ElseIf _looks(stage).Z > _looks(lookIndex).BFE.HiBndZ(stage) Then
							obfText = StringTable.ReadString(1119786)
						End If
					End If
					RowValues(5) = obfText
					If lookIndex < stage Then
						RowValues(1) = ""
						RowValues(5) = ""
					End If
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
				' Four bound columns: BE and BFE first, then BH and BFH, with HiBndZ and LoBndZ
				' swapped between the AlternativeHypo branches; information moves to column 6 and
				' the label to column 7.
				Case 5, 6 'Design = Pocock
					RowValues(0) = stage.ToString
					If _looks(lookIndex).Z <> -1.7E+308 Then RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, LegendText)
					If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
					If _looks(0).AlternativeHypo = 2 Then
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.HiBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.LoBndZ(stage)), ConclusionText)
						RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BH.LoBndZ(stage)), ConclusionText)
						RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFH.HiBndZ(stage)), ConclusionText)
					Else
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.LoBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.HiBndZ(stage)), ConclusionText)
						RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BH.HiBndZ(stage)), ConclusionText)
						RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFH.LoBndZ(stage)), ConclusionText)
					End If
					RowValues(6) = futureText & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), _propsFormat)
					
					' A two-level test: the outer level puts Z beyond the BFH bound, beyond the
					' BFE bound, or neither, and the inner level checks BE or BH. Example with
					' AlternativeHypo 2, BFH.HiBndZ 1.5, BE.HiBndZ 2.8, BFE.LoBndZ -1.0, BH.LoBndZ
					' -2.0: Z 3.0 gives 1119819, Z 2.0 gives 1119913, Z -1.5 gives 1119997, Z -2.5
					' gives 1119950, Z 0 keeps the default.
					pocockText = StringTable.ReadString(1119611)
					If _looks(stage).Z = -1.7E+308 Then
						pocockText = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(stage).Z > _looks(lookIndex).BFH.HiBndZ(stage) Then
							If _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
								pocockText = StringTable.ReadString(1119819)
							ElseIf _looks(stage).Z < _looks(lookIndex).BFE.LoBndZ(stage) Then
								pocockText = StringTable.ReadString(1119866)
							Else
								pocockText = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(stage).Z < _looks(lookIndex).BFE.LoBndZ(stage) Then
							If _looks(stage).Z < _looks(lookIndex).BH.LoBndZ(stage) Then
								pocockText = StringTable.ReadString(1119950)
							Else
								pocockText = StringTable.ReadString(1119997)
							End If
						Else
							' With Z inside both BFH and BFE bounds, only a BH or BE crossing
							' changes the label, reusing the strings of designs 2 and 3 and
							' testing BH first.
							If _looks(stage).Z < _looks(lookIndex).BH.LoBndZ(stage) Then
								pocockText = StringTable.ReadString(1119716)
							ElseIf _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
								pocockText = StringTable.ReadString(1119679)
							End If
						End If
					Else
						' Mirror of the branch above: each HiBndZ becomes LoBndZ and each
						' comparison reverses, so the example above with all signs flipped gives
						' the same labels.
						If _looks(stage).Z < _looks(lookIndex).BFH.LoBndZ(stage) Then
							If _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
								pocockText = StringTable.ReadString(1119819)
							ElseIf _looks(stage).Z > _looks(lookIndex).BFE.HiBndZ(stage) Then
								pocockText = StringTable.ReadString(1119866)
							Else
								pocockText = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(stage).Z > _looks(lookIndex).BFE.HiBndZ(stage) Then
							If _looks(stage).Z > _looks(lookIndex).BH.HiBndZ(stage) Then
								pocockText = StringTable.ReadString(1119950)
							Else
								pocockText = StringTable.ReadString(1119997)
							End If
						Else
							If _looks(stage).Z > _looks(lookIndex).BH.HiBndZ(stage) Then
								pocockText = StringTable.ReadString(1119716)
							ElseIf _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
								pocockText = StringTable.ReadString(1119679)
							End If
						End If
					End If
					RowValues(7) = pocockText
					' The information column stays filled for later stages; only Z and the column
					' 7 label are blanked.
					If lookIndex < stage Then
						RowValues(1) = ""
						RowValues(7) = ""
					End If
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Report, "", 0)
				' Design 7 has the same headings, BE and BFE bounds and labels as design 4, so
				' both give identical tables from identical data.
				Case 7 'Design = Constant Boundaries
					RowValues(0) = stage.ToString
					If _looks(lookIndex).Z <> -1.7E+308 Then RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, LegendText)
					If _looks(0).AlternativeHypo = 2 Then
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.HiBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.LoBndZ(stage)), ConclusionText)
					Else
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.LoBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.HiBndZ(stage)), ConclusionText)
					End If
					RowValues(4) = futureText & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), _propsFormat)
					
					' stopText is reused here with design 4's labels, not design 1's single
					' crossing label.
					stopText = StringTable.ReadString(1119611)
					If _looks(stage).Z = -1.7E+308 Then
						stopText = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
							stopText = StringTable.ReadString(1119753)
						ElseIf _looks(stage).Z < _looks(lookIndex).BFE.LoBndZ(stage) Then
							stopText = StringTable.ReadString(1119786)
						End If
					Else
						If _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
							stopText = StringTable.ReadString(1119753)
						ElseIf _looks(stage).Z > _looks(lookIndex).BFE.HiBndZ(stage) Then
							stopText = StringTable.ReadString(1119786)
						End If
					End If
					RowValues(5) = stopText
					If lookIndex < stage Then
						RowValues(1) = ""
						RowValues(5) = ""
					End If
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
				Case 8, 9 ' 8=Haybittle Peto, 9=Kim & DeMets
					RowValues(0) = stage.ToString
					If _looks(lookIndex).Z <> -1.7E+308 Then RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, LegendText)
					' Designs 8 and 9 fill rows exactly as designs 5 and 6, into hpText; design 8
					' forces AlternativeHypo to 2 as design 5 does.
					If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
					If _looks(0).AlternativeHypo = 2 Then
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.HiBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.LoBndZ(stage)), ConclusionText)
						RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BH.LoBndZ(stage)), ConclusionText)
						RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFH.HiBndZ(stage)), ConclusionText)
					Else
						RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BE.LoBndZ(stage)), ConclusionText)
						RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFE.HiBndZ(stage)), ConclusionText)
						RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BH.HiBndZ(stage)), ConclusionText)
						RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(lookIndex).BFH.LoBndZ(stage)), ConclusionText)
					End If
					RowValues(6) = futureText & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), _propsFormat)
					
					' Same decision tree as pocockText; the worked example for designs 5 and 6
					' gives the same labels here.
					hpText = StringTable.ReadString(1119611)
					If _looks(stage).Z = -1.7E+308 Then
						hpText = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(stage).Z > _looks(lookIndex).BFH.HiBndZ(stage) Then
							If _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
								hpText = StringTable.ReadString(1119819)
							ElseIf _looks(stage).Z < _looks(lookIndex).BFE.LoBndZ(stage) Then
								hpText = StringTable.ReadString(1119866)
							Else
								hpText = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(stage).Z < _looks(lookIndex).BFE.LoBndZ(stage) Then
							If _looks(stage).Z < _looks(lookIndex).BH.LoBndZ(stage) Then
								hpText = StringTable.ReadString(1119950)
							Else
								hpText = StringTable.ReadString(1119997)
							End If
						Else
							If _looks(stage).Z < _looks(lookIndex).BH.LoBndZ(stage) Then
								hpText = StringTable.ReadString(1119716)
							ElseIf _looks(stage).Z > _looks(lookIndex).BE.HiBndZ(stage) Then
								hpText = StringTable.ReadString(1119679)
							End If
						End If
					Else
						If _looks(stage).Z < _looks(lookIndex).BFH.LoBndZ(stage) Then
							If _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
								hpText = StringTable.ReadString(1119819)
							ElseIf _looks(stage).Z > _looks(lookIndex).BFE.HiBndZ(stage) Then
								hpText = StringTable.ReadString(1119866)
							Else
								hpText = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(stage).Z > _looks(lookIndex).BFE.HiBndZ(stage) Then
							If _looks(stage).Z > _looks(lookIndex).BH.HiBndZ(stage) Then
								hpText = StringTable.ReadString(1119950)
							Else
								hpText = StringTable.ReadString(1119997)
							End If
						Else
							If _looks(stage).Z > _looks(lookIndex).BH.HiBndZ(stage) Then
								hpText = StringTable.ReadString(1119716)
							ElseIf _looks(stage).Z < _looks(lookIndex).BE.LoBndZ(stage) Then
								hpText = StringTable.ReadString(1119679)
							End If
						End If
					End If
					RowValues(7) = hpText
					If lookIndex < stage Then
						RowValues(1) = ""
						RowValues(7) = ""
					End If
					AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Report, "", 0)
				' An unmatched GSDesign writes no row, though lineCount already counted this
				' stage.
				Case Else
			End Select
		Next
		' Written once after all rows and only for the final look; unlike futureText it does not
		' depend on the loop variable.
		If lookIndex = StageCount And StageCount = _finalStage Then
			' The figure is the final look's information at StageCount divided by _looks(0)'s
			' information at StageCount, formatted with _propsFormat. Example: 180 over 200 prints
			' 0.9 at the format's precision.
			AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat) & StringTable.ReadString(201514), 0, Report, 0)
		End If
		' Called last on every path, after the footer, whatever the design or stage count.
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub
End Class
End Namespace
