' Writes one table into Report for the look at index CurCL: a header block, then one row for each
' K from 1 to Limit, then an optional footer and a keep-together layout over the whole block.
' Looks(0).GSDesign picks the column layout and the decision strings, and Looks(0).AlternativeHypo
' picks whether each bound comes from a HiBndZ or a LoBndZ array. Bounds and info proportions are
' read from Looks(CurCL) at index K, while each row's observed Z is read from Looks(K). CL comes
' back as the number of rows written. Designs 2, 5 and 8 overwrite Looks(0).AlternativeHypo with
' 2, so the call changes shared state that later code reads.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson
    ''' <summary>
    ''' CurCL fixes whose bounds fill every row, and rows with K greater than CurCL lose their Z and
    ''' decision cells. CL is reset on entry and ends equal to Limit, or stays 0 when Limit is below
    ''' 1 and the loop body never runs.
    ''' </summary>
    Private Sub WritePoissonBoundaryTable(CurCL As Integer, ByRef CL As Integer)
        Dim Ruler As Reporting.Reporting2.RulerType = Nothing
        Dim Repeated, K As Integer
        Dim InScen, ZVal As String
        CL = 0
        Repeated = 0
        ' Sets element 0 of LoSpentCum on Looks(CurCL).BE to 0 before any output is written; this
        ' is a write to shared state, not to the report.
        Looks(CurCL).BE.LoSpentCum(0) = 0
        For K = 1 To Limit
            ' CL is 0 only before the first row is counted, and Repeated becomes 1 inside this
            ' block, so the header is written once per call, on K = 1. VB's Or evaluates both
            ' operands here.
            If CL = 0 Or Repeated = 0 Then
                Repeated = 1
                ' The title is a table string with CurCL appended as text; for example, CurCL = 3
                ' gives that string followed by "3".
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1127147) + CurCL.ToString, 0, Report)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0,
                    Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoMaxVal(CurCL), MaxValFormat), 0, Report, 3)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Report, 3)
                Reporting.PlotFrameLayout.AddBindingRules(Looks(0), Report)
                ' The header shape must match the row shape chosen by the second Select below:
                ' design 1 gets seven tab stops and five columns, designs 2, 3, 4 and 7 get nine
                ' stops and six columns, and designs 5, 6, 8 and 9 get nine stops, eight columns
                ' and an extra heading line. A GSDesign outside 1 to 9 writes only the title lines
                ' above.
                Select Case Looks(0).GSDesign
                    Case 1
                        ' The tab stops are built in Ruler and only take effect once
                        ' ApplyRulerJustifications pushes them into Report, so the heading line
                        ' that follows is laid out on them; the first heading line is written
                        ' before the ruler is set.
                        Reporting.AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.8, 2.8, 3.9,
                            4.3, 6.35, 6.9, 0, 1, 1, 1, 0,
                            0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(Ruler, Report)
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(184868), 0,
                            Reporting.StringTable.ReadString(193437), 0, Report)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(294819), 0,
                            Reporting.StringTable.ReadString(905604), 0, Reporting.StringTable.ReadString(230634), 0,
                            Reporting.StringTable.ReadString(831137), 0, Report)
                    Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 before the header, and the value
                        ' stays in Looks(0) after this method returns, so callers that read it
                        ' later see 2.
                        If Looks(0).GSDesign = 2 Then _
                                Looks(0).AlternativeHypo = 2
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119351), 0,
                            "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        Reporting.AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6,
                            4.7, 5.1, 6.15, 6.35, 7, 0,
                            1, 1, 1, 1, 0, 0,
                            0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(Ruler, Report)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(294819), 0,
                            Reporting.StringTable.ReadString(1119388), 0, Reporting.StringTable.ReadString(1119409), 0,
                            Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, Report)
                    Case 4
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119351), 0,
                            "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        Reporting.AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6,
                            4.7, 5.1, 6.15, 6.35, 7, 0,
                            1, 1, 1, 1, 0, 0,
                            0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(Ruler, Report)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(294819), 0,
                            Reporting.StringTable.ReadString(184868), 0, Reporting.StringTable.ReadString(184912), 0,
                            Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, Report)
                    Case 5, 6
                        If Looks(0).GSDesign = 5 Then _
                                Looks(0).AlternativeHypo = 2
                        ' Designs 5 and 6 write an extra heading line before the column headings.
                        Reporting.AutoReportModule.Invoke("", 0, "", 0, Reporting.StringTable.ReadString(1119430), 0, Report)
                        ' The two group headings 1119467 and 1119518 swap places with
                        ' AlternativeHypo. The bound columns themselves keep the object order BE,
                        ' BFE, BH, BFH in both directions.
                        If Looks(0).AlternativeHypo = 2 Then
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119467), 0,
                                "", 0, Reporting.StringTable.ReadString(1119518), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        Else
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119518), 0,
                                "", 0, Reporting.StringTable.ReadString(1119467), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        End If
                        Reporting.AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.55, 2.5, 3.4,
                            4.3, 5.2, 6.15, 6.35, 7, 0,
                            1, 1, 1, 1, 1, 1,
                            0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(Ruler, Report)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(294819), 0,
                            Reporting.StringTable.ReadString(1119388), 0, Reporting.StringTable.ReadString(1119569), 0,
                            Reporting.StringTable.ReadString(1119409), 0, Reporting.StringTable.ReadString(1119590), 0,
                            Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, Report)
                    Case 7
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119351), 0,
                            "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        Reporting.AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6,
                            4.7, 5.1, 6.15, 6.35, 7, 0,
                            1, 1, 1, 1, 0, 0,
                            0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(Ruler, Report)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(294819), 0,
                            Reporting.StringTable.ReadString(184868), 0, Reporting.StringTable.ReadString(184912), 0,
                            Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, Report)
                    Case 8, 9
                        If Looks(0).GSDesign = 8 Then _
                                Looks(0).AlternativeHypo = 2
                        ' Designs 8 and 9 repeat the header of designs 5 and 6, with design 8
                        ' forcing AlternativeHypo to 2.
                        Reporting.AutoReportModule.Invoke("", 0, "", 0, Reporting.StringTable.ReadString(1119430), 0, Report)
                        If Looks(0).AlternativeHypo = 2 Then
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119467), 0,
                                "", 0, Reporting.StringTable.ReadString(1119518), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        Else
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119518), 0,
                                "", 0, Reporting.StringTable.ReadString(1119467), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, Report)
                        End If
                        Reporting.AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.55, 2.5, 3.4,
                            4.3, 5.2, 6.15, 6.35, 7, 0,
                            1, 1, 1, 1, 1, 1,
                            0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(Ruler, Report)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(294819), 0,
                            Reporting.StringTable.ReadString(1119388), 0, Reporting.StringTable.ReadString(1119569), 0,
                            Reporting.StringTable.ReadString(1119409), 0, Reporting.StringTable.ReadString(1119590), 0,
                            Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, Report)
                End Select
            End If
            ' CL is counted before the row is built, so it also counts rows whose design matches
            ' no case and writes nothing.
            CL += 1
            ' The prefix is set only on the last row of the table for the last look, when CurCL,
            ' K, Limit and Anchor are all equal. With Limit = Anchor = 4, a call with CurCL = 4
            ' prefixes row 4, while a call with CurCL = 3 prefixes no row.
            If CurCL = Limit And K = Limit And Limit = Anchor Then _
                        InScen = Reporting.StringTable.ReadString(195739) Else InScen = ""
            ' ReDim without Preserve gives a fresh 21-slot array of Nothing for each row, so a
            ' cell skipped in this row cannot show the previous row's value.
            ReDim Row(20)
            ' Rows use the same grouping as the header Select. The decision column is Row(4) for
            ' design 1, Row(5) for designs 2, 3, 4 and 7, and Row(7) for designs 5, 6, 8 and 9.
            Select Case Looks(0).GSDesign
                Case 1
                    Row(0) = K.ToString
                    ' The test reads Looks(CurCL).Z while the printed value is Looks(K).Z. When
                    ' Looks(CurCL).Z equals -1.7E+308, Row(1) stays Nothing for every row of the
                    ' table.
                    If Looks(CurCL).Z <> -1.7E+308 Then _
                        Row(1) = Reporting.ListSamples.FormatNumberValue(Looks(K).Z, HeaderText)
                    ' Each bound passes through TenToMissing before formatting. AlternativeHypo 2
                    ' reads HiBndZ, and any other value reads LoBndZ.
                    If Looks(0).AlternativeHypo = 2 Then
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.HiBndZ(K)), Description)
                    Else
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.LoBndZ(K)), Description)
                    End If
                    Row(3) = InScen + Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoPropsAct(K), PropsActFormat)
                    ZVal = Reporting.StringTable.ReadString(1119611)
                    ' The decision starts as string 1119611 and is blanked when Z equals
                    ' -1.7E+308. With AlternativeHypo 2, a Z strictly above HiBndZ(K) gives
                    ' 1119628. Otherwise a Z strictly below LoBndZ(K) gives it. For example,
                    ' HiBndZ(K) = 2.5 with Z = 2.8 gives 1119628, while Z = 2.5 keeps the default.
                    If Looks(K).Z = -1.7E+308 Then
                        ZVal = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119628)
                        End If
                    ElseIf Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119628)
                    End If
                    Row(4) = ZVal
                    ' For looks later than CurCL only the planned values remain. With CurCL = 2
                    ' and Limit = 4, rows 3 and 4 show K, the bound and the info proportion, but
                    ' blank Z and decision cells.
                    If CurCL < K Then
                        Row(1) = ""
                        Row(4) = ""
                    End If
                    ' Five values go to the five columns set up by the design-1 header.
                    Reporting.AutoReportModule.AppendValues(Row(0), 0, Row(1), 0,
                        Row(2), 0, Row(3), 0, Row(4), 0,
                        Report, "", 0)
                Case 2, 3
                    Row(0) = K.ToString
                    If Looks(CurCL).Z <> -1.7E+308 Then _
                        Row(1) = Reporting.ListSamples.FormatNumberValue(Looks(K).Z, HeaderText)
                    ' This repeats the header's override on every row, so AlternativeHypo is
                    ' already 2 when the branch below reads it.
                    If Looks(0).GSDesign = 2 Then _
                        Looks(0).AlternativeHypo = 2
                    ' The BE and BH bounds take opposite sides: with AlternativeHypo 2, BE.HiBndZ
                    ' and BH.LoBndZ; otherwise BE.LoBndZ and BH.HiBndZ.
                    If Looks(0).AlternativeHypo = 2 Then
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.HiBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BH.LoBndZ(K)), Description)
                    Else
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.LoBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BH.HiBndZ(K)), Description)
                    End If
                    Row(4) = InScen + Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoPropsAct(K), PropsActFormat)
                    ZVal = Reporting.StringTable.ReadString(1119611)
                    ' The BE bound is tested before the BH bound, and the first match wins. With
                    ' AlternativeHypo 2, BE.HiBndZ = 2.2, BH.LoBndZ = -0.5 and Z = -1.0, the BE
                    ' test fails and the BH test gives 1119716. With Z = 1.0 neither test matches,
                    ' so the default 1119611 stays.
                    If Looks(K).Z = -1.7E+308 Then
                        ZVal = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119679)
                        ElseIf Looks(K).Z < Looks(CurCL).BH.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119716)
                        End If
                    ElseIf Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119679)
                    ElseIf Looks(K).Z > Looks(CurCL).BH.HiBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119716)
                    End If
                    Row(5) = ZVal
                    If CurCL < K Then
                        Row(1) = ""
                        Row(5) = ""
                    End If
                    Reporting.AutoReportModule.AppendValues(Row(0), 0, Row(1), 0,
                        Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0,
                        Report, "", 0)
                ' Design 4 has the same shape as designs 2 and 3, but its second bound comes from
                ' BFE, it uses decision strings 1119753 and 1119786, and it does not override
                ' AlternativeHypo.
                Case 4
                    Row(0) = K.ToString
                    If Looks(CurCL).Z <> -1.7E+308 Then _
                        Row(1) = Reporting.ListSamples.FormatNumberValue(Looks(K).Z, HeaderText)
                    If Looks(0).AlternativeHypo = 2 Then
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.HiBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.LoBndZ(K)), Description)
                    Else
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.LoBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.HiBndZ(K)), Description)
                    End If
                    ' The info proportion sits in Row(4) here, so the decision moves to Row(5).
                    Row(4) = InScen + Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoPropsAct(K), PropsActFormat)
                    ZVal = Reporting.StringTable.ReadString(1119611)
                    If Looks(K).Z = -1.7E+308 Then
                        ZVal = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119753)
                        ElseIf Looks(K).Z < Looks(CurCL).BFE.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119786)
                        End If
                    ElseIf Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119753)
                    ElseIf Looks(K).Z > Looks(CurCL).BFE.HiBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119786)
                    End If
                    Row(5) = ZVal
                    If CurCL < K Then
                        Row(1) = ""
                        Row(5) = ""
                    End If
                    Reporting.AutoReportModule.AppendValues(Row(0), 0, Row(1), 0,
                        Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0,
                        Report, "", 0)
                Case 5, 6
                    Row(0) = K.ToString
                    If Looks(CurCL).Z <> -1.7E+308 Then _
                        Row(1) = Reporting.ListSamples.FormatNumberValue(Looks(K).Z, HeaderText)
                    ' Design 5 forces AlternativeHypo to 2 on every row, as in the header.
                    If Looks(0).GSDesign = 5 Then _
                        Looks(0).AlternativeHypo = 2
                    ' Four bound columns fill Row(2) to Row(5) in the order BE, BFE, BH, BFH. In
                    ' each column AlternativeHypo chooses the opposite side to the one the other
                    ' direction uses.
                    If Looks(0).AlternativeHypo = 2 Then
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.HiBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.LoBndZ(K)), Description)
                        Row(4) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BH.LoBndZ(K)), Description)
                        Row(5) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFH.HiBndZ(K)), Description)
                    Else
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.LoBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.HiBndZ(K)), Description)
                        Row(4) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BH.HiBndZ(K)), Description)
                        Row(5) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFH.LoBndZ(K)), Description)
                    End If
                    Row(6) = InScen + Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoPropsAct(K), PropsActFormat)
                    ZVal = Reporting.StringTable.ReadString(1119611)
                    If Looks(K).Z = -1.7E+308 Then
                        ZVal = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(K).Z > Looks(CurCL).BFH.HiBndZ(K) Then
                            If Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                                ZVal = Reporting.StringTable.ReadString(1119819)
                            ElseIf Looks(K).Z < Looks(CurCL).BFE.LoBndZ(K) Then
                                ZVal = Reporting.StringTable.ReadString(1119866)
                            Else
                                ZVal = Reporting.StringTable.ReadString(1119913)
                            End If
                        ElseIf Looks(K).Z < Looks(CurCL).BFE.LoBndZ(K) Then
                            If Looks(K).Z < Looks(CurCL).BH.LoBndZ(K) Then
                                ZVal = Reporting.StringTable.ReadString(1119950)
                            Else
                                ZVal = Reporting.StringTable.ReadString(1119997)
                            End If
                        ElseIf Looks(K).Z < Looks(CurCL).BH.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119716)
                        ElseIf Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119679)
                        End If
                    ElseIf Looks(K).Z < Looks(CurCL).BFH.LoBndZ(K) Then
                        If Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119819)
                        ElseIf Looks(K).Z > Looks(CurCL).BFE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119866)
                        Else
                            ZVal = Reporting.StringTable.ReadString(1119913)
                        End If
                    ElseIf Looks(K).Z > Looks(CurCL).BFE.HiBndZ(K) Then
                        If Looks(K).Z > Looks(CurCL).BH.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119950)
                        Else
                            ZVal = Reporting.StringTable.ReadString(1119997)
                        End If
                    ElseIf Looks(K).Z > Looks(CurCL).BH.HiBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119716)
                    ElseIf Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119679)
                    End If
                    Row(7) = ZVal
                    ' Z in Row(1) and the decision in Row(7) are cleared for looks after CurCL,
                    ' while the four bounds and the info proportion stay.
                    If CurCL < K Then
                        Row(1) = ""
                        Row(7) = ""
                    End If
                    ' Eight values are passed, matching the eight-column header of designs 5 and
                    ' 6.
                    Reporting.AutoReportModule.AppendValues(Row(0), 0, Row(1), 0,
                        Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0,
                        Row(6), 0, Row(7), 0, Report, "", 0)
                ' Design 7 repeats design 4's row exactly: the same BE and BFE columns, the same
                ' decision strings, and no override.
                Case 7
                    Row(0) = K.ToString
                    If Looks(CurCL).Z <> -1.7E+308 Then _
                        Row(1) = Reporting.ListSamples.FormatNumberValue(Looks(K).Z, HeaderText)
                    If Looks(0).AlternativeHypo = 2 Then
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.HiBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.LoBndZ(K)), Description)
                    Else
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.LoBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.HiBndZ(K)), Description)
                    End If
                    Row(4) = InScen + Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoPropsAct(K), PropsActFormat)
                    ZVal = Reporting.StringTable.ReadString(1119611)
                    If Looks(K).Z = -1.7E+308 Then
                        ZVal = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119753)
                        ElseIf Looks(K).Z < Looks(CurCL).BFE.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119786)
                        End If
                    ElseIf Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119753)
                    ElseIf Looks(K).Z > Looks(CurCL).BFE.HiBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119786)
                    End If
                    Row(5) = ZVal
                    If CurCL < K Then
                        Row(1) = ""
                        Row(5) = ""
                    End If
                    Reporting.AutoReportModule.AppendValues(Row(0), 0, Row(1), 0,
                        Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0,
                        Report, "", 0)
                Case 8, 9
                    Row(0) = K.ToString
                    If Looks(CurCL).Z <> -1.7E+308 Then _
                        Row(1) = Reporting.ListSamples.FormatNumberValue(Looks(K).Z, HeaderText)
                    ' Designs 8 and 9 repeat the row logic of designs 5 and 6, with design 8
                    ' forcing AlternativeHypo to 2.
                    If Looks(0).GSDesign = 8 Then _
                        Looks(0).AlternativeHypo = 2
                    If Looks(0).AlternativeHypo = 2 Then
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.HiBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.LoBndZ(K)), Description)
                        Row(4) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BH.LoBndZ(K)), Description)
                        Row(5) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFH.HiBndZ(K)), Description)
                    Else
                        Row(2) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BE.LoBndZ(K)), Description)
                        Row(3) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFE.HiBndZ(K)), Description)
                        Row(4) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BH.HiBndZ(K)), Description)
                        Row(5) = Reporting.ListSamples.FormatNumberValue(TenToMissing(Looks(CurCL).BFH.LoBndZ(K)), Description)
                    End If
                    Row(6) = InScen + Reporting.ListSamples.FormatNumberValue(Looks(CurCL).InfoPropsAct(K), PropsActFormat)
                    ZVal = Reporting.StringTable.ReadString(1119611)
                    If Looks(K).Z = -1.7E+308 Then
                        ZVal = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        ' This is the same ordered decision tree as designs 5 and 6, so a change
                        ' to one copy needs the same change in the other to keep the tables
                        ' consistent.
                        If Looks(K).Z > Looks(CurCL).BFH.HiBndZ(K) Then
                            If Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                                ZVal = Reporting.StringTable.ReadString(1119819)
                            ElseIf Looks(K).Z < Looks(CurCL).BFE.LoBndZ(K) Then
                                ZVal = Reporting.StringTable.ReadString(1119866)
                            Else
                                ZVal = Reporting.StringTable.ReadString(1119913)
                            End If
                        ElseIf Looks(K).Z < Looks(CurCL).BFE.LoBndZ(K) Then
                            If Looks(K).Z < Looks(CurCL).BH.LoBndZ(K) Then
                                ZVal = Reporting.StringTable.ReadString(1119950)
                            Else
                                ZVal = Reporting.StringTable.ReadString(1119997)
                            End If
                        ElseIf Looks(K).Z < Looks(CurCL).BH.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119716)
                        ElseIf Looks(K).Z > Looks(CurCL).BE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119679)
                        End If
                    ElseIf Looks(K).Z < Looks(CurCL).BFH.LoBndZ(K) Then
                        If Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119819)
                        ElseIf Looks(K).Z > Looks(CurCL).BFE.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119866)
                        Else
                            ZVal = Reporting.StringTable.ReadString(1119913)
                        End If
                    ElseIf Looks(K).Z > Looks(CurCL).BFE.HiBndZ(K) Then
                        If Looks(K).Z > Looks(CurCL).BH.HiBndZ(K) Then
                            ZVal = Reporting.StringTable.ReadString(1119950)
                        Else
                            ZVal = Reporting.StringTable.ReadString(1119997)
                        End If
                    ElseIf Looks(K).Z > Looks(CurCL).BH.HiBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119716)
                    ElseIf Looks(K).Z < Looks(CurCL).BE.LoBndZ(K) Then
                        ZVal = Reporting.StringTable.ReadString(1119679)
                    End If
                    Row(7) = ZVal
                    If CurCL < K Then
                        Row(1) = ""
                        Row(7) = ""
                    End If
                    Reporting.AutoReportModule.AppendValues(Row(0), 0, Row(1), 0,
                        Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0,
                        Row(6), 0, Row(7), 0, Report, "", 0)
            End Select
        Next K
        ' The footer is written once, after all rows, under the same CurCL = Limit = Anchor test
        ' used for the row prefix. It shows Looks(Limit).InfoVal(Limit) divided by
        ' Looks(0).InfoVal(Limit) between two table strings; for example, 90 over 100 prints 0.9
        ' in PropsActFormat.
        If CurCL = Limit And Limit = Anchor Then
            Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1120034) +
                Reporting.ListSamples.FormatNumberValue(Looks(Limit).InfoVal(Limit) / Looks(0).InfoVal(Limit), PropsActFormat) +
                Reporting.StringTable.ReadString(201514), 0, Report, 0)
        End If
        ' The layout is applied on every call, after the header, the rows and any footer are in
        ' Report, so it covers the whole block even when the design matched no case.
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(Report, Reporting.MatrixPrintHelpers.Defaults.Left,
            True, "", "", Reporting.AutoReportModule.BlockKind.Default2,
            Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5,
            0.5, 0.5, 0.5, 0.25, 0.25,
            0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
