' Writes the boundary table for one analysis look (q) into the shared report, or only a short
' notice when _reportMode is nonzero. In table mode a single header block is written first, then
' one row for every stage from 1 to MaxStageIndex, always read from the boundary sets stored on
' _looks(q). Column layout and bound sources are chosen by _looks(0).GSDesign. Designs 2, 5 and 8
' also overwrite _looks(0).AlternativeHypo with 2, which later code reads. Both branches finish
' with the same keep-together layout call on _report.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' q selects the look whose boundaries fill every row. iPage is reset and then counts the rows
    ''' written, and the caller sees the final count through ByRef. _report, _looks, RowBuffer and
    ''' the format fields are class state shared with the other parts of this partial class.
    ''' </summary>
    Private Sub WriteTwoMeansBoundaries(ByVal q As Integer, ByRef iPage As Integer)
        Dim ltype As Integer
        Dim sBound As String
        Dim tbOut2 As Reporting2.RulerType
        Dim Stype As String

        ' Any nonzero _reportMode skips the table and takes the short branch at the end.
        If _reportMode = 0 Then
            ' With iPage at 0 and ltype at 0, the header test inside the loop passes on the first
            ' stage only.
            iPage = 0
            ltype = 0
            ' Sets element 0 of look q's cumulative LoSpentCum array to 0 before any row is built.
            ' Its other elements are left as they are.
            _looks(q).BE.LoSpentCum(0) = 0

            Dim LookArray() As Integer = {0}
            Dim look As Integer
            ' Stages run from 1, so element 0 of each per-stage bound array is never printed. If
            ' MaxStageIndex is below 1, no rows are written, but the footer test still runs.
            For look = 1 To MaxStageIndex
                ' After the first pass, ltype is 1 and iPage is at least 1, so the condition is
                ' false from then on. The header is therefore written once per call, not once per
                ' page.
                If iPage = 0 Or ltype = 0 Then
                    ltype = 1
                    ' The title is string 1120256 followed by the look number. For example, q = 3
                    ' appends "3".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & q.ToString, 0, _report)
                    ' InfoMaxVal is read from look q at index q. It is formatted with
                    ' MaxValFormat, unlike the per-row information values, which use ValFormat.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(q).InfoMaxVal(q), MaxValFormat), 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                    ' Binding rules come from look 0, which holds the design settings for every
                    ' look. Look q supplies only the boundaries and values.
                    PlotFrameLayout.AddBindingRules(_looks(0), _report)
                    ' Each design case sets up its own column ruler and two header lines. The
                    ' number of heading cells must match the cells that the row code in the second
                    ' Select Case sends to AppendValues for the same design.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Design 1 uses seven tab stops, each followed by a justification
                            ' flag. The flag list must stay the same length as the stop count
                            ' given as the second argument.
                            Call AutoReportModule.SetTabs(tbOut2, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(tbOut2, _report)
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 2, 3
                            ' Design 2 forces the alternative to 2 before the header is written,
                            ' so the header and the rows later pick the same side of each bound
                            ' pair. Design 3 keeps the stored value.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            ' Nine tab stops with nine flags. Four columns get flag 1 here,
                            ' matching the look, status, two bound and information columns written
                            ' for designs 2, 3, 4 and 7.
                            Call AutoReportModule.SetNineTabs(tbOut2, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(tbOut2, _report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 4
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            Call AutoReportModule.SetNineTabs(tbOut2, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(tbOut2, _report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 5, 6
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' Designs 5, 6, 8 and 9 write an extra header line before the column
                            ' headings, because their rows carry four bound columns instead of one
                            ' or two.
                            Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
                            ' The two headings 1119467 and 1119518 swap places with the
                            ' alternative. This follows the rows: alternative 2 lists BE upper and
                            ' BFE lower first, and the other case lists BE lower and BFE upper
                            ' first.
                            If _looks(0).AlternativeHypo = 2 Then
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            Else
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            End If
                            ' Six flags are set to 1 here, against four for the two-bound layouts.
                            ' The extra ones cover the two added bound columns.
                            Call AutoReportModule.SetNineTabs(tbOut2, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(tbOut2, _report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 7
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            Call AutoReportModule.SetNineTabs(tbOut2, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(tbOut2, _report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 8, 9
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
                            If _looks(0).AlternativeHypo = 2 Then
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            Else
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            End If
                            Call AutoReportModule.SetNineTabs(tbOut2, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(tbOut2, _report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    End Select
                End If
                ' iPage is incremented before the row is built, so after the loop it equals the
                ' number of stages written.
                iPage = iPage + 1
                ' The marker string is set only for the last stage of the last look, and only when
                ' MaxStageIndex equals TopStageCount. For every other row it is empty, so the
                ' information cell carries no prefix.
                If q = MaxStageIndex And look = MaxStageIndex And MaxStageIndex = TopStageCount Then
                    Stype = StringTable.ReadString(195739)
                Else
                    Stype = ""
                End If
                ' ReDim without Preserve clears all 21 cells each stage. A cell left unset, such
                ' as RowBuffer(1) when Z matches the -1.7E+308 value, cannot carry text over from
                ' the previous row.
                ReDim RowBuffer(20)
                ' Row layouts mirror the header cases. Designs 1, 2/3, 4 and 7 write six or fewer
                ' cells, and 5/6 and 8/9 write eight.
                Select Case _looks(0).GSDesign
                    Case 1
                        RowBuffer(0) = look.ToString
                        ' The status cell depends on look q's Z and not on the current stage's Z.
                        ' The same test therefore applies to every row, and rows after q are
                        ' blanked below.
                        If _looks(q).Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                        ' With alternative 2 the upper bound of BE is shown, and otherwise the
                        ' lower bound. The same choice drives the Z comparison a few lines below.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.HiBndZ(look)), _errorMessage)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.LoBndZ(look)), _errorMessage)
                        End If
                        ' The information value may be prefixed by the marker from the stage test
                        ' above. Only the final row of the final look gets the prefix.
                        RowBuffer(3) = Stype & ListSamples.FormatNumberValue(_looks(q).InfoPropsAct(look), ValFormat)

                        ' sBound starts at string 1119611 and is cleared when the stage's Z equals
                        ' -1.7E+308. It is replaced by 1119628 when Z is past the shown BE bound
                        ' on the active side: above HiBndZ for alternative 2, below LoBndZ
                        ' otherwise.
                        sBound = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            sBound = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > _looks(q).BE.HiBndZ(look) Then sBound = StringTable.ReadString(1119628)
                        ElseIf _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                            sBound = StringTable.ReadString(1119628)
                        End If

                        ' The trailing cell is always filled first, then cleared together with the
                        ' status cell for stages later than q.
                        RowBuffer(4) = StringTable.ReadString(1120335)

                        ' For look q = 2, stages 1 and 2 keep their status and trailing cells,
                        ' while stage 3 onward shows only the stage number, bounds and
                        ' information.
                        If q < look Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                        End If
                        ' Design 1 sends five cells. RowBuffer(4) goes last, to line up with the
                        ' fifth heading written in the header.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _report, "", 0)
                    Case 2, 3
                        RowBuffer(0) = look.ToString
                        If _looks(q).Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                        ' The same override as in the header is repeated here, so the column
                        ' choice holds even if AlternativeHypo was changed elsewhere between
                        ' calls.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' Two bound columns are filled: BE on one side and BH on the opposite
                        ' side. Alternative 2 uses BE upper and BH lower, and the other case uses
                        ' BE lower and BH upper.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.HiBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BH.LoBndZ(look)), _errorMessage)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.LoBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BH.HiBndZ(look)), _errorMessage)
                        End If
                        RowBuffer(4) = Stype & ListSamples.FormatNumberValue(_looks(q).InfoPropsAct(look), ValFormat)

                        ' The BE test runs before the BH test, so a Z past both bounds gets
                        ' 1119679. For example, with alternative 2, BE upper 2.1, BH lower -0.4
                        ' and Z 2.5, the result is 1119679; Z -1.0 gives 1119716.
                        sBound = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            sBound = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119679)
                            ElseIf _looks(look).Z < _looks(q).BH.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                            sBound = StringTable.ReadString(1119679)
                        ElseIf _looks(look).Z > _looks(q).BH.HiBndZ(look) Then
                            sBound = StringTable.ReadString(1119716)
                        End If

                        ' The trailing cell is index 5 here because the second bound column moves
                        ' the information value to index 4.
                        RowBuffer(5) = StringTable.ReadString(1120335)
                        If q < look Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                    Case 4
                        RowBuffer(0) = look.ToString
                        ' Design 4 has the same layout as designs 2 and 3, but the second bound
                        ' column comes from BFE instead of BH.
                        If _looks(q).Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.HiBndZ(look)), _errorMessage)
                            ' BFE is read on the side opposite BE: its lower bound when BE's upper
                            ' bound is shown, and its upper bound otherwise.
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.LoBndZ(look)), _errorMessage)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.LoBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.HiBndZ(look)), _errorMessage)
                        End If
                        RowBuffer(4) = Stype & ListSamples.FormatNumberValue(_looks(q).InfoPropsAct(look), ValFormat)

                        ' BE is checked first, then BFE, with strings 1119753 and 1119786 in place
                        ' of the BH pair used by designs 2 and 3.
                        sBound = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            sBound = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119753)
                            ElseIf _looks(look).Z < _looks(q).BFE.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                            sBound = StringTable.ReadString(1119753)
                        ElseIf _looks(look).Z > _looks(q).BFE.HiBndZ(look) Then
                            sBound = StringTable.ReadString(1119786)
                        End If

                        RowBuffer(5) = StringTable.ReadString(1120335)
                        If q < look Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                    Case 5, 6
                        RowBuffer(0) = look.ToString
                        If _looks(q).Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                        ' The override happens before the four bound cells are chosen, so design 5
                        ' always takes the alternative-2 columns.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Four bounds fill cells 2 to 5 in a fixed order: BE, BFE, BH, BFH. Each
                        ' swaps between Hi and Lo with the alternative, and the header swap above
                        ' follows this order.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.HiBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.LoBndZ(look)), _errorMessage)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BH.LoBndZ(look)), _errorMessage)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFH.HiBndZ(look)), _errorMessage)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.LoBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.HiBndZ(look)), _errorMessage)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BH.HiBndZ(look)), _errorMessage)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFH.LoBndZ(look)), _errorMessage)
                        End If
                        ' With four bound cells, the information value moves to index 6 and the
                        ' trailing cell to index 7.
                        RowBuffer(6) = Stype & ListSamples.FormatNumberValue(_looks(q).InfoPropsAct(look), ValFormat)

                        ' The label is chosen in two levels. The first level asks whether Z is
                        ' past the BFH bound, then past the BFE bound, then past only BH or BE.
                        ' The second level separates cases within the first level's branch.
                        ' Unmatched cases keep 1119611.
                        sBound = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            sBound = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Alternative 2: passing above BFH's upper bound leads to a three-way
                            ' split on BE upper and BFE lower. Above BE upper gives 1119819, below
                            ' BFE lower gives 1119866, and anything else gives 1119913.
                            If _looks(look).Z > _looks(q).BFH.HiBndZ(look) Then
                                If _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                    sBound = StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < _looks(q).BFE.LoBndZ(look) Then
                                    sBound = StringTable.ReadString(1119866)
                                Else
                                    sBound = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < _looks(q).BFE.LoBndZ(look) Then
                                ' Reached only when Z is not above BFH upper but is below BFE
                                ' lower. Below BH lower as well gives 1119950, otherwise 1119997.
                                If _looks(look).Z < _looks(q).BH.LoBndZ(look) Then
                                    sBound = StringTable.ReadString(1119950)
                                Else
                                    sBound = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < _looks(q).BH.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(look).Z < _looks(q).BFH.LoBndZ(look) Then
                            ' Other alternative, example with BE lower -2.5, BFE upper 0.5, BH
                            ' upper 2.0 and BFH lower -0.3. Z = -2.8 is below BFH lower and BE
                            ' lower, so the label is 1119819. Z = 1.0 skips this branch, passes
                            ' BFE upper but not BH upper, and gets 1119997.
                            If _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119819)
                            ElseIf _looks(look).Z > _looks(q).BFE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119866)
                            Else
                                sBound = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(look).Z > _looks(q).BFE.HiBndZ(look) Then
                            If _looks(look).Z > _looks(q).BH.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119950)
                            Else
                                sBound = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(look).Z > _looks(q).BH.HiBndZ(look) Then
                            sBound = StringTable.ReadString(1119716)
                        ElseIf _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                            sBound = StringTable.ReadString(1119679)
                        End If

                        ' The trailing cell and the status cell are cleared together for stages
                        ' after q, as in the other designs.
                        RowBuffer(7) = StringTable.ReadString(1120335)
                        If q < look Then
                            RowBuffer(1) = ""
                            RowBuffer(7) = ""
                        End If
                        ' Eight cells are sent, matching the eight headings of the four-bound
                        ' layout.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, _report, "", 0)
                    ' Design 7 repeats design 4 line for line: the BE and BFE columns, the same
                    ' two labels, and the same trailing-cell rules.
                    Case 7
                        RowBuffer(0) = look.ToString
                        If _looks(q).Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.HiBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.LoBndZ(look)), _errorMessage)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.LoBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.HiBndZ(look)), _errorMessage)
                        End If
                        RowBuffer(4) = Stype & ListSamples.FormatNumberValue(_looks(q).InfoPropsAct(look), ValFormat)

                        sBound = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            sBound = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119753)
                            ElseIf _looks(look).Z < _looks(q).BFE.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                            sBound = StringTable.ReadString(1119753)
                        ElseIf _looks(look).Z > _looks(q).BFE.HiBndZ(look) Then
                            sBound = StringTable.ReadString(1119786)
                        End If

                        RowBuffer(5) = StringTable.ReadString(1120335)
                        If q < look Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                    ' Designs 8 and 9 repeat designs 5 and 6 exactly, with design 8 forcing
                    ' alternative 2 the way design 5 does. A change to one block needs the same
                    ' change in the other.
                    Case 8, 9
                        RowBuffer(0) = look.ToString
                        If _looks(q).Z <> -1.7E+308 Then RowBuffer(1) = StringTable.ReadString(947823)
                        ' Set before the four bound cells are read, so design 8 rows always use BE
                        ' upper, BFE lower, BH lower and BFH upper.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.HiBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.LoBndZ(look)), _errorMessage)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BH.LoBndZ(look)), _errorMessage)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFH.HiBndZ(look)), _errorMessage)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BE.LoBndZ(look)), _errorMessage)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFE.HiBndZ(look)), _errorMessage)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BH.HiBndZ(look)), _errorMessage)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(q).BFH.LoBndZ(look)), _errorMessage)
                        End If
                        RowBuffer(6) = Stype & ListSamples.FormatNumberValue(_looks(q).InfoPropsAct(look), ValFormat)

                        ' The same two-level classification as designs 5 and 6, in the same order.
                        ' The first test that matches sets the label, so reordering the branches
                        ' changes the result for Z values past several bounds.
                        sBound = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            sBound = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > _looks(q).BFH.HiBndZ(look) Then
                                If _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                    sBound = StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < _looks(q).BFE.LoBndZ(look) Then
                                    sBound = StringTable.ReadString(1119866)
                                Else
                                    sBound = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < _looks(q).BFE.LoBndZ(look) Then
                                If _looks(look).Z < _looks(q).BH.LoBndZ(look) Then
                                    sBound = StringTable.ReadString(1119950)
                                Else
                                    sBound = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < _looks(q).BH.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > _looks(q).BE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(look).Z < _looks(q).BFH.LoBndZ(look) Then
                            If _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                                sBound = StringTable.ReadString(1119819)
                            ElseIf _looks(look).Z > _looks(q).BFE.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119866)
                            Else
                                sBound = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(look).Z > _looks(q).BFE.HiBndZ(look) Then
                            If _looks(look).Z > _looks(q).BH.HiBndZ(look) Then
                                sBound = StringTable.ReadString(1119950)
                            Else
                                sBound = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(look).Z > _looks(q).BH.HiBndZ(look) Then
                            sBound = StringTable.ReadString(1119716)
                        ElseIf _looks(look).Z < _looks(q).BE.LoBndZ(look) Then
                            sBound = StringTable.ReadString(1119679)
                        End If

                        ' The trailing cell and the status cell are blanked for stages after q.
                        RowBuffer(7) = StringTable.ReadString(1120335)
                        If q < look Then
                            RowBuffer(1) = ""
                            RowBuffer(7) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, _report, "", 0)
                End Select

            Next look

            ' The footer is written once, after the rows, and only for the last look when
            ' MaxStageIndex equals TopStageCount. This is the same condition that put the marker
            ' on the final row.
            If q = MaxStageIndex And MaxStageIndex = TopStageCount Then
                ' The ratio divides the last look's InfoVal at the top stage by look 0's InfoVal
                ' at that stage. For example, 1.2 / 1.0 prints as 1.2 in ValFormat, between
                ' strings 1120034 and 201514.
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(MaxStageIndex).InfoVal(MaxStageIndex) / _looks(0).InfoVal(MaxStageIndex), ValFormat) & StringTable.ReadString(201514), 0, _report, 0)
            End If
        Else
            ' In the short branch no rows are written, so iPage stays 0 for the caller.
            Dim cm1 As Integer = 0

            iPage = 0
            cm1 = 1
            ' The title matches the table branch, so both modes start a section with the same look
            ' number.
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & q.ToString, 0, _report)
            ' A blank line goes before the notice text 1120356. Neither line carries a value.
            Call AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120356), 0, _report, 3)
        End If
        ' Runs in both branches, after the header, rows and footer, or after the short notice. It
        ' applies the same layout arguments to whatever was added to _report in this call.
        Call AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
