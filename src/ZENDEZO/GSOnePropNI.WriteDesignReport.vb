' Writes the stage-by-stage design table for one analysis into Output: a header block on the first
' pass, one row per stage j from 1 to _stageCount, then an optional footer note. _looks(0)
' supplies design-wide settings (GSDesign, AlternativeHypo, AltHypoStr, NIM, InfoVal),
' _looks(analysis) supplies the bound arrays and information proportions, and _looks(j) supplies
' each stage's Z. GSDesign picks the column layout, which bound objects (BE, BH, BFE, BFH) are
' printed, and how a stage's Z is classified against them. AlternativeHypo = 2 selects HiBndZ for
' BE, and the opposite side for the other bounds. Cnt hands back the number of rows written, and
' the AlternativeHypo value forced for designs 2, 5 and 8 stays in _looks(0) after return.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI
    ''' <summary>
    ''' analysis is both an index into _looks and the last stage whose observed results are shown;
    ''' rows with j &gt; analysis keep their bounds but have their Z and decision cells blanked. Cnt
    ''' is reset here and counted up once per loop pass, so the caller gets _stageCount back, or 0
    ''' when _stageCount is below 1 and the loop never runs.
    ''' </summary>
    Private Sub WriteDesignReport(ByVal analysis As Integer, ByRef Cnt As Integer)
        Cnt = 0
        ' Local ruler, filled by SetTabs or SetNineTabs and then applied to Output. It is
        ' unrelated to the BE bound member on the looks.
        Dim BE As Reporting2.RulerType
        Dim CodeStrChain As String
        Dim tot As Integer
        Dim str As String
        Dim noteStr As String
        ' tot and Cnt together guard the header. Both are zero only on the first pass, because Cnt
        ' is incremented right after the header and tot is set to 1 inside it.
        tot = 0
        ' Seeds element 0 of the analysis look's BE.LoSpentCum with zero before any output is
        ' produced. Nothing else in this method reads that array.
        _looks(analysis).BE.LoSpentCum(0) = 0.0#
        'BEGIN HEADER
        For j As Integer = 1 To _stageCount
            If Cnt = 0 Or tot = 0 Then
                tot = 1
                ' The title is a fixed table string followed by the analysis number, so analysis 2
                ' yields that text with "2" appended.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & analysis.ToString, 0, Output)
                ' The maximum information value is read from the analysis look at index analysis,
                ' not from _looks(0), and is formatted with _maxValueFormat.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(analysis).InfoMaxVal(analysis), _maxValueFormat), 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Output, 3)
                ' The binding rules are taken from _looks(0), so they describe the whole design
                ' rather than the current analysis.
                PlotFrameLayout.AddBindingRules(_looks(0), Output)
                ' Each design group writes its own column headings and ruler. The headings must
                ' match the row layout chosen for the same GSDesign further down: five cells for
                ' 1, six for 2, 3, 4 and 7, and eight for 5, 6, 8 and 9.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Design 1 uses the seven-stop ruler. It is applied before either heading
                        ' line is written, so both heading lines use these stops.
                        AutoReportModule.SetTabs(BE, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0) : AutoReportModule.ApplyRulerJustifications(BE, Output)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    Case 2, 3
                        ' Design 2 always reports on the AlternativeHypo = 2 side, so the shared
                        ' setting is overwritten here before any heading or bound is chosen.
                        ' Design 3 keeps whatever value is already stored.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        ' The nine-stop ruler here is applied after the first heading line and
                        ' before the second.
                        AutoReportModule.SetNineTabs(BE, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0) : AutoReportModule.ApplyRulerJustifications(BE, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0,
                            StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(BE, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0) : AutoReportModule.ApplyRulerJustifications(BE, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                            StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    Case 5, 6
                        ' Design 5 is forced to AlternativeHypo = 2, as design 2 is above. Design
                        ' 6 keeps the stored value.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' The four-bound designs get an extra heading line above the two regular
                        ' ones.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Output)
                        ' The two middle heading labels swap places with the hypothesis side. The
                        ' heading order then follows the cell order used in the rows, where the
                        ' bound shown in cell 2 depends on AlternativeHypo.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        End If
                        ' This ruler has evenly spaced stops up to 5.2, which fits the eight data
                        ' cells of the four-bound designs.
                        AutoReportModule.SetNineTabs(BE, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 1, 0, 0) : AutoReportModule.ApplyRulerJustifications(BE, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0,
                            StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0,
                            StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0,
                            StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(BE, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0) : AutoReportModule.ApplyRulerJustifications(BE, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                            StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    ' Designs 8 and 9 repeat the header layout of 5 and 6. Design 8 forces
                    ' AlternativeHypo = 2 the same way design 5 does.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Output)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        End If
                        AutoReportModule.SetNineTabs(BE, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 1, 0, 0) : AutoReportModule.ApplyRulerJustifications(BE, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0,
                            StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0,
                            StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0,
                            StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                End Select
            End If
            'ENDED HEADER
            Cnt = Cnt + 1
            ' The extra prefix appears only in one cell, for the final stage of the final
            ' analysis, and only when _stageCount equals SectionCount. Every other row gets an
            ' empty prefix.
            If analysis = _stageCount And j = _stageCount And _stageCount = SectionCount Then CodeStrChain = StringTable.ReadString(195739) Else CodeStrChain = ""
            ' Re-creating the array each pass clears all 21 cells. A cell this row leaves unset,
            ' such as the Z cell when its guard fails, is then Nothing rather than the previous
            ' stage's text.
            ReDim _rowCells(20)
            ' The row layout follows the same GSDesign grouping as the header above, and the
            ' number of cells passed to AppendValues must agree with that header.
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(analysis)
                        _rowCells(0) = j.ToString
                        ' The missing-value test uses -1.7E+308, which is near the most negative
                        ' Double, as the sentinel for "no Z". The test reads Z from the analysis
                        ' look, while the printed value is stage j's Z.
                        If .Z <> -1.7E+308 Then _rowCells(1) = ListSamples.FormatNumberValue(_looks(j).Z, SummaryText)
                        ' With AlternativeHypo = 2 the row shows BE's upper Z bound; otherwise it
                        ' shows the lower one.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), LegendText)
                        Else
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), LegendText)
                        End If
                    End With
                    ' The information proportion always comes from the analysis look at stage j,
                    ' with the optional prefix from above placed in front of it.
                    _rowCells(3) = CodeStrChain & ListSamples.FormatNumberValue(_looks(analysis).InfoPropsAct(j), _propsActFormat)
                    ' The decision cell starts as a default text. It is replaced by "" for a
                    ' missing Z, or by a crossing text when Z passes the bound shown in cell 2.
                    ' Example: with HiBndZ(j) = 2.5, a Z of 2.8 gives the crossing text and a Z of
                    ' 1.9 keeps the default.
                    str = StringTable.ReadString(1119611)
                    If _looks(j).Z = -1.7E+308 Then
                        str = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > _looks(analysis).BE.HiBndZ(j) Then str = StringTable.ReadString(1119628)
                        Else
                            If _looks(j).Z < _looks(analysis).BE.LoBndZ(j) Then str = StringTable.ReadString(1119628)
                        End If
                    End If
                    _rowCells(4) = str
                    ' Stages after the current analysis have no observed data yet, so their Z and
                    ' decision cells are emptied while their bounds and information still print.
                    ' The colon keeps both assignments under the If.
                    If analysis < j Then _rowCells(1) = "" : _rowCells(4) = ""
                    AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, Output, "", 0)
                Case 2, 3
                    With _looks(analysis)
                        _rowCells(0) = j.ToString
                        If .Z <> -1.7E+308 Then _rowCells(1) = ListSamples.FormatNumberValue(_looks(j).Z, SummaryText)
                        ' The design 2 override is applied again per row. The row logic is then
                        ' correct even if AlternativeHypo changed between header and rows.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' BE and BH are read from opposite sides: upper BE with lower BH, or lower
                        ' BE with upper BH. The two bounds then bracket a middle region of Z.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), LegendText)
                        Else
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), LegendText)
                        End If
                        _rowCells(4) = CodeStrChain & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsActFormat)
                        ' The BE crossing is checked first, then the BH crossing, and any Z
                        ' between them keeps the default. Example, upper side: BE.HiBndZ = 2.5 and
                        ' BH.LoBndZ = 0.3; Z = 2.8 gives the BE text, Z = 0.1 gives the BH text,
                        ' and Z = 1.0 keeps the default.
                        str = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            str = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119679)
                                ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _looks(j).Z < .BE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119679)
                                ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        _rowCells(5) = str
                    End With
                    ' Future stages are blanked here as in design 1, but the decision sits in cell
                    ' 5 for this layout.
                    If analysis < j Then _rowCells(1) = "" : _rowCells(5) = ""
                    AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, Output, "", 0)
                ' Design 4 pairs BE with BFE instead of BH. The layout and decision logic mirror
                ' designs 2 and 3, but use their own decision texts.
                Case 4
                    With _looks(analysis)
                        _rowCells(0) = j.ToString
                        If .Z <> -1.7E+308 Then _rowCells(1) = ListSamples.FormatNumberValue(_looks(j).Z, SummaryText)
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), LegendText)
                        Else
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), LegendText)
                        End If
                        _rowCells(4) = CodeStrChain & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsActFormat)
                        str = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            str = ""
                        Else
                            ' An upper-side Z above BE.HiBndZ takes the first text, and one below
                            ' BFE.LoBndZ takes the second. Because the BE test runs first, it wins
                            ' if both bounds are crossed.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119753)
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(j).Z < .BE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119753)
                                ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowCells(5) = str
                    End With
                    If analysis < j Then _rowCells(1) = "" : _rowCells(5) = ""
                    AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, Output, "", 0)
                ' The four-bound designs print BE, BFE, BH and BFH in cells 2 to 5, information in
                ' cell 6 and the decision in cell 7.
                Case 5, 6
                    With _looks(analysis)
                        _rowCells(0) = j.ToString
                        If .Z <> -1.7E+308 Then _rowCells(1) = ListSamples.FormatNumberValue(_looks(j).Z, SummaryText)
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' On the upper side BE and BFH use HiBndZ, while BFE and BH use LoBndZ. On
                        ' the other side every bound flips.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), LegendText)
                            _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), LegendText)
                            _rowCells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), LegendText)
                        Else
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), LegendText)
                            _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), LegendText)
                            _rowCells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), LegendText)
                        End If
                        ' The information cell moves to index 6 here because four bound cells come
                        ' before it.
                        _rowCells(6) = CodeStrChain & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsActFormat)
                        str = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            str = ""
                        Else
                            ' The decision is nested. The BFH crossing is tested first, then the
                            ' BE or BFE crossing within it. If BFH is not crossed, a BFE crossing
                            ' is split by BH. Otherwise BH and then BE are checked alone. Example,
                            ' upper side: BFH.HiBndZ = 1.0 and BE.HiBndZ = 2.5; Z = 3.0 gives the
                            ' first text, and Z = 1.5 (not below BFE.LoBndZ) gives the third.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' This branch covers a Z beyond the BFH bound. Inside it the BE
                                ' crossing outranks the BFE crossing, and neither gives a separate
                                ' third text.
                                If _looks(j).Z > .BFH.HiBndZ(j) Then
                                    If _looks(j).Z > .BE.HiBndZ(j) Then
                                        str = StringTable.ReadString(1119819)
                                    ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                        str = StringTable.ReadString(1119866)
                                    Else
                                        str = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    ' This branch is reached only when BFH is not crossed but BFE
                                    ' is. It is then split by whether the BH bound is crossed as
                                    ' well.
                                    If _looks(j).Z < .BH.LoBndZ(j) Then
                                        str = StringTable.ReadString(1119950)
                                    Else
                                        str = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119716)
                                ElseIf _looks(j).Z > .BE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' This is the mirror of the upper-side cascade, with every
                                ' comparison reversed and the same texts in the same places.
                                If _looks(j).Z < .BFH.LoBndZ(j) Then
                                    If _looks(j).Z < .BE.LoBndZ(j) Then
                                        str = StringTable.ReadString(1119819)
                                    ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                        str = StringTable.ReadString(1119866)
                                    Else
                                        str = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                    If _looks(j).Z > .BH.HiBndZ(j) Then
                                        str = StringTable.ReadString(1119950)
                                    Else
                                        str = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119716)
                                ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowCells(7) = str
                    End With
                    ' Future stages lose their Z and decision, which sit in cells 1 and 7 for this
                    ' layout.
                    If analysis < j Then _rowCells(1) = "" : _rowCells(7) = ""
                    ' Eight cells are passed here, matching the eight-column ruler and headings of
                    ' designs 5 and 6.
                    AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)
                ' The design 7 row code matches design 4 line for line, including its texts.
                ' Unlike designs 2, 5 and 8, it never forces AlternativeHypo.
                Case 7
                    With _looks(analysis)
                        _rowCells(0) = j.ToString
                        If .Z <> -1.7E+308 Then _rowCells(1) = ListSamples.FormatNumberValue(_looks(j).Z, SummaryText)
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), LegendText)
                        Else
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), LegendText)
                        End If
                        _rowCells(4) = CodeStrChain & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsActFormat)
                        str = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            str = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119753)
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(j).Z < .BE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119753)
                                ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowCells(5) = str
                    End With
                    If analysis < j Then _rowCells(1) = "" : _rowCells(5) = ""
                    AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, Output, "", 0)
                ' Designs 8 and 9 reuse the four-bound row and decision logic of 5 and 6. Design 8
                ' forces AlternativeHypo = 2 before the bounds are read.
                Case 8, 9
                    With _looks(analysis)
                        _rowCells(0) = j.ToString
                        If .Z <> -1.7E+308 Then _rowCells(1) = ListSamples.FormatNumberValue(_looks(j).Z, SummaryText)
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), LegendText)
                            _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), LegendText)
                            _rowCells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), LegendText)
                        Else
                            _rowCells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), LegendText)
                            _rowCells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), LegendText)
                            _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), LegendText)
                            _rowCells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), LegendText)
                        End If
                        _rowCells(6) = CodeStrChain & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsActFormat)
                        str = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            str = ""
                        Else
                            ' The decision cascade is the same as for designs 5 and 6. BFH is
                            ' tested first, then BE or BFE inside it, then a BFE crossing split by
                            ' BH, then BH and BE alone.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(j).Z > .BFH.HiBndZ(j) Then
                                    If _looks(j).Z > .BE.HiBndZ(j) Then
                                        str = StringTable.ReadString(1119819)
                                    ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                        str = StringTable.ReadString(1119866)
                                    Else
                                        str = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    If _looks(j).Z < .BH.LoBndZ(j) Then
                                        str = StringTable.ReadString(1119950)
                                    Else
                                        str = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119716)
                                ElseIf _looks(j).Z > .BE.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' On this side every comparison is reversed relative to the
                                ' upper-side cascade above, and the resulting texts match position
                                ' for position.
                                If _looks(j).Z < .BFH.LoBndZ(j) Then
                                    If _looks(j).Z < .BE.LoBndZ(j) Then
                                        str = StringTable.ReadString(1119819)
                                    ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                        str = StringTable.ReadString(1119866)
                                    Else
                                        str = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                    If _looks(j).Z > .BH.HiBndZ(j) Then
                                        str = StringTable.ReadString(1119950)
                                    Else
                                        str = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                                    str = StringTable.ReadString(1119716)
                                ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                                    str = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowCells(7) = str
                    End With
                    ' The blanking of rows after the current analysis and the eight-cell output
                    ' match the design 5 and 6 case.
                    If analysis < j Then _rowCells(1) = "" : _rowCells(7) = ""
                    AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)
            End Select
        Next
        'Incremental Info
        If analysis = _stageCount And _stageCount = SectionCount Then
            ' The footer note is written only for the last analysis, and only when _stageCount
            ' equals SectionCount. This is the same condition that sets the row prefix above,
            ' minus the stage test.
            noteStr = StringTable.ReadString(1120034)
            ' The printed ratio divides the last stage's information in the last look by the
            ' last-stage information stored in _looks(0). For example, 120 over 100 prints 1.2 in
            ' _propsActFormat, wrapped between two fixed texts.
            AutoReportModule.AddFooterText(noteStr & ListSamples.FormatNumberValue(_looks(_stageCount).InfoVal(_stageCount) / _looks(0).InfoVal(_stageCount), _propsActFormat) & StringTable.ReadString(201514), 0, Output, 0)
        End If
        ' The layout call runs once, after the header, every row and the optional footer are in
        ' Output, so the keep-together settings apply to the whole block just written.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
