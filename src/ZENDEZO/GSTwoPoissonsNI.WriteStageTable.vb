' Writes one stage-by-stage table of a group-sequential report for the look numbered Z0, taking
' its data from the shared _looks array and its output target from _outputState. On the first loop
' pass it writes a title, summary lines and a column header whose layout depends on
' _looks(0).GSDesign. It then writes one row per stage from 1 to MaxStage with the test statistic,
' the stage bounds, the information ratio and a decision text. Stages later than Z0 keep their
' bounds but show no statistic or decision. For designs 2, 5 and 8 it sets
' _looks(0).AlternativeHypo to 2, and that change stays in the shared state after the call. A
' footer ratio and a keep-together layout close the table.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI
	
	''' <summary>
	''' xr_Row is ByRef and is reset here, so the caller gets back the number of rows written, which
	''' equals MaxStage. Z0 picks which element of _looks supplies the bounds and information
	''' values.
	''' </summary>
	Private Sub WriteStageTable(ByVal Z0 As Integer, ByRef xr_Row As Integer)
		Dim [Type] As Reporting2.RulerType
		Dim iStage As Integer
		Dim idx() As Integer
		Dim FinalMark As String
		Dim FirstRow As Integer
		Dim Decision1, Decision2, Decision3, Decision4, Decision5, Decision6 As String
		
		xr_Row = 0
		
		' Element 0 of the Z0 look's LoSpentCum is set to zero before any row is written.
		_looks(Z0).BE.LoSpentCum(0) = 0
		
		idx = New Integer() {0}
		' MaxStage sets the number of rows. If it is below 1, the loop body never runs: no title
		' or header is written, xr_Row stays 0, and only the closing layout call runs.
		For iStage = 1 To MaxStage 'Stage
			' FirstRow starts at 0, so this block runs only on the first pass, which writes the
			' title and header once per call.
			If xr_Row = 0 Or FirstRow = 0 Then
				FirstRow = 1
				
				' The title is a resource string with Z0 appended. The summary lines take the
				' maximum information from the Z0 look and the hypothesis text and NIM value from
				' look 0.
				AutoReportModule.SetReportTitleOnly(ResourceStrings.GetString(1127147) & Z0.ToString(), 0, _outputState)
				AutoReportModule.AppendFormattedNumber(ResourceStrings.GetString(1119230), 0, ListSamples.FormatNumberValue(_looks(Z0).InfoMaxVal(Z0), _maxValueFormat), 0, _outputState, 3)
				AutoReportModule.AppendFormattedNumber(ResourceStrings.GetString(1118624), 0, _looks(0).AltHypoStr, 0, _outputState, 3)
				AutoReportModule.AppendFormattedNumber(ResourceStrings.GetString(734329), 0, _looks(0).NIM, 0, _outputState, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), _outputState)
				
				' Each design has its own column count. Design 1 has 5 columns, designs 2, 3, 4
				' and 7 have 6, and designs 5, 6, 8 and 9 have 8. The tab stops and header labels
				' must match the row Select Case further down. A GSDesign value outside 1 to 9
				' writes no header here and no rows below.
				Select Case _looks(0).GSDesign
					Case 1
						' Tab stops are loaded into [Type] and then applied, so the header line
						' that follows is laid out on this ruler. In the other designs the first
						' header line is written before the new ruler is applied.
						Call AutoReportModule.SetTabs([Type], 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications([Type], _outputState)
						Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(184868), 0, ResourceStrings.GetString(193437), 0, _outputState)
						Call AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(905604), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputState)
						
					Case 2, 3
						' Design 2 forces AlternativeHypo to 2 in the shared look 0, so the bound
						' columns and decision tests below use the Hi/Lo sides for that setting.
						' Design 3 keeps whatever value is already stored.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						
						Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119351), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						Call AutoReportModule.SetNineTabs([Type], 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications([Type], _outputState)
						Call AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(1119388), 0, ResourceStrings.GetString(1119409), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputState)
						
					Case 4
						Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119351), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						Call AutoReportModule.SetNineTabs([Type], 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications([Type], _outputState)
						Call AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(184868), 0, ResourceStrings.GetString(184912), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputState)
						
					Case 5, 6
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						
						' In designs 5 and 6 the second header line is written in one of two label
						' orders, chosen by AlternativeHypo. That value has already been forced to
						' 2 for design 5.
						Call AutoReportModule.Invoke("", 0, "", 0, ResourceStrings.GetString(1119430), 0, _outputState)
						If _looks(0).AlternativeHypo = 2 Then
							Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						Else
							Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						End If
						Call AutoReportModule.SetNineTabs([Type], 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications([Type], _outputState)
						Call AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(1119388), 0, ResourceStrings.GetString(1119569), 0, ResourceStrings.GetString(1119409), 0, ResourceStrings.GetString(1119590), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputState)
						
					Case 7
						Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119351), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						Call AutoReportModule.SetNineTabs([Type], 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications([Type], _outputState)
						Call AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(184868), 0, ResourceStrings.GetString(184912), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputState)
						
					Case 8, 9
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						
						Call AutoReportModule.Invoke("", 0, "", 0, ResourceStrings.GetString(1119430), 0, _outputState)
						If _looks(0).AlternativeHypo = 2 Then
							Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						Else
							Call AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputState)
						End If
						Call AutoReportModule.SetNineTabs([Type], 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications([Type], _outputState)
						Call AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(1119388), 0, ResourceStrings.GetString(1119569), 0, ResourceStrings.GetString(1119409), 0, ResourceStrings.GetString(1119590), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputState)
				End Select
			End If
			' One row is counted per stage, so once the first pass has run the header block is
			' skipped.
			xr_Row = xr_Row + 1
			
			' FinalMark is prefixed to the information value in the last row only when all three
			' values match. For example, with Z0 = MaxStage = MaxIterations = 4, only the stage 4
			' row is marked. With Z0 = 3, no row is marked.
			If Z0 = MaxStage And iStage = MaxStage And MaxStage = MaxIterations Then
				FinalMark = ResourceStrings.GetString(195739)
			Else
				FinalMark = ""
			End If
			
			' Re-dimensioning clears every entry each stage. A cell that is only assigned under a
			' condition, such as the statistic, is then Nothing instead of keeping the previous
			' stage's text.
			ReDim _rowValues(20)
			Select Case _looks(0).GSDesign
				Case 1
					' Inside the With block the bounds and information come from the Z0 look,
					' indexed by iStage, while the statistic being tested and printed is
					' _looks(iStage).Z.
					With _looks(Z0)
						_rowValues(0) = iStage.ToString()
						' A statistic equal to -1.7E+308 is treated as having no value. The cell
						' is left empty and, below, the decision is blanked as well.
						If .Z <> -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(_looks(iStage).Z, XAxisLabel)
						End If
						' When AlternativeHypo is 2 the upper bound BE.HiBndZ is shown and tested
						' with Z > bound. Otherwise the lower bound BE.LoBndZ is shown and tested
						' with Z < bound. The same mirror pattern of side and comparison is used
						' in every design below.
						If _looks(0).AlternativeHypo = 2 Then
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), ColorScheme)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), ColorScheme)
						End If
						_rowValues(3) = FinalMark & ListSamples.FormatNumberValue(.InfoPropsAct(iStage), _ratioFormat)
						
						' Design 1 starts from a default decision text and replaces it only when
						' the statistic crosses the BE bound. For example, with AlternativeHypo 2,
						' HiBndZ 2.4 and Z 2.6, the crossing text is chosen, while Z 2.0 keeps the
						' default.
						Decision1 = ResourceStrings.GetString(1119611)
						If _looks(iStage).Z = -1.7E+308 Then
							Decision1 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(iStage).Z > .BE.HiBndZ(iStage) Then
								Decision1 = ResourceStrings.GetString(1119628)
							End If
						ElseIf _looks(iStage).Z < .BE.LoBndZ(iStage) Then
							Decision1 = ResourceStrings.GetString(1119628)
						End If
						_rowValues(4) = Decision1
						
						' Rows for stages after the current look Z0 keep their bounds and
						' information, but their statistic and decision cells are emptied. For
						' example, with Z0 = 2 and MaxStage = 4, rows 3 and 4 show only planned
						' values.
						If Z0 < iStage Then
							_rowValues(1) = ""
							_rowValues(4) = ""
						End If
						AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputState, "", 0)
					End With
					
				Case 2, 3
					With _looks(Z0)
						_rowValues(0) = iStage.ToString()
						If .Z <> -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(_looks(iStage).Z, XAxisLabel)
						End If
						' This repeats the header's forcing for design 2, so the side choice below
						' does not depend on the header block having run.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iStage)), ColorScheme)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iStage)), ColorScheme)
						End If
						_rowValues(4) = FinalMark & ListSamples.FormatNumberValue(.InfoPropsAct(iStage), _ratioFormat)
						
						' The BE bound is checked before the BH bound, so if a statistic somehow
						' crossed both, the first text wins. With AlternativeHypo 2, BE upper 2.5
						' and BH lower -0.5: Z 3.0 gives the first text, Z -1.0 gives the second,
						' and Z 1.0 keeps the default.
						Decision2 = ResourceStrings.GetString(1119611)
						If _looks(iStage).Z = -1.7E+308 Then
							Decision2 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(iStage).Z > .BE.HiBndZ(iStage) Then
								Decision2 = ResourceStrings.GetString(1119679)
							ElseIf _looks(iStage).Z < .BH.LoBndZ(iStage) Then
								Decision2 = ResourceStrings.GetString(1119716)
							End If
						ElseIf _looks(iStage).Z < .BE.LoBndZ(iStage) Then
							Decision2 = ResourceStrings.GetString(1119679)
						ElseIf _looks(iStage).Z > .BH.HiBndZ(iStage) Then
							Decision2 = ResourceStrings.GetString(1119716)
						End If
						_rowValues(5) = Decision2
						
						If Z0 < iStage Then
							_rowValues(1) = ""
							_rowValues(5) = ""
						End If
						AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)
					End With
					
				' Design 4 follows the same layout as designs 2 and 3, but the second bound column
				' comes from BFE instead of BH, with its own decision texts. AlternativeHypo is
				' not forced here.
				Case 4
					With _looks(Z0)
						_rowValues(0) = iStage.ToString()
						If .Z <> -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(_looks(iStage).Z, XAxisLabel)
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), ColorScheme)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), ColorScheme)
						End If
						_rowValues(4) = FinalMark & ListSamples.FormatNumberValue(.InfoPropsAct(iStage), _ratioFormat)
						
						Decision3 = ResourceStrings.GetString(1119611)
						If _looks(iStage).Z = -1.7E+308 Then
							Decision3 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(iStage).Z > .BE.HiBndZ(iStage) Then
								Decision3 = ResourceStrings.GetString(1119753)
							ElseIf _looks(iStage).Z < .BFE.LoBndZ(iStage) Then
								Decision3 = ResourceStrings.GetString(1119786)
							End If
						ElseIf _looks(iStage).Z < .BE.LoBndZ(iStage) Then
							Decision3 = ResourceStrings.GetString(1119753)
						ElseIf _looks(iStage).Z > .BFE.HiBndZ(iStage) Then
							Decision3 = ResourceStrings.GetString(1119786)
						End If
						_rowValues(5) = Decision3
						
						If Z0 < iStage Then
							_rowValues(1) = ""
							_rowValues(5) = ""
						End If
						AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)
					End With
					
				' Designs 5 and 6 show four bound columns in the fixed order BE, BFE, BH, BFH.
				' Only the Hi/Lo side of each column flips with AlternativeHypo. The information
				' value goes in column 6 and the decision in column 7.
				Case 5, 6
					With _looks(Z0)
						_rowValues(0) = iStage.ToString()
						If .Z <> -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(_looks(iStage).Z, XAxisLabel)
						End If
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), ColorScheme)
							_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iStage)), ColorScheme)
							_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(iStage)), ColorScheme)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), ColorScheme)
							_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iStage)), ColorScheme)
							_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(iStage)), ColorScheme)
						End If
						_rowValues(6) = FinalMark & ListSamples.FormatNumberValue(.InfoPropsAct(iStage), _ratioFormat)
						
						' The decision tree checks BFH first, then BFE, and only then BH and BE
						' alone, so earlier branches take precedence. Example with AlternativeHypo
						' 2, BE upper 2.5, BFE lower 0.5, BH lower -1.0 and BFH upper 1.0: Z 2.8
						' passes BFH and BE; Z -1.5 falls below BFE and BH; Z 0.7 matches nothing
						' and keeps the default.
						Decision4 = ResourceStrings.GetString(1119611)
						If _looks(iStage).Z = -1.7E+308 Then
							Decision4 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(iStage).Z > .BFH.HiBndZ(iStage) Then
								If _looks(iStage).Z > .BE.HiBndZ(iStage) Then
									Decision4 = ResourceStrings.GetString(1119819)
								ElseIf _looks(iStage).Z < .BFE.LoBndZ(iStage) Then
									Decision4 = ResourceStrings.GetString(1119866)
								Else
									Decision4 = ResourceStrings.GetString(1119913)
								End If
							ElseIf _looks(iStage).Z < .BFE.LoBndZ(iStage) Then
								If _looks(iStage).Z < .BH.LoBndZ(iStage) Then
									Decision4 = ResourceStrings.GetString(1119950)
								Else
									Decision4 = ResourceStrings.GetString(1119997)
								End If
							ElseIf _looks(iStage).Z < .BH.LoBndZ(iStage) Then
								Decision4 = ResourceStrings.GetString(1119716)
							ElseIf _looks(iStage).Z > .BE.HiBndZ(iStage) Then
								Decision4 = ResourceStrings.GetString(1119679)
							End If
						ElseIf _looks(iStage).Z < .BFH.LoBndZ(iStage) Then
							If _looks(iStage).Z < .BE.LoBndZ(iStage) Then
								Decision4 = ResourceStrings.GetString(1119819)
							ElseIf _looks(iStage).Z > .BFE.HiBndZ(iStage) Then
								Decision4 = ResourceStrings.GetString(1119866)
							Else
								Decision4 = ResourceStrings.GetString(1119913)
							End If
						ElseIf _looks(iStage).Z > .BFE.HiBndZ(iStage) Then
							If _looks(iStage).Z > .BH.HiBndZ(iStage) Then
								Decision4 = ResourceStrings.GetString(1119950)
							Else
								Decision4 = ResourceStrings.GetString(1119997)
							End If
						ElseIf _looks(iStage).Z > .BH.HiBndZ(iStage) Then
							Decision4 = ResourceStrings.GetString(1119716)
						ElseIf _looks(iStage).Z < .BE.LoBndZ(iStage) Then
							Decision4 = ResourceStrings.GetString(1119679)
						End If
						_rowValues(7) = Decision4
						
						' Blanking the statistic and decision for future stages happens after the
						' decision is computed, so a real Z stored for a later look is still
						' hidden.
						If Z0 < iStage Then
							_rowValues(1) = ""
							_rowValues(7) = ""
						End If
						AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputState, "", 0)
					End With
					
				' Design 7 repeats the design 4 logic exactly, with the same BFE column and
				' decision texts, and AlternativeHypo is not forced.
				Case 7
					With _looks(Z0)
						_rowValues(0) = iStage.ToString()
						If .Z <> -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(_looks(iStage).Z, XAxisLabel)
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), ColorScheme)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), ColorScheme)
						End If
						_rowValues(4) = FinalMark & ListSamples.FormatNumberValue(.InfoPropsAct(iStage), _ratioFormat)
						
						Decision5 = ResourceStrings.GetString(1119611)
						If _looks(iStage).Z = -1.7E+308 Then
							Decision5 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(iStage).Z > .BE.HiBndZ(iStage) Then
								Decision5 = ResourceStrings.GetString(1119753)
							ElseIf _looks(iStage).Z < .BFE.LoBndZ(iStage) Then
								Decision5 = ResourceStrings.GetString(1119786)
							End If
						ElseIf _looks(iStage).Z < .BE.LoBndZ(iStage) Then
							Decision5 = ResourceStrings.GetString(1119753)
						ElseIf _looks(iStage).Z > .BFE.HiBndZ(iStage) Then
							Decision5 = ResourceStrings.GetString(1119786)
						End If
						_rowValues(5) = Decision5
						
						If Z0 < iStage Then
							_rowValues(1) = ""
							_rowValues(5) = ""
						End If
						AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)
					End With
					
				' Designs 8 and 9 repeat the designs 5 and 6 logic. Design 8 forces
				' AlternativeHypo to 2 in the shared look 0, and that value stays there for later
				' callers.
				Case 8, 9
					With _looks(Z0)
						_rowValues(0) = iStage.ToString()
						If .Z <> -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(_looks(iStage).Z, XAxisLabel)
						End If
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), ColorScheme)
							_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iStage)), ColorScheme)
							_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(iStage)), ColorScheme)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), ColorScheme)
							_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), ColorScheme)
							_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iStage)), ColorScheme)
							_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(iStage)), ColorScheme)
						End If
						_rowValues(6) = FinalMark & ListSamples.FormatNumberValue(.InfoPropsAct(iStage), _ratioFormat)
						
						' The branch order matches designs 5 and 6, so any change to one decision
						' tree should be copied to the other to keep the reports consistent.
						Decision6 = ResourceStrings.GetString(1119611)
						If _looks(iStage).Z = -1.7E+308 Then
							Decision6 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(iStage).Z > .BFH.HiBndZ(iStage) Then
								If _looks(iStage).Z > .BE.HiBndZ(iStage) Then
									Decision6 = ResourceStrings.GetString(1119819)
								ElseIf _looks(iStage).Z < .BFE.LoBndZ(iStage) Then
									Decision6 = ResourceStrings.GetString(1119866)
								Else
									Decision6 = ResourceStrings.GetString(1119913)
								End If
							ElseIf _looks(iStage).Z < .BFE.LoBndZ(iStage) Then
								If _looks(iStage).Z < .BH.LoBndZ(iStage) Then
									Decision6 = ResourceStrings.GetString(1119950)
								Else
									Decision6 = ResourceStrings.GetString(1119997)
								End If
							ElseIf _looks(iStage).Z < .BH.LoBndZ(iStage) Then
								Decision6 = ResourceStrings.GetString(1119716)
							ElseIf _looks(iStage).Z > .BE.HiBndZ(iStage) Then
								Decision6 = ResourceStrings.GetString(1119679)
							End If
						ElseIf _looks(iStage).Z < .BFH.LoBndZ(iStage) Then
							If _looks(iStage).Z < .BE.LoBndZ(iStage) Then
								Decision6 = ResourceStrings.GetString(1119819)
							ElseIf _looks(iStage).Z > .BFE.HiBndZ(iStage) Then
								Decision6 = ResourceStrings.GetString(1119866)
							Else
								Decision6 = ResourceStrings.GetString(1119913)
							End If
						ElseIf _looks(iStage).Z > .BFE.HiBndZ(iStage) Then
							If _looks(iStage).Z > .BH.HiBndZ(iStage) Then
								Decision6 = ResourceStrings.GetString(1119950)
							Else
								Decision6 = ResourceStrings.GetString(1119997)
							End If
						ElseIf _looks(iStage).Z > .BH.HiBndZ(iStage) Then
							Decision6 = ResourceStrings.GetString(1119716)
						ElseIf _looks(iStage).Z < .BE.LoBndZ(iStage) Then
							Decision6 = ResourceStrings.GetString(1119679)
						End If
						_rowValues(7) = Decision6
						
						If Z0 < iStage Then
							_rowValues(1) = ""
							_rowValues(7) = ""
						End If
						AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputState, "", 0)
					End With
			End Select
		Next iStage
		
		' The footer is written only at the final look when MaxStage equals MaxIterations. It
		' shows the final-stage information of the last look divided by that of look 0. For
		' example, InfoVal values of 120 and 100 give a ratio of 1.2, formatted with _ratioFormat.
		If Z0 = MaxStage And MaxStage = MaxIterations Then
			AutoReportModule.AddFooterText(ResourceStrings.GetString(1120034) & ListSamples.FormatNumberValue(_looks(MaxStage).InfoVal(MaxStage) / _looks(0).InfoVal(MaxStage), _ratioFormat) & ResourceStrings.GetString(201514), 0, _outputState, 0)
		End If
		
		' Runs on every call, including when no rows were written. It applies a keep-together
		' block layout to everything sent to _outputState.
		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
End Class
End Namespace
