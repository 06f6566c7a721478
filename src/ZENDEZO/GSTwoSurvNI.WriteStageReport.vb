' Builds one stage's table in the group-sequential report and writes it to _report through
' AutoReportModule. The method loops over every look from 1 to LookCount and writes one row per
' look. Each row holds the look number, the Z value of that look, boundary values read from
' _looks(stage), a timing value, an information proportion and a decision text chosen by comparing
' Z against those boundaries. _looks(0).GSDesign picks one of five layouts (1; 2–3; 4; 5–6 and
' 8–9; 7), and each layout has its own header, ruler, columns and decision rules. The header is
' written before the first row, the footer only for the final stage, and the keep-together layout
' last.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI
    ''' <summary>
    ''' stage indexes _looks for the boundaries, timing and information values. rowCount is reset
    ''' here and counts one per loop pass, whatever GSDesign is, so on return it equals LookCount,
    ''' or 0 when LookCount is below 1.
    ''' </summary>
    Private Sub WriteStageReport(ByVal stage As Integer, ByRef rowCount As Integer)
        ' Filled by SetTabs or SetNineTabs inside the header Select before
        ' ApplyRulerJustifications reads it; a GSDesign outside 1–9 leaves it untouched and writes
        ' no table header.
        Dim ruler As Reporting2.RulerType
        rowCount = 0
        Dim prefix As String
        ' Guard flag: the header condition below is true only on the first loop pass, because
        ' rowCount is 0 and headerShown is 0 there, and both change before the next pass.
        Dim headerShown As Integer = 0
        ' Writes shared state on _looks(stage).BE that outlives this call; nothing else in this
        ' method reads LoSpentCum.
        _looks(stage).BE.LoSpentCum(0) = 0#
        Dim lookNumber As Integer
        ' Each design family keeps its own decision variable, and each one is recomputed from its
        ' default text on every row.
        Dim decision, decisionHarm, decisionFutility, decisionBoth, decisionFutility2, decisionBoth2 As String

        For lookNumber = 1 To LookCount
            ' Header block: title with the stage number, summary lines, then a design-specific tab
            ' ruler and column headings.
            If (rowCount = 0) Or (headerShown = 0) Then
                headerShown = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & stage.ToString(), 0, _report)

                ' InfoMaxVal is indexed by stage on the stage's own entry, so each stage's header
                ' shows its own maximum.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), NumberFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), _report)
                ' BoundaryLabel is a class-level member, so writing the header also updates it for
                ' any other code that reads it after this call.
                BoundaryLabel = BuildDescription(Decimals, Alpha, Beta)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, BoundaryLabel, 0, _report, 3)

                ' The header layout must match the row Select further down: the same GSDesign
                ' values share a case there, and the column count written per row matches the
                ' headings set here.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Seven tab stops for the six-column design-1 row: the first argument is
                        ' the count, followed by seven positions and seven flags.
                        AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 on the shared _looks(0). The change
                        ' persists after this method returns and steers every Hi/Lo choice below;
                        ' design 3 keeps whatever value is already stored.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Nine tab stops; designs 2–3, 4 and 7 differ only in the headings and,
                        ' for 7, one tab position.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Same ruler as designs 2–3, but the third and fourth headings use
                        ' different labels because the second boundary column comes from BFE
                        ' rather than BH.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Designs 5–6 and 8–9 add an extra heading line above the two-row column
                        ' header, because their rows carry four boundary columns.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)

                        ' The two labels trade places with AlternativeHypo. The row columns keep
                        ' the source order BE, BFE, BH, BFH in both cases and only switch between
                        ' HiBndZ and LoBndZ.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        End If

                        ' Tab positions differ from the seven-column designs so that nine cells
                        ' fit; only the last flag is 0 here.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Identical to the design-4 ruler except the eighth stop (6.15 instead of
                        ' 6.35).
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 8, 9
                        ' Designs 8–9 repeat the 5–6 header exactly, so a change to one family's
                        ' header should be mirrored in the other.
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)

                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        End If

                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                End Select
            End If

            ' Counted before the row is built, so every pass adds one even when GSDesign matches
            ' no row case.
            rowCount += 1

            ' The prefix is non-empty only on the last row of the final stage, and only when
            ' LookCount equals _groupIndex. The footer below uses the same stage condition, so the
            ' marked information cell and the footer appear together.
            If stage = LookCount And lookNumber = LookCount And LookCount = _groupIndex Then
                prefix = StringTable.ReadString(195739)
            Else
                prefix = ""
            End If

            ' A fresh 21-slot array per row stops a cell left unset in this row, such as the Z
            ' cell when the sentinel test fails, from showing the previous row's value.
            _rowValues = New Object(20) {}

            ' Every row takes its boundaries, timing and information from _looks(stage), the stage
            ' being reported, but its Z value from _looks(lookNumber), the look the row stands
            ' for.
            Select Case _looks(0).GSDesign
                Case 1
                    _rowValues(0) = lookNumber.ToString()

                    ' -1.7E+308 acts as a "no value" marker. When it matches, _rowValues(1) stays
                    ' Nothing and the Z cell is blank.
                    If _looks(stage).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(lookNumber).Z, _fileName)
                    End If

                    ' AlternativeHypo 2 compares against the upper boundary (HiBndZ); every other
                    ' value uses the lower one (LoBndZ), here and in every later case.
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.HiBndZ(lookNumber)), _colorName)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.LoBndZ(lookNumber)), _colorName)
                    End If

                    _rowValues(3) = prefix & ListSamples.FormatNumberValue(_looks(stage).InfoPropsAct(lookNumber), _propsFormat)
                    ' Default decision text: it stays unless the Z of this look crosses the
                    ' boundary, and it becomes empty when that Z is the marker value.
                    decision = StringTable.ReadString(1119611)

                    ' Worked case: AlternativeHypo 2, Z 2.5, HiBndZ 2.2 gives 2.5 > 2.2, so the
                    ' crossing text is used; with Z 2.0 the default text stays. The comparisons
                    ' are strict, so Z equal to the boundary keeps the default.
                    If _looks(lookNumber).Z = -1.7E+308 Then
                        decision = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                            decision = StringTable.ReadString(1119628)
                        End If
                    ElseIf _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                        decision = StringTable.ReadString(1119628)
                    End If

                    _rowValues(4) = decision

                    ' Looks after the reported stage keep their boundary, timing and information
                    ' cells but lose Z and the decision, so the table still shows the planned
                    ' later looks.
                    If stage < lookNumber Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                    End If

                    _rowValues(8) = ListSamples.FormatNumberValue(_looks(stage).TimeVal(lookNumber), _authorName)
                    ' Column order on the page is look, Z, boundary, timing (index 8),
                    ' information, decision; index 8 is placed ahead of the information cell.
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(8), 0, _rowValues(3), 0, _rowValues(4), 0, _report, "", 0)

                Case 2, 3
                    _rowValues(0) = lookNumber.ToString()

                    If _looks(stage).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(lookNumber).Z, _fileName)
                    End If

                    ' Repeats the header's forcing of AlternativeHypo for design 2 on every row,
                    ' so the row logic holds even if the value changed between passes.
                    If _looks(0).GSDesign = 2 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    ' Two boundary columns: BE on the side the AlternativeHypo points to and BH on
                    ' the opposite side (HiBndZ paired with LoBndZ, or the reverse).
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BH.LoBndZ(lookNumber)), _colorName)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BH.HiBndZ(lookNumber)), _colorName)
                    End If

                    _rowValues(4) = prefix & ListSamples.FormatNumberValue(_looks(stage).InfoPropsAct(lookNumber), _propsFormat)
                    decisionHarm = StringTable.ReadString(1119611)

                    ' BE is tested before BH, so if the two boundaries overlap and Z crosses both,
                    ' the BE text (1119679) wins.
                    If _looks(lookNumber).Z = -1.7E+308 Then
                        decisionHarm = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                            decisionHarm = StringTable.ReadString(1119679)
                        ElseIf _looks(lookNumber).Z < _looks(stage).BH.LoBndZ(lookNumber) Then
                            decisionHarm = StringTable.ReadString(1119716)
                        End If
                    ElseIf _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                        decisionHarm = StringTable.ReadString(1119679)
                    ElseIf _looks(lookNumber).Z > _looks(stage).BH.HiBndZ(lookNumber) Then
                        decisionHarm = StringTable.ReadString(1119716)
                    End If

                    _rowValues(5) = decisionHarm

                    ' As in design 1, later looks keep their boundaries but show no Z or decision.
                    If stage < lookNumber Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    _rowValues(8) = ListSamples.FormatNumberValue(_looks(stage).TimeVal(lookNumber), _authorName)
                    ' Seven cells: look, Z, the two boundaries, timing, information, decision.
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)

                Case 4
                    _rowValues(0) = lookNumber.ToString()

                    If _looks(stage).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(lookNumber).Z, _fileName)
                    End If

                    ' Design 4 pairs BE with BFE instead of BH; the layout and blanking rules
                    ' otherwise match designs 2–3.
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.LoBndZ(lookNumber)), _colorName)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.HiBndZ(lookNumber)), _colorName)
                    End If

                    _rowValues(4) = prefix & ListSamples.FormatNumberValue(_looks(stage).InfoPropsAct(lookNumber), _propsFormat)
                    decisionFutility = StringTable.ReadString(1119611)

                    ' Same two-way test as designs 2–3, with BFE as the second boundary and its
                    ' own pair of texts; BE is checked first.
                    If _looks(lookNumber).Z = -1.7E+308 Then
                        decisionFutility = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                            decisionFutility = StringTable.ReadString(1119753)
                        ElseIf _looks(lookNumber).Z < _looks(stage).BFE.LoBndZ(lookNumber) Then
                            decisionFutility = StringTable.ReadString(1119786)
                        End If
                    ElseIf _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                        decisionFutility = StringTable.ReadString(1119753)
                    ElseIf _looks(lookNumber).Z > _looks(stage).BFE.HiBndZ(lookNumber) Then
                        decisionFutility = StringTable.ReadString(1119786)
                    End If

                    _rowValues(5) = decisionFutility

                    If stage < lookNumber Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    _rowValues(8) = ListSamples.FormatNumberValue(_looks(stage).TimeVal(lookNumber), _authorName)
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)

                ' Four boundary columns. With AlternativeHypo 2 these are BE high, BFE low, BH
                ' low, BFH high; otherwise each switches to the other side.
                Case 5, 6
                    _rowValues(0) = lookNumber.ToString()

                    If _looks(stage).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(lookNumber).Z, _fileName)
                    End If

                    If _looks(0).GSDesign = 5 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BH.LoBndZ(lookNumber)), _colorName)
                        _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFH.HiBndZ(lookNumber)), _colorName)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BH.HiBndZ(lookNumber)), _colorName)
                        _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFH.LoBndZ(lookNumber)), _colorName)
                    End If

                    ' The information proportion moves to index 6 because indexes 2–5 now hold
                    ' boundaries; the decision goes to index 7.
                    _rowValues(6) = prefix & ListSamples.FormatNumberValue(_looks(stage).InfoPropsAct(lookNumber), _propsFormat)
                    decisionBoth = StringTable.ReadString(1119611)

                    ' Decision tree for AlternativeHypo 2: BFH.HiBndZ splits the cases first.
                    ' Above it, Z is compared with BE high, then BFE low. Below BFE low, Z is
                    ' compared with BH low. In between, only BH low and BE high can change the
                    ' default.
                    If _looks(lookNumber).Z = -1.7E+308 Then
                        decisionBoth = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Worked case: BFH high 0.5, BE high 2.8, Z 3.0 gives 3.0 > 0.5, then 3.0
                        ' > 2.8, so text 1132169. With Z 1.5, assuming BFE low is below 1.5,
                        ' neither inner test holds and text 1132231 is used.
                        If _looks(lookNumber).Z > _looks(stage).BFH.HiBndZ(lookNumber) Then
                            If _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                                decisionBoth = StringTable.ReadString(1132169)
                            ElseIf _looks(lookNumber).Z < _looks(stage).BFE.LoBndZ(lookNumber) Then
                                decisionBoth = StringTable.ReadString(1132200)
                            Else
                                decisionBoth = StringTable.ReadString(1132231)
                            End If
                        ElseIf _looks(lookNumber).Z < _looks(stage).BFE.LoBndZ(lookNumber) Then
                            If _looks(lookNumber).Z < _looks(stage).BH.LoBndZ(lookNumber) Then
                                decisionBoth = StringTable.ReadString(1132258)
                            Else
                                decisionBoth = StringTable.ReadString(1132289)
                            End If
                        Else
                            ' The middle band keeps the default text when Z is at or between BH
                            ' low and BE high.
                            If _looks(lookNumber).Z < _looks(stage).BH.LoBndZ(lookNumber) Then
                                decisionBoth = StringTable.ReadString(1132316)
                            ElseIf _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                                decisionBoth = StringTable.ReadString(1132343)
                            End If
                        End If
                    ElseIf _looks(lookNumber).Z < _looks(stage).BFH.LoBndZ(lookNumber) Then
                        ' Mirror of the tree above for any other AlternativeHypo: BFH low, BE low,
                        ' BFE high and BH high replace their counterparts, and every comparison is
                        ' reversed. The same text IDs map to the same outcomes.
                        If _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                            decisionBoth = StringTable.ReadString(1132169)
                        ElseIf _looks(lookNumber).Z > _looks(stage).BFE.HiBndZ(lookNumber) Then
                            decisionBoth = StringTable.ReadString(1132200)
                        Else
                            decisionBoth = StringTable.ReadString(1132231)
                        End If
                    ElseIf _looks(lookNumber).Z > _looks(stage).BFE.HiBndZ(lookNumber) Then
                        If _looks(lookNumber).Z > _looks(stage).BH.HiBndZ(lookNumber) Then
                            decisionBoth = StringTable.ReadString(1132258)
                        Else
                            decisionBoth = StringTable.ReadString(1132289)
                        End If
                    Else
                        If _looks(lookNumber).Z > _looks(stage).BH.HiBndZ(lookNumber) Then
                            decisionBoth = StringTable.ReadString(1132316)
                        ElseIf _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                            decisionBoth = StringTable.ReadString(1132343)
                        End If
                    End If

                    ' Index 7 holds the decision; it is blanked below for looks after this stage,
                    ' together with Z.
                    _rowValues(7) = decisionBoth

                    If stage < lookNumber Then
                        _rowValues(1) = ""
                        _rowValues(7) = ""
                    End If

                    _rowValues(8) = ListSamples.FormatNumberValue(_looks(stage).TimeVal(lookNumber), _authorName)
                    ' Nine cells: look, Z, four boundaries, timing (index 8), information (index
                    ' 6), decision (index 7).
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(8), 0, _rowValues(6), 0, _rowValues(7), 0, _report, "", 0)

                Case 7
                    ' Design 7 rows match design 4 exactly: BE with BFE and the same texts. Only
                    ' the header tab position differs.
                    _rowValues(0) = lookNumber.ToString()

                    If _looks(stage).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(lookNumber).Z, _fileName)
                    End If

                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.LoBndZ(lookNumber)), _colorName)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.HiBndZ(lookNumber)), _colorName)
                    End If

                    _rowValues(4) = prefix & ListSamples.FormatNumberValue(_looks(stage).InfoPropsAct(lookNumber), _propsFormat)
                    decisionFutility2 = StringTable.ReadString(1119611)

                    ' Same marker and crossing tests as design 4, so a change to one decision rule
                    ' should be copied to the other.
                    If _looks(lookNumber).Z = -1.7E+308 Then
                        decisionFutility2 = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                            decisionFutility2 = StringTable.ReadString(1119753)
                        ElseIf _looks(lookNumber).Z < _looks(stage).BFE.LoBndZ(lookNumber) Then
                            decisionFutility2 = StringTable.ReadString(1119786)
                        End If
                    ElseIf _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                        decisionFutility2 = StringTable.ReadString(1119753)
                    ElseIf _looks(lookNumber).Z > _looks(stage).BFE.HiBndZ(lookNumber) Then
                        decisionFutility2 = StringTable.ReadString(1119786)
                    End If

                    _rowValues(5) = decisionFutility2

                    If stage < lookNumber Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    _rowValues(8) = ListSamples.FormatNumberValue(_looks(stage).TimeVal(lookNumber), _authorName)
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)

                Case 8, 9
                    ' Designs 8–9 repeat the 5–6 row logic line for line, with design 8 forcing
                    ' AlternativeHypo 2 as design 5 does. Any change to the tree must be made in
                    ' both places.
                    _rowValues(0) = lookNumber.ToString()

                    If _looks(stage).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(lookNumber).Z, _fileName)
                    End If

                    If _looks(0).GSDesign = 8 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BH.LoBndZ(lookNumber)), _colorName)
                        _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFH.HiBndZ(lookNumber)), _colorName)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BE.LoBndZ(lookNumber)), _colorName)
                        _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFE.HiBndZ(lookNumber)), _colorName)
                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BH.HiBndZ(lookNumber)), _colorName)
                        _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(stage).BFH.LoBndZ(lookNumber)), _colorName)
                    End If

                    _rowValues(6) = prefix & ListSamples.FormatNumberValue(_looks(stage).InfoPropsAct(lookNumber), _propsFormat)
                    decisionBoth2 = StringTable.ReadString(1119611)

                    ' Same decision tree as designs 5–6, with the same boundary order and text
                    ' IDs.
                    If _looks(lookNumber).Z = -1.7E+308 Then
                        decisionBoth2 = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(lookNumber).Z > _looks(stage).BFH.HiBndZ(lookNumber) Then
                            If _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                                decisionBoth2 = StringTable.ReadString(1132169)
                            ElseIf _looks(lookNumber).Z < _looks(stage).BFE.LoBndZ(lookNumber) Then
                                decisionBoth2 = StringTable.ReadString(1132200)
                            Else
                                decisionBoth2 = StringTable.ReadString(1132231)
                            End If
                        ElseIf _looks(lookNumber).Z < _looks(stage).BFE.LoBndZ(lookNumber) Then
                            If _looks(lookNumber).Z < _looks(stage).BH.LoBndZ(lookNumber) Then
                                decisionBoth2 = StringTable.ReadString(1132258)
                            Else
                                decisionBoth2 = StringTable.ReadString(1132289)
                            End If
                        Else
                            If _looks(lookNumber).Z < _looks(stage).BH.LoBndZ(lookNumber) Then
                                decisionBoth2 = StringTable.ReadString(1132316)
                            ElseIf _looks(lookNumber).Z > _looks(stage).BE.HiBndZ(lookNumber) Then
                                decisionBoth2 = StringTable.ReadString(1132343)
                            End If
                        End If
                    ElseIf _looks(lookNumber).Z < _looks(stage).BFH.LoBndZ(lookNumber) Then
                        If _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                            decisionBoth2 = StringTable.ReadString(1132169)
                        ElseIf _looks(lookNumber).Z > _looks(stage).BFE.HiBndZ(lookNumber) Then
                            decisionBoth2 = StringTable.ReadString(1132200)
                        Else
                            decisionBoth2 = StringTable.ReadString(1132231)
                        End If
                    ElseIf _looks(lookNumber).Z > _looks(stage).BFE.HiBndZ(lookNumber) Then
                        If _looks(lookNumber).Z > _looks(stage).BH.HiBndZ(lookNumber) Then
                            decisionBoth2 = StringTable.ReadString(1132258)
                        Else
                            decisionBoth2 = StringTable.ReadString(1132289)
                        End If
                    Else
                        If _looks(lookNumber).Z > _looks(stage).BH.HiBndZ(lookNumber) Then
                            decisionBoth2 = StringTable.ReadString(1132316)
                        ElseIf _looks(lookNumber).Z < _looks(stage).BE.LoBndZ(lookNumber) Then
                            decisionBoth2 = StringTable.ReadString(1132343)
                        End If
                    End If

                    _rowValues(7) = decisionBoth2

                    ' Blanks Z and the decision for looks not yet reached at this stage.
                    If stage < lookNumber Then
                        _rowValues(1) = ""
                        _rowValues(7) = ""
                    End If

                    _rowValues(8) = ListSamples.FormatNumberValue(_looks(stage).TimeVal(lookNumber), _authorName)
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(8), 0, _rowValues(6), 0, _rowValues(7), 0, _report, "", 0)
            End Select
        Next

        ' Footer only for the final stage when LookCount matches _groupIndex. It is the same
        ' condition that set the row prefix, minus the look test.
        If (stage = LookCount) And (LookCount = _groupIndex) Then
            Dim aai As String = StringTable.ReadString(1120034)
            ' Ratio of the last look's InfoVal(LookCount) to the InfoVal(LookCount) stored in
            ' _looks(0). For example, 120 / 100 gives 1.2, formatted with _propsFormat. A zero
            ' denominator yields an infinite or NaN Double rather than an exception, and the
            ' result is passed to FormatNumberValue as is.
            AutoReportModule.AddFooterText(aai & ListSamples.FormatNumberValue(_looks(LookCount).InfoVal(LookCount) / _looks(0).InfoVal(LookCount), _propsFormat) & StringTable.ReadString(201514), 0, _report, 0)
        End If

        ' Applied last so that the header, every row and any footer already written are all
        ' covered by the keep-together layout.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
