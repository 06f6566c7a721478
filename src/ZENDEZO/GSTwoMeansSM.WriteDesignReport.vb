' Writes one group-sequential boundary table into the shared Report for analysis number iTreat,
' with one row for each look l from 1 to GroupCount. On the first pass it writes a title, summary
' lines and a column header whose layout is chosen by _looks(0).GSDesign. Each row turns the Z
' boundaries stored on _looks(iTreat) (BE, BH, BFE, BFH, depending on the design) into normal-tail
' probabilities, adds an observed p-value from _looks(l).Z and picks a decision label from the
' string table. Rows for looks after iTreat keep their boundaries but lose observed values and
' decisions. Designs 2, 5 and 8 also write AlternativeHypo = 2 back into _looks(0), so that shared
' field stays changed after this call.
Imports Reporting
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM
    ''' <summary>
    ''' Line is reset to zero and ends as the number of passes made, which is GroupCount when
    ''' GroupCount is at least 1 and zero otherwise; the caller reads it back through ByRef. iTreat
    ''' sets the title suffix, picks the _looks entry whose boundaries fill every row, and is
    ''' compared with each look index l to decide which rows show observed results. _looks(0)
    ''' supplies the settings used by every row (GSDesign, AlternativeHypo, AltHypoStr, SM).
    ''' </summary>
    Private Sub WriteDesignReport(ByVal iTreat As Integer, ByRef Line As Integer)
        ' Filled only inside the header block on the first pass, by SetTabs or SetNineTabs, then
        ' handed to ApplyRulerJustifications.
        Dim ruler As Reporting2.RulerType
        Dim dummy As String
        Dim l, pvalCount As Integer
        Dim dbl As Double
        Dim decision As String
        ' Both counters start at zero so the header test fires on the first pass. pvalCount
        ' becomes 1 there and Line grows on every pass, so the header is written once per call.
        Line = 0
        pvalCount = 0
        ' Sets entry 0 of this analysis's BE LoSpentCum array to 0.0 before any row is built; no
        ' other line in this method reads that array.
        _looks(iTreat).BE.LoSpentCum(0) = 0.0
        ' Boundaries always come from _looks(iTreat) at index l, while observed Z values come from
        ' _looks(l). _looks therefore needs entries 0 to GroupCount, and every boundary and
        ' InfoPropsAct array needs an entry at index GroupCount.
        For l = 1 To GroupCount
            ' True only on the first pass, because Line and pvalCount both stay above zero
            ' afterwards. Repeated calls each write their own header, since both are reset at the
            ' top.
            If (Line = 0 Or pvalCount = 0) Then
                pvalCount = 1
                ' The title is a string-table entry with the analysis number appended. For
                ' example, iTreat = 3 gives that entry's text followed by 3.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) + iTreat.ToString, 0, Report)
                ' The maximum-information value reported is InfoMaxVal(iTreat) of this analysis,
                ' formatted with MaxValFormat. The next lines take their values from _looks(0).
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(iTreat).InfoMaxVal(iTreat), MaxValFormat), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                ' Gets the design-wide _looks(0) entry and writes into the same Report, so its
                ' output lands between the summary lines and the column header.
                PlotFrameLayout.AddBindingRules(_looks(0), Report)
                ' This footer is added on the first pass. The ratio footer near the end is added
                ' only after every row.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Report, 0)

                ' GSDesign 1 gives five columns. Designs 2/3, 4 and 7 give six columns. Designs
                ' 5/6 and 8/9 give nine columns with two observed p-value columns. Any other value
                ' writes no header here and no rows in the second Select below, although Line
                ' still counts each pass.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Design 1 sets seven tab stops with justification flags 0,1,1,1,0,0,0 and
                        ' applies them before both of its header rows. The other designs write
                        ' their first header row before setting tabs.
                        AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Report)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                        ' The second header row holds five labels, one for each value in the
                        ' design 1 row written below.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 2, 3
                        ' Under design 2 this overwrites the shared AlternativeHypo with 2 before
                        ' anything reads it. Every later branch in this call, and any later reader
                        ' of _looks(0), then sees 2. Design 3 keeps whatever value was already
                        ' set.
                        If (_looks(0).GSDesign = 2) Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        ' Nine tab stops; only stops 2 to 5 get justification flag 1, which covers
                        ' the six columns these designs write.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 4
                        ' Design 4 uses the same banner row, tab stops and first header labels as
                        ' design 2/3. Its last two boundary labels differ because its second
                        ' boundary comes from BFE rather than BH.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 5, 6
                        ' Design 5 forces AlternativeHypo to 2 in the same way design 2 does.
                        ' Design 6 keeps the existing value.
                        If (_looks(0).GSDesign = 5) Then _looks(0).AlternativeHypo = 2
                        ' The two banner entries swap places with AlternativeHypo, which matches
                        ' the row code below swapping which p-value column uses 1 - NormalCdf.
                        If (_looks(0).AlternativeHypo = 2) Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                        End If
                        ' This header row repeats the same pair of labels twice, once over columns
                        ' 1 to 3 and once over columns 4 to 6, before the final label.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        ' Nine stops with flag 1 on stops 2 to 8, for the nine columns that
                        ' designs 5, 6, 8 and 9 write.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 7
                        ' Design 7 writes exactly the same header rows and tab stops as design 4.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 8, 9
                        ' Design 8 forces AlternativeHypo to 2 just as design 5 does, and
                        ' otherwise repeats the design 5/6 header block line for line.
                        If (_looks(0).GSDesign = 8) Then _looks(0).AlternativeHypo = 2
                        If (_looks(0).AlternativeHypo = 2) Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                        End If
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                End Select
            End If
            ' Line counts every pass, including passes where GSDesign matches no row case. After
            ' the loop it equals GroupCount.
            Line = Line + 1
            ' The marker text is put only on the last row of the last analysis, and only when that
            ' analysis is also CurrentIndex. For example, with GroupCount = 4 and CurrentIndex =
            ' 4, iTreat = 4 marks row 4 while iTreat = 3 marks nothing. VB And evaluates all three
            ' comparisons.
            If iTreat = GroupCount And l = GroupCount And GroupCount = CurrentIndex Then
                dummy = StringTable.ReadString(195739)
            Else
                dummy = ""
            End If

            ' ReDim without Preserve gives a fresh 21-slot array on each row. Any column a branch
            ' skips, such as the p-value when _looks(iTreat).Z is the sentinel, stays Nothing
            ' instead of keeping the previous row's text.
            ReDim RowBuffer(20)
            Select Case _looks(0).GSDesign
                Case 1
                    ' Inside With, a leading dot means _looks(iTreat), while _looks(l) is written
                    ' out in full. So .Z is the current analysis's statistic and _looks(l).Z is
                    ' the statistic at look l.
                    With _looks(iTreat)
                        RowBuffer(0) = l.ToString
                        ' Design 1 shows one boundary: the upper BE.HiBndZ when AlternativeHypo is
                        ' 2 and the lower BE.LoBndZ otherwise. The observed p-value is taken from
                        ' the matching tail.
                        If (_looks(0).AlternativeHypo = 2) Then
                            ' -1.7E+308 is used as the sentinel for a Z value that is not present.
                            ' If the current analysis has none, RowBuffer(1) stays Nothing on
                            ' every row. If only look l lacks one, the sentinel itself is
                            ' formatted with _versionText instead of a probability.
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    ' Upper-tail p-value: Z = 1.96 gives 1 - 0.975 = 0.025.
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(l).Z), _dateText)
                                End If
                            End If
                            ' The boundary becomes a nominal upper-tail level in the same way;
                            ' HiBndZ = 2.5 gives 1 - 0.9938, about 0.0062. A bound equal to
                            ' MissingValue or its negative is not converted.
                            dbl = (.BE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                ' In place of a level, the sentinel -1.7E+308 is printed with
                                ' _markerStyle, so the column is never left empty for a missing
                                ' bound.
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        Else
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    ' Lower-tail p-value: Z = -1.96 gives NormalCdf(-1.96), about
                                    ' 0.025.
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(l).Z), _dateText)
                                End If
                            End If
                            ' The lower bound becomes a lower-tail level; LoBndZ = -2.5 gives
                            ' about 0.0062. Missing bounds are handled as in the other branch.
                            dbl = (.BE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        End If
                        ' The information proportion for look l is read from the current analysis,
                        ' formatted with PropsFormat, and prefixed with the marker text only on
                        ' the final row.
                        RowBuffer(3) = dummy + ListSamples.FormatNumberValue(.InfoPropsAct(l), PropsFormat)
                        ' The default label stays when Z is present but does not cross the
                        ' boundary. A sentinel Z gives an empty label. Crossing the single
                        ' boundary strictly in the chosen direction selects the other entry, so a
                        ' Z exactly equal to the bound does not cross.
                        decision = StringTable.ReadString(1119611)
                        If _looks(l).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' For example, with HiBndZ = 2.5, Z = 2.6 takes the crossing label and
                            ' Z = 2.5 keeps the default.
                            If (_looks(l).Z > .BE.HiBndZ(l)) Then decision = StringTable.ReadString(1119628)
                        Else
                            If (_looks(l).Z < .BE.LoBndZ(l)) Then decision = StringTable.ReadString(1119628)
                        End If
                        RowBuffer(4) = decision
                        ' Looks after the current analysis show only their planned boundary and
                        ' information proportion; the observed p-value and decision are blanked.
                        ' For example, iTreat = 2 with GroupCount = 4 leaves rows 3 and 4 without
                        ' results.
                        If (iTreat < l) Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                        End If
                        ' Five values, one for each column set up by the design 1 header.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)
                    End With
                Case 2, 3
                    With _looks(iTreat)
                        RowBuffer(0) = l.ToString
                        ' Repeats the design 2 override from the header block, so the branches
                        ' below see AlternativeHypo = 2 on every row.
                        If (_looks(0).GSDesign = 2) Then _looks(0).AlternativeHypo = 2

                        ' Designs 2 and 3 use one p-value column built from |Z|, the same for both
                        ' directions. Z = -2.1 and Z = 2.1 both give 1 - NormalCdf(2.1), about
                        ' 0.0179.
                        If (.Z <> -1.7E+308) Then
                            If _looks(l).Z = -1.7E+308 Then
                                RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                            Else
                                RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                            End If
                        End If
                        ' With AlternativeHypo 2, the columns are BE's upper bound as an
                        ' upper-tail level and BH's lower bound as a lower-tail level. Otherwise
                        ' they are BE's lower bound and BH's upper bound, each converted in its
                        ' own tail.
                        If _looks(0).AlternativeHypo = 2 Then
                            dbl = (.BE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            ' BH.LoBndZ = -2.5 gives NormalCdf(-2.5), about 0.0062, so both
                            ' boundary columns show small tail areas on opposite sides.
                            dbl = (.BH.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        Else
                            dbl = (.BE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BH.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        End If
                        ' With two boundary columns, the information proportion moves to column 4.
                        RowBuffer(4) = dummy + ListSamples.FormatNumberValue(.InfoPropsAct(l), PropsFormat)

                        ' BE is tested before BH. If Z were past both bounds, which can only
                        ' happen when they overlap, the BE label would win. A Z between them keeps
                        ' the default.
                        decision = StringTable.ReadString(1119611)
                        If _looks(l).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If (_looks(l).Z > .BE.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119679)
                            ElseIf (_looks(l).Z < .BH.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119716)
                            End If
                        Else
                            ' Mirror of the branch above: Z below BE.LoBndZ takes the BE label,
                            ' and Z above BH.HiBndZ takes the BH label.
                            If _looks(l).Z < .BE.LoBndZ(l) Then
                                decision = StringTable.ReadString(1119679)
                            ElseIf _looks(l).Z > .BH.HiBndZ(l) Then
                                decision = StringTable.ReadString(1119716)
                            End If
                        End If
                        RowBuffer(5) = decision

                        ' Columns 1 and 5 (observed p-value and decision) are blanked for looks
                        ' after iTreat.
                        If (iTreat < l) Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        ' Six values, matching the six-column header written for designs 2 and 3.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                    End With
                Case 4
                    With _looks(iTreat)
                        RowBuffer(0) = l.ToString
                        ' Design 4 pairs BE with BFE. Under AlternativeHypo 2, both BE.HiBndZ and
                        ' BFE.LoBndZ are converted with 1 - NormalCdf, so both boundary columns
                        ' are upper-tail areas. In the other direction both use NormalCdf.
                        If (_looks(0).AlternativeHypo = 2) Then
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(l).Z), _dateText)
                                End If
                            End If
                            dbl = (.BE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            ' The BFE bound fills column 3 and shares the missing-bound handling
                            ' used for BE.
                            dbl = (.BFE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        Else
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(l).Z), _dateText)
                                End If
                            End If
                            dbl = (.BE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            ' In this direction BFE.HiBndZ goes through NormalCdf; HiBndZ = 0.3
                            ' gives about 0.618.
                            dbl = (.BFE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        End If
                        ' The information proportion sits in column 4, as in designs 2 and 3.
                        RowBuffer(4) = dummy + ListSamples.FormatNumberValue(.InfoPropsAct(l), PropsFormat)

                        ' Crossing BE in the test direction selects one label, crossing BFE on the
                        ' opposite side selects another, and Z in between keeps the default. For
                        ' example, with AlternativeHypo 2, BE.HiBndZ 2.8 and BFE.LoBndZ 0.3: Z =
                        ' 3.0 takes the first label, Z = 0.1 the second and Z = 1.2 the default.
                        decision = StringTable.ReadString(1119611)
                        If _looks(l).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If (_looks(l).Z > .BE.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf (_looks(l).Z < .BFE.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(l).Z < .BE.LoBndZ(l) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _looks(l).Z > .BFE.HiBndZ(l) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        End If
                        RowBuffer(5) = decision

                        ' Columns 1 and 5 are blanked for looks after iTreat, leaving only planned
                        ' boundaries.
                        If (iTreat < l) Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        ' Six values, matching the design 4 header.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                    End With
                Case 5, 6
                    With _looks(iTreat)
                        RowBuffer(0) = l.ToString
                        ' Design 5 forces AlternativeHypo to 2 on every row, as in its header
                        ' block. Design 6 uses the stored value.
                        If (_looks(0).GSDesign = 5) Then _looks(0).AlternativeHypo = 2
                        ' Designs 5 and 6 show two observed p-values built from |Z|, which always
                        ' sum to 1, plus four boundary columns (BE, BFE, BH, BFH). Under
                        ' AlternativeHypo 2, column 1 is 1 - NormalCdf(|Z|) and column 4 is
                        ' NormalCdf(|Z|); Z = 1.5 gives 0.0668 and 0.9332.
                        If (_looks(0).AlternativeHypo = 2) Then
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            ' Columns 2 and 3 hold the BE upper and BFE lower bounds, both as
                            ' upper-tail areas.
                            dbl = (.BE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BFE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If

                            ' The second p-value column is filled only when the current analysis
                            ' has a Z, just like column 1.
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            ' Columns 5 and 6 hold BH.LoBndZ and BFH.HiBndZ as lower-tail
                            ' NormalCdf values.
                            dbl = (.BH.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BFH.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        Else
                            ' The other direction mirrors everything: column 1 becomes
                            ' NormalCdf(|Z|) and column 4 becomes 1 - NormalCdf(|Z|). BE.LoBndZ
                            ' and BFE.HiBndZ use NormalCdf, while BH.HiBndZ and BFH.LoBndZ use 1 -
                            ' NormalCdf.
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            dbl = .BE.LoBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = .BFE.HiBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If

                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            ' Columns 5 and 6 here come from BH.HiBndZ and BFH.LoBndZ, both as
                            ' upper-tail areas.
                            dbl = .BH.HiBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = .BFH.LoBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        End If
                        ' The information proportion moves to column 7 because these designs have
                        ' six value columns before it.
                        RowBuffer(7) = dummy + ListSamples.FormatNumberValue(.InfoPropsAct(l), PropsFormat)
                        ' Four-boundary decision. Under AlternativeHypo 2, Z above BFH.HiBndZ is
                        ' split further by BE.HiBndZ and BFE.LoBndZ. Failing that, Z below
                        ' BFE.LoBndZ is split by BH.LoBndZ, and only then are BH.LoBndZ and
                        ' BE.HiBndZ tested alone. Any Z reaching no branch keeps the default
                        ' label.
                        decision = StringTable.ReadString(1119611)
                        If _looks(l).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Example with BFH.Hi -0.5, BE.Hi 2.8, BFE.Lo 0.3 and BH.Lo -2.8: Z =
                            ' 3.0 takes entry 1119819, Z = 0.1 takes 1119866 and Z = 1.0 takes
                            ' 1119913.
                            If (_looks(l).Z > .BFH.HiBndZ(l)) Then
                                If (_looks(l).Z > .BE.HiBndZ(l)) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf (_looks(l).Z < .BFE.LoBndZ(l)) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(l).Z < .BFE.LoBndZ(l)) Then
                                If (_looks(l).Z < .BH.LoBndZ(l)) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf (_looks(l).Z < .BH.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf (_looks(l).Z > .BE.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Mirror for the other direction: BFH.LoBndZ, BE.LoBndZ, BFE.HiBndZ
                            ' and BH.HiBndZ take the places of their opposite-side bounds. The
                            ' same label entries appear in the same positions of the tree.
                            If (_looks(l).Z < .BFH.LoBndZ(l)) Then
                                If (_looks(l).Z < .BE.LoBndZ(l)) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf (_looks(l).Z > .BFE.HiBndZ(l)) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(l).Z > .BFE.HiBndZ(l)) Then
                                If (_looks(l).Z > .BH.HiBndZ(l)) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf (_looks(l).Z > .BH.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf (_looks(l).Z < .BE.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        End If
                        ' The decision goes into the last of the nine columns.
                        RowBuffer(8) = decision

                        ' Columns 1, 4 and 8 (both observed p-values and the decision) are blanked
                        ' for looks after iTreat.
                        If (iTreat < l) Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                            RowBuffer(8) = ""
                        End If
                        ' Nine values, matching the nine tab stops set for designs 5 and 6.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Report, "", 0)
                    End With
                Case 7
                    ' Design 7 builds exactly the same six columns, boundary conversions and
                    ' decision labels as design 4.
                    With _looks(iTreat)
                        RowBuffer(0) = l.ToString
                        If (_looks(0).AlternativeHypo = 2) Then
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(l).Z), _dateText)
                                End If
                            End If
                            dbl = (.BE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BFE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        Else
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(l).Z), _dateText)
                                End If
                            End If
                            dbl = (.BE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BFE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        End If
                        RowBuffer(4) = dummy + ListSamples.FormatNumberValue(.InfoPropsAct(l), PropsFormat)

                        decision = StringTable.ReadString(1119611)
                        If _looks(l).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Same two-label test as design 4: BE is checked first, then BFE on
                            ' the opposite side.
                            If (_looks(l).Z > .BE.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf (_looks(l).Z < .BFE.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(l).Z < .BE.LoBndZ(l) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _looks(l).Z > .BFE.HiBndZ(l) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        End If
                        RowBuffer(5) = decision

                        ' Looks after iTreat lose their observed p-value and decision, as in
                        ' design 4.
                        If (iTreat < l) Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                    End With
                Case 8, 9
                    ' Designs 8 and 9 repeat the design 5/6 row logic column for column.
                    With _looks(iTreat)

                        RowBuffer(0) = l.ToString
                        ' Design 8 forces AlternativeHypo to 2, just as design 5 does.
                        If (_looks(0).GSDesign = 8) Then _looks(0).AlternativeHypo = 2
                        If (_looks(0).AlternativeHypo = 2) Then
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            dbl = (.BE.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BFE.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If

                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            dbl = (.BH.LoBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = (.BFH.HiBndZ(l))
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        Else
                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            dbl = .BE.LoBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = .BFE.HiBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If

                            If (.Z <> -1.7E+308) Then
                                If _looks(l).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(l).Z, _versionText)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(l).Z)), _dateText)
                                End If
                            End If
                            dbl = .BH.HiBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                            dbl = .BFH.LoBndZ(l)
                            If dbl = MissingValue Or dbl = -MissingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _markerStyle)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(dbl), _dateText)
                            End If
                        End If
                        ' Column 7 gets the information proportion, with the marker only on the
                        ' final row.
                        RowBuffer(7) = dummy + ListSamples.FormatNumberValue(.InfoPropsAct(l), PropsFormat)

                        ' Same four-boundary decision tree as designs 5 and 6, including the order
                        ' of tests and which label entry each branch selects.
                        decision = StringTable.ReadString(1119611)
                        If _looks(l).Z = -1.7E+308 Then
                            decision = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If (_looks(l).Z > .BFH.HiBndZ(l)) Then
                                If (_looks(l).Z > .BE.HiBndZ(l)) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf (_looks(l).Z < .BFE.LoBndZ(l)) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(l).Z < .BFE.LoBndZ(l)) Then
                                If (_looks(l).Z < .BH.LoBndZ(l)) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf (_looks(l).Z < .BH.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf (_looks(l).Z > .BE.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        Else
                            If (_looks(l).Z < .BFH.LoBndZ(l)) Then
                                If (_looks(l).Z < .BE.LoBndZ(l)) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf (_looks(l).Z > .BFE.HiBndZ(l)) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf (_looks(l).Z > .BFE.HiBndZ(l)) Then
                                If (_looks(l).Z > .BH.HiBndZ(l)) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf (_looks(l).Z > .BH.HiBndZ(l)) Then
                                decision = StringTable.ReadString(1119716)
                            ElseIf (_looks(l).Z < .BE.LoBndZ(l)) Then
                                decision = StringTable.ReadString(1119679)
                            End If
                        End If
                        RowBuffer(8) = decision
                        ' Columns 1, 4 and 8 are blanked for looks after iTreat.
                        If (iTreat < l) Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                            RowBuffer(8) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Report, "", 0)
                    End With
            End Select
        Next l


        ' Only after the final analysis, and only when it is CurrentIndex, a footer gives
        ' InfoVal(GroupCount) of _looks(GroupCount) divided by InfoVal(GroupCount) of _looks(0).
        ' For example, 105 over 100 prints 1.05 in PropsFormat.
        If (iTreat = GroupCount And GroupCount = CurrentIndex) Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) + ListSamples.FormatNumberValue(_looks(GroupCount).InfoVal(GroupCount) / _looks(0).InfoVal(GroupCount), PropsFormat) + StringTable.ReadString(201514), 0, Report, 0)
        End If

        ' Runs once per call after all rows and footers, laying out the whole Report as one
        ' keep-together block with fixed numeric settings.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                           AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, _
                           0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
