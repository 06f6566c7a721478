' Writes one boundary table of the group-sequential report for a chosen look (TabNum), one row per
' planned look from 1 to _lookCount, into the report held in _output. The header is built once, on
' the first row. It carries a title, summary lines and column headings whose layout depends on
' _looks(0).GSDesign. Each row then shows the observed Z, one to four boundary values, an
' information proportion and a result text found by comparing Z against those boundaries.
' Design-wide settings are read from _looks(0), while the boundary sets all come from
' _looks(TabNum). For designs 2, 5 and 8 the method also writes AlternativeHypo = 2 back into
' _looks(0), so that value persists after the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    ''' <summary>
    ''' Builds the table for look TabNum and returns in r the number of rows written. That is
    ''' _lookCount when there is at least one look, and 0 when _lookCount is below 1. In that case
    ''' no header or rows are written, but the footer check and the keep-together layout still run.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal TabNum As Int32, ByRef r As Int32)
        Dim ruler As Reporting2.RulerType
        ' r counts rows. It must start at 0 so that the header guard inside the loop fires on the
        ' first iteration.
        r = 0
        Dim lastLookMark As String
        ' Together with r, this flag makes the header print exactly once. After the first
        ' iteration both are nonzero, so the guard is false for every later look.
        Dim started As Int32 = 0
        ' Sets element 0 of the LoSpentCum series for this table's boundary set to zero before any
        ' rows are produced. It is the only write to that series in this method.
        _looks(TabNum).BE.LoSpentCum(0) = 0
        Dim look As Int32
        Dim resultText1, resultText2, resultText4, resultText5, resultText7, resultText8 As String

        ' Look indexes run from 1 to _lookCount. Index 0 of _looks holds design-wide settings
        ' rather than a look, so it is never a row.
        For look = 1 To _lookCount
            ' Or does not short-circuit here, but that has no effect because both operands are
            ' simple comparisons. The header block runs only on the first pass.
            If r = 0 Or started = 0 Then
                started = 1
                ' The title is a fixed string followed by the table number, for example the table
                ' for look 3 ends in "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & TabNum.ToString(), 0, _output)
                ' Three summary lines come before the column headings: the maximum information
                ' formatted with ValueFormat, the alternative-hypothesis text, and NIM.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(TabNum).InfoMaxVal(TabNum), ValueFormat), 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), _output)
                ' Column headings and tab stops depend on the design. Case 1 uses seven tab stops.
                ' Cases 2, 3, 4 and 7 use nine stops for six data columns, and cases 5, 6, 8 and 9
                ' use nine stops for eight data columns. These widths must match the number of
                ' values passed to AppendValues in the row block below.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' In case 1 the tabs are set before both heading lines. In the other
                        ' designs the first heading line is written before SetNineTabs, so only
                        ' the second heading line uses the nine-stop ruler.
                        AutoReportModule.SetTabs(ruler, 7L, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _output)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 in the shared settings. This
                        ' decides which boundary side is shown in every row, and the change
                        ' remains in _looks(0) after the method returns.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' This is the upper heading line for the six-column designs. The empty
                        ' string keeps a blank cell so the later headings line up with the
                        ' boundary columns.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(ruler, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(ruler, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' The four-boundary designs get an extra heading line above the usual two,
                        ' placed in the third column.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _output)
                        ' The two group headings swap places with the alternative direction. This
                        ' keeps them above the boundary columns that the row block fills in the
                        ' matching order for AlternativeHypo = 2 versus any other value.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        End If
                        ' Tab positions here are narrower (1.55 to 5.2) than in the six-column
                        ' layout so that eight columns fit. The justification flags mark six
                        ' columns instead of four.
                        AutoReportModule.SetNineTabs(ruler, 9L, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(ruler, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _output)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        End If
                        AutoReportModule.SetNineTabs(ruler, 9L, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                End Select
            End If
            ' The increment comes after the header check. With _lookCount = 4, r takes the values
            ' 1 to 4 and is 4 on return.
            r = r + 1
            ' The mark goes only on the last row of the last table, and only when the number of
            ' looks equals _interimStage. For example, with _lookCount = 4 and _interimStage = 4,
            ' only row 4 of table 4 is prefixed.
            If TabNum = _lookCount And look = _lookCount And _lookCount = _interimStage Then
                lastLookMark = StringTable.ReadString(195739)
            Else
                lastLookMark = ""
            End If
            ' A fresh 21-slot array is built per row, so no value from the previous look carries
            ' over. Unset cells stay Nothing. The shared field _row is overwritten each time.
            _row = New Object(20) {}
            ' The row layout repeats the design split of the header. Column 0 is the look number
            ' and column 1 is that look's Z. The boundary columns follow, then the information
            ' column, then the result text.
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(TabNum)
                        _row(0) = look.ToString()
                        ' The guard tests the Z of look TabNum against the -1.7E+308 sentinel, but
                        ' the value written is the Z of the current row's look. When the guard
                        ' fails, the cell stays Nothing.
                        If .Z <> -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(look).Z, _xAxisLabel)
                        End If
                        ' Only one side of the boundary set is shown. When AlternativeHypo is 2
                        ' the upper boundary is printed; for any other value the lower one is
                        ' printed. Each value goes through TenToMissing before formatting.
                        If _looks(0).AlternativeHypo = 2 Then
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _versionText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _versionText)
                        End If
                        ' The information column always comes from look TabNum's InfoPropsAct at
                        ' the row's index. The last-look mark, if any, is prepended to the
                        ' formatted number.
                        _row(3) = lastLookMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), RatioFormat)
                        ' This is the default result text when Z exists but no boundary is
                        ' crossed. It is replaced below when a crossing is found.
                        resultText1 = StringTable.ReadString(1119611)
                        ' A Z equal to the sentinel gives an empty result. Otherwise the crossing
                        ' test goes upward for AlternativeHypo 2 (Z > HiBndZ) and downward
                        ' otherwise (Z < LoBndZ). For example, Z = 2.8 against HiBndZ = 2.5
                        ' selects the crossing text.
                        If _looks(look).Z = -1.7E+308 Then
                            resultText1 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                resultText1 = StringTable.ReadString(1119628)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            resultText1 = StringTable.ReadString(1119628)
                        End If
                        _row(4) = resultText1
                        ' Looks after TabNum have not been reached in this table. Their Z and
                        ' result cells are blanked, leaving only the planned boundaries and
                        ' information for those rows.
                        If TabNum < look Then
                            _row(1) = ""
                            _row(4) = ""
                        End If
                        ' Five values are appended for case 1, matching its seven-stop ruler.
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _output, "", 0)
                    End With
                Case 2, 3
                    With _looks(TabNum)
                        _row(0) = look.ToString()
                        If .Z <> -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(look).Z, _xAxisLabel)
                        End If
                        ' This repeats the header's override of AlternativeHypo for design 2 on
                        ' every row. It also makes the row direction correct when no header was
                        ' written in the same pass.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' Two opposite-side boundaries are shown. With AlternativeHypo 2 these are
                        ' BE's upper and BH's lower; otherwise BE's lower and BH's upper.
                        If _looks(0).AlternativeHypo = 2 Then
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _versionText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _versionText)
                        End If
                        _row(4) = lastLookMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), RatioFormat)
                        resultText2 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            resultText2 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                resultText2 = StringTable.ReadString(1119679)
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                resultText2 = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            resultText2 = StringTable.ReadString(1119679)
                        ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                            resultText2 = StringTable.ReadString(1119716)
                        End If
                        _row(5) = resultText2
                        If TabNum < look Then
                            _row(1) = ""
                            _row(5) = ""
                        End If
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _output, "", 0)
                    End With
                Case 4
                    With _looks(TabNum)
                        _row(0) = look.ToString()
                        If .Z <> -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(look).Z, _xAxisLabel)
                        End If
                        ' Design 4 pairs BE with BFE instead of BH and uses its own pair of result
                        ' texts. Otherwise it follows the same direction rule and column order as
                        ' designs 2 and 3.
                        If _looks(0).AlternativeHypo = 2 Then
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _versionText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _versionText)
                        End If
                        _row(4) = lastLookMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), RatioFormat)
                        resultText4 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            resultText4 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                resultText4 = StringTable.ReadString(1119753)
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                resultText4 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            resultText4 = StringTable.ReadString(1119753)
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            resultText4 = StringTable.ReadString(1119786)
                        End If
                        _row(5) = resultText4
                        If TabNum < look Then
                            _row(1) = ""
                            _row(5) = ""
                        End If
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _output, "", 0)
                    End With
                Case 5, 6
                    With _looks(TabNum)
                        _row(0) = look.ToString()
                        If .Z <> -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(look).Z, _xAxisLabel)
                        End If
                        ' Design 5 forces the upward direction, in the same way as designs 2 and
                        ' 8.
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' Four boundaries are shown in a fixed column order: BE, BFE, BH, BFH.
                        ' Which side of each is taken flips with AlternativeHypo, so every column
                        ' keeps its heading in both directions.
                        If _looks(0).AlternativeHypo = 2 Then
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _versionText)
                            _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _versionText)
                            _row(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _versionText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _versionText)
                            _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _versionText)
                            _row(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _versionText)
                        End If
                        _row(6) = lastLookMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), RatioFormat)
                        resultText5 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            resultText5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BFH.HiBndZ(look) Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    resultText5 = StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    resultText5 = StringTable.ReadString(1119866)
                                Else
                                    resultText5 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                If _looks(look).Z < .BH.LoBndZ(look) Then
                                    resultText5 = StringTable.ReadString(1119950)
                                Else
                                    resultText5 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                resultText5 = StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                resultText5 = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(look).Z < .BFH.LoBndZ(look) Then
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                resultText5 = StringTable.ReadString(1119819)
                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                resultText5 = StringTable.ReadString(1119866)
                            Else
                                resultText5 = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            If _looks(look).Z > .BH.HiBndZ(look) Then
                                resultText5 = StringTable.ReadString(1119950)
                            Else
                                resultText5 = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                            resultText5 = StringTable.ReadString(1119716)
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            resultText5 = StringTable.ReadString(1119679)
                        End If
                        _row(7) = resultText5
                        ' The result sits in column 7 in the eight-column layout, so that is the
                        ' cell blanked along with Z for looks after TabNum.
                        If TabNum < look Then
                            _row(1) = ""
                            _row(7) = ""
                        End If
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _output, "", 0)
                    End With
                ' Design 7 produces the same row as design 4: the BE and BFE pair with the same
                ' result texts.
                Case 7
                    With _looks(TabNum)
                        _row(0) = look.ToString()
                        If .Z <> -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(look).Z, _xAxisLabel)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _versionText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _versionText)
                        End If
                        _row(4) = lastLookMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), RatioFormat)
                        resultText7 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            resultText7 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                resultText7 = StringTable.ReadString(1119753)
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                resultText7 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            resultText7 = StringTable.ReadString(1119753)
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            resultText7 = StringTable.ReadString(1119786)
                        End If
                        _row(5) = resultText7
                        If TabNum < look Then
                            _row(1) = ""
                            _row(5) = ""
                        End If
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _output, "", 0)
                    End With
                ' Designs 8 and 9 repeat the layout and decision tree of designs 5 and 6, with
                ' design 8 forcing the upward direction.
                Case 8, 9
                    With _looks(TabNum)
                        _row(0) = look.ToString()
                        If .Z <> -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(look).Z, _xAxisLabel)
                        End If
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _versionText)
                            _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _versionText)
                            _row(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _versionText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _versionText)
                            _row(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _versionText)
                            _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _versionText)
                            _row(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _versionText)
                        End If
                        _row(6) = lastLookMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), RatioFormat)
                        resultText8 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            resultText8 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BFH.HiBndZ(look) Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    resultText8 = StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    resultText8 = StringTable.ReadString(1119866)
                                Else
                                    resultText8 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                If _looks(look).Z < .BH.LoBndZ(look) Then
                                    resultText8 = StringTable.ReadString(1119950)
                                Else
                                    resultText8 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                resultText8 = StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                resultText8 = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(look).Z < .BFH.LoBndZ(look) Then
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                resultText8 = StringTable.ReadString(1119819)
                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                resultText8 = StringTable.ReadString(1119866)
                            Else
                                resultText8 = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            If _looks(look).Z > .BH.HiBndZ(look) Then
                                resultText8 = StringTable.ReadString(1119950)
                            Else
                                resultText8 = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                            resultText8 = StringTable.ReadString(1119716)
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            resultText8 = StringTable.ReadString(1119679)
                        End If
                        _row(7) = resultText8
                        If TabNum < look Then
                            _row(1) = ""
                            _row(7) = ""
                        End If
                        ' Eight values are appended here, matching the eight-column heading rows
                        ' written for these designs.
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _output, "", 0)
                    End With
            End Select
        Next
        ' The footer appears only on the table for the final look and only when all planned looks
        ' have been reached. This is the same condition that places the last-look mark, without
        ' the per-row test.
        If TabNum = _lookCount And _lookCount = _interimStage Then
            ' The footer gives the ratio of information at the last look in that look's set to the
            ' planned information at the same index in _looks(0). For example, 180 / 200 is
            ' formatted with RatioFormat as the proportion 0.9, between two fixed strings.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), RatioFormat) & StringTable.ReadString(201514), 0, _output, 0)
        End If
        ' This runs after every row and the optional footer are written, so the keep-together
        ' layout applies to the whole table.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
