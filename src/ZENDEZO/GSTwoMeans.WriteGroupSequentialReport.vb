' Builds one results table in Report for the look numbered AnyPassed_Renamed. It writes a heading
' block once, then one row for each look from 1 to _groupCount, then an optional footer, and
' always ends with one keep-together layout call. _looks(0).GSDesign picks both the column layout
' and the decision logic. For designs 2, 5 and 8 the method writes AlternativeHypo = 2 back into
' the shared _looks(0), so that change lasts after the call. Each row's bounds are read from
' _looks(AnyPassed_Renamed) at index L, its Z from _looks(L), and its cells go into the class
' field _rowValues, which is rebuilt for every row.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans
	
	''' <summary>
	''' AnyPassed_Renamed selects the look whose bounds and information values are shown, and it is
	''' also the last row that shows Z and decision cells. ErrorsFound_Renamed is reset here and
	''' comes back holding the number of rows written, which equals _groupCount when that is at
	''' least 1 and 0 otherwise.
	''' </summary>
	Private Sub WriteGroupSequentialReport(ByVal AnyPassed_Renamed As Integer, ByRef ErrorsFound_Renamed As Integer)
		' Local ruler that each heading branch passes to the tab setter and then to
		' ApplyRulerJustifications with Report; nothing keeps it between calls.
		Dim LookRulBnd As Reporting2.RulerType
		Dim SRow As String
		Dim FlagShow, L As Integer
        Dim ResLabel As String
		' Both counters start at 0, which is what lets the heading gate in the loop open on the
		' first pass.
		ErrorsFound_Renamed = 0
		FlagShow = 0

        ' Element 0 of the reported look's LoSpentCum is zeroed before any row is built; no other
        ' line here reads or writes LoSpentCum.
        _looks(AnyPassed_Renamed).BE.LoSpentCum(0) = 0
		For L = 1 To _groupCount
			' On the first pass both values are 0, so the heading prints and FlagShow becomes 1.
			' After that FlagShow is 1 and the row counter is positive, so the Or is false and the
			' heading is written exactly once, above row 1.
			If ErrorsFound_Renamed = 0 Or FlagShow = 0 Then
				FlagShow = 1
                ' The title ends with the look number as text, so reporting look 3 appends "3".
                ' The next lines print InfoMaxVal(AnyPassed_Renamed) in _decimalFormatA and the
                ' AltHypoStr text held by _looks(0).
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & AnyPassed_Renamed.ToString(), 0, Report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(AnyPassed_Renamed).InfoMaxVal(AnyPassed_Renamed), _decimalFormatA), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                Call PlotFrameLayout.AddBindingRules(_looks(0), Report)

				' Each design writes its own heading lines and tab stops, lined up with the cells
				' appended by the matching branch of the row Select below: five cells for design
				' 1, six for designs 2, 3, 4 and 7, and eight for designs 5, 6, 8 and 9.
				Select Case _looks(0).GSDesign
					Case 1
                        ' SetTabs gets a count of 7, then seven positions, then seven per-tab
                        ' flags. In this branch the ruler is applied before both heading lines,
                        ' while the other branches apply it after their first heading line.
                        Call AutoReportModule.SetTabs(LookRulBnd, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications(LookRulBnd, Report)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 2, 3
                        ' Design 2 overwrites AlternativeHypo on the shared _looks(0) before any
                        ' row is built. Every row then takes the HiBndZ side of BE, and later
                        ' readers of _looks(0) see 2 as well.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        ' Nine tabs: the count, then nine positions, then nine flags, with four
                        ' flags set for the six-cell rows.
                        Call AutoReportModule.SetNineTabs(LookRulBnd, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications(LookRulBnd, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					' Design 4 leaves AlternativeHypo as _looks(0) already holds it, and its
					' heading lines are identical to those of design 7.
					Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Call AutoReportModule.SetNineTabs(LookRulBnd, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications(LookRulBnd, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					' Design 5 forces AlternativeHypo to 2 just as design 2 does; design 6 keeps
					' the stored direction.
					Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Designs 5, 6, 8 and 9 print an extra heading line above the grouped
                        ' labels.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
						' The two group labels swap places with AlternativeHypo. The row cells
						' below stay in the same BE, BFE, BH, BFH order in both directions.
						If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						End If
                        ' Tab positions are tighter here than for six-cell designs, and six flags
                        ' are set to fit the eight cells per row.
                        Call AutoReportModule.SetNineTabs(LookRulBnd, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						Call AutoReportModule.ApplyRulerJustifications(LookRulBnd, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Call AutoReportModule.SetNineTabs(LookRulBnd, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(LookRulBnd, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    ' Designs 8 and 9 copy the heading of designs 5 and 6, with design 8 forcing
                    ' AlternativeHypo as design 5 does.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        End If
                        Call AutoReportModule.SetNineTabs(LookRulBnd, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(LookRulBnd, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                End Select
			End If
            ' Counts rows written; from row 2 on this keeps the heading gate closed.
            ErrorsFound_Renamed = ErrorsFound_Renamed + 1
            ' ResLabel is prefixed to the information cell only on the final row of the final
            ' look. With _groupCount = 4 and _lastIndex = 4, reporting look 4 labels row 4, while
            ' reporting look 3 labels no row.
            If AnyPassed_Renamed = _groupCount And L = _groupCount And _groupCount = _lastIndex Then
				ResLabel = StringTable.ReadString(195739)
			Else
				ResLabel = ""
			End If
            ' ReDim without Preserve drops the previous row's cells. Any cell a branch leaves
            ' unset is therefore Nothing rather than a value carried over from the row before.
            ReDim _rowValues(20)
            Select Case _looks(0).GSDesign
                Case 1
                    ' Bounds and InfoPropsAct come from the reported look at index L, while each
                    ' row's Z, and the decision test on it, come from _looks(L).
                    With _looks(AnyPassed_Renamed)
                        _rowValues(0) = CStr(L)
                        If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(L).Z, FileName)
                        ' With AlternativeHypo = 2 the single BE bound shown, and tested below, is
                        ' HiBndZ; any other value uses LoBndZ.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(L)), NoteText)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(L)), NoteText)
                        End If
                        _rowValues(3) = ResLabel & ListSamples.FormatNumberValue(.InfoPropsAct(L), _decimalFormatB)
                        ' The decision cell starts at a default label and is replaced only on a
                        ' strict crossing. With HiBndZ(L) = 2.5, Z = 2.7 gives label 1119628 but Z
                        ' = 2.5 keeps the default. A Z equal to -1.7E+308 blanks the cell.
                        _rowValues(4) = StringTable.ReadString(1119611)
                        If (_looks(L).Z = -1.7E+308) Then
                            _rowValues(4) = ""
                        ElseIf (_looks(0).AlternativeHypo = 2) Then
                            If (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                _rowValues(4) = StringTable.ReadString(1119628)
                            End If
                        ElseIf (_looks(L).Z < (.BE.LoBndZ(L))) Then
                            _rowValues(4) = StringTable.ReadString(1119628)
                        End If
                        ' Rows after the reported look keep only their bounds and information
                        ' cells. Reporting look 2 of 5 blanks the Z and decision cells of rows 3
                        ' to 5. On a single-line If, both colon-separated assignments depend on
                        ' the condition.
                        If AnyPassed_Renamed < L Then _rowValues(1) = "" : _rowValues(4) = ""
                    End With
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, Report, "", 0)
                Case 2, 3
                    With _looks(AnyPassed_Renamed)
                        _rowValues(0) = CStr(L)
                        If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(L).Z, FileName)
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' The upper direction pairs BE.HiBndZ with BH.LoBndZ, and the other
                        ' direction pairs BE.LoBndZ with BH.HiBndZ. The decision test below uses
                        ' the same pairing.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(L)), NoteText)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(L)), NoteText)
                        End If
                        _rowValues(4) = ResLabel & ListSamples.FormatNumberValue(.InfoPropsAct(L), _decimalFormatB)
                        _rowValues(5) = StringTable.ReadString(1119611)
                        If (_looks(L).Z = -1.7E+308) Then
                            _rowValues(5) = ""
                        ElseIf (_looks(0).AlternativeHypo = 2) Then
                            ' BE is tested before BH, so if Z crosses both bounds at once, the BE
                            ' label is the one kept.
                            If (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                _rowValues(5) = StringTable.ReadString(1119679)
                            ElseIf (_looks(L).Z < (.BH.LoBndZ(L))) Then
                                _rowValues(5) = StringTable.ReadString(1119716)
                            End If
                        ElseIf (_looks(L).Z < (.BE.LoBndZ(L))) Then
                            _rowValues(5) = StringTable.ReadString(1119679)
                        ElseIf (_looks(L).Z > (.BH.HiBndZ(L))) Then
                            _rowValues(5) = StringTable.ReadString(1119716)
                        End If
                        If AnyPassed_Renamed < L Then _rowValues(1) = "" : _rowValues(5) = ""
                    End With
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Report, "", 0)
				Case 4
                    With _looks(AnyPassed_Renamed)
                        _rowValues(0) = CStr(L)
                        If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(L).Z, FileName)
                        ' Same cell layout as designs 2 and 3, with BFE in place of BH and its own
                        ' pair of labels; this branch never changes AlternativeHypo.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(L)), NoteText)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(L)), NoteText)
                        End If
                        _rowValues(4) = ResLabel & ListSamples.FormatNumberValue(.InfoPropsAct(L), _decimalFormatB)
                        _rowValues(5) = StringTable.ReadString(1119611)
                        If (_looks(L).Z = -1.7E+308) Then
                            _rowValues(5) = ""
                        ElseIf (_looks(0).AlternativeHypo = 2) Then
                            ' As with BH above, the BE crossing is checked first and decides the
                            ' label when both bounds are crossed.
                            If (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                _rowValues(5) = StringTable.ReadString(1119753)
                            ElseIf (_looks(L).Z < (.BFE.LoBndZ(L))) Then
                                _rowValues(5) = StringTable.ReadString(1119786)
                            End If
                        ElseIf (_looks(L).Z < (.BE.LoBndZ(L))) Then
                            _rowValues(5) = StringTable.ReadString(1119753)
                        ElseIf (_looks(L).Z > (.BFE.HiBndZ(L))) Then
                            _rowValues(5) = StringTable.ReadString(1119786)
                        End If
                        If AnyPassed_Renamed < L Then _rowValues(1) = "" : _rowValues(5) = ""
                    End With
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Report, "", 0)
				Case 5, 6
                    With _looks(AnyPassed_Renamed)
                        _rowValues(0) = CStr(L)
                        If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(L).Z, FileName)
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' In the upper direction the four bound cells take BE and BFH from HiBndZ
                        ' and BFE and BH from LoBndZ; the other direction flips each side.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(L)), NoteText)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(L)), NoteText)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(L)), NoteText)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(L)), NoteText)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(L)), NoteText)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(L)), NoteText)
                        End If
                        _rowValues(6) = ResLabel & ListSamples.FormatNumberValue(.InfoPropsAct(L), _decimalFormatB)
                        _rowValues(7) = StringTable.ReadString(1119611)
                        If (_looks(L).Z = -1.7E+308) Then
                            _rowValues(7) = ""
                        ElseIf (_looks(0).AlternativeHypo = 2) Then
                            ' The upper tree first asks whether Z is above BFH.HiBndZ and refines
                            ' that with BE and BFE. A Z below BFE.LoBndZ, and not above BFH, is
                            ' split by BH. Example with BE.Hi = 3, BFE.Lo = 0, BH.Lo = -2, BFH.Hi
                            ' = 1: Z = 3.5 gives 1119819, Z = 2 gives 1119913, Z = -1 gives
                            ' 1119997, Z = -3 gives 1119950, and Z = 0.5 keeps the default.
                            If (_looks(L).Z > (.BFH.HiBndZ(L))) Then
                                If (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                    _rowValues(7) = StringTable.ReadString(1119819)
                                ElseIf (_looks(L).Z < (.BFE.LoBndZ(L))) Then
                                    _rowValues(7) = StringTable.ReadString(1119866)
                                Else
                                    _rowValues(7) = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(L).Z < (.BFE.LoBndZ(L))) Then
                                If (_looks(L).Z < (.BH.LoBndZ(L))) Then
                                    _rowValues(7) = StringTable.ReadString(1119950)
                                Else
                                    _rowValues(7) = StringTable.ReadString(1119997)
                                End If
                            ElseIf (_looks(L).Z < (.BH.LoBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119716)
                            ElseIf (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119679)
                            End If
                        ElseIf (_looks(L).Z < (.BFH.LoBndZ(L))) Then
                            If (_looks(L).Z < (.BE.LoBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119819)
                            ElseIf (_looks(L).Z > (.BFE.HiBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119866)
                            Else
                                _rowValues(7) = StringTable.ReadString(1119913)
                            End If
                        ElseIf (_looks(L).Z > (.BFE.HiBndZ(L))) Then
                            If (_looks(L).Z > (.BH.HiBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119950)
                            Else
                                _rowValues(7) = StringTable.ReadString(1119997)
                            End If
                        ElseIf (_looks(L).Z > (.BH.HiBndZ(L))) Then
                            _rowValues(7) = StringTable.ReadString(1119716)
                        ElseIf (_looks(L).Z < (.BE.LoBndZ(L))) Then
                            _rowValues(7) = StringTable.ReadString(1119679)
                        End If
                        ' As in the other designs, rows after the reported look lose their Z and
                        ' decision cells; here the decision cell is index 7.
                        If AnyPassed_Renamed < L Then _rowValues(1) = "" : _rowValues(7) = ""
                    End With
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, Report, "", 0)
				' Design 7 builds the same six cells, with the same bounds and labels, as design
				' 4.
				Case 7
                    With _looks(AnyPassed_Renamed)
                        _rowValues(0) = CStr(L)
                        If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(L).Z, FileName)
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(L)), NoteText)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(L)), NoteText)
                        End If
                        _rowValues(4) = ResLabel & ListSamples.FormatNumberValue(.InfoPropsAct(L), _decimalFormatB)
                        _rowValues(5) = StringTable.ReadString(1119611)
                        If (_looks(L).Z = -1.7E+308) Then
                            _rowValues(5) = ""
                        ElseIf (_looks(0).AlternativeHypo = 2) Then
                            If (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                _rowValues(5) = StringTable.ReadString(1119753)
                            ElseIf (_looks(L).Z < (.BFE.LoBndZ(L))) Then
                                _rowValues(5) = StringTable.ReadString(1119786)
                            End If
                        ElseIf (_looks(L).Z < (.BE.LoBndZ(L))) Then
                            _rowValues(5) = StringTable.ReadString(1119753)
                        ElseIf (_looks(L).Z > (.BFE.HiBndZ(L))) Then
                            _rowValues(5) = StringTable.ReadString(1119786)
                        End If
                        ' Both assignments fall under the If, so rows after AnyPassed_Renamed keep
                        ' only bounds and information.
                        If AnyPassed_Renamed < L Then _rowValues(1) = "" : _rowValues(5) = ""
                    End With
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Report, "", 0)
                ' Designs 8 and 9 repeat the row logic of designs 5 and 6 line for line, including
                ' the decision tree.
                Case 8, 9
                    With _looks(AnyPassed_Renamed)
                        _rowValues(0) = CStr(L)
                        If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(L).Z, FileName)
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(L)), NoteText)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(L)), NoteText)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(L)), NoteText)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(L)), NoteText)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(L)), NoteText)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(L)), NoteText)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(L)), NoteText)
                        End If
                        _rowValues(6) = ResLabel & ListSamples.FormatNumberValue(.InfoPropsAct(L), _decimalFormatB)
                        _rowValues(7) = StringTable.ReadString(1119611)
                        If (_looks(L).Z = -1.7E+308) Then
                            _rowValues(7) = ""
                        ElseIf (_looks(0).AlternativeHypo = 2) Then
                            ' Same tree as design 5 and 6: a strict comparison at each step, so a
                            ' Z exactly on a bound falls through to the next test or keeps the
                            ' default.
                            If (_looks(L).Z > (.BFH.HiBndZ(L))) Then
                                If (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                    _rowValues(7) = StringTable.ReadString(1119819)
                                ElseIf (_looks(L).Z < (.BFE.LoBndZ(L))) Then
                                    _rowValues(7) = StringTable.ReadString(1119866)
                                Else
                                    _rowValues(7) = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(L).Z < (.BFE.LoBndZ(L))) Then
                                If (_looks(L).Z < (.BH.LoBndZ(L))) Then
                                    _rowValues(7) = StringTable.ReadString(1119950)
                                Else
                                    _rowValues(7) = StringTable.ReadString(1119997)
                                End If
                            ElseIf (_looks(L).Z < (.BH.LoBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119716)
                            ElseIf (_looks(L).Z > (.BE.HiBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119679)
                            End If
                        ElseIf (_looks(L).Z < (.BFH.LoBndZ(L))) Then
                            If (_looks(L).Z < (.BE.LoBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119819)
                            ElseIf (_looks(L).Z > (.BFE.HiBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119866)
                            Else
                                _rowValues(7) = StringTable.ReadString(1119913)
                            End If
                        ElseIf (_looks(L).Z > (.BFE.HiBndZ(L))) Then
                            If (_looks(L).Z > (.BH.HiBndZ(L))) Then
                                _rowValues(7) = StringTable.ReadString(1119950)
                            Else
                                _rowValues(7) = StringTable.ReadString(1119997)
                            End If
                        ElseIf (_looks(L).Z > (.BH.HiBndZ(L))) Then
                            _rowValues(7) = StringTable.ReadString(1119716)
                        ElseIf (_looks(L).Z < (.BE.LoBndZ(L))) Then
                            _rowValues(7) = StringTable.ReadString(1119679)
                        End If
                        ' Blanks the Z and decision cells on rows after the reported look, as in
                        ' every other design.
                        If AnyPassed_Renamed < L Then _rowValues(1) = "" : _rowValues(7) = ""
                    End With
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, Report, "", 0)
            End Select
        Next L

        ' The footer appears only when the reported look equals both _groupCount and _lastIndex.
        ' It shows look _groupCount's InfoVal at that index divided by _looks(0)'s InfoVal at the
        ' same index, formatted with _decimalFormatB; for example, 0.9 / 0.75 prints 1.2 between
        ' the two fixed strings.
        If AnyPassed_Renamed = _groupCount And _groupCount = _lastIndex Then
            SRow = StringTable.ReadString(1120034)
            Call AutoReportModule.AddFooterText(SRow & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _decimalFormatB) & StringTable.ReadString(201514), 0, Report, 2)
        End If

        ' Runs on every call, even when _groupCount is below 1 and no heading or row was written.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
End Class
End Namespace
