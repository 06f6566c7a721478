' Writes the report block for one look i, laid out according to the design code in
' _looks(0).GSDesign. When _outputMode is 0 it writes a title, three summary values and a heading,
' then one table row per stage k from 1 to StageCount, and sometimes a footer; any other mode
' writes only the title and a fixed message. Design-wide settings come from _looks(0), boundary
' and information values from _looks(i), and the rows also read _looks(k) for each stage. Design
' codes 2, 5 and 8 set _looks(0).AlternativeHypo to 2, and that change persists after the call.
' Every call passes _heType, and ApplyKeepTogetherLayout always runs last.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

    'Reports
    Private Sub WriteDesignReport(ByVal i As Integer, ByRef rptInd As Integer)
        ' Receives the tab layout from SetTabs or SetNineTabs and is then passed to
        ' ApplyRulerJustifications, so the heading that follows is set with that ruler.
        Dim rtype As Reporting2.RulerType
        Dim tmps As String
        ' A flag that makes the header print once. It starts at 0 and is set to 1 as soon as the
        ' header is written.
        Dim rptCl As Integer
        Dim decision As String

        'Report Text
        If _outputMode = 0 Then
            ' rptInd is reset here rather than trusted from the caller, so the header test on the
            ' first row always succeeds.
            rptInd = 0
            rptCl = 0
            ' Sets the first entry of LoSpentCum for look i to 0 each time this table is built,
            ' before any row reads look i.
            _looks(i).BE.LoSpentCum(0) = 0
            ' One row per stage. If StageCount is below 1, no header and no rows are written; only
            ' the footer test and the final layout call run.
            For k As Integer = 1 To StageCount
                ' This is true only when k is 1, because rptCl becomes 1 here and rptInd is
                ' incremented after the header. For example, with StageCount = 3, the header
                ' prints at k = 1 and is skipped at k = 2 and k = 3.
                If rptInd = 0 Or rptCl = 0 Then

                    rptCl = 1

                    ' The title is a fixed string followed by the look number, so i = 2 produces
                    ' that text followed by "2".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) + i.ToString, 0, _heType)
                    ' InfoMaxVal is indexed by i inside look i, and the result is formatted with
                    ' _formatPattern.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), _formatPattern), 0, _heType, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, 3)

                    ' The binding rules come from the design-wide entry, so they are the same for
                    ' every look.
                    PlotFrameLayout.AddBindingRules(_looks(0), _heType)
                    ' The heading layout must match the row layout chosen by the second Select
                    ' below on the same GSDesign. Codes 1 and 4 produce 5- and 6-column rows; 2, 3
                    ' and 7 produce 6; 5, 6, 8 and 9 produce 8. With no Case Else, any other code
                    ' writes no heading and no rows, although rptInd is still counted.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' The second argument (7) is followed by seven positions and then
                            ' seven 0/1 flags. To add a column, extend both lists and raise the
                            ' count.
                            AutoReportModule.SetTabs(rtype, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rtype, _heType)
                            ' In design 1 the ruler is applied before either heading line. The
                            ' rows of this design carry five values.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _heType)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, _
                                                    StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                        Case 2, 3
                            ' This writes into the shared design entry, so the forcing to 2
                            ' persists after this call and affects later readers. The row code
                            ' below reads the value it leaves behind.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            ' In codes 2 to 9 the first heading line is written before the
                            ' nine-tab ruler is set; only the second line follows it.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            ' The second argument (9) is followed by nine positions and nine
                            ' flags. Four leading 1 flags here match the 6-column rows of designs
                            ' 2, 3, 4 and 7.
                            AutoReportModule.SetNineTabs(rtype, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rtype, _heType)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, _
                                                    StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                        ' The headings for design 4 are identical to those for design 7.
                        Case 4
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            AutoReportModule.SetNineTabs(rtype, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rtype, _heType)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, _
                                                    StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                        Case 5, 6
                            ' For code 5 the value is forced to 2, while code 6 keeps whatever
                            ' AlternativeHypo already holds. That choice decides which label order
                            ' is written below.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' An extra heading line sits above the two-label line for the 8-column
                            ' designs.
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _heType)
                            ' The two labels trade places depending on AlternativeHypo, in step
                            ' with the way the rows swap which side of each boundary goes in
                            ' columns 2 to 5.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, _
                                                        StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, _
                                                        StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            End If
                            ' Same positions as the 6-column layout up to the second, but with six
                            ' 1 flags, one per numeric column of the 8-column rows.
                            AutoReportModule.SetNineTabs(rtype, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rtype, _heType)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, _
                                                    StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, _
                                                    StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            AutoReportModule.SetNineTabs(rtype, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rtype, _heType)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, _
                                                    StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                        Case 8, 9
                            ' Design 8 forces the value to 2 just as design 5 does; design 9 keeps
                            ' the current value.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _heType)
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, _
                                                        StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, _
                                                        StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                            End If
                            AutoReportModule.SetNineTabs(rtype, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rtype, _heType)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, _
                                                    StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, _
                                                    StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                    End Select
                End If
                ' Counts rows written. After the loop it equals StageCount, and the caller
                ' receives that value through the ByRef parameter.
                rptInd += 1

                'Row
                If i = StageCount And k = StageCount And StageCount = _baselineIndex Then
                    tmps = StringTable.ReadString(195739)
                Else
                    tmps = ""
                End If
                ' A new 21-slot array for every row. Cells not assigned in this row, such as the
                ' marker when Z is the sentinel, stay Nothing instead of keeping the previous
                ' row's text.
                _rowValues = New Object(20) {}
                Select Case _looks(0).GSDesign
                    Case 1
                        _rowValues(0) = k.ToString
                        ' -1.7E+308 is treated as an absent Z. This tests look i, not stage k, so
                        ' the marker is the same for every row until the i < k blanking below.
                        If _looks(i).Z <> -1.7E+308 Then
                            _rowValues(1) = StringTable.ReadString(947823)
                        End If
                        ' With AlternativeHypo = 2 the upper bound HiBndZ is shown; otherwise
                        ' LoBndZ is shown. Bounds always come from look i at stage k.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.HiBndZ(k)), ErrorMessage)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.LoBndZ(k)), ErrorMessage)
                        End If
                        ' The information proportion of look i at stage k, with the prefix
                        ' computed before this Select.
                        _rowValues(3) = tmps + ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _propsFormat)
                        decision = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119628)
                            End If
                        Else
                            If _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119628)
                            End If
                        End If
                        ' The last column gets a fixed text that the i < k test below can clear.
                        _rowValues(4) = StringTable.ReadString(1120335)
                        ' Stages later than the reported look lose the marker and the last column
                        ' but keep their bounds and information. With i = 2 and StageCount = 4,
                        ' rows 3 and 4 are blanked this way.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                        End If

                        ' Five values in heading order; the empty string and 0 at the end are
                        ' passed unchanged.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _heType, "", 0)
                    Case 2, 3
                        _rowValues(0) = k.ToString
                        If _looks(i).Z <> -1.7E+308 Then
                            _rowValues(1) = StringTable.ReadString(947823)
                        End If
                        ' The header already forced this at k = 1, so the row repeats the same
                        ' value and AlternativeHypo cannot change between rows.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' The two boundary sets take opposite sides. With AlternativeHypo = 2, BE
                        ' uses its high bound and BH its low bound; otherwise BE uses its low
                        ' bound and BH its high bound.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.HiBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BH.LoBndZ(k)), ErrorMessage)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.LoBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BH.HiBndZ(k)), ErrorMessage)
                        End If
                        ' Information moves to index 4 and the last column to index 5, because
                        ' this design has one more boundary column than design 1.
                        _rowValues(4) = tmps + ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _propsFormat)
                        decision = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119679)
                            ElseIf _looks(k).Z < _looks(i).BH.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119679)
                            ElseIf _looks(k).Z > _looks(i).BH.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119716)
                            End If
                        End If
                        _rowValues(5) = StringTable.ReadString(1120335)
                        ' Same blanking rule as design 1, applied to index 5, which is the last
                        ' column here.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        ' Six values, matching the six-column heading and the nine-tab ruler with
                        ' four 1 flags.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                        _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)
                    ' Same shape as designs 2 and 3, with BFE in the second boundary column in
                    ' place of BH. There is no AlternativeHypo forcing for this code.
                    Case 4
                        _rowValues(0) = k.ToString
                        If _looks(i).Z <> -1.7E+308 Then
                            _rowValues(1) = StringTable.ReadString(947823)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.HiBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.LoBndZ(k)), ErrorMessage)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.LoBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.HiBndZ(k)), ErrorMessage)
                        End If
                        _rowValues(4) = tmps + ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _propsFormat)
                        decision = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z < _looks(i).BFE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z > _looks(i).BFE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        End If
                        _rowValues(5) = StringTable.ReadString(1120335)
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                        _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)
                    ' Eight-column rows: the stage, the marker, four bounds, the information
                    ' proportion, then the last column.
                    Case 5, 6
                        _rowValues(0) = k.ToString
                        If _looks(i).Z <> -1.7E+308 Then
                            _rowValues(1) = StringTable.ReadString(947823)
                        End If
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' The four bounds alternate sides. With AlternativeHypo = 2 the order is
                        ' BE high, BFE low, BH low, BFH high; otherwise each set takes the
                        ' opposite side.
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.HiBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.LoBndZ(k)), ErrorMessage)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BH.LoBndZ(k)), ErrorMessage)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFH.HiBndZ(k)), ErrorMessage)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.LoBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.HiBndZ(k)), ErrorMessage)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BH.HiBndZ(k)), ErrorMessage)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFH.LoBndZ(k)), ErrorMessage)
                        End If
                        ' Information sits at index 6 and the last column at index 7, so the
                        ' blanking below clears index 7.
                        _rowValues(6) = tmps + ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _propsFormat)
                        decision = StringTable.ReadString(1119611)
                        'Print Rejected
                        If _looks(k).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > _looks(i).BFH.HiBndZ(k) Then
                                If _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _looks(k).Z < _looks(i).BFE.LoBndZ(k) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(k).Z < _looks(i).BFE.LoBndZ(k) Then
                                If _looks(k).Z < _looks(i).BH.LoBndZ(k) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(k).Z < _looks(i).BH.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        Else
                            If _looks(k).Z < _looks(i).BFH.LoBndZ(k) Then
                                If _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _looks(k).Z > _looks(i).BFE.HiBndZ(k) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(k).Z > _looks(i).BFE.HiBndZ(k) Then
                                If _looks(k).Z > _looks(i).BH.HiBndZ(k) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(k).Z > _looks(i).BH.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        End If
                        _rowValues(7) = StringTable.ReadString(1120335)
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(7) = ""
                        End If
                        ' Eight values, matching the eight-column heading and the nine-tab ruler
                        ' with six 1 flags.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                        _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _
                                        _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)
                    ' Identical to design 4, row for row.
                    Case 7
                        _rowValues(0) = k.ToString
                        If _looks(i).Z <> -1.7E+308 Then
                            _rowValues(1) = StringTable.ReadString(947823)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.HiBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.LoBndZ(k)), ErrorMessage)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.LoBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.HiBndZ(k)), ErrorMessage)
                        End If
                        _rowValues(4) = tmps + ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _propsFormat)
                        decision = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z < _looks(i).BFE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z > _looks(i).BFE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        End If
                        _rowValues(5) = StringTable.ReadString(1120335)
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                        _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)
                    ' Identical to designs 5 and 6, except that code 8 is the one forced to
                    ' AlternativeHypo = 2.
                    Case 8, 9
                        _rowValues(0) = k.ToString
                        If _looks(i).Z <> -1.7E+308 Then
                            _rowValues(1) = StringTable.ReadString(947823)
                        End If
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.HiBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.LoBndZ(k)), ErrorMessage)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BH.LoBndZ(k)), ErrorMessage)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFH.HiBndZ(k)), ErrorMessage)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BE.LoBndZ(k)), ErrorMessage)
                            _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFE.HiBndZ(k)), ErrorMessage)
                            _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BH.HiBndZ(k)), ErrorMessage)
                            _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(i).BFH.LoBndZ(k)), ErrorMessage)
                        End If
                        ' Index 6 holds the information proportion, prefixed on the final row
                        ' under the same condition as the other designs.
                        _rowValues(6) = tmps + ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _propsFormat)
                        decision = StringTable.ReadString(1119611)
                        'Print Rejected
                        If _looks(k).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > _looks(i).BFH.HiBndZ(k) Then
                                If _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _looks(k).Z < _looks(i).BFE.LoBndZ(k) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(k).Z < _looks(i).BFE.LoBndZ(k) Then
                                If _looks(k).Z < _looks(i).BH.LoBndZ(k) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(k).Z < _looks(i).BH.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf _looks(k).Z > _looks(i).BE.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        Else
                            If _looks(k).Z < _looks(i).BFH.LoBndZ(k) Then
                                If _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _looks(k).Z > _looks(i).BFE.HiBndZ(k) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(k).Z > _looks(i).BFE.HiBndZ(k) Then
                                If _looks(k).Z > _looks(i).BH.HiBndZ(k) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(k).Z > _looks(i).BH.HiBndZ(k) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf _looks(k).Z < _looks(i).BE.LoBndZ(k) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        End If
                        ' Index 7, the last column, is cleared for stages after look i.
                        _rowValues(7) = StringTable.ReadString(1120335)
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(7) = ""
                        End If
                        ' Eight values, in the same order as designs 5 and 6.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _
                                        _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _
                                        _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)
                End Select
            Next

            ' Same condition as the row prefix without the k test, so the footer appears exactly
            ' when the last row was prefixed. For example, InfoVal(StageCount) of 120 in look
            ' StageCount over 100 in entry 0 gives 1.2, formatted with _propsFormat between two
            ' fixed strings.
            If i = StageCount And StageCount = _baselineIndex Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) + _
                    ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat) + _
                    StringTable.ReadString(201514), 0, _heType, 0)
            End If
        Else
            ' No table is built, so the caller receives 0 rows in rptInd.
            rptInd = 0
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) + i.ToString, 0, _heType)
            ' An empty entry comes first, then the fixed message, both in the same style.
            AutoReportModule.AppendFormattedNumber("", 0, _heType, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120356), 0, _heType, 3)
        End If
        ' Runs on both paths as the final step, applying one keep-together layout with fixed
        ' margins and spacings to everything written under _heType.
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
