' Writes one page of a group-sequential one-sample report for the stage given by down, appending a
' title, a design summary, a bound table and an optional footer to the shared Report object. When
' _outputMode is 0 it loops over stages 1 to ItemCount. It writes a header once, then one row per
' stage. The row's columns and bound comparisons depend on _looks(0).GSDesign and
' _looks(0).AlternativeHypo. Per-stage values are read from _looks(down) and _looks(k), while
' design-wide settings are read from _looks(0), which this routine may also change. Any other mode
' writes only the stage title and a short notice, and both paths finish with the same
' keep-together layout call.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanT
        ''' <summary>
        ''' down selects the stage being reported and is also the index into _looks for that stage's
        ''' bounds. outit is ByRef and comes back as the number of loop passes in mode 0 (ItemCount
        ''' when that is positive, otherwise 0), or 0 in the other mode.
        ''' </summary>
        Private Sub WriteSequentialReport(ByVal down As Integer, ByRef outit As Integer)
            ' Ruler that receives tab positions and justification flags from SetTabs or
            ' SetNineTabs; it is applied to Report before the column headings that depend on it.
            Dim L As Reporting2.RulerType
            ' Text put in front of the information column; it is non-empty only on the last row of
            ' the final stage's page.
            Dim WTitle As String
            ' Set on the first header write; together with outit it stops the header from being
            ' repeated on later passes.
            Dim printed As Integer
            Dim k As Integer
            ' Decision text chosen per row by comparing _looks(k).Z with that row's bounds; it is
            ' reassigned at the start of each row's comparison.
            Dim Z As String
            ' Set only in the non-table branch.
            Dim EFHiBnd As Integer

            ' Mode 0 builds the full table; any other _outputMode value takes the short notice
            ' branch.
            If _outputMode = 0 Then
                ' outit is reset so the header condition holds on the first pass and the returned
                ' count covers only this call.
                outit = 0
                printed = 0
                ' The cumulative spent value at index 0 of the BE record for this stage is set to
                ' 0.0 before the table is written.
                _looks(down).BE.LoSpentCum(0) = 0.0#
                ' If ItemCount is below 1 the loop body never runs, so no header and no rows are
                ' written and only the footer check below remains.
                For k = 1 To ItemCount
                    ' On the first pass outit is 0, so the header is written. After that outit is
                    ' at least 1 and printed is 1, so the Or is false. Example: ItemCount = 3
                    ' gives one header and three rows.
                    If outit = 0 Or printed = 0 Then
                        printed = 1
                        ' The title is the looked-up label followed by the stage number; stage 2,
                        ' for example, gets the label with "2" appended.
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) + down.ToString, 0, Report)
                        ' Three summary lines follow, all in style 3: the maximum value from
                        ' _looks(down).InfoMaxVal(down) in MaxValFormat, then the hypothesis text
                        ' and Mean2Design, both taken from _looks(0).
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(down).InfoMaxVal(down), MaxValFormat), 0, Report, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString, 0, Report, 3)
                        ' Binding-rule lines are built from the design-wide record _looks(0), not
                        ' from the reported stage.
                        Call PlotFrameLayout.AddBindingRules(_looks(0), Report)
                        ' Column headings depend on GSDesign values 1 to 9. Any other value writes
                        ' no headings here, and no rows in the row Select below, although outit is
                        ' still incremented for each pass.
                        Select Case _looks(0).GSDesign
                            Case 1
                                ' Design 1 uses seven stops (seven positions followed by seven
                                ' justification flags) to match the five values written per row in
                                ' Case 1 below.
                                Call AutoReportModule.SetTabs(L, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                                Call AutoReportModule.ApplyRulerJustifications(L, Report)
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                                Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                            Case 2, 3
                                ' Design 2 forces AlternativeHypo to 2 on the shared _looks(0)
                                ' record, so the change outlasts this call and steers the row
                                ' branch below. Design 3 keeps the value already stored.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                ' For designs 2 to 4 and 7, a heading line is written before the
                                ' ruler is set; design 1 sets its ruler first.
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                ' Nine positions followed by nine justification flags, laid out
                                ' for the six values per row that these designs write.
                                Call AutoReportModule.SetNineTabs(L, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                Call AutoReportModule.ApplyRulerJustifications(L, Report)
                                Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                            Case 4
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                Call AutoReportModule.SetNineTabs(L, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                Call AutoReportModule.ApplyRulerJustifications(L, Report)
                                Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                            Case 5, 6
                                ' Design 5 forces AlternativeHypo to 2 in the same way as design
                                ' 2; design 6 keeps the current setting.
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                ' Designs 5, 6, 8 and 9 get an extra heading line above the
                                ' grouped column labels.
                                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
                                ' The two group labels swap places with AlternativeHypo, matching
                                ' the row code, which swaps which side of each bound is printed.
                                If _looks(0).AlternativeHypo = 2 Then
                                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                Else
                                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                End If
                                ' These stops sit closer together than for designs 2 to 4 and 7,
                                ' and flag six inner stops instead of four, to fit the eight
                                ' values per row.
                                Call AutoReportModule.SetNineTabs(L, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                                Call AutoReportModule.ApplyRulerJustifications(L, Report)
                                Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                            Case 7
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                Call AutoReportModule.SetNineTabs(L, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                Call AutoReportModule.ApplyRulerJustifications(L, Report)
                                Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                            Case 8, 9
                                ' Designs 8 and 9 repeat the 5/6 heading logic, and design 8
                                ' forces AlternativeHypo to 2.
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
                                If _looks(0).AlternativeHypo = 2 Then
                                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                Else
                                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                                End If
                                Call AutoReportModule.SetNineTabs(L, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                                Call AutoReportModule.ApplyRulerJustifications(L, Report)
                                Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End Select
                    End If
                    ' Incremented once per pass, so after the loop outit equals ItemCount.
                    outit += 1
                    ' WTitle is set only when down, ItemCount and MaxStages are equal and k is the
                    ' last stage. Example: ItemCount = MaxStages = 4 and down = 4 sets it for k =
                    ' 4 only; down = 3 never sets it.
                    If down = ItemCount And k = ItemCount And ItemCount = MaxStages Then
                        WTitle = StringTable.ReadString(195739)
                    Else
                        WTitle = ""
                    End If
                    ' A fresh 21-slot array per row leaves any slot not assigned this row as
                    ' Nothing instead of last row's value; for example, column 1 stays empty when
                    ' the check below fails. Only slots 0 to 7 are filled.
                    RowBuffer = New Object(20) {}
                    ' Rows follow the same GSDesign cases as the heading, so a new design needs
                    ' matching heading and row cases.
                    Select Case _looks(0).GSDesign
                        ' Design 1 rows hold the stage number, a marker, one bound, the
                        ' information value and a trailing label.
                        Case 1
                            With _looks(down)
                                RowBuffer(0) = k.ToString
                                ' The marker test reads _looks(down).Z, the reported stage, not
                                ' _looks(k).Z, so every row on the page gets the same result
                                ' before the down < k blanking below.
                                If .Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                                ' With AlternativeHypo 2 the HiBndZ of BE is printed, otherwise
                                ' its LoBndZ. Each bound passes through TenToMissing before being
                                ' formatted with ReportName.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ReportName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ReportName)
                                End If
                                ' The information value comes from InfoPropsAct(k) of the reported
                                ' stage in PropsActFormat, with WTitle in front on the last row.
                                RowBuffer(3) = WTitle + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsActFormat)
                                ' The default label stays unless _looks(k).Z strictly crosses the
                                ' bound on the side chosen by AlternativeHypo, and it is cleared
                                ' when _looks(k).Z equals -1.7E+308. Example: with AlternativeHypo
                                ' 2 and HiBndZ(k) = 2.0, a value of 2.4 picks label 1119628, while
                                ' 2.0 or 1.9 keeps the default.
                                Z = StringTable.ReadString(1119611)
                                If _looks(k).Z = -1.7E+308 Then
                                    Z = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(k).Z > .BE.HiBndZ(k) Then Z = StringTable.ReadString(1119628)
                                Else
                                    If _looks(k).Z < .BE.LoBndZ(k) Then Z = StringTable.ReadString(1119628)
                                End If
                                ' The trailing column gets a fixed label, which is removed below
                                ' for stages after the reported one.
                                RowBuffer(4) = StringTable.ReadString(1120335)
                                ' For rows with k > down, the marker and trailing label are
                                ' blanked, but the bounds and information value are still printed.
                                ' Example: down = 2 of 4 leaves rows 3 and 4 without them.
                                If down < k Then
                                    RowBuffer(1) = ""
                                    RowBuffer(4) = ""
                                End If
                                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)
                            End With
                        ' Designs 2 and 3 print two bounds per row, one taken from BE and one from
                        ' BH.
                        Case 2, 3
                            With _looks(down)
                                RowBuffer(0) = k.ToString
                                If .Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                                ' This is the same override as in the heading, so for design 2 the
                                ' value is already 2 when the rows are written.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                ' AlternativeHypo 2 pairs BE.HiBndZ with BH.LoBndZ; any other
                                ' value pairs BE.LoBndZ with BH.HiBndZ, so in this case the two
                                ' columns always come from opposite sides.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), ReportName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), ReportName)
                                End If
                                ' Column 4 holds the information value here because two bound
                                ' columns come before it.
                                RowBuffer(4) = WTitle + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsActFormat)
                                ' BE is checked before BH, so a value beyond both picks label
                                ' 1119679. Example: with AlternativeHypo 2, BE.HiBndZ = 2.5 and
                                ' BH.LoBndZ = -1, the value 3 gives 1119679, -2 gives 1119716, and
                                ' 0 keeps the default.
                                Z = StringTable.ReadString(1119611)
                                If _looks(k).Z = -1.7E+308 Then
                                    Z = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(k).Z > .BE.HiBndZ(k) Then
                                        Z = StringTable.ReadString(1119679)
                                    ElseIf _looks(k).Z < .BH.LoBndZ(k) Then
                                        Z = StringTable.ReadString(1119716)
                                    End If
                                ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                    Z = StringTable.ReadString(1119679)
                                ElseIf _looks(k).Z > .BH.HiBndZ(k) Then
                                    Z = StringTable.ReadString(1119716)
                                End If
                                ' Column 5 holds the trailing label and is blanked together with
                                ' the marker when k > down.
                                RowBuffer(5) = StringTable.ReadString(1120335)
                                If down < k Then
                                    RowBuffer(1) = ""
                                    RowBuffer(5) = ""
                                End If
                                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                            End With
                        ' Design 4 follows designs 2 and 3 but uses BFE instead of BH and labels
                        ' 1119753 and 1119786, and it does not force AlternativeHypo.
                        Case 4
                            With _looks(down)
                                RowBuffer(0) = k.ToString
                                If .Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ReportName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ReportName)
                                End If
                                RowBuffer(4) = WTitle + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsActFormat)
                                ' BE is checked first here too, so a value past both bounds takes
                                ' label 1119753.
                                Z = StringTable.ReadString(1119611)
                                If _looks(k).Z = -1.7E+308 Then
                                    Z = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(k).Z > .BE.HiBndZ(k) Then
                                        Z = StringTable.ReadString(1119753)
                                    ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                        Z = StringTable.ReadString(1119786)
                                    End If
                                ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                    Z = StringTable.ReadString(1119753)
                                ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                    Z = StringTable.ReadString(1119786)
                                End If
                                RowBuffer(5) = StringTable.ReadString(1120335)
                                If down < k Then
                                    RowBuffer(1) = ""
                                    RowBuffer(5) = ""
                                End If
                                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                            End With
                        ' Designs 5 and 6 print four bounds. With AlternativeHypo 2 these are the
                        ' HiBndZ of BE and BFH and the LoBndZ of BFE and BH; otherwise each
                        ' bound's other side is printed.
                        Case 5, 6
                            With _looks(down)
                                RowBuffer(0) = k.ToString
                                If .Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                ' Columns 2 to 5 are filled in the order BE, BFE, BH, BFH in both
                                ' branches, matching the grouped heading written earlier.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ReportName)
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), ReportName)
                                    RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(k)), ReportName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ReportName)
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), ReportName)
                                    RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(k)), ReportName)
                                End If
                                ' The information value moves to column 6 because four bound
                                ' columns come before it.
                                RowBuffer(6) = WTitle + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsActFormat)
                                ' With AlternativeHypo 2 the tree first splits on BFH.HiBndZ.
                                ' Example bounds: BE.HiBndZ 2.5, BFE.LoBndZ 0.5, BH.LoBndZ -2.5,
                                ' BFH.HiBndZ -1. With these, 3 gives 1119819, 0 gives 1119866, 1
                                ' gives 1119913, -3 gives 1119950, and -2 gives 1119997.
                                Z = StringTable.ReadString(1119611)
                                If _looks(k).Z = -1.7E+308 Then
                                    Z = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    ' Above BFH.HiBndZ, the value is checked against BE.HiBndZ
                                    ' first, then BFE.LoBndZ, and otherwise falls to label
                                    ' 1119913.
                                    If _looks(k).Z > .BFH.HiBndZ(k) Then
                                        If _looks(k).Z > .BE.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119819)
                                        ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119866)
                                        Else
                                            Z = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                        ' At or below BFH.HiBndZ but below BFE.LoBndZ, BH.LoBndZ
                                        ' alone separates label 1119950 from 1119997.
                                        If _looks(k).Z < .BH.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119950)
                                        Else
                                            Z = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        ' This branch is reached only when the value is at or
                                        ' below BFH.HiBndZ and at or above BFE.LoBndZ, which needs
                                        ' BFH.HiBndZ >= BFE.LoBndZ. Here BH is checked before BE.
                                        If _looks(k).Z < .BH.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119716)
                                        ElseIf _looks(k).Z > .BE.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                Else
                                    ' The other side mirrors the tree with < and > swapped, using
                                    ' BFH.LoBndZ, BE.LoBndZ, BFE.HiBndZ and BH.HiBndZ. Each label
                                    ' keeps the same position in the tree.
                                    If _looks(k).Z < .BFH.LoBndZ(k) Then
                                        If _looks(k).Z < .BE.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119819)
                                        ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119866)
                                        Else
                                            Z = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                        If _looks(k).Z > .BH.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119950)
                                        Else
                                            Z = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(k).Z > .BH.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119716)
                                        ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                End If
                                ' Column 7 holds the trailing label and is blanked with the marker
                                ' when k > down.
                                RowBuffer(7) = StringTable.ReadString(1120335)
                                If down < k Then
                                    RowBuffer(1) = ""
                                    RowBuffer(7) = ""
                                End If
                                ' Eight values are passed, matching the nine-stop ruler set for
                                ' these designs.
                                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
                            End With
                        ' Design 7 writes the same heading and rows as design 4, including its
                        ' labels.
                        Case 7
                            With _looks(down)
                                RowBuffer(0) = k.ToString
                                If .Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ReportName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ReportName)
                                End If
                                RowBuffer(4) = WTitle + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsActFormat)
                                Z = StringTable.ReadString(1119611)
                                If _looks(k).Z = -1.7E+308 Then
                                    Z = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(k).Z > .BE.HiBndZ(k) Then
                                        Z = StringTable.ReadString(1119753)
                                    ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                        Z = StringTable.ReadString(1119786)
                                    End If
                                ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                    Z = StringTable.ReadString(1119753)
                                ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                    Z = StringTable.ReadString(1119786)
                                End If
                                RowBuffer(5) = StringTable.ReadString(1120335)

                                If down < k Then
                                    RowBuffer(1) = ""
                                    RowBuffer(5) = ""
                                End If
                                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                            End With
                        Case 8, 9
                            With _looks(down)
                                RowBuffer(0) = k.ToString
                                If .Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                                ' Design 8 forces AlternativeHypo to 2 in the same way as design
                                ' 5; design 9 keeps the stored value.
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ReportName)
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), ReportName)
                                    RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(k)), ReportName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ReportName)
                                    RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ReportName)
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), ReportName)
                                    RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(k)), ReportName)
                                End If
                                RowBuffer(6) = WTitle + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsActFormat)
                                ' This is the same decision tree as designs 5 and 6, with the same
                                ' labels in the same positions on each side.
                                Z = StringTable.ReadString(1119611)
                                If _looks(k).Z = -1.7E+308 Then
                                    Z = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(k).Z > .BFH.HiBndZ(k) Then
                                        If _looks(k).Z > .BE.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119819)
                                        ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119866)
                                        Else
                                            Z = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                        If _looks(k).Z < .BH.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119950)
                                        Else
                                            Z = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(k).Z < .BH.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119716)
                                        ElseIf _looks(k).Z > .BE.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                Else
                                    If _looks(k).Z < .BFH.LoBndZ(k) Then
                                        If _looks(k).Z < .BE.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119819)
                                        ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119866)
                                        Else
                                            Z = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                        If _looks(k).Z > .BH.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119950)
                                        Else
                                            Z = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(k).Z > .BH.HiBndZ(k) Then
                                            Z = StringTable.ReadString(1119716)
                                        ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                            Z = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                End If
                                RowBuffer(7) = StringTable.ReadString(1120335)

                                ' Rows after the reported stage lose the marker and the trailing
                                ' label, as in the other cases.
                                If down < k Then
                                    RowBuffer(1) = ""
                                    RowBuffer(7) = ""
                                End If
                                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
                            End With
                    End Select
                Next k
                ' The footer depends only on down, ItemCount and MaxStages, so it is written after
                ' the loop even if no rows were written.
                If down = ItemCount And ItemCount = MaxStages Then
                    ' The footer ratio is _looks(ItemCount).InfoVal(ItemCount) divided by
                    ' _looks(0).InfoVal(ItemCount); for example, 1.08 / 1.00 gives 1.08 in
                    ' PropsActFormat between two labels. This is Double division, so a zero
                    ' denominator yields infinity or NaN rather than an exception.
                    Call AutoReportModule.AddFooterText(StringTable.ReadString(1120034) + ListSamples.FormatNumberValue(_looks(ItemCount).InfoVal(ItemCount) / _looks(0).InfoVal(ItemCount), PropsActFormat) + StringTable.ReadString(201514), 0, Report, 0)
                End If
            Else
                ' In the notice mode outit ends at 0, so the caller sees no table rows; EFHiBnd
                ' ends at 1.
                EFHiBnd = 0
                outit = 0
                EFHiBnd = 1
                ' The title is built the same way as in the table branch, so both modes head the
                ' page identically.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) + down.ToString, 0, Report)
                ' A blank line comes first, then the notice label, both in style 3.
                Call AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120356), 0, Report, 3)
            End If
            ' This call runs in both modes after all of the stage's content has been appended,
            ' applying one fixed keep-together layout with set margins and spacing to Report.
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
