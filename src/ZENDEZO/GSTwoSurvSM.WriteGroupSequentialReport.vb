' Builds one report section for look i: a header block and column headings picked by the design
' code in _looks(0).GSDesign, then one row per look j from 1 to LookCount, then an optional footer
' and a keep-together layout. Each row takes its bounds from look i's arrays at position j
' (_looks(i).BE, BH, BFE, BFH) but its statistic from _looks(j).Z, and labels where that statistic
' sits against those bounds. Design-wide settings are read from _looks(0), and for design codes 2,
' 5 and 8 the method writes 2 into _looks(0).AlternativeHypo, so that change stays after the call.
' Infoi2 hands back how many passes the row loop made.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM
    ''' <summary>
    ''' i picks the look whose boundary arrays feed every row, and is also compared with LookCount
    ''' and _finalRow for the end marker and footer. Infoi2 is reset here and ends equal to
    ''' LookCount when LookCount is at least 1, or 0 otherwise.
    ''' </summary>
    Private Sub WriteGroupSequentialReport(ByVal i As Integer, ByRef Infoi2 As Integer)

        ' Ruler filled by SetTabs or SetNineTabs in the header branch and then applied to the
        ' report, so the heading lines that follow line up with its stops.
        Dim TTab As Reporting2.RulerType
        Dim j As Integer
        Dim k As Integer

        Dim HedHypoStr As String
        Dim ZTab As String

        ' Infoi2 and k both start at zero so that the header test below is true on the first pass
        ' only.
        Infoi2 = 0
        k = 0
        ' Seeds index 0 of look i's cumulative array with zero before any row is built; this
        ' method does not read it back.
        _looks(i).BE.LoSpentCum(0) = 0
        For j = 1 To LookCount
            ' True only at j = 1, because k becomes 1 and Infoi2 grows past 0 on that pass, so
            ' each section gets one header however many rows follow.
            If (Infoi2 = 0) Or (k = 0) Then
                k = 1
                ' Title is a fixed string followed by the look number, so i = 3 ends the title
                ' with "3".
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) + i.ToString, 0, _report)

                ' Maximum information is read at index i of look i's own array and formatted with
                ' _diffFormat.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), _diffFormat), 0, _report, 3)

                ' Alternative-hypothesis text, SM and binding rules all come from _looks(0)
                ' whatever i is, so every section repeats the same design details.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)

                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _report, 3)

                Call PlotFrameLayout.AddBindingRules(_looks(0), _report)

                ' _summaryText is rebuilt for every section from the look count and the two
                ' spending settings, then printed as one more header line.
                _summaryText = GetDesignDescription(_numberOfLooks, _spendingAlpha, _spendingBeta)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, _report, 3)

                ' The same design code chooses the row layout further down, so each heading layout
                ' here has a row branch with the same number of columns. Codes outside 1 to 9
                ' write no headings.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Seven tab stops with their justification flags, for the two heading
                        ' lines of the single-bound layout.
                        Call AutoReportModule.SetTabs(TTab, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(TTab, _report)

                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Six column labels, matching the six values appended per row in the
                        ' design 1 row branch.
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 before the headings are written;
                        ' design 3 keeps whatever _looks(0) already holds.
                        If (_looks(0).GSDesign = 2) Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        Call AutoReportModule.SetNineTabs(TTab, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(TTab, _report)

                        ' Seven labels, matching the seven values per row in the design 2 and 3
                        ' row branch.
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 4
                        ' Same first heading line and nine-stop ruler as designs 2 and 3; only the
                        ' bound labels in the second line differ.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        Call AutoReportModule.SetNineTabs(TTab, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(TTab, _report)

                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 5, 6
                        If (_looks(0).GSDesign = 5) Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Extra heading line used only by the four-bound layouts (codes 5, 6, 8,
                        ' 9).
                        Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)

                        'Print text according to Alternate Hypothesis.
                        If (_looks(0).AlternativeHypo = 2) Then
                            ' With AlternativeHypo = 2 the two group labels come in one order and
                            ' otherwise they swap; the row cells keep their column order and only
                            ' switch between Hi and Lo bounds.
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        End If

                        ' Nine stops placed for four bound columns plus time, information and
                        ' decision.
                        Call AutoReportModule.SetNineTabs(TTab, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Call AutoReportModule.ApplyRulerJustifications(TTab, _report)

                        ' Nine labels, matching the nine values appended per row in the four-bound
                        ' row branch.
                        Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 7
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        ' Identical to the design 4 heading except the eighth stop, at 6.15
                        ' instead of 6.35.
                        Call AutoReportModule.SetNineTabs(TTab, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(TTab, _report)

                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 8, 9
                        ' Design 8 forces AlternativeHypo to 2 in the same way as designs 2 and 5.
                        If (_looks(0).GSDesign = 8) Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)

                        'Print text according to Alternate Hypothesis.
                        If (_looks(0).AlternativeHypo = 2) Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        End If

                        Call AutoReportModule.SetNineTabs(TTab, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Call AutoReportModule.ApplyRulerJustifications(TTab, _report)

                        Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    Case Else
                End Select
            End If
            ' Counts every pass, including passes whose design code writes no row.
            Infoi2 = Infoi2 + 1

            ' The marker goes only on the last row of the last section: i and j must both equal
            ' LookCount, and LookCount must equal _finalRow. With LookCount = 4 and _finalRow = 4,
            ' only section 4, row 4 gets it.
            If (i = LookCount) And (j = LookCount) And (LookCount = _finalRow) Then
                HedHypoStr = StringTable.ReadString(195739)
            Else
                HedHypoStr = ""
            End If
            ' A fresh 21-slot array per row, so a cell left unset below, such as cell 1 when the
            ' statistic is missing, stays Nothing instead of keeping the previous row's text.
            ' Slots 0 to 8 are the ones filled.
            _cells = New Object(20) {}
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(i)
                        _cells(0) = j.ToString
                        ' -1.7E+308 marks a missing statistic. The test reads look i's Z, while
                        ' the value printed is look j's Z, formatted with _headerText.
                        If .Z <> -1.7E+308 Then
                            _cells(1) = ListSamples.FormatNumberValue(_looks(j).Z, _headerText)
                        End If
                        ' AlternativeHypo = 2 reads the upper bound HiBndZ, any other value reads
                        ' LoBndZ. Either way the bound comes from look i's BE at position j and
                        ' goes through TenToMissing before formatting.
                        If _looks(0).AlternativeHypo = 2 Then
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _caption)
                        Else
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _caption)
                        End If
                        ' Information proportion for look j as a percentage, with the end marker
                        ' in front when it is set.
                        _cells(3) = HedHypoStr + ListSamples.FormatNumberValue(.InfoPropsAct(j), _percentFormat)

                        'Show Bound-Z. If null then show blank
                        ZTab = StringTable.ReadString(1119611)
                        ' The decision text starts as the default label. A missing statistic
                        ' blanks it, and a strict crossing of the one bound on the tested side
                        ' replaces it. For example, AlternativeHypo = 2 and HiBndZ(j) = 2.4 gives
                        ' the crossing label for Z = 2.6, but not for Z = 2.4.
                        If _looks(j).Z = -1.7E+308 Then
                            ZTab = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119628)
                            End If
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            ZTab = StringTable.ReadString(1119628)
                        End If
                        _cells(4) = ZTab

                        'Suppress the one after the first one
                        If i < j Then
                            ' Rows with j > i keep bounds, time and information but lose statistic
                            ' and decision. With i = 2 and LookCount = 4, rows 3 and 4 are blanked
                            ' in those two cells.
                            _cells(1) = "" : _cells(4) = ""
                        End If

                        ' Time for look j comes from look i's TimeVal, with _treatmentName passed
                        ' as the format argument.
                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(j), _treatmentName)

                        ' Time goes out before information, so cell 8 is the fourth value although
                        ' it was filled last.
                        Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(8), 0, _cells(3), 0, _cells(4), 0, _report, "", 0)
                    End With

                Case 2, 3
                    With _looks(i)
                        _cells(0) = j.ToString
                        If .Z <> -1.7E+308 Then
                            _cells(1) = ListSamples.FormatNumberValue(_looks(j).Z, _headerText)
                        End If

                        ' Repeats the header's forcing for design 2, so the bound side chosen for
                        ' every row matches the side used in the headings.
                        If (_looks(0).GSDesign = 2) Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Two bounds on opposite sides: BE on the tested side and BH on the other.
                        ' AlternativeHypo = 2 reads BE.Hi and BH.Lo, otherwise BE.Lo and BH.Hi.
                        If _looks(0).AlternativeHypo = 2 Then
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), _caption)
                        Else
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), _caption)
                        End If

                        _cells(4) = HedHypoStr + ListSamples.FormatNumberValue(.InfoPropsAct(j), _percentFormat)

                        'Show Bound-Z. If null then show blank
                        ZTab = StringTable.ReadString(1119611)
                        ' BE is tested first, so it wins over BH. A Z lying between the two bounds
                        ' keeps the default label.
                        If _looks(j).Z = -1.7E+308 Then
                            ZTab = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119679)
                            ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(j).Z < .BE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1119679)
                            ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119716)
                            End If

                        End If
                        _cells(5) = ZTab

                        'Suppress the one after the first one
                        If i < j Then
                            ' The decision now sits in slot 5, so slot 5 rather than slot 4 is
                            ' blanked for rows after look i.
                            _cells(1) = "" : _cells(5) = ""
                        End If

                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(j), _treatmentName)

                        ' Seven values in heading order: look, statistic, two bounds, time,
                        ' information and decision.
                        Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(8), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
                    End With

                Case 4
                    With _looks(i)
                        _cells(0) = j.ToString
                        If .Z <> -1.7E+308 Then
                            _cells(1) = ListSamples.FormatNumberValue(_looks(j).Z, _headerText)
                        End If
                        ' Same shape as designs 2 and 3, but the second bound comes from BFE
                        ' instead of BH, and the crossing labels differ.
                        If _looks(0).AlternativeHypo = 2 Then
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _caption)
                        Else
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _caption)
                        End If
                        _cells(4) = HedHypoStr + ListSamples.FormatNumberValue(.InfoPropsAct(j), _percentFormat)

                        'Show Bound-Z. If null then show blank
                        ZTab = StringTable.ReadString(1119611)
                        ' Crossing BE is checked before crossing BFE, so a Z beyond both bounds
                        ' gets the BE label.
                        If _looks(j).Z = -1.7E+308 Then
                            ZTab = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119753)
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(j).Z < .BE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1119753)
                            ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119786)
                            End If
                        End If
                        _cells(5) = ZTab

                        'Suppress the one after the first one
                        If i < j Then
                            ' Rows after look i lose the statistic and the decision, as in the
                            ' other layouts.
                            _cells(1) = "" : _cells(5) = ""
                        End If

                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(j), _treatmentName)

                        Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(8), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
                    End With

                Case 5, 6
                    With _looks(i)
                        _cells(0) = j.ToString
                        If .Z <> -1.7E+308 Then
                            _cells(1) = ListSamples.FormatNumberValue(_looks(j).Z, _headerText)
                        End If
                        ' Design 5 forces AlternativeHypo to 2 here as well; design 6 keeps the
                        ' stored value.
                        If (_looks(0).GSDesign = 5) Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Four bounds fill slots 2 to 5 in the order BE, BFE, BH, BFH.
                        ' AlternativeHypo = 2 reads Hi, Lo, Lo, Hi, and any other value flips each
                        ' one.
                        If _looks(0).AlternativeHypo = 2 Then
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _caption)
                            _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), _caption)
                            _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), _caption)
                        Else
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _caption)
                            _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), _caption)
                            _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), _caption)
                        End If

                        ' Information moves to slot 6 because slots 2 to 5 hold bounds.
                        _cells(6) = HedHypoStr + ListSamples.FormatNumberValue(.InfoPropsAct(j), _percentFormat)

                        'Show Bound-Z. If null then show blank
                        ZTab = StringTable.ReadString(1119611)
                        ' A missing statistic blanks the decision. Otherwise the nested tests
                        ' below pick one of six labels, or keep the default.
                        If _looks(j).Z = -1.7E+308 Then
                            ZTab = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Z above the BFH bound is settled inside this branch. For example,
                            ' with BFH.Hi = 1.0, BE.Hi = 2.5 and BFE.Lo = 1.5: Z = 3 gives
                            ' 1132169, Z = 1.2 gives 1132200, and Z = 2 gives 1132231.
                            If _looks(j).Z > .BFH.HiBndZ(j) Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132169)
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132200)
                                Else
                                    ZTab = StringTable.ReadString(1132231)
                                End If
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                ' Reached only when Z did not exceed BFH but is below BFE; below
                                ' BH as well gives one label, otherwise the other.
                                If _looks(j).Z < .BH.LoBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132258)
                                Else
                                    ZTab = StringTable.ReadString(1132289)
                                End If
                            ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                ' Here neither of the first two tests held. Z below BH alone or
                                ' above BE alone picks the last two labels, and anything else
                                ' keeps the default.
                                ZTab = StringTable.ReadString(1132316)
                            ElseIf _looks(j).Z > .BE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1132343)
                            End If
                        Else
                            ' Mirror of the branch above with every comparison reversed and the
                            ' opposite-side bounds, ending in the same labels.
                            If _looks(j).Z < .BFH.LoBndZ(j) Then
                                If _looks(j).Z < .BE.LoBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132169)
                                ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132200)
                                Else
                                    ZTab = StringTable.ReadString(1132231)
                                End If
                            ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                If _looks(j).Z > .BH.HiBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132258)
                                Else
                                    ZTab = StringTable.ReadString(1132289)
                                End If
                            ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1132316)
                            ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1132343)
                            End If
                        End If

                        ' The decision sits in slot 7 for four-bound rows, so slot 7 is the one
                        ' blanked after look i.
                        _cells(7) = ZTab
                        'Suppress the one after the first one
                        If i < j Then
                            _cells(1) = "" : _cells(7) = ""
                        End If

                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(j), _treatmentName)
                        ' Nine values: look, statistic, four bounds, time, information and
                        ' decision, matching the nine heading labels.
                        Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(8), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)
                    End With

                Case 7
                    ' Row logic here matches the design 4 branch exactly: the same bounds, labels
                    ' and order.
                    With _looks(i)
                        _cells(0) = j.ToString
                        If .Z <> -1.7E+308 Then
                            _cells(1) = ListSamples.FormatNumberValue(_looks(j).Z, _headerText)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _caption)
                        Else
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _caption)
                        End If

                        _cells(4) = HedHypoStr + ListSamples.FormatNumberValue(.InfoPropsAct(j), _percentFormat)

                        'Show Bound-Z. If null then show blank
                        ZTab = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            ZTab = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119753)
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(j).Z < .BE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1119753)
                            ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1119786)
                            End If
                        End If
                        _cells(5) = ZTab

                        'Suppress the one after the first one
                        If i < j Then
                            _cells(1) = "" : _cells(5) = ""
                        End If

                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(j), _treatmentName)

                        Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(8), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
                    End With

                Case 8, 9
                    ' Same row logic as designs 5 and 6, including the forced AlternativeHypo for
                    ' design 8.
                    With _looks(i)
                        _cells(0) = j.ToString
                        If .Z <> -1.7E+308 Then
                            _cells(1) = ListSamples.FormatNumberValue(_looks(j).Z, _headerText)
                        End If
                        If (_looks(0).GSDesign = 8) Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        If _looks(0).AlternativeHypo = 2 Then
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _caption)
                            _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), _caption)
                            _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), _caption)
                        Else
                            _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _caption)
                            _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _caption)
                            _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), _caption)
                            _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), _caption)
                        End If

                        _cells(6) = HedHypoStr + ListSamples.FormatNumberValue(.InfoPropsAct(j), _percentFormat)

                        'Show Bound-Z. If null then show blank
                        ZTab = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            ZTab = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BFH.HiBndZ(j) Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132169)
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132200)
                                Else
                                    ZTab = StringTable.ReadString(1132231)
                                End If
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                If _looks(j).Z < .BH.LoBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132258)
                                Else
                                    ZTab = StringTable.ReadString(1132289)
                                End If
                            ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1132316)
                            ElseIf _looks(j).Z > .BE.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1132343)
                            End If
                        Else
                            If _looks(j).Z < .BFH.LoBndZ(j) Then
                                If _looks(j).Z < .BE.LoBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132169)
                                ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132200)
                                Else
                                    ZTab = StringTable.ReadString(1132231)
                                End If
                            ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                If _looks(j).Z > .BH.HiBndZ(j) Then
                                    ZTab = StringTable.ReadString(1132258)
                                Else
                                    ZTab = StringTable.ReadString(1132289)
                                End If
                            ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                                ZTab = StringTable.ReadString(1132316)
                            ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                                ZTab = StringTable.ReadString(1132343)
                            End If
                        End If

                        _cells(7) = ZTab
                        'Suppress the one after the first one
                        If i < j Then
                            _cells(1) = "" : _cells(7) = ""
                        End If

                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(j), _treatmentName)
                        Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(8), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)
                    End With
                ' Unknown design codes append nothing, though Infoi2 was still incremented for the
                ' pass.
                Case Else
            End Select
        Next j
        ' The footer is written once, in the last section, when i equals LookCount and LookCount
        ' equals _finalRow.
        If (i = LookCount) And (LookCount = _finalRow) Then
            ' Ratio of the last look's InfoVal at LookCount to _looks(0).InfoVal at the same
            ' index, formatted with _percentFormat. For example, 80 / 100 gives 0.8 for the
            ' percentage format.
            Call AutoReportModule.AddFooterText(StringTable.ReadString(1120034) + ListSamples.FormatNumberValue(_looks(LookCount).InfoVal(LookCount) / _looks(0).InfoVal(LookCount), _percentFormat) + StringTable.ReadString(201514), 0, _report, 0)
        End If
        ' Runs on every call, including when the loop wrote no rows, and applies the keep-together
        ' block layout with fixed margins and spacing.
        Call AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
