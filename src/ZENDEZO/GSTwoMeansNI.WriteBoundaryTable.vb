' Writes one look's boundary table into the shared report, with one row for each look from 1 to
' _groupCount. The design code in _looks(0).GSDesign sets both the heading layout and which
' boundary sets are printed and tested (BE, BH, BFE, BFH). Designs 2, 5 and 8 also overwrite
' _looks(0).AlternativeHypo with 2, and that change stays after the call. Each row compares look
' i's Z with the boundaries stored on _looks(iType) to choose a decision string, and rows after
' iType show only boundaries and information fractions. For the final reference look a ratio
' footer is added, and then keep-together layout is applied to the block.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI
	''' <summary>
	''' iType picks the look whose boundaries fill every row and marks the last row that gets an
	''' observed Z and a decision. iArow returns the number of rows counted.
	''' </summary>
	Private Sub WriteBoundaryTable(ByVal iType As Integer, ByRef iArow As Integer)
		Dim i As Integer
		Dim ModelType As Reporting2.RulerType
		Dim Decision As String
		' iArow rises once per pass, so it ends equal to _groupCount. If _groupCount is below 1
		' the loop never runs, iArow stays 0 and no heading is written.
		iArow = 0
		Dim jj As Integer
		jj = 0
		' Resets cumulative LoSpentCum(0) on the selected look before output; nothing later in
		' this method reads it.
		_looks(iType).BE.LoSpentCum(0) = 0
		' Rows run from 1 to _groupCount whatever iType is, so later looks still list their
		' planned boundaries.
		For i = 1 To _groupCount
			' Only the first pass writes headings: both counters start at 0, jj is set to 1 here
			' and iArow becomes 1 at the end of the pass, so the test is false from then on.
			If iArow = 0 Or jj = 0 Then
				jj = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & iType.ToString, 0, _report)
				' The maximum information shown is indexed by iType within look iType's own record
				' and formatted with _maxFormat.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(iType).InfoMaxVal(iType), _maxFormat), 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), _report)
				' The headings chosen here must match the cells that AppendValues writes for the
				' same design in the row Select below: five cells for design 1, six for 2, 3, 4
				' and 7, and eight for 5, 6, 8 and 9. Case Else writes neither headings nor cells.
				Select Case _looks(0).GSDesign
					Case 1
						' The count 7 is followed by seven positions and then seven flags.
						' SetNineTabs below follows the same pattern with nine of each.
						AutoReportModule.SetTabs(ModelType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ModelType, _report)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 2, 3
						' Design 2 forces AlternativeHypo to 2 on _looks(0). This is shared state,
						' and the row code reads it to pick boundary sides.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.SetNineTabs(ModelType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ModelType, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.SetNineTabs(ModelType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ModelType, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 5, 6
						' Design 5 is forced before the test at the next branch, so it always
						' takes the first of the two heading orders.
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
						' The two spanning headings 1119467 and 1119518 swap places with the
						' direction, while the cell order written later stays the same.
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						End If
						AutoReportModule.SetNineTabs(ModelType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ModelType, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.SetNineTabs(ModelType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ModelType, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 8, 9
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						End If
						AutoReportModule.SetNineTabs(ModelType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ModelType, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case Else
				End Select
			End If
			' Counted before the design Select, so a row is counted even for a design code that
			' writes no cells.
			iArow = iArow + 1
			Dim s As String
			' Marks the information-fraction cell of the last row only when the table is for the
			' final look and the final look is the reference group. The footer at the end uses the
			' same look test, so the marker and the note appear together.
			If iType = _groupCount And i = _groupCount And _groupCount = _referenceGroup Then
				s = StringTable.ReadString(195739)
			Else
				s = ""
			End If
			' A fresh 21-slot array for each row means a cell left unassigned, such as Z when it
			' is missing, is Nothing and not the previous row's value.
			_outputRow = New Object(20) {}
			Select Case _looks(0).GSDesign
				Case 1
					With _looks(iType)
						_outputRow(0) = i.ToString
						' -1.7E+308 is the missing-Z sentinel here. When look iType's Z equals it,
						' the cell stays Nothing; otherwise look i's Z is shown in the _footerText
						' format.
						If .Z <> -1.7E+308 Then _outputRow(1) = ListSamples.FormatNumberValue(_looks(i).Z, _footerText)
						' AlternativeHypo 2 uses the upper efficacy boundary and rejects when Z is
						' above it; any other value uses the lower boundary and rejects when Z is
						' below it. For example, with HiBndZ(i)=2.5, Z=2.8 gives 1119628 and Z=2.0
						' keeps the default.
						If _looks(0).AlternativeHypo = 2 Then
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), _descriptionText)
						Else
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), _descriptionText)
						End If
						_outputRow(3) = s & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsFormat)
						' 1119611 is the decision when no boundary is crossed; a sentinel Z
						' replaces it with an empty cell.
						Decision = StringTable.ReadString(1119611)
						If _looks(i).Z = -1.7E+308 Then
							Decision = ""
						Else
							If _looks(0).AlternativeHypo = 2 Then
								If _looks(i).Z > .BE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119628)
								End If
							Else
								If _looks(i).Z < .BE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119628)
								End If
							End If
						End If
						_outputRow(4) = Decision
						' Looks after iType have no observed result yet, so Z and the decision are
						' blanked while boundaries and InfoPropsAct still print. For example, with
						' iType=2 and four groups, rows 3 and 4 show boundaries only.
						If iType < i Then
							_outputRow(1) = ""
							_outputRow(4) = ""
						End If
						AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _report, "", 0)
					End With
				Case 2, 3
					With _looks(iType)
						_outputRow(0) = i.ToString
						If .Z <> -1.7E+308 Then _outputRow(1) = ListSamples.FormatNumberValue(_looks(i).Z, _footerText)
						' Repeats the header-block override on every row; the effect is the same
						' each time.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						' The two boundaries sit on opposite sides. With AlternativeHypo 2, BE is
						' upper and BH is lower; otherwise BE is lower and BH is upper.
						If _looks(0).AlternativeHypo = 2 Then
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(i)), _descriptionText)
						Else
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(i)), _descriptionText)
						End If
						_outputRow(4) = s & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsFormat)
						Decision = StringTable.ReadString(1119611)
						If _looks(i).Z = -1.7E+308 Then
							Decision = ""
						Else
							' Efficacy is tested first, so if Z were beyond both boundaries,
							' 1119679 would win over 1119716.
							If _looks(0).AlternativeHypo = 2 Then
								If _looks(i).Z > .BE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119679)
								ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119716)
								End If
							Else
								If _looks(i).Z < .BE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119679)
								ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119716)
								End If
							End If
						End If
						_outputRow(5) = Decision
						If iType < i Then
							_outputRow(1) = ""
							_outputRow(5) = ""
						End If
						AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)
					End With
				Case 4
					With _looks(iType)
						_outputRow(0) = i.ToString
						If .Z <> -1.7E+308 Then _outputRow(1) = ListSamples.FormatNumberValue(_looks(i).Z, _footerText)
						' Like designs 2 and 3 but with BFE in place of BH, and design 4 never
						' forces the direction. For example, with BE.HiBndZ=2.5 and BFE.LoBndZ=0.3
						' under AlternativeHypo 2, Z=0.1 gives 1119786 and Z=1.0 keeps the
						' default.
						If _looks(0).AlternativeHypo = 2 Then
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), _descriptionText)
						Else
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), _descriptionText)
						End If
						_outputRow(4) = s & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsFormat)
						Decision = StringTable.ReadString(1119611)
						If _looks(i).Z = -1.7E+308 Then
							Decision = ""
						Else
							If _looks(0).AlternativeHypo = 2 Then
								If _looks(i).Z > .BE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119753)
								ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119786)
								End If
							Else
								If _looks(i).Z < .BE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119753)
								ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119786)
								End If
							End If
						End If
						_outputRow(5) = Decision
						If iType < i Then
							_outputRow(1) = ""
							_outputRow(5) = ""
						End If
						AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)
					End With
				' Four boundary cells fill slots 2 to 5, the information fraction fills 6 and the
				' decision fills 7, matching the eight headings.
				Case 5, 6
					With _looks(iType)
						_outputRow(0) = i.ToString
						If .Z <> -1.7E+308 Then _outputRow(1) = ListSamples.FormatNumberValue(_looks(i).Z, _footerText)
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						' Each direction takes the opposite side of every boundary set, so the
						' lower/upper choice flips for all four columns together.
						If _looks(0).AlternativeHypo = 2 Then
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), _descriptionText)
							_outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(i)), _descriptionText)
							_outputRow(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(i)), _descriptionText)
						Else
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), _descriptionText)
							_outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(i)), _descriptionText)
							_outputRow(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(i)), _descriptionText)
						End If
						_outputRow(6) = s & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsFormat)
						Decision = StringTable.ReadString(1119611)
						If _looks(i).Z = -1.7E+308 Then
							Decision = ""
						Else
							' The BFH boundary is checked first and splits the cases, and the
							' inner tests then decide between BE and BFE. Trace with BFH.Hi=1.0,
							' BE.Hi=2.5, BFE.Lo=0.3, BH.Lo=-1.5: Z=3 gives 1119819, Z=1.5 gives
							' 1119913, Z=0 gives 1119997 and Z=-2 gives 1119950.
							If _looks(0).AlternativeHypo = 2 Then
								If _looks(i).Z > .BFH.HiBndZ(i) Then
									If _looks(i).Z > .BE.HiBndZ(i) Then
										Decision = StringTable.ReadString(1119819)
									ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
										Decision = StringTable.ReadString(1119866)
									Else
										Decision = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
									If _looks(i).Z < .BH.LoBndZ(i) Then
										Decision = StringTable.ReadString(1119950)
									Else
										Decision = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119716)
								ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119679)
								End If
							Else
								' Mirror of the branch above with every comparison reversed. With
								' BFH.Lo=-1.0, BE.Lo=-2.5, BFE.Hi=-0.3 and BH.Hi=1.5, Z=-1.5 is
								' below -1.0 but neither below -2.5 nor above -0.3, so it gives
								' 1119913.
								If _looks(i).Z < .BFH.LoBndZ(i) Then
									If _looks(i).Z < .BE.LoBndZ(i) Then
										Decision = StringTable.ReadString(1119819)
									ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
										Decision = StringTable.ReadString(1119866)
									Else
										Decision = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
									If _looks(i).Z > .BH.HiBndZ(i) Then
										Decision = StringTable.ReadString(1119950)
									Else
										Decision = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119716)
								ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119679)
								End If
							End If
						End If
						_outputRow(7) = Decision
						If iType < i Then
							_outputRow(1) = ""
							_outputRow(7) = ""
						End If
						AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _report, "", 0)
					End With
				' Design 7 uses the same headings, columns and decision rules as design 4, without
				' any direction override.
				Case 7
					With _looks(iType)
						_outputRow(0) = i.ToString
						If .Z <> -1.7E+308 Then _outputRow(1) = ListSamples.FormatNumberValue(_looks(i).Z, _footerText)
						If _looks(0).AlternativeHypo = 2 Then
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), _descriptionText)
						Else
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), _descriptionText)
						End If
						_outputRow(4) = s & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsFormat)
						Decision = StringTable.ReadString(1119611)
						If _looks(i).Z = -1.7E+308 Then
							Decision = ""
						Else
							If _looks(0).AlternativeHypo = 2 Then
								If _looks(i).Z > .BE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119753)
								ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119786)
								End If
							Else
								If _looks(i).Z < .BE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119753)
								ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119786)
								End If
							End If
						End If
						_outputRow(5) = Decision
						If iType < i Then
							_outputRow(1) = ""
							_outputRow(5) = ""
						End If
						AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)
					End With
				' Designs 8 and 9 repeat designs 5 and 6 cell for cell, with design 8 forcing the
				' direction the way design 5 does.
				Case 8, 9
					With _looks(iType)
						_outputRow(0) = i.ToString
						If .Z <> -1.7E+308 Then _outputRow(1) = ListSamples.FormatNumberValue(_looks(i).Z, _footerText)
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), _descriptionText)
							_outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(i)), _descriptionText)
							_outputRow(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(i)), _descriptionText)
						Else
							_outputRow(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), _descriptionText)
							_outputRow(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), _descriptionText)
							_outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(i)), _descriptionText)
							_outputRow(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(i)), _descriptionText)
						End If
						_outputRow(6) = s & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsFormat)
						Decision = StringTable.ReadString(1119611)
						If _looks(i).Z = -1.7E+308 Then
							Decision = ""
						Else
							If _looks(0).AlternativeHypo = 2 Then
								If _looks(i).Z > .BFH.HiBndZ(i) Then
									If _looks(i).Z > .BE.HiBndZ(i) Then
										Decision = StringTable.ReadString(1119819)
									ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
										Decision = StringTable.ReadString(1119866)
									Else
										Decision = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
									If _looks(i).Z < .BH.LoBndZ(i) Then
										Decision = StringTable.ReadString(1119950)
									Else
										Decision = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119716)
								ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119679)
								End If
							Else
								If _looks(i).Z < .BFH.LoBndZ(i) Then
									If _looks(i).Z < .BE.LoBndZ(i) Then
										Decision = StringTable.ReadString(1119819)
									ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
										Decision = StringTable.ReadString(1119866)
									Else
										Decision = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
									If _looks(i).Z > .BH.HiBndZ(i) Then
										Decision = StringTable.ReadString(1119950)
									Else
										Decision = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
									Decision = StringTable.ReadString(1119716)
								ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
									Decision = StringTable.ReadString(1119679)
								End If
							End If
						End If
						_outputRow(7) = Decision
						If iType < i Then
							_outputRow(1) = ""
							_outputRow(7) = ""
						End If
						AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _report, "", 0)
					End With
				' Unlisted design codes add no cells, but iArow has already been incremented for
				' the row.
				Case Else
			End Select
		Next i
		' Written only when the table is for the final look and that look is the reference group.
		' This is the same look test that adds the marker s to the last row.
		If iType = _groupCount And _groupCount = _referenceGroup Then
			Dim Note As String
			Note = StringTable.ReadString(1120034)
			' The ratio divides the final look's InfoVal by the InfoVal held on _looks(0) at the
			' same index. For example, 120 over 100 is shown as 1.2 in _propsFormat, between the
			' two fixed strings.
			AutoReportModule.AddFooterText(Note & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _propsFormat) & StringTable.ReadString(201514), 0, _report, 0)
		End If
		' Called after the rows and the footer have been appended, so they are already in _report
		' when the keep-together layout is applied.
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub
End Class
End Namespace
