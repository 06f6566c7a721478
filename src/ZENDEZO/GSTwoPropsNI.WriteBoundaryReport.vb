' Writes one boundary table into Report for the analysis at look icon. The table has a header
' block (title, fixed null value, alternative hypothesis, NIM, binding rules and column headings
' picked by _looks(0).GSDesign) and then one row per look from 1 to EntryCount. Each row shows the
' look number, the observed Z, the design's boundary Z values read from _looks(icon), the actual
' information proportion, and a decision label found by comparing Z with those boundaries. Looks
' later than icon keep their boundaries but have Z and decision blanked. irow returns the row
' count, and designs 2, 5 and 8 set _looks(0).AlternativeHypo to 2 as a lasting side effect.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

#Region "Message Display"

    ''' <summary>
    ''' icon selects the look whose bound arrays (BE, BH, BFE, BFH) and InfoPropsAct supply every
    ''' row's boundaries and proportions, while each row's Z comes from _looks(m). irow is reset
    ''' here and handed back equal to EntryCount, e.g. 4 for EntryCount = 4. If EntryCount is below
    ''' 1 the loop never runs, so irow stays 0 and not even the header is written.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal icon As Integer, ByRef irow As Integer)

        Dim m As Integer
        ' n is used only inside the header branch, where it goes to the tab setter and then to
        ' ApplyRulerJustifications.
        Dim n As Reporting2.RulerType
        Dim AuxStr As String
        ' Marks that the header block has already been written during this call.
        Dim m_FirstTime As Integer
        ' Prefix put in front of the information proportion; it is empty on every row but one
        ' special final row.
        Dim order As String
        Dim LooVal As String

        ' Both counters start at zero so the header test below fires on the first pass of the
        ' loop.
        irow = 0
        m_FirstTime = 0

        ' Clears the zeroth cumulative low-spending entry of look icon's BE bound before writing;
        ' nothing else in this method reads LoSpentCum.
        _looks(icon).BE.LoSpentCum(0) = 0

        For m = 1 To EntryCount

            ' irow and m_FirstTime are both 0 only before the first increment, so the header block
            ' is written once per call, on m = 1, and later passes go straight to the row.
            If irow = 0 Or m_FirstTime = 0 Then
                m_FirstTime = 1
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & icon.ToString, 0, Report)
                ' The fixed null value shown is look icon's own entry of InfoMaxVal, formatted
                ' with InfoFormat.
                Call AutoReportModule.AppendFormattedNumber("A Common (Fixed) Hypothesis Test Null", 0, ListSamples.FormatNumberValue(_looks(icon).InfoMaxVal(icon), InfoFormat), 0, Report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Report, 3)
                Call PlotFrameLayout.AddBindingRules(_looks(0), Report)
                ' Headings and tab stops depend on the design. A GSDesign outside 1 to 9 writes no
                ' headings here, and no rows in the row Select below, though irow still counts
                ' every pass.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Seven stop positions followed by seven flags, one per stop, for the
                        ' five-column layout of design 1.
                        AutoReportModule.SetTabs(n, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(n, Report)
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 2, 3
                        ' Design 2 always reports with AlternativeHypo = 2. The assignment stays
                        ' in _looks(0) after this call and also drives the direction tests in the
                        ' row branch.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        ' Nine stop positions followed by nine flags for the six-column layout
                        ' shared by designs 2, 3, 4 and 7.
                        Call AutoReportModule.SetNineTabs(n, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(n, Report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 4
                        ' Design 4 writes the same first heading line and ruler as designs 2 and
                        ' 3, but different labels in the second heading line.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Call AutoReportModule.SetNineTabs(n, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(n, Report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 5, 6
                        ' Design 5 always uses AlternativeHypo = 2, the same way design 2 does.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Four-boundary designs get an extra heading line above the usual two.
                        Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
                        ' The two group labels swap places with AlternativeHypo, matching the swap
                        ' of upper and lower bounds in the row columns below.
                        If _looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        End If
                        ' A tighter nine-stop ruler whose six 1 flags cover the extra bound
                        ' columns of the eight-column layout.
                        Call AutoReportModule.SetNineTabs(n, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(n, Report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 7
                        ' Design 7 headings and ruler are identical to those of design 4.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Call AutoReportModule.SetNineTabs(n, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(n, Report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 8, 9
                        ' Design 8 forces AlternativeHypo = 2 the same way design 5 does; the rest
                        ' of this branch repeats designs 5 and 6.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
                        If _looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        End If
                        Call AutoReportModule.SetNineTabs(n, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(n, Report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                End Select
            End If

            ' Counts every pass, including passes for a design with no matching row branch.
            irow = irow + 1

            ' For example, with EntryCount = BaseIndex = 3 and icon = 3, only the row for m = 3
            ' gets the prefix; with icon = 2 no row does.
            If icon = EntryCount And m = EntryCount And EntryCount = BaseIndex Then order = StringTable.ReadString(195739) Else order = ""

            ' A fresh 21-slot array for each row, so no text from the previous row carries over;
            ' slots not assigned below stay Nothing.
            ReDim RowBuffer(20)

            ' Each design fills a different set of columns. The pattern is: look number, Z,
            ' bounds, information proportion, decision.
            Select Case _looks(0).GSDesign
                Case 1
                    RowBuffer(0) = m.ToString
                    ' -1.7E+308 marks a missing Z. This test reads look icon's Z, so if that is
                    ' missing the Z column stays empty on every row; otherwise each row shows its
                    ' own look's Z.
                    If _looks(icon).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, Units)
                    End If
                    ' A one-bound design shows only the BE bound on the tested side: the upper
                    ' bound when AlternativeHypo is 2, the lower bound otherwise.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.HiBndZ(m)), Subtitle)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.LoBndZ(m)), Subtitle)
                    End If
                    ' Only this column receives the order prefix, so the special final row shows
                    ' it before the proportion.
                    RowBuffer(3) = order & ListSamples.FormatNumberValue(_looks(icon).InfoPropsAct(m), PropsFormat)

                    AuxStr = ""
                    ' The label appears only when Z lies strictly beyond the single bound. For
                    ' example, with HiBndZ(m) = 2.3, a Z of 2.5 gets the label, while a Z of 2.3
                    ' does not.
                    If _looks(m).Z = -1.7E+308 Then
                        AuxStr = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                AuxStr = StringTable.ReadString(1119628)
                            End If
                        Else
                            If _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                AuxStr = StringTable.ReadString(1119628)
                            End If
                        End If
                    End If
                    RowBuffer(4) = (AuxStr)
                    ' Looks after the current one have no observed result yet, so their Z and
                    ' decision are blanked while their planned bound and proportion stay visible.
                    If icon < m Then
                        RowBuffer(1) = ""
                        RowBuffer(4) = ""
                    End If

                    ' Five filled columns go out, matching the five-column heading.
                    Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, _
                            RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)
                ' Designs 2 and 3 show the BE bound and the BH bound, which sit on opposite sides
                ' of the test direction.
                Case 2, 3
                    RowBuffer(0) = m.ToString
                    If _looks(icon).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, Units)
                    End If
                    ' Repeats the header's forcing so the direction below is right even when this
                    ' branch is reached without it.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                    ' With AlternativeHypo 2, the columns are BE upper then BH lower; otherwise
                    ' the sides swap, giving BE lower then BH upper.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.HiBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BH.LoBndZ(m)), Subtitle)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.LoBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BH.HiBndZ(m)), Subtitle)
                    End If
                    RowBuffer(4) = (order & ListSamples.FormatNumberValue(_looks(icon).InfoPropsAct(m), PropsFormat))
                    RowBuffer(5) = ""
                    If _looks(m).Z = -1.7E+308 Then
                        RowBuffer(5) = ""
                    Else
                        ' BE is tested first, so it wins if both tests hold. With BE.Hi = 2.0 and
                        ' BH.Lo = -0.5, a Z of 2.1 gets the BE label, -0.7 gets the BH label, and
                        ' 0.3 gets none.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119679)
                            ElseIf (_looks(m).Z < _looks(icon).BH.LoBndZ(m)) Then
                                RowBuffer(5) = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119679)
                            ElseIf _looks(m).Z > _looks(icon).BH.HiBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119716)
                            End If
                        End If
                    End If
                    ' Blanking happens after the label is chosen, so future looks lose any label
                    ' that their stored Z would produce.
                    If icon < m Then
                        RowBuffer(1) = ""
                        RowBuffer(5) = ""
                    End If

                    Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _
                                RowBuffer(5), 0, Report, "", 0)

                ' Design 4 pairs the BE bound with the BFE bound on the opposite side, and uses
                ' its own pair of decision labels.
                Case 4
                    RowBuffer(0) = m.ToString
                    If _looks(icon).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, Units)
                    End If
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.HiBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.LoBndZ(m)), Subtitle)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.LoBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.HiBndZ(m)), Subtitle)
                    End If
                    RowBuffer(4) = (order & ListSamples.FormatNumberValue(_looks(icon).InfoPropsAct(m), PropsFormat))
                    RowBuffer(5) = ""
                    If _looks(m).Z = -1.7E+308 Then
                        RowBuffer(5) = ""
                    Else
                        ' Same ladder as designs 2 and 3, with BFE in place of BH. Each comparison
                        ' is strict, so a Z equal to a bound gets no label.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119753)
                            ElseIf (_looks(m).Z < _looks(icon).BFE.LoBndZ(m)) Then
                                RowBuffer(5) = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119753)
                            ElseIf (_looks(m).Z > _looks(icon).BFE.HiBndZ(m)) Then
                                RowBuffer(5) = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If
                    If icon < m Then
                        RowBuffer(1) = ""
                        RowBuffer(5) = ""
                    End If
                    Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _
                            RowBuffer(5), 0, Report, "", 0)

                ' Designs 5 and 6 show all four bounds: BE, BFE, BH, BFH.
                Case 5, 6
                    RowBuffer(0) = m.ToString
                    If _looks(icon).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, Units)
                    End If
                    ' Design 5 repeats the forcing from its header.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                    ' With AlternativeHypo 2, the columns are BE upper, BFE lower, BH lower, BFH
                    ' upper. Otherwise each bound swaps side.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.HiBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.LoBndZ(m)), Subtitle)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BH.LoBndZ(m)), Subtitle)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFH.HiBndZ(m)), Subtitle)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.LoBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.HiBndZ(m)), Subtitle)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BH.HiBndZ(m)), Subtitle)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFH.LoBndZ(m)), Subtitle)
                    End If
                    ' With four bound columns, the proportion moves to slot 6 and the decision to
                    ' slot 7.
                    RowBuffer(6) = (order & ListSamples.FormatNumberValue(_looks(icon).InfoPropsAct(m), PropsFormat))
                    RowBuffer(7) = ""
                    If _looks(m).Z = -1.7E+308 Then
                        RowBuffer(7) = ""
                    Else
                        ' The ladder tests BFH first. Past BFH, BE and BFE pick one of three
                        ' labels; otherwise BFE, then BH, then BE decide. Example: BE.Hi = 2.5,
                        ' BFE.Lo = 0.5, BH.Lo = -2, BFH.Hi = 1.0. A Z of 1.8 passes BFH but
                        ' neither BE nor BFE, giving the third label. A Z of 0.2 is below BFE but
                        ' above BH, giving the BFE-only label.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(m).Z > _looks(icon).BFH.HiBndZ(m) Then
                                If _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119819)
                                ElseIf (_looks(m).Z < _looks(icon).BFE.LoBndZ(m)) Then
                                    RowBuffer(7) = StringTable.ReadString(1119866)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(m).Z < _looks(icon).BFE.LoBndZ(m)) Then
                                If _looks(m).Z < _looks(icon).BH.LoBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119950)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(m).Z < _looks(icon).BH.LoBndZ(m) Then
                                ' These last two cases reuse the labels that designs 2 and 3 use
                                ' for crossing BH and BE.
                                RowBuffer(7) = StringTable.ReadString(1119716)
                            ElseIf _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Mirror of the ladder above with every inequality reversed and the
                            ' opposite side of each bound, for AlternativeHypo other than 2.
                            If _looks(m).Z < _looks(icon).BFH.LoBndZ(m) Then
                                If _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119819)
                                ElseIf (_looks(m).Z > _looks(icon).BFE.HiBndZ(m)) Then
                                    RowBuffer(7) = StringTable.ReadString(1119866)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(m).Z > _looks(icon).BFE.HiBndZ(m)) Then
                                If _looks(m).Z > _looks(icon).BH.HiBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119950)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(m).Z > _looks(icon).BH.HiBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119716)
                            ElseIf _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If
                    ' Future looks are blanked exactly as in the other designs, here in the
                    ' eight-column positions.
                    If icon < m Then
                        RowBuffer(1) = ""
                        RowBuffer(7) = ""
                    End If
                    ' Eight filled columns go out, matching the eight-column heading.
                    Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _
                        RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)

                ' Design 7 matches design 4 in columns and labels, but leaves AlternativeHypo as
                ' it is.
                Case 7
                    RowBuffer(0) = m.ToString
                    If _looks(icon).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, Units)
                    End If
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.HiBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.LoBndZ(m)), Subtitle)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.LoBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.HiBndZ(m)), Subtitle)
                    End If
                    RowBuffer(4) = (order & ListSamples.FormatNumberValue(_looks(icon).InfoPropsAct(m), PropsFormat))
                    RowBuffer(5) = ""
                    If _looks(m).Z = -1.7E+308 Then
                        RowBuffer(5) = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119753)
                            ElseIf (_looks(m).Z < _looks(icon).BFE.LoBndZ(m)) Then
                                RowBuffer(5) = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                RowBuffer(5) = StringTable.ReadString(1119753)
                            ElseIf (_looks(m).Z > _looks(icon).BFE.HiBndZ(m)) Then
                                RowBuffer(5) = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If
                    If icon < m Then
                        RowBuffer(1) = ""
                        RowBuffer(5) = ""
                    End If
                    Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _
                            RowBuffer(5), 0, Report, "", 0)

                ' Designs 8 and 9 repeat designs 5 and 6 exactly, with design 8 forcing
                ' AlternativeHypo = 2.
                Case 8, 9
                    RowBuffer(0) = m.ToString
                    If _looks(icon).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, Units)
                    End If
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.HiBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.LoBndZ(m)), Subtitle)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BH.LoBndZ(m)), Subtitle)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFH.HiBndZ(m)), Subtitle)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BE.LoBndZ(m)), Subtitle)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFE.HiBndZ(m)), Subtitle)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BH.HiBndZ(m)), Subtitle)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(icon).BFH.LoBndZ(m)), Subtitle)
                    End If
                    RowBuffer(6) = (order & ListSamples.FormatNumberValue(_looks(icon).InfoPropsAct(m), PropsFormat))
                    RowBuffer(7) = ""
                    If _looks(m).Z = -1.7E+308 Then
                        RowBuffer(7) = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Same BFH-first ladder as designs 5 and 6: a Z past BFH is split by
                            ' BE and BFE into three labels; otherwise BFE, then BH, then BE
                            ' decide.
                            If _looks(m).Z > _looks(icon).BFH.HiBndZ(m) Then
                                If _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119819)
                                ElseIf (_looks(m).Z < _looks(icon).BFE.LoBndZ(m)) Then
                                    RowBuffer(7) = StringTable.ReadString(1119866)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(m).Z < _looks(icon).BFE.LoBndZ(m)) Then
                                If _looks(m).Z < _looks(icon).BH.LoBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119950)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(m).Z < _looks(icon).BH.LoBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119716)
                            ElseIf _looks(m).Z > _looks(icon).BE.HiBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Mirror ladder for AlternativeHypo other than 2, with each bound's
                            ' opposite side and reversed comparisons.
                            If _looks(m).Z < _looks(icon).BFH.LoBndZ(m) Then
                                If _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119819)
                                ElseIf (_looks(m).Z > _looks(icon).BFE.HiBndZ(m)) Then
                                    RowBuffer(7) = StringTable.ReadString(1119866)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(m).Z > _looks(icon).BFE.HiBndZ(m)) Then
                                If _looks(m).Z > _looks(icon).BH.HiBndZ(m) Then
                                    RowBuffer(7) = StringTable.ReadString(1119950)
                                Else
                                    RowBuffer(7) = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(m).Z > _looks(icon).BH.HiBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119716)
                            ElseIf _looks(m).Z < _looks(icon).BE.LoBndZ(m) Then
                                RowBuffer(7) = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If
                    If icon < m Then
                        RowBuffer(1) = ""
                        RowBuffer(7) = ""
                    End If
                    Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _
                            RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
            End Select
        Next m

        ' The footer uses the same condition that gave the last row its order prefix: the current
        ' look is the last one and EntryCount equals BaseIndex.
        If (icon = EntryCount) And (EntryCount = BaseIndex) Then
            LooVal = StringTable.ReadString(1120034)
            ' The value is the ratio of the last look's information to _looks(0)'s information at
            ' that look. For example, 95 over 100 is formatted with PropsFormat as 0.95, followed
            ' by the closing ").".
            Call AutoReportModule.AddFooterText(LooVal & ListSamples.FormatNumberValue(_looks(EntryCount).InfoVal(EntryCount) / _looks(0).InfoVal(EntryCount), PropsFormat) & ").", 0, Report, 0)
        End If
        ' Runs after all rows and the footer, so the layout applies to the whole table just
        ' written.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
                1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class

End Namespace
