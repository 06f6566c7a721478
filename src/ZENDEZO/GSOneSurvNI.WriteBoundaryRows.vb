' Writes one look's group-sequential boundary table into the Header report block. The table has a
' title and design summary, then column headings chosen by Looks(0).GSDesign, then one row per
' stage from 1 to MaxStage. Each row holds the stage number, observed Z, the design's boundaries,
' time, information proportion and a decision label. Looks(h) supplies boundaries, time and
' information for every row, while Looks(m) supplies each row's Z. Designs 2, 5 and 8 set the
' shared Looks(0).AlternativeHypo to 2, and that value then picks upper or lower boundaries
' throughout. At the final stage a footer with an information ratio is added, and the block is
' laid out as one kept-together unit.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI
    ''' <summary>
    ''' h selects the look whose boundaries are printed and also limits which stages show Z and a
    ''' decision. l is reset and handed back as the count of rows written: MaxStage when MaxStage is
    ''' at least 1, otherwise 0. In the 0 case no headings are written, but the footer check and the
    ''' layout call still run.
    ''' </summary>
    Private Sub WriteBoundaryRows(ByVal h As Integer, ByRef l As Integer)
        ' Filled by SetTabs or SetNineTabs inside the heading block and applied to Header right
        ' after. Because it is local, each call starts its own tab layout.
        Dim Ruler As Reporting2.RulerType
        l = 0
        Dim stgk As String 'annotation for the final look
        ' Guard flag paired with l so the heading block runs once. Both are zero only on the first
        ' pass; after that i is 1 and l is at least 1.
        Dim i As Integer = 0
        ' Sets the first cumulative-spending entry of look h's BE set to zero before the rows are
        ' written. Nothing else in this method reads it.
        Looks(h).BE.LoSpentCum(0) = 0
        Dim m As Integer

        ' One pass per stage m, and the first pass also writes the headings. For example, with h =
        ' 2 and MaxStage = 4, rows 1 and 2 show Z and a decision, while rows 3 and 4 show only
        ' boundaries, time and information.
        For m = 1 To MaxStage
            ' True only when m = 1, because i is set to 1 here and l is incremented at the end of
            ' every pass.
            If l = 0 Or i = 0 Then
                i = 1
                'setup a report
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & h.ToString, 0, Header)
                ' Heading lines come before the table: the maximum information value for look h,
                ' then the alternative-hypothesis text and NIM from Looks(0), then binding rules,
                ' then the design label.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(h).InfoMaxVal(h), _maxValFormat), 0, Header, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Header, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, Header, 3)
                ' Binding rules are taken from the design-level entry Looks(0), not from Looks(h).
                PlotFrameLayout.AddBindingRules(Looks(0), Header)
                ' The label is stored in the _summaryText field, so after this call the field
                ' holds the label just built, not only the text printed here.
                _summaryText = BuildDesignLabel(_analysisIndex, _alphaSpending, _powerSpending)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, Header, 3)
                ' Report the design.
                Select Case Looks(0).GSDesign
                    ' Design 1 has a single boundary set, seven tab stops and a two-line heading.
                    ' Unlike the other designs, its ruler is applied before both heading lines.
                    Case 1
                        AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, Header)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)
                    Case 2, 3
                        ' Designs 2, 5 and 8 force AlternativeHypo to 2 on the shared Looks(0)
                        ' before their headings are written. Every later test of AlternativeHypo
                        ' in this call, and anything reading Looks(0) afterwards, sees that value.
                        ' Designs 3, 6 and 9 keep whatever direction was already set.
                        If Looks(0).GSDesign = 2 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' Designs 2 to 9 write the first heading line, then set and apply nine tab
                        ' stops before the second heading line.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, Header)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)
                    ' Design 4 uses two boundary sets and never changes AlternativeHypo, so its
                    ' direction is whatever Looks(0) already holds.
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, Header)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)
                    Case 5, 6
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' The four-boundary designs write an extra group-heading line first. The
                        ' next line depends on the direction: two of its labels trade places
                        ' between the two branches.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Header)
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        End If
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, Header)
                        ' These nine column headings match the nine cells each row emits in
                        ' designs 5, 6, 8 and 9. InvokeWithArguments is used because it takes the
                        ' longer argument list.
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)
                    ' Design 7's headings match design 4's apart from the eighth tab stop, which
                    ' is 6.15 instead of 6.35. Its rows are also built exactly as design 4's.
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, Header)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)
                    ' Same heading logic as designs 5 and 6, with design 8 forced to
                    ' AlternativeHypo 2 as design 5 is.
                    Case 8, 9
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Header)
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
                        End If
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, Header)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)
                End Select
            End If
            ' Counts rows written. After the first pass it keeps the heading block from running
            ' again, and the caller receives the final count through ByRef.
            l = l + 1

            ' The marker is added only on the last row of the last look, and only when MaxStage
            ' equals FinalStageNumber. For example, with MaxStage = 3 and FinalStageNumber = 3,
            ' only h = 3, m = 3 gets it; with FinalStageNumber = 4, no row does.
            If h = MaxStage And m = MaxStage And MaxStage = FinalStageNumber Then
                stgk = StringTable.ReadString(195739)
            Else
                stgk = ""
            End If
            ' A fresh 21-element array is made for each row. Cells left unassigned, such as Z when
            ' the -1.7E+308 value is present, are therefore Nothing rather than values left over
            ' from the previous stage.
            ReDim _rowValues(20)
            ' Row layout is chosen again by GSDesign and must stay in step with the headings and
            ' tab stops set above for the same design. Adding a column means changing both places.
            Select Case Looks(0).GSDesign
                ' Cells are stage, Z, efficacy boundary, time, information with the optional
                ' marker, and decision. Time sits in slot 8 but is emitted fourth.
                Case 1
                    Dim Decision As String
                    With Looks(h)
                        _rowValues(0) = m.ToString
                        ' Whether the Z cell is filled depends on Looks(h).Z not being -1.7E+308.
                        ' The printed value and the decision, however, use Looks(m).Z.
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(m).Z, _xAxisLabel)
                        End If
                        ' AlternativeHypo = 2 reads the upper BE boundary, and any other value
                        ' reads the lower one. Every boundary passes through TenToMissing before
                        ' formatting.
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), _templateName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), _templateName)
                        End If
                        ' The marker is prefixed to the formatted information proportion, so in
                        ' the final row it appears in this cell only.
                        _rowValues(3) = stgk & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
                        ' The decision starts from the default label and is blanked when
                        ' Looks(m).Z is -1.7E+308. It switches to the crossing label only when Z
                        ' is strictly beyond the boundary, so a Z exactly equal to the boundary
                        ' keeps the default.
                        Decision = StringTable.ReadString(1119611)
                        If Looks(m).Z = -1.7E+308 Then
                            Decision = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(m).Z > .BE.HiBndZ(m) Then Decision = StringTable.ReadString(1119628)
                            Else
                                If Looks(m).Z < .BE.LoBndZ(m) Then Decision = StringTable.ReadString(1119628)
                            End If
                        End If
                        _rowValues(4) = Decision
                        ' For stages after h, Z and decision are cleared after being computed, so
                        ' those rows carry only boundary, time and information.
                        If h < m Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                        End If
                        ' Time comes from Looks(h) like the boundaries, so it is filled even for
                        ' stages after h.
                        _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(m), _headerText)
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(8), 0, _rowValues(3), 0, _rowValues(4), 0, Header, "", 0)
                    End With
                ' Designs 2 and 3 pair BE with BH on the opposite side. With AlternativeHypo 2
                ' that is upper BE with lower BH; otherwise it is lower BE with upper BH.
                Case 2, 3
                    Dim Decision As String
                    With Looks(h)
                        _rowValues(0) = m.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(m).Z, _xAxisLabel)
                        End If
                        ' Sets the same direction the heading block already set for design 2, so
                        ' headings and rows use one direction.
                        If Looks(0).GSDesign = 2 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(m)), _templateName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(m)), _templateName)
                        End If
                        _rowValues(4) = stgk & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
                        ' BE is tested before BH, so a Z beyond BE gets the first label. For
                        ' example, with AlternativeHypo 2, BE.Hi 2.5 and BH.Lo -1.0: Z 3.0 gives
                        ' the first label, Z -1.5 the second, and Z 0.4 keeps the default.
                        Decision = StringTable.ReadString(1119611)
                        If Looks(m).Z = -1.7E+308 Then
                            Decision = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1119679)
                                ElseIf Looks(m).Z < .BH.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1119716)
                                End If
                            Else
                                If Looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1119679)
                                ElseIf Looks(m).Z > .BH.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        _rowValues(5) = Decision
                        If h < m Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(m), _headerText)
                        ' Emits stage, Z, the two boundaries, time, information and decision, in
                        ' that order.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)
                    End With
                ' Design 4 pairs BE with BFE on the opposite side. It uses the same side choice
                ' and test order as designs 2 and 3, but its own decision labels.
                Case 4
                    Dim Decision As String
                    With Looks(h)
                        _rowValues(0) = m.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(m).Z, _xAxisLabel)
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), _templateName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), _templateName)
                        End If
                        _rowValues(4) = stgk & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
                        Decision = StringTable.ReadString(1119611)
                        If Looks(m).Z = -1.7E+308 Then
                            Decision = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(m).Z > .BE.HiBndZ(m) Then
                                    ' Crossing BE is checked first, so the BFE label is reached
                                    ' only when Z stays inside BE.
                                    Decision = StringTable.ReadString(1119753)
                                ElseIf Looks(m).Z < .BFE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1119786)
                                End If
                            Else
                                If Looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1119753)
                                ElseIf Looks(m).Z > .BFE.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowValues(5) = Decision
                        If h < m Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(m), _headerText)
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)
                    End With
                ' Designs 5 and 6 show four boundaries. With AlternativeHypo 2 these are upper BE,
                ' lower BFE, lower BH and upper BFH; otherwise each side is mirrored.
                Case 5, 6
                    Dim Decision As String
                    With Looks(h)
                        _rowValues(0) = m.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(m).Z, _xAxisLabel)
                        End If
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), _templateName)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(m)), _templateName)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(m)), _templateName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), _templateName)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(m)), _templateName)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(m)), _templateName)
                        End If
                        ' Information goes in slot 6 and the decision in slot 7, because slots 2
                        ' to 5 hold the four boundaries.
                        _rowValues(6) = stgk & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
                        Decision = StringTable.ReadString(1119611)
                        If Looks(m).Z = -1.7E+308 Then
                            Decision = ""
                        Else
                            ' BFH is checked first. Beyond it, the label depends on whether Z also
                            ' passes BE or falls short of BFE. Otherwise, falling short of BFE
                            ' splits on BH, then BH alone is checked, then BE alone. Example with
                            ' BE.Hi 2.5, BFH.Hi 1.0, BFE.Lo 0.5 and BH.Lo -2.0: Z 3.0 gives the
                            ' first label, Z 1.5 the third, Z 0.0 the fifth, and Z -3.0 the
                            ' fourth.
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(m).Z > .BFH.HiBndZ(m) Then
                                    If Looks(m).Z > .BE.HiBndZ(m) Then
                                        Decision = StringTable.ReadString(1132169)
                                    ElseIf Looks(m).Z < .BFE.LoBndZ(m) Then
                                        Decision = StringTable.ReadString(1132200)
                                    Else
                                        Decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(m).Z < .BFE.LoBndZ(m) Then
                                    If Looks(m).Z < .BH.LoBndZ(m) Then
                                        Decision = StringTable.ReadString(1132258)
                                    Else
                                        Decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(m).Z < .BH.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1132316)
                                ElseIf Looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1132343)
                                End If
                            Else
                                If Looks(m).Z < .BFH.LoBndZ(m) Then
                                    If Looks(m).Z < .BE.LoBndZ(m) Then
                                        Decision = StringTable.ReadString(1132169)
                                    ElseIf Looks(m).Z > .BFE.HiBndZ(m) Then
                                        Decision = StringTable.ReadString(1132200)
                                    Else
                                        Decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(m).Z > .BFE.HiBndZ(m) Then
                                    If Looks(m).Z > .BH.HiBndZ(m) Then
                                        Decision = StringTable.ReadString(1132258)
                                    Else
                                        Decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(m).Z > .BH.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1132316)
                                ElseIf Looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1132343)
                                End If
                            End If
                        End If
                        _rowValues(7) = Decision
                        ' As in the other designs, stages after h lose Z and decision but keep all
                        ' four boundaries.
                        If h < m Then
                            _rowValues(1) = ""
                            _rowValues(7) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(m), _headerText)
                        ' Emits the four boundaries before time, then information and decision:
                        ' nine cells in all, matching the nine tab stops.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(8), 0, _rowValues(6), 0, _rowValues(7), 0, Header, "", 0)
                    End With
                ' Rows for design 7 are built exactly as for design 4, including the labels and
                ' the test order.
                Case 7
                    Dim Decision As String
                    With Looks(h)
                        _rowValues(0) = m.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(m).Z, _xAxisLabel)
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), _templateName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), _templateName)
                        End If
                        _rowValues(4) = stgk & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
                        Decision = StringTable.ReadString(1119611)
                        If Looks(m).Z = -1.7E+308 Then
                            Decision = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1119753)
                                ElseIf Looks(m).Z < .BFE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1119786)
                                End If
                            Else
                                If Looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1119753)
                                ElseIf Looks(m).Z > .BFE.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowValues(5) = Decision
                        If h < m Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(m), _headerText)
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)
                    End With
                ' Repeats the four-boundary row logic of designs 5 and 6, with design 8 forced to
                ' AlternativeHypo 2 as design 5 is.
                Case 8, 9
                    Dim Decision As String
                    With Looks(h)
                        _rowValues(0) = m.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(m).Z, _xAxisLabel)
                        End If
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), _templateName)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(m)), _templateName)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(m)), _templateName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), _templateName)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), _templateName)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(m)), _templateName)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(m)), _templateName)
                        End If
                        _rowValues(6) = stgk & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
                        Decision = StringTable.ReadString(1119611)
                        If Looks(m).Z = -1.7E+308 Then
                            Decision = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                ' Same decision tree as designs 5 and 6: BFH first, then BFE, then
                                ' BH alone, then BE alone.
                                If Looks(m).Z > .BFH.HiBndZ(m) Then
                                    If Looks(m).Z > .BE.HiBndZ(m) Then
                                        Decision = StringTable.ReadString(1132169)
                                    ElseIf Looks(m).Z < .BFE.LoBndZ(m) Then
                                        Decision = StringTable.ReadString(1132200)
                                    Else
                                        Decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(m).Z < .BFE.LoBndZ(m) Then
                                    If Looks(m).Z < .BH.LoBndZ(m) Then
                                        Decision = StringTable.ReadString(1132258)
                                    Else
                                        Decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(m).Z < .BH.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1132316)
                                ElseIf Looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1132343)
                                End If
                            Else
                                If Looks(m).Z < .BFH.LoBndZ(m) Then
                                    If Looks(m).Z < .BE.LoBndZ(m) Then
                                        Decision = StringTable.ReadString(1132169)
                                    ElseIf Looks(m).Z > .BFE.HiBndZ(m) Then
                                        Decision = StringTable.ReadString(1132200)
                                    Else
                                        Decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(m).Z > .BFE.HiBndZ(m) Then
                                    If Looks(m).Z > .BH.HiBndZ(m) Then
                                        Decision = StringTable.ReadString(1132258)
                                    Else
                                        Decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(m).Z > .BH.HiBndZ(m) Then
                                    Decision = StringTable.ReadString(1132316)
                                ElseIf Looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision = StringTable.ReadString(1132343)
                                End If
                            End If
                        End If
                        _rowValues(7) = Decision
                        If h < m Then
                            _rowValues(1) = ""
                            _rowValues(7) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(m), _headerText)
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(8), 0, _rowValues(6), 0, _rowValues(7), 0, Header, "", 0)
                    End With
            End Select
        Next

        'at the end of a problem make an annotation
        If h = MaxStage And MaxStage = FinalStageNumber Then
            ' The footer shows Looks(MaxStage).InfoVal(MaxStage) divided by
            ' Looks(0).InfoVal(MaxStage); for example, 90 over 100 prints as 0.9 under
            ' _propsActFormat. This is Double division, so a zero divisor gives Infinity or NaN
            ' rather than an exception. It runs under the same condition that adds the marker to
            ' the last row.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(Looks(MaxStage).InfoVal(MaxStage) / Looks(0).InfoVal(MaxStage), _propsActFormat) & StringTable.ReadString(201514), 0, Header, 0)
        End If
        ' Lays out everything accumulated in Header as one kept-together block. This runs on every
        ' call, including when MaxStage is below 1 and no rows or headings were written.
        AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
