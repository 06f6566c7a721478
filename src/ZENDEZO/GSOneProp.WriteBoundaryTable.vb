' Writes a boundary table for analysis index si into the shared report Buffer: one header block,
' then one row per look from 1 to Count, then a footer when the last conditions are met.
' Design-wide settings (GSDesign, AlternativeHypo, AltHypoStr) come from _looks(0). Boundary and
' information arrays come from _looks(si), and each row's observed Z comes from _looks(IPOS), so
' every look's Z is compared against the bounds held by analysis si. The design picks the column
' layout and which boundary sets (BE, BH, BFE, BFH) appear. AlternativeHypo = 2 selects the Hi
' side of the main bound; any other value selects the Lo side, with the comparisons mirrored.
' HP3A, HP6 and HPGeneral overwrite _looks(0).AlternativeHypo with 2, and that change outlives
' this call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp
    ''' <summary>
    ''' IPOS runs over every look, while si fixes which boundary set is shown and which looks count
    ''' as already observed. Looks after si still get boundaries and information, but their Z and
    ''' status cells are blank. Row is reset here and raised once per look, so the caller gets Count
    ''' back. When Count is below 1 the caller gets 0, and only the footer check and the layout call
    ''' run.
    ''' </summary>
    Private Sub WriteBoundaryTable(ByVal si As Integer, ByRef Row As Integer)
        Dim ColNumber As Integer
        Dim Ocount As Integer
        Dim IPOS As Integer
        Dim ColToUse() As Integer
        Dim tempstr, bigstr, BndString As String
        ' Ruler filled by the SetTabs or SetNineTabs call in the header branch and handed straight
        ' to ApplyRulerJustifications.
        Dim temprule As Reporting2.RulerType

        ' Zeroing both Row and Ocount makes the header branch run on the first pass of the loop,
        ' whatever Row held on entry.
        Row = 0
        Ocount = 0
        ' Sets the zeroth entry of BE.LoSpentCum for analysis si to 0 before any output. The array
        ' lives on the shared _looks entry, so other code sees this value after the call.
        _looks(si).BE.LoSpentCum(0) = 0
        ReDim ColToUse(0)
        ColToUse(0) = 0
        ColNumber = 1
        ' ColNumber is fixed at 1, so looks are visited in order from 1 to Count; with Count = 4
        ' the table gets four rows.
        For IPOS = ColNumber To Count
            ' True only on the first pass. Ocount becomes 1 here and Row becomes 1 at the end of
            ' the pass, so the header is written once, above the first row.
            If Row = 0 Or Ocount = 0 Then
                Ocount = 1

                ' The title is a looked-up caption followed by si. Two labelled lines follow: the
                ' maximum information value of _looks(si) at index si, formatted with ValueFormat,
                ' and the alternative-hypothesis text kept on _looks(0).
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & si.ToString(), 0, Buffer)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(si).InfoMaxVal(si), ValueFormat), 0, Buffer, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Buffer, 3)
                ' Binding rules are taken from the design-level entry _looks(0), not from analysis
                ' si.
                PlotFrameLayout.AddBindingRules(_looks(0), Buffer)

                ' Each design sets its own tab stops and column headings, and the headings must
                ' line up with the cells the same design writes per row below. HP3 writes five
                ' cells; HP3A, HP4, HP5 and HP8 write six; HP6, HP7, HPGeneral and HP9 write
                ' eight. A design not listed here gets only the title lines, and the row Select
                ' Case also writes nothing for it.
                Select Case _looks(0).GSDesign
                    Case Enums.Design.HP3
                        ' After the count come seven positions and then seven flags, matching the
                        ' count of 7. The other layouts pass nine of each to SetNineTabs.
                        AutoReportModule.SetTabs(temprule, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(temprule, Buffer)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Buffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)
                    Case Enums.Design.HP3A, Enums.Design.HP4
                        ' HP3A shares HP4's layout but always forces the Hi-side convention by
                        ' writing 2 into the shared _looks(0).AlternativeHypo. The row code below
                        ' reads that same field, so header and rows agree.
                        If _looks(0).GSDesign = Enums.Design.HP3A Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        AutoReportModule.SetNineTabs(temprule, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(temprule, Buffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)
                    Case Enums.Design.HP5
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        AutoReportModule.SetNineTabs(temprule, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(temprule, Buffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)
                    Case Enums.Design.HP6, Enums.Design.HP7
                        If _looks(0).GSDesign = Enums.Design.HP6 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Buffer)
                        ' Only the order of the two group headings depends on the side; the column
                        ' headings written after the ruler are the same for both sides.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        End If
                        ' Eight-column ruler: six stops carry flag 1 here, against four in the
                        ' six-column layouts.
                        AutoReportModule.SetNineTabs(temprule, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(temprule, Buffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)
                    Case Enums.Design.HP8
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        AutoReportModule.SetNineTabs(temprule, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(temprule, Buffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)
                    Case Enums.Design.HPGeneral, Enums.Design.HP9
                        ' Same layout as HP6/HP7. HPGeneral forces AlternativeHypo = 2 the way HP6
                        ' does, and HP9 keeps whatever side is already set.
                        If _looks(0).GSDesign = Enums.Design.HPGeneral Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Buffer)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                        End If
                        AutoReportModule.SetNineTabs(temprule, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(temprule, Buffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)
                End Select
            End If
            ' Row counts looks written, and once it is above 0 it keeps the header branch from
            ' running again.
            Row = Row + 1

            ' The marker prefix goes only on the information cell of the last row of the final
            ' analysis, and only when Count equals Threshold. For example, si = 5, Count = 5 and
            ' Threshold = 5 mark row 5 alone, while Threshold = 6 marks nothing.
            If si = Count And IPOS = Count And Count = Threshold Then
                tempstr = StringTable.ReadString(195739)
            Else
                tempstr = ""
            End If
            ' Cells is reallocated to 21 empty entries for each row, so no value from the previous
            ' look carries into a cell this row leaves unset, such as a skipped Z cell.
            ReDim Cells(20)
            Select Case _looks(0).GSDesign
                Case Enums.Design.HP3
                    Cells(0) = IPOS.ToString()
                    ' The guard tests the Z of analysis si, but the value shown is the Z of look
                    ' IPOS. While _looks(si).Z holds the sentinel -1.7E+308, this cell stays empty
                    ' on every row.
                    If _looks(si).Z <> -1.7E+308 Then Cells(1) = ListSamples.FormatNumberValue(_looks(IPOS).Z, SponsorName)
                    ' With AlternativeHypo = 2 the upper bound HiBndZ is shown, otherwise the
                    ' lower bound LoBndZ; each value passes through TenToMissing before
                    ' formatting.
                    If _looks(0).AlternativeHypo = 2 Then
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.HiBndZ(IPOS)), NullHypothesisText)
                    Else
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.LoBndZ(IPOS)), NullHypothesisText)
                    End If
                    ' The information proportion for look IPOS is read from analysis si, not from
                    ' _looks(IPOS).
                    Cells(3) = tempstr & ListSamples.FormatNumberValue(_looks(si).InfoPropsAct(IPOS), PropsFormat)
                    ' Status starts as a default label and is cleared when look IPOS holds the
                    ' sentinel Z. It becomes the crossing label only when Z passes the shown
                    ' bound. On the Hi side with a bound of 2.3, Z = 2.5 gives the crossing label
                    ' and Z = 2.0 keeps the default.
                    BndString = StringTable.ReadString(1119611)
                    If _looks(IPOS).Z = -1.7E+308 Then
                        BndString = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then BndString = StringTable.ReadString(1119628)
                        Else
                            If _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then BndString = StringTable.ReadString(1119628)
                        End If
                    End If
                    Cells(4) = BndString
                    ' Looks after si are not reached yet, so their Z and status cells are blanked.
                    ' The bound and information columns stay filled, showing the planned
                    ' boundaries for later looks.
                    If si < IPOS Then
                        Cells(1) = ""
                        Cells(4) = ""
                    End If
                    AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Buffer, "", 0)
                Case Enums.Design.HP3A, Enums.Design.HP4
                    Cells(0) = IPOS.ToString()
                    If _looks(si).Z <> -1.7E+308 Then Cells(1) = ListSamples.FormatNumberValue(_looks(IPOS).Z, SponsorName)
                    ' Reasserts the HP3A side on each row; the value matches what the header
                    ' branch already wrote.
                    If _looks(0).GSDesign = Enums.Design.HP3A Then _looks(0).AlternativeHypo = 2
                    If _looks(0).AlternativeHypo = 2 Then
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BH.LoBndZ(IPOS)), NullHypothesisText)
                    Else
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BH.HiBndZ(IPOS)), NullHypothesisText)
                    End If
                    Cells(4) = tempstr & ListSamples.FormatNumberValue(_looks(si).InfoPropsAct(IPOS), PropsFormat)
                    BndString = StringTable.ReadString(1119611)
                    If _looks(IPOS).Z = -1.7E+308 Then
                        BndString = ""
                    Else
                        ' BE is tested before BH, so a Z beyond both bounds gets the BE label. On
                        ' the Lo side the tests mirror: Z below BE.LoBndZ or above BH.HiBndZ.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119679)
                            ElseIf _looks(IPOS).Z < _looks(si).BH.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119679)
                            ElseIf _looks(IPOS).Z > _looks(si).BH.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119716)
                            End If
                        End If
                    End If
                    Cells(5) = BndString
                    If si < IPOS Then
                        Cells(1) = ""
                        Cells(5) = ""
                    End If
                    AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)
                Case Enums.Design.HP5
                    Cells(0) = IPOS.ToString()
                    If _looks(si).Z <> -1.7E+308 Then Cells(1) = ListSamples.FormatNumberValue(_looks(IPOS).Z, SponsorName)

                    ' HP5 and HP8 pair BE with BFE rather than BH, taking opposite ends of the
                    ' two: Hi for BE with Lo for BFE when AlternativeHypo = 2, and the reverse
                    ' otherwise.
                    If _looks(0).AlternativeHypo = 2 Then
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.LoBndZ(IPOS)), NullHypothesisText)
                    Else
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.HiBndZ(IPOS)), NullHypothesisText)
                    End If

                    Cells(4) = tempstr & ListSamples.FormatNumberValue(_looks(si).InfoPropsAct(IPOS), PropsFormat)
                    BndString = StringTable.ReadString(1119611)
                    If _looks(IPOS).Z = -1.7E+308 Then
                        BndString = ""
                    Else
                        ' Same precedence as the HP4 branch, with BFE in place of BH and its own
                        ' pair of labels. On the Hi side with BE.HiBndZ = 2.8 and BFE.LoBndZ =
                        ' 0.2, Z = 0.1 gives the second label and Z = 1.5 keeps the default.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119753)
                            ElseIf _looks(IPOS).Z < _looks(si).BFE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119753)
                            ElseIf _looks(IPOS).Z > _looks(si).BFE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If

                    Cells(5) = BndString

                    If si < IPOS Then
                        Cells(1) = ""
                        Cells(5) = ""
                    End If

                    AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)
                ' HP6 and HP7 show four boundary sets at once, so the status test below is a
                ' nested ladder rather than two comparisons.
                Case Enums.Design.HP6, Enums.Design.HP7
                    Cells(0) = IPOS.ToString()
                    If _looks(si).Z <> -1.7E+308 Then Cells(1) = ListSamples.FormatNumberValue(_looks(IPOS).Z, SponsorName)
                    If _looks(0).GSDesign = Enums.Design.HP6 Then _looks(0).AlternativeHypo = 2
                    ' The four bound columns come in fixed order BE, BFE, BH, BFH. The Hi side
                    ' shows BE.Hi, BFE.Lo, BH.Lo and BFH.Hi, and the other side swaps every Hi and
                    ' Lo.
                    If _looks(0).AlternativeHypo = 2 Then
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BH.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFH.HiBndZ(IPOS)), NullHypothesisText)
                    Else
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BH.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFH.LoBndZ(IPOS)), NullHypothesisText)
                    End If

                    Cells(6) = tempstr & ListSamples.FormatNumberValue(_looks(si).InfoPropsAct(IPOS), PropsFormat)
                    BndString = StringTable.ReadString(1119611)
                    If _looks(IPOS).Z = -1.7E+308 Then
                        BndString = ""
                    Else
                        ' Branch order decides the label. Z above BFH.HiBndZ is split three ways
                        ' by BE.HiBndZ and BFE.LoBndZ. Next, Z below BFE.LoBndZ is split by
                        ' BH.LoBndZ. Last come the single-bound cases for BH and BE, which reuse
                        ' the HP4 labels. With BFH.Hi = 1, BE.Hi = 2.5, BFE.Lo = 0.8 and BH.Lo =
                        ' 0.2, Z = 3 gives the first nested label, Z = 1.5 the third and Z = 0.5
                        ' the fifth.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(IPOS).Z > _looks(si).BFH.HiBndZ(IPOS) Then
                                If _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119819)
                                ElseIf _looks(IPOS).Z < _looks(si).BFE.LoBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119866)
                                Else
                                    BndString = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(IPOS).Z < _looks(si).BFE.LoBndZ(IPOS) Then
                                If _looks(IPOS).Z < _looks(si).BH.LoBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119950)
                                Else
                                    BndString = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(IPOS).Z < _looks(si).BH.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119716)
                            ElseIf _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Mirror of the Hi-side ladder: every comparison flips and each Hi
                            ' bound becomes Lo and vice versa, with the same labels in the same
                            ' positions.
                            If _looks(IPOS).Z < _looks(si).BFH.LoBndZ(IPOS) Then
                                If _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119819)
                                ElseIf _looks(IPOS).Z > _looks(si).BFE.HiBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119866)
                                Else
                                    BndString = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(IPOS).Z > _looks(si).BFE.HiBndZ(IPOS) Then
                                If _looks(IPOS).Z > _looks(si).BH.HiBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119950)
                                Else
                                    BndString = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(IPOS).Z > _looks(si).BH.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119716)
                            ElseIf _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If

                    Cells(7) = BndString

                    ' For looks after si the eight-column row blanks only Z and status, cells 1
                    ' and 7, and keeps the four bounds and the information value.
                    If si < IPOS Then
                        Cells(1) = ""
                        Cells(7) = ""
                    End If
                    AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Buffer, "", 0)
                ' HP8 writes the same cells, bounds and labels as HP5.
                Case Enums.Design.HP8
                    Cells(0) = IPOS.ToString()
                    If _looks(si).Z <> -1.7E+308 Then Cells(1) = ListSamples.FormatNumberValue(_looks(IPOS).Z, SponsorName)

                    If _looks(0).AlternativeHypo = 2 Then
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.LoBndZ(IPOS)), NullHypothesisText)
                    Else
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.HiBndZ(IPOS)), NullHypothesisText)
                    End If
                    Cells(4) = tempstr & ListSamples.FormatNumberValue(_looks(si).InfoPropsAct(IPOS), PropsFormat)
                    BndString = StringTable.ReadString(1119611)
                    If _looks(IPOS).Z = -1.7E+308 Then
                        BndString = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119753)
                            ElseIf _looks(IPOS).Z < _looks(si).BFE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119753)
                            ElseIf _looks(IPOS).Z > _looks(si).BFE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If
                    Cells(5) = BndString
                    If si < IPOS Then
                        Cells(1) = ""
                        Cells(5) = ""
                    End If
                    AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)
                Case Enums.Design.HPGeneral, Enums.Design.HP9
                    Cells(0) = IPOS.ToString()
                    If _looks(si).Z <> -1.7E+308 Then Cells(1) = ListSamples.FormatNumberValue(_looks(IPOS).Z, SponsorName)
                    ' HPGeneral forces the Hi side like HP6; HP9 follows the current
                    ' AlternativeHypo like HP7.
                    If _looks(0).GSDesign = Enums.Design.HPGeneral Then _looks(0).AlternativeHypo = 2
                    If _looks(0).AlternativeHypo = 2 Then
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BH.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFH.HiBndZ(IPOS)), NullHypothesisText)
                    Else
                        Cells(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BE.LoBndZ(IPOS)), NullHypothesisText)
                        Cells(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFE.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BH.HiBndZ(IPOS)), NullHypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(si).BFH.LoBndZ(IPOS)), NullHypothesisText)
                    End If
                    Cells(6) = tempstr & ListSamples.FormatNumberValue(_looks(si).InfoPropsAct(IPOS), PropsFormat)
                    BndString = StringTable.ReadString(1119611)
                    If _looks(IPOS).Z = -1.7E+308 Then
                        BndString = ""
                    Else
                        ' Same label ladder as the HP6/HP7 branch, with identical bounds and
                        ' precedence.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(IPOS).Z > _looks(si).BFH.HiBndZ(IPOS) Then
                                If _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119819)
                                ElseIf _looks(IPOS).Z < _looks(si).BFE.LoBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119866)
                                Else
                                    BndString = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(IPOS).Z < _looks(si).BFE.LoBndZ(IPOS) Then
                                If _looks(IPOS).Z < _looks(si).BH.LoBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119950)
                                Else
                                    BndString = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(IPOS).Z < _looks(si).BH.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119716)
                            ElseIf _looks(IPOS).Z > _looks(si).BE.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Lo-side mirror, identical to the HP6/HP7 one.
                            If _looks(IPOS).Z < _looks(si).BFH.LoBndZ(IPOS) Then
                                If _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119819)
                                ElseIf _looks(IPOS).Z > _looks(si).BFE.HiBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119866)
                                Else
                                    BndString = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(IPOS).Z > _looks(si).BFE.HiBndZ(IPOS) Then
                                If _looks(IPOS).Z > _looks(si).BH.HiBndZ(IPOS) Then
                                    BndString = StringTable.ReadString(1119950)
                                Else
                                    BndString = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(IPOS).Z > _looks(si).BH.HiBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119716)
                            ElseIf _looks(IPOS).Z < _looks(si).BE.LoBndZ(IPOS) Then
                                BndString = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If
                    Cells(7) = BndString
                    If si < IPOS Then
                        Cells(1) = ""
                        Cells(7) = ""
                    End If
                    AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Buffer, "", 0)
            End Select
        Next
        ' The footer is written only when the table is for the final look and Count equals
        ' Threshold, the same condition under which the last row got its marker.
        If si = Count And si = Threshold Then
            bigstr = StringTable.ReadString(1120034)
            ' Ratio of the final look's information value on _looks(Count) to the value at the
            ' same index on _looks(0); for example, 1.08 / 1.2 gives 0.9. Because this is a Double
            ' division, a zero denominator yields infinity or NaN rather than an exception.
            Dim temp As Double = _looks(Count).InfoVal(Count) / _looks(0).InfoVal(Count)
            ' The ratio uses PropsFormat, the same format as the information column, and sits
            ' between two looked-up strings.
            AutoReportModule.AddFooterText(bigstr & ListSamples.FormatNumberValue(temp, PropsFormat) & StringTable.ReadString(201514), 0, Buffer, 0)
        End If
        ' Runs once, after every row and any footer have been appended, so the call sees the whole
        ' table in Buffer.
        AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
