' Writes one boundary table into _report for the selected look sel: a heading block once, then one
' row for each look k from 1 to LookCount, then a closing layout call. The design code in
' _looks(0).GSDesign chooses the tab ruler, the heading labels and the cell layout; codes outside
' 1 to 9 get the title and text lines but no column headings or rows. In every row the observed
' statistic is _looks(k).Z, while the boundaries, information proportions and times come from
' _looks(sel), so each table shows the boundaries as computed at the selected look. Z values and
' boundaries are printed as NormalCdf or 1 − NormalCdf, on the side set by
' _looks(0).AlternativeHypo, which designs 2, 5 and 8 overwrite with 2. The shared _cells buffer
' is rebuilt for each row, and state returns the number of loop passes.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM


    ''' <summary>
    ''' sel picks the look whose boundaries fill the table, and it also limits which rows show
    ''' observed values: rows with k greater than sel keep their boundary cells but lose their
    ''' observed and decision cells. state is reset to 0 on entry and ends at LookCount when
    ''' LookCount is at least 1, so the caller can read it as the number of passes made.
    ''' </summary>
    Private Sub WriteBoundaryRows(ByVal sel As Integer, ByRef state As Integer)

        ' Each heading branch passes ruler to its tab-setting call and then to
        ' ApplyRulerJustifications; the Case Else branch leaves it untouched.
        Dim ruler As Reporting2.RulerType
        Dim ct As String
        ' Holds one boundary Z at a time so it can be tested against MissingValue of either sign
        ' before it is turned into a probability.
        Dim temp As Double
        ' Decision text for the current row, chosen from the string table or left blank.
        Dim dattemp As String
        ' Resetting here, and not in the caller, makes the heading test below true on the first
        ' pass of every call.
        state = 0

        ' i and state both start at 0, so the heading runs on pass k = 1; i becomes 1 inside that
        ' block and state rises at the end of the pass, so neither condition holds again and the
        ' heading is written once per call.
        Dim i As Integer = 0
        ' Element 0 sits before look 1, where the loop starts; it is zeroed on the selected look
        ' before any row is written.
        _looks(sel).BE.LoSpentCum(0) = 0.0#

        ' With LookCount below 1 the body never runs: no heading and no rows are written, state
        ' stays 0, and only the footer check and the layout call follow.
        For k As Integer = 1 To LookCount
            If state = 0 Or i = 0 Then

                i = 1
                ' The title is a string-table label with sel's digits appended, so sel = 3 gives
                ' that label followed by 3.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & sel.ToString(), 0, _report)
                ' Maximum information is read from the selected look, indexed by sel both in the
                ' array and in its InfoMaxVal list, and formatted with _diffFormat; the next two
                ' lines take the alternative and method text from _looks(0).
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(sel).InfoMaxVal(sel), _diffFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _report, 3)
                ' Binding rules are read from _looks(0), the same entry that holds the design code
                ' and the alternative.
                PlotFrameLayout.AddBindingRules(_looks(0), _report)

                ' The design description is rebuilt on every call from the number of looks and
                ' both spending settings, kept in _summaryText and appended on the next line.
                _summaryText = GetDesignDescription(_numberOfLooks, _spendingAlpha, _spendingBeta)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, _report, 3)

                ' This footer text sits inside the heading block, so it goes out once per call,
                ' unlike the conditional footer after the loop.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _report, 0)

                ' Each design gets its own ruler: code 1 uses seven tab stops, codes 2, 3, 4 and 7
                ' use nine, and codes 5, 6, 8 and 9 use eleven; each label row holds as many
                ' entries as the cells its row branch below appends.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Arguments are the stop count, seven stop positions, then seven per-stop
                        ' flags in the same order.
                        AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)

                        ' A first heading row with five label slots, two of them blank, sits above
                        ' the column-label row that follows.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        ' Six labels, one for each cell the design 1 row appends, in the same
                        ' order.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    Case 2, 3
                        ' Design 2 is forced to AlternativeHypo = 2 before any row is built; the
                        ' row branch repeats the same forcing, so the heading and the rows see the
                        ' same value.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' In this branch and in cases 4 and 7 the first heading row is written
                        ' before the nine-stop ruler is set, the reverse of the order used in case
                        ' 1.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)

                        ' Nine stop positions ending at 7.0, then nine flags.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)

                        ' Seven labels for the seven cells the design 2 and 3 rows append.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 4

                        ' Case 4 shares the first heading row and the ruler of cases 2 and 3, but
                        ' uses a different set of column labels.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)

                        ' Seven labels; the third and fourth differ from cases 2 and 3, in step
                        ' with the other boundary pair, BE and BFE, that these rows read.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 5, 6

                        ' Design 5 is forced to AlternativeHypo = 2 here and again in its row
                        ' branch.
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' The two group labels trade places with the alternative, in step with the
                        ' row branch, which puts the 1 − NormalCdf cells first when
                        ' AlternativeHypo is 2 and the NormalCdf cells first otherwise; each label
                        ' thus stays over the same kind of cell.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                        End If

                        ' Nine label slots, laid out as two repeated groups, for the eleven-stop
                        ' ruler set on the next line.
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Eleven stop positions and eleven flags; only the first flag and the last
                        ' two are 0.
                        AutoReportModule.SetElevenTabs(ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)

                        ' Ten labels for the ten cells the design 5 and 6 rows append; the second
                        ' and fifth use the same entry, one for each tail group.
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 7

                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Same as the case 4 ruler except the eighth stop, which is at 6.15
                        ' instead of 6.35.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7.0#, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)

                        ' Same labels as case 4, since design 7 rows read the same boundary pair.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    Case 8, 9

                        ' Design 8 gets the same forcing as design 5.
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Same label swap as cases 5 and 6, for the same reason.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                        End If

                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Ruler and labels are identical to cases 5 and 6.
                        AutoReportModule.SetElevenTabs(ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _report)

                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                    ' Codes outside 1 to 9 get the title and text lines above but no ruler and no
                    ' column labels.
                    Case Else

                End Select

            End If

            ' Counted on every pass, including passes for designs that append no row, so state
            ' ends equal to the number of passes.
            state += 1

            ' The marker goes only on the last row, k = LookCount, and only when the selected look
            ' is the last one and LookCount equals _finalRow; the footer after the loop tests the
            ' same sel and _finalRow conditions, so the marker and the footer appear together.
            If sel = LookCount And k = LookCount And LookCount = _finalRow Then
                ct = StringTable.ReadString(195739)
            Else
                ct = ""
            End If

            ' ReDim without Preserve gives 21 fresh Nothing entries on each pass, so a cell that a
            ' branch skips, such as cell 1 when the selected look's Z is the sentinel, stays empty
            ' instead of holding the previous row's text.
            ReDim _cells(20)

            ' Row layouts follow the same design codes as the heading; only cells 0 to 9 are ever
            ' filled.
            Select Case _looks(0).GSDesign
                Case 1

                    ' Inside With, the dotted members read the selected look while the observed
                    ' statistic comes from _looks(k), so a row can pair look k's Z with boundaries
                    ' computed at look sel.
                    With _looks(sel)
                        _cells(0) = k.ToString()
                        ' Under AlternativeHypo = 2 the upper tail is shown and a crossing means
                        ' rising above HiBndZ; otherwise the lower tail and LoBndZ are used.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' -1.7E+308 is the sentinel for a missing statistic. If the selected
                            ' look has it, cell 1 stays empty in every row; if only look k has it,
                            ' the sentinel itself is formatted with _headerText in place of a
                            ' probability.
                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    ' With Z = 1.96 and NormalCdf(1.96) = 0.975, the cell shows
                                    ' 0.025, formatted with _yAxisTitle.
                                    _cells(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(k).Z), _yAxisTitle)
                                End If
                            End If
                            temp = .BE.HiBndZ(k)

                            ' A boundary equal to MissingValue with either sign is printed as the
                            ' formatted sentinel, using _endpointName, instead of being passed to
                            ' NormalCdf.
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                ' With HiBndZ = 2.5 and NormalCdf(2.5) = 0.9938, the cell shows
                                ' 0.0062.
                                _cells(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                        Else


                            ' The lower side keeps the same sentinel rules but takes NormalCdf
                            ' directly, so Z = −1.96 gives 0.025 when NormalCdf(−1.96) = 0.025.
                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(k).Z), _yAxisTitle)
                                End If
                            End If
                            temp = .BE.LoBndZ(k)


                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                        End If

                        ' The information proportion for look k, taken from the selected look, is
                        ' the only cell that carries the marker.
                        _cells(3) = ct & ListSamples.FormatNumberValue(.InfoPropsAct(k), _percentFormat)

                        ' Default decision text, kept when no boundary is crossed and replaced by
                        ' a blank when look k has no statistic.
                        dattemp = StringTable.ReadString(1119611)


                        ' The sentinel test comes first so that a missing Z, which lies below any
                        ' real bound, is never read as a lower crossing.
                        If _looks(k).Z = -1.7E+308 Then
                            dattemp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Crossing is strict: Z = 2.5 against HiBndZ = 2.5 keeps the default
                            ' text, while Z = 2.51 switches it.
                            If _looks(k).Z > .BE.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119628)
                            End If

                        Else

                            If _looks(k).Z < .BE.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119628)
                            End If
                        End If

                        _cells(4) = dattemp

                        ' Looks after the selected one keep their boundary and information cells
                        ' but drop the observed value and the decision, so a table for sel = 2 of
                        ' 4 looks shows those only in rows 1 and 2.
                        If sel < k Then
                            _cells(1) = ""
                            _cells(4) = ""
                        End If

                        ' Time goes into slot 8 in every design that appends seven or fewer cells
                        ' and into slot 9 in the ten-cell designs; the append call, not the slot
                        ' number, sets the column order.
                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(k), _treatmentName)


                        ' Column order is look, observed probability, boundary probability, time,
                        ' information, decision, which is why cell 8 is passed fourth.
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(8), 0, _cells(3), 0, _cells(4), 0, _report, "", 0)
                    End With

                Case 2, 3
                    With _looks(sel)
                        _cells(0) = k.ToString()

                        ' Repeats the heading's forcing for design 2; the value set here is what
                        ' the branches below test.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Both sides use Math.Abs, so Z = −2.2 and Z = 2.2 give the same cell: 1 −
                        ' NormalCdf(2.2), about 0.0139 when NormalCdf(2.2) = 0.9861.
                        If .Z <> -1.7E+308 Then
                            If _looks(k).Z = -1.7E+308 Then
                                _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                            Else
                                _cells(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                            End If
                        End If

                        ' On the upper side, cell 2 is the upper tail of the BE upper bound and
                        ' cell 3 the lower tail of the BH lower bound; the else branch swaps both
                        ' the sides and the tails.
                        If _looks(0).AlternativeHypo = 2 Then
                            temp = .BE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                            temp = .BH.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                ' With BH.LoBndZ = −2.0 and NormalCdf(−2.0) = 0.0228, this cell
                                ' shows 0.0228.
                                _cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                        Else
                            temp = .BE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                            temp = .BH.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                        End If


                        ' Information moves to cell 4 here because cells 2 and 3 hold the two
                        ' boundaries.
                        _cells(4) = ct & ListSamples.FormatNumberValue(.InfoPropsAct(k), _percentFormat)

                        dattemp = StringTable.ReadString(1119611)

                        If _looks(k).Z = -1.7E+308 Then
                            dattemp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then

                            ' BE is tested first; the BH text can replace the default only when
                            ' the BE bound was not crossed.
                            If _looks(k).Z > .BE.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119679)
                            ElseIf _looks(k).Z < .BH.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119716)
                            End If

                        Else


                            ' Mirror for the lower side: below BE.LoBndZ is tested first, then
                            ' above BH.HiBndZ.
                            If _looks(k).Z < .BE.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119679)
                            ElseIf _looks(k).Z > .BH.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119716)
                            End If
                        End If

                        _cells(5) = dattemp

                        ' Blanks the observed probability and the decision, which now sits in cell
                        ' 5.
                        If sel < k Then
                            _cells(1) = ""
                            _cells(5) = ""
                        End If
                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(k), _treatmentName)


                        ' Seven cells: look, observed probability, the two boundaries, time,
                        ' information, decision.
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(8), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
                    End With

                Case 4

                    With _looks(sel)
                        _cells(0) = k.ToString()

                        ' Unlike designs 2 and 3, the observed probability here uses signed Z, so
                        ' its tail follows the alternative: Z = −1.0 on the upper side gives 1 −
                        ' NormalCdf(−1.0), about 0.8413.
                        If _looks(0).AlternativeHypo = 2 Then

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(k).Z), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            ' BFE gives the second boundary. On the upper side its lower bound is
                            ' still shown as an upper tail, so BFE.LoBndZ = 0.5 with
                            ' NormalCdf(0.5) = 0.6915 prints 0.3085.
                            temp = .BFE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(k).Z), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            ' The lower side mirrors this: the BFE upper bound is shown with
                            ' NormalCdf taken directly.
                            temp = .BFE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If
                        End If

                        _cells(4) = ct & ListSamples.FormatNumberValue(.InfoPropsAct(k), _percentFormat)

                        dattemp = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            dattemp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then

                            ' As in designs 2 and 3, BE is tested first and BFE only when BE was
                            ' not crossed, and each gets its own text.
                            If _looks(k).Z > .BE.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119786)
                            End If

                        Else


                            If _looks(k).Z < .BE.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119786)
                            End If

                        End If

                        _cells(5) = dattemp

                        If sel < k Then
                            _cells(1) = ""
                            _cells(5) = ""
                        End If
                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(k), _treatmentName)


                        ' Same column order as designs 2 and 3.
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(8), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
                    End With

                Case 5, 6

                    With _looks(sel)
                        _cells(0) = k.ToString()

                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If


                        ' Six probability cells in two groups of three: with AlternativeHypo = 2,
                        ' cells 1 to 3 are upper tails of |Z|, BE.HiBndZ and BFE.LoBndZ, and cells
                        ' 4 to 6 are lower tails of |Z|, BH.LoBndZ and BFH.HiBndZ; the else branch
                        ' gives the mirror image.
                        If _looks(0).AlternativeHypo = 2 Then

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            ' Cell 4 is the complement of cell 1, so the two sum to 1: |Z| = 1.5
                            ' with NormalCdf(1.5) = 0.9332 puts 0.0668 in cell 1 and 0.9332 here.
                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(4) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If


                            temp = .BH.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(5) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If


                            temp = .BFH.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(6) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                        Else

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If


                            temp = .BE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If


                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(4) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If

                            temp = .BH.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(5) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFH.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(6) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                        End If

                        ' Information moves to cell 7 because cells 1 to 6 are all probabilities.
                        _cells(7) = ct & ListSamples.FormatNumberValue(.InfoPropsAct(k), _percentFormat)


                        ' Decision over four boundaries. On the upper side the outer tests place Z
                        ' above BFH.HiBndZ, below BFE.LoBndZ, or between them, and the inner tests
                        ' then pick one of seven texts using BE and BH; if the inner tests match
                        ' nothing, the default text stays.
                        dattemp = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            dattemp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then

                            ' Example on the upper side with BFH.HiBndZ = 1.0, BE.HiBndZ = 2.5,
                            ' BFE.LoBndZ = 0.0 and BH.LoBndZ = −2.5: Z = 2.8 takes the first text,
                            ' Z = 1.5 the third, Z = −0.5 the fifth and Z = −3.0 the fourth.
                            If _looks(k).Z > .BFH.HiBndZ(k) Then

                                If _looks(k).Z > .BE.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132169)
                                ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132200)
                                Else
                                    dattemp = StringTable.ReadString(1132231)
                                End If


                            ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                If _looks(k).Z < .BH.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132258)
                                Else
                                    dattemp = StringTable.ReadString(1132289)
                                End If


                            Else

                                ' Reached only when Z is neither above BFH.HiBndZ nor below
                                ' BFE.LoBndZ; then a BH crossing or a BE crossing picks the sixth
                                ' or seventh text.
                                If _looks(k).Z < .BH.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132316)
                                ElseIf _looks(k).Z > .BE.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132343)
                                End If

                            End If

                        Else

                            ' The lower side mirrors the tree: LoBndZ and HiBndZ swap and every
                            ' comparison flips, with the same texts in the same positions.
                            If _looks(k).Z < .BFH.LoBndZ(k) Then

                                If _looks(k).Z < .BE.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132169)
                                ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132200)
                                Else
                                    dattemp = StringTable.ReadString(1132231)
                                End If

                            ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then

                                If _looks(k).Z > .BH.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132258)
                                Else
                                    dattemp = StringTable.ReadString(1132289)
                                End If

                            Else

                                If _looks(k).Z > .BH.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132316)
                                ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132343)
                                End If

                            End If
                        End If

                        _cells(8) = dattemp
                        ' Three cells hold observed data here, both observed probabilities and the
                        ' decision, and all three are blanked.
                        If sel < k Then
                            _cells(1) = ""
                            _cells(4) = ""
                            _cells(8) = ""
                        End If
                        _cells(9) = ListSamples.FormatNumberValue(.TimeVal(k), _treatmentName)


                        ' Ten cells: look, the six probabilities, time, information, decision.
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(9), 0, _cells(7), 0, _cells(8), 0, _report, "", 0)

                    End With

                ' Design 7 rows are built exactly as design 4 rows.
                Case 7

                    With _looks(sel)
                        _cells(0) = k.ToString()

                        If _looks(0).AlternativeHypo = 2 Then

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(k).Z), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If


                            temp = .BFE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(k).Z), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If


                            temp = .BFE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                        End If

                        _cells(4) = ct & ListSamples.FormatNumberValue(.InfoPropsAct(k), _percentFormat)


                        dattemp = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            dattemp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then

                            If _looks(k).Z > .BE.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119786)
                            End If

                        Else


                            If _looks(k).Z < .BE.LoBndZ(k) Then
                                dattemp = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                dattemp = StringTable.ReadString(1119786)
                            End If

                        End If

                        _cells(5) = dattemp

                        If sel < k Then
                            _cells(1) = ""
                            _cells(5) = ""
                        End If

                        _cells(8) = ListSamples.FormatNumberValue(.TimeVal(k), _treatmentName)


                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(8), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)

                    End With

                ' Design 8 and 9 rows are built exactly as design 5 and 6 rows, including the same
                ' seven-text decision tree.
                Case 8, 9

                    With _looks(sel)
                        _cells(0) = k.ToString()
                        ' Here design 8 is forced to the upper alternative. The header block for
                        ' this case does the same before this row code runs, so the heading
                        ' labels match the rows.
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        If _looks(0).AlternativeHypo = 2 Then

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If


                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(4) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If

                            temp = .BH.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(5) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFH.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(6) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If


                        Else

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(1) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If

                            temp = .BE.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(2) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFE.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(3) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            If .Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _cells(4) = ListSamples.FormatNumberValue(_looks(k).Z, _headerText)
                                Else
                                    _cells(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _yAxisTitle)
                                End If
                            End If

                            temp = .BH.HiBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(5) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                            temp = .BFH.LoBndZ(k)
                            If temp = MissingValue Or temp = -MissingValue Then
                                _cells(6) = ListSamples.FormatNumberValue(-1.7E+308, _endpointName)
                            Else
                                _cells(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(temp), _yAxisTitle)
                            End If

                        End If

                        _cells(7) = ct & ListSamples.FormatNumberValue(.InfoPropsAct(k), _percentFormat)
                        dattemp = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            dattemp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then

                            If _looks(k).Z > .BFH.HiBndZ(k) Then

                                If _looks(k).Z > .BE.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132169)
                                ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132200)
                                Else
                                    dattemp = StringTable.ReadString(1132231)
                                End If


                            ElseIf _looks(k).Z < .BFE.LoBndZ(k) Then
                                If _looks(k).Z < .BH.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132258)
                                Else
                                    dattemp = StringTable.ReadString(1132289)
                                End If


                            Else

                                If _looks(k).Z < .BH.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132316)
                                ElseIf _looks(k).Z > .BE.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132343)
                                End If

                            End If

                        Else

                            If _looks(k).Z < .BFH.LoBndZ(k) Then

                                If _looks(k).Z < .BE.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132169)
                                ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132200)
                                Else
                                    dattemp = StringTable.ReadString(1132231)
                                End If

                            ElseIf _looks(k).Z > .BFE.HiBndZ(k) Then

                                If _looks(k).Z > .BH.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132258)
                                Else
                                    dattemp = StringTable.ReadString(1132289)
                                End If

                            Else

                                If _looks(k).Z > .BH.HiBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132316)
                                ElseIf _looks(k).Z < .BE.LoBndZ(k) Then
                                    dattemp = StringTable.ReadString(1132343)
                                End If

                            End If
                        End If
                        _cells(8) = dattemp
                        If sel < k Then
                            _cells(1) = ""
                            _cells(4) = ""
                            _cells(8) = ""
                        End If
                        _cells(9) = ListSamples.FormatNumberValue(.TimeVal(k), _treatmentName)


                        ' Same ten-cell order as designs 5 and 6.
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(9), 0, _cells(7), 0, _cells(8), 0, _report, "", 0)

                    End With

                ' Codes outside 1 to 9 append no row, though state still counts the pass.
                Case Else

            End Select

        Next k

        ' Runs only for the final table, when the selected look is the last and LookCount equals
        ' _finalRow.
        If sel = LookCount And LookCount = _finalRow Then
            ' The ratio divides the last look's InfoVal on the selected entry by the InfoVal at
            ' the same index on _looks(0): 105 over 100 gives 1.05, formatted with _percentFormat
            ' between two string-table texts. A zero divisor yields an infinite or NaN Double, not
            ' an exception.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(LookCount).InfoVal(LookCount) / _looks(0).InfoVal(LookCount), _percentFormat) & StringTable.ReadString(201514), 0, _report, 0)
        End If

        ' Called once per call, after all rows, whatever the design, with fixed layout settings.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
