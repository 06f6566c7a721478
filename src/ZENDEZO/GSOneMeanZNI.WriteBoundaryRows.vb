' Writes one boundary table to ReportSink for a single analysis: a heading block, one row per
' look, an optional footer, and a closing keep-together layout call. Looks(0).GSDesign picks the
' column set and the decision rules. Looks(0).AlternativeHypo picks whether each boundary is read
' from HiBndZ or LoBndZ, and designs 2, 5 and 8 overwrite that field with 2 as a side effect.
' Boundaries and information proportions come from Looks(AnalysisNum), indexed by look, while each
' row's Z comes from Looks(SimNum). Looks after AnalysisNum are still listed with their
' boundaries, but their Z and decision cells are blanked.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

    ''' <summary>
    ''' Builds the whole table for AnalysisNum in one pass and hands each row to AutoReportModule
    ''' through the shared _rowValues buffer. On return NextRowNum holds the number of rows written,
    ''' which is LookCount when LookCount is at least 1. When LookCount is below 1 the loop body
    ''' never runs, so no heading or rows are written; the footer test and the layout call still
    ''' run.
    ''' </summary>
    Private Sub WriteBoundaryRows(ByVal AnalysisNum As Integer, ByRef NextRowNum As Integer)
        ' Filled by SetTabs or SetNineTabs inside the heading branch and applied to ReportSink
        ' straight away, so it is set only on the first loop pass.
        Dim Ruler As Reporting2.RulerType
        Dim CurrencyStr, LookStr, RejectStr As String
        ' Set to 1 on the first pass. From then on NextRowNum is also nonzero, so the heading test
        ' below fails for every later look and the heading is written once per call.
        Dim HeadingDone As Integer = 0
        Dim SimNum As Integer

        ' Any value passed in by the caller is discarded here; the ByRef parameter only carries
        ' the row count back out.
        NextRowNum = 0

        '##########################################################

        Looks(AnalysisNum).BE.LoSpentCum(0) = 0
        ' SimNum walks every look from 1 to LookCount whatever AnalysisNum is, so a table for
        ' analysis 2 of 4 still has rows for looks 3 and 4. SimNum indexes the boundary arrays of
        ' Looks(AnalysisNum) and also selects Looks(SimNum) for the Z value.
        For SimNum = 1 To LookCount
            ' True only on the first pass, because HeadingDone becomes 1 and NextRowNum is already
            ' 1 by the second pass.
            If NextRowNum = 0 Or HeadingDone = 0 Then
                HeadingDone = 1
                ' The title is the looked-up string with the analysis number appended; for
                ' example, AnalysisNum = 3 appends "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & AnalysisNum.ToString, 0, ReportSink)
                ' InfoMaxVal is read from Looks(AnalysisNum) at index AnalysisNum. The next three
                ' values come from Looks(0), which supplies every design-wide setting this method
                ' reads.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(AnalysisNum).InfoMaxVal(AnalysisNum), _numberFormat2), 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Mean2Design.ToString, 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, ReportSink, 3)

                ' Called before the design-specific column titles, so its output sits between the
                ' summary values and the table header in ReportSink.
                PlotFrameLayout.AddBindingRules(Looks(0), ReportSink)
                ' The heading layout must stay in step with the row Select Case below. Design 1
                ' sends five cells per row, designs 2, 3, 4 and 7 send six, and designs 5, 6, 8
                ' and 9 send eight, so changing one design's columns means editing both blocks.
                Select Case Looks(0).GSDesign
                    Case 1
                        ' SetTabs takes the stop count, then that many positions, then one value
                        ' per stop: here 7 positions from 0.5 to 6.9 followed by 7 values.
                        AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, _
                                      0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportSink)
                        ' A first title line whose first cell is empty, followed by the line of
                        ' per-column titles.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, _
                                StringTable.ReadString(193437), 0, ReportSink)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, _
                                StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, _
                                StringTable.ReadString(831137), 0, ReportSink)

                    Case 2, 3
                        ' Writes 2 into the shared Looks(0), so every later read in this call sees
                        ' 2 for design 2. Design 3 keeps whatever value AlternativeHypo already
                        ' held.
                        If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        ' Nine stops: the count 9, nine positions from 0.5 to 7, then nine values
                        ' of which stops two to five take 1.
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, _
                                      0, 1, 1, 1, 1, _
                                      0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportSink)
                        ' Six column titles, one for each cell that designs 2 and 3 send per row.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, _
                                StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, _
                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)

                    ' Design 4 uses the same tab layout as designs 2 and 3 but never changes
                    ' AlternativeHypo, and its third and fourth column titles differ.
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, _
                                      0, 1, 1, 1, 1, _
                                      0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportSink)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, _
                                StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, _
                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)

                    Case 5, 6
                        ' Design 5 forces AlternativeHypo to 2 in the same way as design 2. The
                        ' resulting value then decides which of two group titles comes first on
                        ' the title line below.
                        If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, ReportSink)
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                    StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, _
                                    StringTable.ReadString(193437), 0, ReportSink)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                    StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, _
                                    StringTable.ReadString(193437), 0, ReportSink)
                        End If
                        ' The stops sit closer together (1.55 to 5.2) to make room for eight
                        ' cells, and stops six and seven take 1 where the six-cell layouts use 0.
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, _
                                      0, 1, 1, 1, 1, _
                                      1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportSink)
                        ' Eight column titles, one for each cell that designs 5 and 6 send per
                        ' row.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, _
                                StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, _
                                StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, _
                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)

                    ' Design 7 repeats design 4's heading exactly.
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, _
                                      0, 1, 1, 1, 1, _
                                      0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportSink)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, _
                                StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, _
                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)

                    ' Designs 8 and 9 repeat the heading of designs 5 and 6, with design 8 forcing
                    ' AlternativeHypo to 2.
                    Case 8, 9
                        If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, ReportSink)
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                    StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, _
                                    StringTable.ReadString(193437), 0, ReportSink)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, _
                                    StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, _
                                    StringTable.ReadString(193437), 0, ReportSink)
                        End If
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, _
                                      0, 1, 1, 1, 1, _
                                      1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportSink)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, _
                                StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, _
                                StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, _
                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                End Select
            End If
            ' Incremented before the row is built; from here on it is nonzero, which is what
            ' blocks the heading on later passes.
            NextRowNum = NextRowNum + 1
            ' The marker string is prefixed to the information cell only on the last row of the
            ' table, and only when this is the final analysis and that analysis equals
            ' _completedStages. For example, with LookCount = 4 and _completedStages = 4,
            ' AnalysisNum = 4 marks row 4, while AnalysisNum = 3 marks no row.
            If AnalysisNum = LookCount And SimNum = LookCount And LookCount = _completedStages Then
                CurrencyStr = StringTable.ReadString(195739)
            Else
                CurrencyStr = ""
            End If
            ' A fresh 21-slot array is allocated for each row. Cells that a row leaves unset, such
            ' as the Z cell in the -1.7E+308 case, are therefore Nothing rather than a value left
            ' over from the previous row.
            _rowValues = New Object(20) {}
            ' Each design's row runs in this order: look number, Z, one to four boundary cells,
            ' information proportion (optionally marked), then decision text.
            Select Case Looks(0).GSDesign
                Case 1
                    ' Inside each With block, .BE, .BH, .BFE, .BFH and .InfoPropsAct belong to the
                    ' analysis being reported and are indexed by look, while Z is read explicitly
                    ' from Looks(SimNum).
                    With Looks(AnalysisNum)
                        _rowValues(0) = SimNum.ToString
                        ' The Z cell is filled only when the analysed look's Z is not exactly
                        ' -1.7E+308; otherwise the cell stays Nothing.
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(SimNum).Z, Caption)
                        End If
                        ' AlternativeHypo = 2 shows BE.HiBndZ, and any other value shows
                        ' BE.LoBndZ. Each boundary goes through TenToMissing before it is
                        ' formatted with Legend.
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(SimNum)), Legend)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(SimNum)), Legend)
                        End If
                        _rowValues(3) = CurrencyStr & ListSamples.FormatNumberValue(.InfoPropsAct(SimNum), _propsFormat)
                        ' RejectStr starts as a default text and is replaced only when Z crosses
                        ' the shown BE boundary; a Z of -1.7E+308 gives an empty decision. The
                        ' test is strict: with AlternativeHypo = 2 and HiBndZ = 2.8, Z = 3.1 gives
                        ' the crossing text and Z = 2.8 keeps the default.
                        RejectStr = StringTable.ReadString(1119611)
                        If Looks(SimNum).Z = -1.7E+308 Then
                            RejectStr = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119628)
                                End If
                            Else
                                If Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119628)
                                End If
                            End If
                        End If
                        _rowValues(4) = RejectStr
                        ' Looks after the analysed one lose their Z and decision cells but keep
                        ' their boundaries and information proportion. For example, AnalysisNum =
                        ' 2 with LookCount = 4 blanks those cells on rows 3 and 4.
                        If AnalysisNum < SimNum Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                        End If
                        ' Five cells, then ReportSink; the trailing empty string and 0 are passed
                        ' the same way by every design.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                       _rowValues(3), 0, _rowValues(4), 0, ReportSink, "", 0)
                    End With
                Case 2, 3
                    With Looks(AnalysisNum)
                        _rowValues(0) = SimNum.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(SimNum).Z, Caption)
                        End If
                        ' Repeats the design 2 override from the heading, so the column choice
                        ' just below reads 2 for design 2.
                        If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                        ' Two boundaries per row: BE on the side set by AlternativeHypo and BH on
                        ' the opposite side (BE.HiBndZ with BH.LoBndZ, or BE.LoBndZ with
                        ' BH.HiBndZ).
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(SimNum)), Legend)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(SimNum)), Legend)
                        End If
                        _rowValues(4) = CurrencyStr & ListSamples.FormatNumberValue(.InfoPropsAct(SimNum), _propsFormat)
                        RejectStr = StringTable.ReadString(1119611)
                        If Looks(SimNum).Z = -1.7E+308 Then
                            RejectStr = ""
                        Else
                            ' BE is tested first, so a Z beyond both boundaries gets the BE text.
                            ' For example, with BE.HiBndZ = 2.5 and BH.LoBndZ = -1: Z = 3 gives
                            ' the BE text, Z = -1.5 the BH text, and Z = 0 keeps the default.
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119679)
                                ElseIf Looks(SimNum).Z < .BH.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119716)
                                End If
                            Else
                                If Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119679)
                                ElseIf Looks(SimNum).Z > .BH.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        _rowValues(5) = RejectStr
                        ' The same blanking of later looks, here applied to cells 1 and 5.
                        If AnalysisNum < SimNum Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                       _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)
                    End With
                Case 4
                    With Looks(AnalysisNum)
                        _rowValues(0) = SimNum.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(SimNum).Z, Caption)
                        End If
                        ' Design 4 uses BFE as the opposite-side boundary in place of BH, and it
                        ' never overrides AlternativeHypo, so it follows whatever value Looks(0)
                        ' already holds.
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(SimNum)), Legend)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(SimNum)), Legend)
                        End If
                        _rowValues(4) = CurrencyStr & ListSamples.FormatNumberValue(.InfoPropsAct(SimNum), _propsFormat)
                        RejectStr = StringTable.ReadString(1119611)
                        If Looks(SimNum).Z = -1.7E+308 Then
                            RejectStr = ""
                        Else
                            ' Same first-match order as designs 2 and 3: crossing BE gives one
                            ' text; otherwise crossing BFE on the opposite side gives the other.
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119753)
                                ElseIf Looks(SimNum).Z < .BFE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119786)
                                End If
                            Else
                                If Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119753)
                                ElseIf Looks(SimNum).Z > .BFE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowValues(5) = RejectStr
                        If AnalysisNum < SimNum Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                       _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)
                    End With
                Case 5, 6
                    With Looks(AnalysisNum)
                        _rowValues(0) = SimNum.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(SimNum).Z, Caption)
                        End If
                        ' Repeats the design 5 override from the heading before the four boundary
                        ' columns are chosen.
                        If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                        ' With AlternativeHypo = 2, BE and BFH show HiBndZ while BFE and BH show
                        ' LoBndZ; any other value swaps every side. Cells 2 to 5 always hold BE,
                        ' BFE, BH and BFH in that order.
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(SimNum)), Legend)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(SimNum)), Legend)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(SimNum)), Legend)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(SimNum)), Legend)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(SimNum)), Legend)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(SimNum)), Legend)
                        End If
                        ' The information proportion moves to cell 6 because this design has four
                        ' boundary cells.
                        _rowValues(6) = CurrencyStr & ListSamples.FormatNumberValue(.InfoPropsAct(SimNum), _propsFormat)
                        RejectStr = StringTable.ReadString(1119611)
                        If Looks(SimNum).Z = -1.7E+308 Then
                            RejectStr = ""
                        Else
                            ' The outer tests split Z by BFH.HiBndZ and then BFE.LoBndZ, and the
                            ' inner tests refine the result using BE.HiBndZ or BH.LoBndZ. Example
                            ' with BE.Hi = 2.5, BFE.Lo = 0.5, BH.Lo = -2.5 and BFH.Hi = -0.5: Z =
                            ' 3 gives string 1119819, Z = 1 gives 1119913, Z = 0 gives 1119866, Z
                            ' = -1 gives 1119997 and Z = -3 gives 1119950.
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(SimNum).Z > .BFH.HiBndZ(SimNum) Then
                                    If Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119819)
                                    ElseIf Looks(SimNum).Z < .BFE.LoBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119866)
                                    Else
                                        RejectStr = StringTable.ReadString(1119913)
                                    End If
                                ElseIf Looks(SimNum).Z < .BFE.LoBndZ(SimNum) Then
                                    If Looks(SimNum).Z < .BH.LoBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119950)
                                    Else
                                        RejectStr = StringTable.ReadString(1119997)
                                    End If
                                ElseIf Looks(SimNum).Z < .BH.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119716)
                                ElseIf Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' The other hypothesis mirrors the logic above, with every
                                ' comparison reversed and Lo and Hi swapped. Negating both the
                                ' example boundaries and Z gives the same strings: for instance,
                                ' BE.Lo = -2.5 and Z = -3 give 1119819.
                                If Looks(SimNum).Z < .BFH.LoBndZ(SimNum) Then
                                    If Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119819)
                                    ElseIf Looks(SimNum).Z > .BFE.HiBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119866)
                                    Else
                                        RejectStr = StringTable.ReadString(1119913)
                                    End If
                                ElseIf Looks(SimNum).Z > .BFE.HiBndZ(SimNum) Then
                                    If Looks(SimNum).Z > .BH.HiBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119950)
                                    Else
                                        RejectStr = StringTable.ReadString(1119997)
                                    End If
                                ElseIf Looks(SimNum).Z > .BH.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119716)
                                ElseIf Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowValues(7) = RejectStr
                        ' The same blanking of later looks, here applied to cells 1 and 7.
                        If AnalysisNum < SimNum Then
                            _rowValues(1) = ""
                            _rowValues(7) = ""
                        End If
                        ' Eight cells for designs 5 and 6, against six for designs 2, 3, 4 and 7.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                       _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _
                                       _rowValues(7), 0, ReportSink, "", 0)
                    End With
                ' Design 7 builds its rows exactly as design 4 does: BE plus the opposite-side BFE
                ' boundary, with the same two decision texts and the same test order.
                Case 7
                    With Looks(AnalysisNum)
                        _rowValues(0) = SimNum.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(SimNum).Z, Caption)
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(SimNum)), Legend)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(SimNum)), Legend)
                        End If
                        _rowValues(4) = CurrencyStr & ListSamples.FormatNumberValue(.InfoPropsAct(SimNum), _propsFormat)
                        RejectStr = StringTable.ReadString(1119611)
                        If Looks(SimNum).Z = -1.7E+308 Then
                            RejectStr = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119753)
                                ElseIf Looks(SimNum).Z < .BFE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119786)
                                End If
                            Else
                                If Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119753)
                                ElseIf Looks(SimNum).Z > .BFE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowValues(5) = RejectStr
                        If AnalysisNum < SimNum Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                       _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)
                    End With
                ' Designs 8 and 9 build rows exactly as designs 5 and 6 do, including the nested
                ' four-boundary decision, with design 8 forcing AlternativeHypo to 2.
                Case 8, 9
                    With Looks(AnalysisNum)
                        _rowValues(0) = SimNum.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(Looks(SimNum).Z, Caption)
                        End If
                        If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                        If Looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(SimNum)), Legend)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(SimNum)), Legend)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(SimNum)), Legend)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(SimNum)), Legend)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(SimNum)), Legend)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(SimNum)), Legend)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(SimNum)), Legend)
                        End If
                        _rowValues(6) = CurrencyStr & ListSamples.FormatNumberValue(.InfoPropsAct(SimNum), _propsFormat)
                        RejectStr = StringTable.ReadString(1119611)
                        If Looks(SimNum).Z = -1.7E+308 Then
                            RejectStr = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(SimNum).Z > .BFH.HiBndZ(SimNum) Then
                                    If Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119819)
                                    ElseIf Looks(SimNum).Z < .BFE.LoBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119866)
                                    Else
                                        RejectStr = StringTable.ReadString(1119913)
                                    End If
                                ElseIf Looks(SimNum).Z < .BFE.LoBndZ(SimNum) Then
                                    If Looks(SimNum).Z < .BH.LoBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119950)
                                    Else
                                        RejectStr = StringTable.ReadString(1119997)
                                    End If
                                ElseIf Looks(SimNum).Z < .BH.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119716)
                                ElseIf Looks(SimNum).Z > .BE.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119679)
                                End If
                            Else
                                If Looks(SimNum).Z < .BFH.LoBndZ(SimNum) Then
                                    If Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119819)
                                    ElseIf Looks(SimNum).Z > .BFE.HiBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119866)
                                    Else
                                        RejectStr = StringTable.ReadString(1119913)
                                    End If
                                ElseIf Looks(SimNum).Z > .BFE.HiBndZ(SimNum) Then
                                    If Looks(SimNum).Z > .BH.HiBndZ(SimNum) Then
                                        RejectStr = StringTable.ReadString(1119950)
                                    Else
                                        RejectStr = StringTable.ReadString(1119997)
                                    End If
                                ElseIf Looks(SimNum).Z > .BH.HiBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119716)
                                ElseIf Looks(SimNum).Z < .BE.LoBndZ(SimNum) Then
                                    RejectStr = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowValues(7) = RejectStr
                        If AnalysisNum < SimNum Then
                            _rowValues(1) = ""
                            _rowValues(7) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                       _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _
                                       _rowValues(7), 0, ReportSink, "", 0)
                    End With
            End Select
        Next
        ' Written once after the loop under the same condition as the row marker, without the
        ' SimNum test, so the footer appears only for the final completed analysis.
        If AnalysisNum = LookCount And LookCount = _completedStages Then
            LookStr = StringTable.ReadString(1120034)
            ' The ratio divides InfoVal(LookCount) of the last look by the same entry of Looks(0).
            ' For example, 105 over 100 gives 1.05 before _propsFormat is applied, and the result
            ' sits between two looked-up strings.
            AutoReportModule.AddFooterText(LookStr & ListSamples.FormatNumberValue(Looks(LookCount).InfoVal(LookCount) / Looks(0).InfoVal(LookCount), _propsFormat) & StringTable.ReadString(201514), 0, ReportSink, 0)
        End If

        '##########################################################

        AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                                  AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
                                  1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
