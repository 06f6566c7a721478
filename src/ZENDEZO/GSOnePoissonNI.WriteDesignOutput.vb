' Writes the group-sequential design table for one analysis into the shared _report: a heading
' block, one row per look from 1 to _lookCount, an optional footer and a final layout pass. Index
' 0 of _looks carries the design-wide settings (GSDesign, AlternativeHypo, AltHypoStr, NIM),
' _looks(analysisNo) supplies the boundary sets and information values being reported, and
' _looks(lookNo) supplies each look's observed Z. GSDesign picks both the column heading and the
' row layout, so the two Select Case blocks must agree on column count and order. The method also
' writes back into shared state: it zeroes LoSpentCum(0) and, for designs 2, 5 and 8, sets
' AlternativeHypo on look 0 to 2.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

    ''' <summary>
    ''' tableCount is ByRef: it is reset to 0 here and raised once per look, so the caller gets back
    ''' the number of looks walked, e.g. 4 for _lookCount = 4, even when GSDesign matches no case
    ''' and nothing is written. analysisNo indexes both _looks and the look rows; rows for looks
    ''' above it still print bounds but no Z or decision.
    ''' </summary>
    Private Sub WriteDesignOutput(ByVal analysisNo As Integer, ByRef tableCount As Integer)
        ' Filled by the SetTabs or SetNineTabs call of the chosen design and then handed to
        ' ApplyRulerJustifications, so it only holds stops once a heading case has run.
        Dim mRulerType As Reporting2.RulerType
        tableCount = 0
        Dim lastLabel As String
        ' Works with tableCount to limit the heading block to the first pass of the loop.
        Dim headingDone As Integer = 0
        ' The only write into boundary data in this method: cumulative spending at index 0 of the
        ' analysis look is set to zero before any row is produced. The boundary arrays are
        ' otherwise only read here.
        _looks(analysisNo).BE.LoSpentCum(0) = 0

        ' Looks are numbered from 1; index 0 is never a row. With _lookCount below 1 the body
        ' never runs, so no heading or rows are written, while the footer test and layout pass
        ' after the loop still execute.
        For lookNo As Integer = 1 To _lookCount
            ' Both terms are true only on the first pass, since headingDone becomes 1 right below
            ' and tableCount is raised at the end of every pass, so the heading is written once
            ' per call. Or evaluates both sides, which does no harm here.
            If tableCount = 0 Or headingDone = 0 Then
                headingDone = 1
                ' The analysis number is appended with a plain ToString, so analysis 3 adds "3"
                ' straight after the fixed text with no separator added here.
                AutoReportModule.SetReportTitleOnly _
            (StringTable.ReadString(1127147) & analysisNo.ToString(), 0, _report)
                ' Uses InfoMaxVal of the analysis look, indexed by analysisNo, formatted with
                ' NumberFormat.
                AutoReportModule.AppendFormattedNumber _
            (StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(analysisNo).InfoMaxVal(analysisNo), NumberFormat), 0, _report, 3)
                ' Hypothesis text and NIM come from look 0, so they describe the design rather
                ' than the analysis being reported.
                AutoReportModule.AppendFormattedNumber _
                (StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber _
                (StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                ' Binding rules are also taken from look 0 only.
                PlotFrameLayout.AddBindingRules _
                    (_looks(0), _report)

                ' Each case sets a ruler with enough stops for the cells its row case writes: 7
                ' stops for design 1's five cells, 9 stops for the six- and eight-cell designs.
                ' Adding a column to a row case needs a matching stop and header label here, and
                ' an unmatched GSDesign gets no column heading at all.
                Select Case _looks(0).GSDesign
                    Case 1
                        'O'BRIEN-FLEMING TEST
                        AutoReportModule.SetTabs(mRulerType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)

                        ' Design 1 sets and applies its ruler before writing either header line.
                        AutoReportModule.ApplyRulerJustifications(mRulerType, _report)
                        ' The header is two Invoke lines; the second holds one label per row cell,
                        ' in the order the row case fills _rowBuffer (five labels for five cells).
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
                        ' Five labels, matching _rowBuffer slots 0 to 4 written by the design-1
                        ' row case.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 2, 3
                        'PEPE-FLEMING OR HALPERIN OBRIEN-SHAMPO TEST
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' By here design 2 has already forced AlternativeHypo on look 0 to 2, a
                        ' change that persists after this call; design 3 keeps the stored value.
                        ' Unlike design 1, this first header line is written before SetNineTabs,
                        ' and only the second follows ApplyRulerJustifications.
                        AutoReportModule.Invoke _
                        ("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        ' Arguments are the stop count, nine positions and nine per-stop flags;
                        ' designs 2, 3, 4 and 7 pass identical values here.
                        AutoReportModule.SetNineTabs(mRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(mRulerType, _report)
                        ' Six labels, one for each of _rowBuffer slots 0 to 5 in the row case
                        ' below.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    ' Design 4 reuses the layout of designs 2 and 3 with a different pair of
                    ' middle labels, and never overrides AlternativeHypo.
                    Case 4
                        AutoReportModule.Invoke _
                        ("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        AutoReportModule.SetNineTabs(mRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(mRulerType, _report)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)


                    Case 5, 6
                        'FLEMING-HARRINGTON lower test (Harrington #1)
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                        ' Designs 5 and 6 get a three-line header. Design 5 has just forced
                        ' AlternativeHypo to 2, and that value picks the label order in the next
                        ' Invoke, so the override must stay ahead of this branch.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
                        ' The two branches differ only by swapping two labels, so the header order
                        ' follows the direction the rows will use.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        End If
                        ' The eight-cell layout sets six flags instead of four and uses tighter
                        ' positions than the six-cell layout.
                        AutoReportModule.SetNineTabs(mRulerType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(mRulerType, _report)
                        ' Eight labels, one for each of _rowBuffer slots 0 to 7 written by the
                        ' matching row case.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)


                    ' Design 7's heading is identical to design 4's.
                    Case 7
                        'FLEMING-HARRINGTON upper test (Harrington #2)
                        AutoReportModule.Invoke _
                        ("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        AutoReportModule.SetNineTabs(mRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(mRulerType, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)


                    Case 8, 9
                        'FLEMING-HARRINGTON lower test (Harrington #1) NARROWED
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                        ' Designs 8 and 9 repeat the heading of designs 5 and 6 exactly, with
                        ' design 8 taking design 5's override.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        End If
                        AutoReportModule.SetNineTabs(mRulerType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(mRulerType, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                End Select
            End If

            ' Raised on every pass, including when GSDesign matches no row case, which also closes
            ' the heading condition above.
            tableCount = tableCount + 1

            ' The extra label goes only on the last look of the last analysis: with _lookCount = 4
            ' and _lastIndex = 4, analysis 4 puts it in front of the information value on row 4,
            ' while rows 1 to 3 and analyses 1 to 3 get an empty prefix.
            If analysisNo = _lookCount And lookNo = _lookCount And _lookCount = _lastIndex Then
                lastLabel = StringTable.ReadString(195739)
            Else
                lastLabel = ""
            End If

            ' A fresh 21-slot buffer for every row, so a cell skipped on this pass, such as Z when
            ' it holds the missing value, is Nothing rather than the previous row's text.
            ReDim _rowBuffer(20)

            ' Row cell counts must match the heading: 5 cells for design 1, 6 for designs 2, 3, 4
            ' and 7, and 8 for designs 5, 6, 8 and 9. An unmatched GSDesign writes no row.
            Select Case _looks(0).GSDesign
                Case 1
                    _rowBuffer(0) = lookNo.ToString()
                    ' -1.7E+308 marks a Z with no value; the decision code below tests the same
                    ' value and leaves the decision empty for it.
                    If _looks(analysisNo).Z <> -1.7E+308 Then
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(lookNo).Z, YAxisLabel)
                    End If
                    ' Only one bound is printed: the upper side of BE when AlternativeHypo is 2,
                    ' the lower side otherwise. Bounds come from the analysis look for every row,
                    ' so rows after analysisNo still show them.
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.HiBndZ(lookNo)), UnitLabel)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.LoBndZ(lookNo)), UnitLabel)
                    End If
                    ' The information cell carries lastLabel as a prefix and uses _propsActFormat,
                    ' not the YAxisLabel and UnitLabel formats used for Z and bounds.
                    _rowBuffer(3) = lastLabel & ListSamples.FormatNumberValue(_looks(analysisNo).InfoPropsAct(lookNo), _propsActFormat)

                    Dim decision As String
                    ' Starts from a default label and is replaced only when Z strictly crosses the
                    ' bound in use; Z equal to the bound keeps the default, e.g. bound 2.50 and Z
                    ' 2.50. A missing Z clears it instead.
                    decision = StringTable.ReadString(1119611)

                    If _looks(lookNo).Z = -1.7E+308 Then
                        decision = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119628)
                        End If
                    ElseIf (_looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo)) Then
                        decision = StringTable.ReadString(1119628)
                    End If

                    _rowBuffer(4) = decision
                    ' Rows for looks numbered above analysisNo keep look number, bound and
                    ' information but lose Z and decision; e.g. analysis 2 of 4 looks blanks those
                    ' two cells on rows 3 and 4.
                    If analysisNo < lookNo Then
                        _rowBuffer(1) = "" : _rowBuffer(4) = ""
                    End If
                    ' One text and flag pair per cell, then the report; the five cells here line
                    ' up with the five design-1 header labels.
                    AutoReportModule.AppendValues _
                        (_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _report, "", 0)
                Case 2, 3

                    'PEPE-FLEMING OR HALPERIN OBRIEN-SHAMPO TEST
                    _rowBuffer(0) = lookNo.ToString()
                    If _looks(analysisNo).Z <> -1.7E+308 Then
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(lookNo).Z, YAxisLabel)
                    End If
                    ' Repeats the override made in the heading so that design 2 always takes the
                    ' first branch below, on every pass.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                    ' Two boundary sets, BE and BH, are shown from opposite sides: with
                    ' AlternativeHypo 2, BE gives its upper bound and BH its lower; otherwise both
                    ' sides flip.
                    If _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BH.LoBndZ(lookNo)), UnitLabel)
                    Else
                        'One sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BH.HiBndZ(lookNo)), UnitLabel)
                    End If
                    _rowBuffer(4) = lastLabel & ListSamples.FormatNumberValue(_looks(analysisNo).InfoPropsAct(lookNo), _propsActFormat)

                    Dim decision As String

                    ' BE is tested before BH, so BE's label wins if both held. Example with
                    ' AlternativeHypo 2, BE upper 2.8 and BH lower -1.0: Z 3.0 gets the BE label,
                    ' Z -1.5 the BH label, Z 0.4 keeps the default.
                    decision = StringTable.ReadString(1119611)
                    If _looks(lookNo).Z = -1.7E+308 Then
                        decision = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        If _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119679)
                        ElseIf _looks(lookNo).Z < _looks(analysisNo).BH.LoBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119716)
                        End If

                    Else
                        'One sided direction
                        If _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119679)
                        ElseIf _looks(lookNo).Z > _looks(analysisNo).BH.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119716)
                        End If
                    End If
                    _rowBuffer(5) = decision
                    ' In this layout the decision sits in slot 5, so slot 5 is what gets blanked
                    ' along with Z.
                    If analysisNo < lookNo Then
                        _rowBuffer(1) = "" : _rowBuffer(5) = ""
                    End If

                    AutoReportModule.AppendValues _
                        (_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)


                ' Same cell layout as designs 2 and 3 with BFE in place of BH. Design 4 never
                ' overrides AlternativeHypo, so its direction is whatever look 0 already holds.
                Case 4
                    'Error Spending Two-Sided Altered Test with Bartlett's Equalizer
                    _rowBuffer(0) = lookNo.ToString()
                    If _looks(analysisNo).Z <> -1.7E+308 Then
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(lookNo).Z, YAxisLabel)
                    End If

                    If _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.LoBndZ(lookNo)), UnitLabel)
                    Else
                        'One sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.HiBndZ(lookNo)), UnitLabel)
                    End If
                    _rowBuffer(4) = lastLabel & ListSamples.FormatNumberValue(_looks(analysisNo).InfoPropsAct(lookNo), _propsActFormat)

                    Dim decision As String

                    ' Same crossing order as designs 2 and 3, BE before BFE, but with its own pair
                    ' of decision labels.
                    decision = StringTable.ReadString(1119611)
                    If _looks(lookNo).Z = -1.7E+308 Then
                        decision = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        If _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119753)
                        ElseIf _looks(lookNo).Z < _looks(analysisNo).BFE.LoBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119786)
                        End If

                    Else
                        'One sided direction
                        If _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119753)
                        ElseIf _looks(lookNo).Z > _looks(analysisNo).BFE.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119786)
                        End If
                    End If
                    _rowBuffer(5) = decision
                    If analysisNo < lookNo Then
                        _rowBuffer(1) = "" : _rowBuffer(5) = ""
                    End If

                    AutoReportModule.AppendValues _
                        (_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)


                ' Eight-cell rows show four boundary sets, BE, BFE, BH and BFH, each from the side
                ' chosen by AlternativeHypo, followed by information in slot 6 and the decision in
                ' slot 7.
                Case 5, 6
                    'FLEMING HARRINGTON LOWER TEST WORDING ALTERED AND ALTERNATIVES WITH BARTLETT'S
                    '**** ERROR-SPENDING APPROACH FOR MINIMIZING INTERIM ANALYSIS
                    _rowBuffer(0) = lookNo.ToString()
                    If _looks(analysisNo).Z <> -1.7E+308 Then
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(lookNo).Z, YAxisLabel)
                    End If

                    ' Design 5 forces AlternativeHypo to 2 before the branch; design 6 keeps the
                    ' stored direction.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                    ' With AlternativeHypo 2 the sides are BE upper, BFE lower, BH lower and BFH
                    ' upper; otherwise each flips. The decision tree below compares against these
                    ' same sides, so changing a column's side means changing its comparison too.
                    If _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BH.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFH.HiBndZ(lookNo)), UnitLabel)

                    Else
                        'One sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BH.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFH.LoBndZ(lookNo)), UnitLabel)

                    End If
                    _rowBuffer(6) = lastLabel & ListSamples.FormatNumberValue(_looks(analysisNo).InfoPropsAct(lookNo), _propsActFormat)

                    Dim decision As String

                    ' Two-sided example with BE upper 2.8, BFE lower 0.5, BH lower -2.0 and BFH
                    ' upper 1.0: Z 3.1 is above 1.0 and 2.8, giving 1119819; Z 1.5 is above 1.0
                    ' but neither above 2.8 nor below 0.5, giving 1119913; Z 0.2 is not above 1.0,
                    ' is below 0.5 but not below -2.0, giving 1119997; Z 0.7 crosses nothing and
                    ' keeps the default.
                    decision = StringTable.ReadString(1119611)
                    If _looks(lookNo).Z = -1.7E+308 Then
                        decision = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        If _looks(lookNo).Z > _looks(analysisNo).BFH.HiBndZ(lookNo) Then
                            ' Within the BFH crossing, BE is tested before BFE, so a Z past both
                            ' takes the BE label.
                            If _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119819)
                            ElseIf _looks(lookNo).Z < _looks(analysisNo).BFE.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119866)
                            Else
                                decision = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(lookNo).Z < _looks(analysisNo).BFE.LoBndZ(lookNo) Then
                            If _looks(lookNo).Z < _looks(analysisNo).BH.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119950)
                            Else
                                decision = StringTable.ReadString(1119997)
                            End If
                        Else
                            ' Reached only when neither BFH nor BFE was crossed; the BH and BE
                            ' crossings then reuse the labels of designs 2 and 3, and with no
                            ' crossing the default stays.
                            If _looks(lookNo).Z < _looks(analysisNo).BH.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else
                        'One sided direction
                        If _looks(lookNo).Z < _looks(analysisNo).BFH.LoBndZ(lookNo) Then
                            ' One-sided mirror of the tree above: every comparison flips, using
                            ' BFH lower, BE lower, BFE upper and BH upper, and the same labels
                            ' land in the matching branches.
                            If _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119819)
                            ElseIf _looks(lookNo).Z > _looks(analysisNo).BFE.HiBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119866)
                            Else
                                decision = StringTable.ReadString(1119913)
                            End If
                        Else
                            ' As in the two-sided tree, a BFE crossing is checked before the BH
                            ' and BE fallbacks.
                            If _looks(lookNo).Z > _looks(analysisNo).BFE.HiBndZ(lookNo) Then
                                If _looks(lookNo).Z > _looks(analysisNo).BH.HiBndZ(lookNo) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _looks(lookNo).Z > _looks(analysisNo).BH.HiBndZ(lookNo) Then
                                    decision = StringTable.ReadString(1119716)
                                ElseIf _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                                    decision = StringTable.ReadString(1119679)
                                End If
                            End If

                        End If
                    End If
                    ' The decision goes in slot 7, which is what the blanking below clears along
                    ' with Z.
                    _rowBuffer(7) = decision
                    If analysisNo < lookNo Then
                        _rowBuffer(1) = "" : _rowBuffer(7) = ""
                    End If

                    AutoReportModule.AppendValues _
                        (_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _report, "", 0)

                ' Design 7's row code matches design 4's: BE and BFE only, the same labels, and no
                ' AlternativeHypo override.
                Case 7
                    ' Fleming-Harrington Upperside Test Two-Sided Altered Test with Bartlett's Equalizer
                    _rowBuffer(0) = lookNo.ToString()
                    If _looks(analysisNo).Z <> -1.7E+308 Then
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(lookNo).Z, YAxisLabel)
                    End If
                    If _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.LoBndZ(lookNo)), UnitLabel)
                    Else
                        'One sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.HiBndZ(lookNo)), UnitLabel)
                    End If
                    _rowBuffer(4) = lastLabel & ListSamples.FormatNumberValue(_looks(analysisNo).InfoPropsAct(lookNo), _propsActFormat)

                    Dim decision As String
                    decision = StringTable.ReadString(1119611)
                    If _looks(lookNo).Z = -1.7E+308 Then
                        decision = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        If _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119753)
                        ElseIf _looks(lookNo).Z < _looks(analysisNo).BFE.LoBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119786)
                        End If

                    Else
                        'One sided direction
                        If _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119753)
                        ElseIf _looks(lookNo).Z > _looks(analysisNo).BFE.HiBndZ(lookNo) Then
                            decision = StringTable.ReadString(1119786)
                        End If
                    End If
                    _rowBuffer(5) = decision

                    If analysisNo < lookNo Then
                        _rowBuffer(1) = "" : _rowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues _
                (_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)


                ' Heading and rows for designs 8 and 9 match designs 5 and 6 line for line, with
                ' design 8 taking design 5's override; an edit to one copy has to be repeated in
                ' the other.
                Case 8, 9
                    _rowBuffer(0) = lookNo.ToString()
                    If _looks(analysisNo).Z <> -1.7E+308 Then
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(lookNo).Z, YAxisLabel)
                    End If
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                    If _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BH.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFH.HiBndZ(lookNo)), UnitLabel)

                    Else
                        'One sided direction
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BE.LoBndZ(lookNo)), UnitLabel)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFE.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BH.HiBndZ(lookNo)), UnitLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(analysisNo).BFH.LoBndZ(lookNo)), UnitLabel)

                    End If
                    _rowBuffer(6) = lastLabel & ListSamples.FormatNumberValue(_looks(analysisNo).InfoPropsAct(lookNo), _propsActFormat)

                    Dim decision As String
                    ' One-sided example with BE lower -2.8, BFE upper -0.5, BH upper 2.0 and BFH
                    ' lower -1.0: Z -3.0 is below -1.0 and -2.8, giving 1119819; Z 0.0 is not
                    ' below -1.0, is above -0.5 but not above 2.0, giving 1119997; Z -0.7 crosses
                    ' nothing and keeps the default.
                    decision = StringTable.ReadString(1119611)
                    If _looks(lookNo).Z = -1.7E+308 Then
                        decision = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Two sided direction
                        If _looks(lookNo).Z > _looks(analysisNo).BFH.HiBndZ(lookNo) Then
                            If _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119819)
                            ElseIf _looks(lookNo).Z < _looks(analysisNo).BFE.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119866)
                            Else
                                decision = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(lookNo).Z < _looks(analysisNo).BFE.LoBndZ(lookNo) Then
                            If _looks(lookNo).Z < _looks(analysisNo).BH.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119950)
                            Else
                                decision = StringTable.ReadString(1119997)
                            End If
                        Else
                            If _looks(lookNo).Z < _looks(analysisNo).BH.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf _looks(lookNo).Z > _looks(analysisNo).BE.HiBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        End If

                    Else
                        'One sided direction
                        If _looks(lookNo).Z < _looks(analysisNo).BFH.LoBndZ(lookNo) Then
                            If _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119819)
                            ElseIf _looks(lookNo).Z > _looks(analysisNo).BFE.HiBndZ(lookNo) Then
                                decision = StringTable.ReadString(1119866)
                            Else
                                decision = StringTable.ReadString(1119913)
                            End If
                        Else
                            If _looks(lookNo).Z > _looks(analysisNo).BFE.HiBndZ(lookNo) Then
                                If _looks(lookNo).Z > _looks(analysisNo).BH.HiBndZ(lookNo) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _looks(lookNo).Z > _looks(analysisNo).BH.HiBndZ(lookNo) Then
                                    decision = StringTable.ReadString(1119716)
                                ElseIf _looks(lookNo).Z < _looks(analysisNo).BE.LoBndZ(lookNo) Then
                                    decision = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If

                    End If
                    _rowBuffer(7) = decision
                    ' Same blanking of Z and the slot-7 decision for looks after analysisNo.
                    If analysisNo < lookNo Then
                        _rowBuffer(1) = "" : _rowBuffer(7) = ""
                    End If

                    AutoReportModule.AppendValues _
                   (_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _report, "", 0)


            End Select

        Next

        ' Written only for the last analysis when the look count equals _lastIndex, the same test
        ' that sets lastLabel without the per-row part. The value is the analysis look's InfoVal
        ' at the final look divided by look 0's value at the same index, e.g. 180 over 200 prints
        ' 0.9 in _propsActFormat between two fixed strings.
        If analysisNo = _lookCount And _lookCount = _lastIndex Then

            Dim ratioText As String = StringTable.ReadString(1120034)
            AutoReportModule.AddFooterText _
                            (ratioText & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat) & StringTable.ReadString(201514), 0, _report, 0)
        End If

        ' Called once, after the heading, every row and any footer have been appended to _report.
        AutoReportModule.ApplyKeepTogetherLayout _
        (_report, MatrixPrintHelpers.Defaults.Left, True, "",
        "", AutoReportModule.BlockKind.Default2, _
         Enums._Precision.[Double] _
        , 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, _
        0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
