' Builds one stage's boundary table in the report held by _heReport. It writes a title and design
' summary, then column headings picked by the design code in _lookTypes(0).GSDesign, then one row
' per look from 1 to LookCount. Shared entry _lookTypes(0) supplies the design-wide settings
' (GSDesign, AlternativeHypo, AltHypoStr, NIM). Entry _lookTypes(stage) supplies the bounds and
' information proportions for this stage, and _lookTypes(look) supplies each row's Z value. The
' final stage, when it is also _currentStage, gets a marked last row and a footer. The finished
' block is then passed to the keep-together layout.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM
    ''' <summary>
    ''' Fills lineCount with the number of look rows written. It is incremented once per look
    ''' whatever the design, so a caller gets LookCount back when LookCount is at least 1, and 0
    ''' otherwise. Designs 2, 5 and 8 also write AlternativeHypo = 2 into the shared entry
    ''' _lookTypes(0), and that change outlives this call.
    ''' </summary>
    Private Sub WriteSpendingReport(stage As Integer, ByRef lineCount As Integer)
        ' Filled by SetTabs or SetNineTabs in the heading block. It is only applied to the report
        ' when one of the design cases 1 to 9 matches.
        Dim ruler As Reporting2.RulerType

        ' Reset here because it is both this call's output and the trigger for the heading block
        ' inside the loop.
        lineCount = 0
        Dim finalMark As String
        ' Works with lineCount to make the heading block run once. At look 1 both are 0, and after
        ' that pass both are non-zero, so later looks skip straight to their row.
        Dim headerDone = 0
        Dim decision As String

        Dim look As Integer
        ' Clears element 0 of this stage's cumulative lower spending before any row is written.
        ' Nothing else in this method reads it.
        _lookTypes(stage).BE.LoSpentCum(0) = 0

        ' Looks run from 1 upward, so index 0 of the per-look arrays (HiBndZ, LoBndZ,
        ' InfoPropsAct) is never shown as a row.
        For look = 1 To LookCount
            ' The plain Or evaluates both tests. Either being zero is enough, which in practice
            ' means only the first pass of the loop.
            If lineCount = 0 Or headerDone = 0 Then
                headerDone = 1

                ' The stage number is appended as text to the title string, so stage 3 yields the
                ' title followed by "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & stage.ToString, 0, _heReport)

                ' Shows this stage's InfoMaxVal entry, formatted with _deltaFormat. The two
                ' summary lines after it come from entry 0 instead, because they describe the
                ' whole design, not one stage.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_lookTypes(stage).InfoMaxVal(stage), _deltaFormat), 0, _heReport, 3)

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _lookTypes(0).AltHypoStr, 0, _heReport, 3)

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _lookTypes(0).NIM, 0, _heReport, 3)
                PlotFrameLayout.AddBindingRules(_lookTypes(0), _heReport)
                ' The design code picks both the heading text and the column layout. The same code
                ' picks the row layout in the second Select Case below, so the two blocks must
                ' stay in step. No Case Else exists, so any other GSDesign value writes neither
                ' headings nor rows, though lineCount still counts every look.
                Select Case _lookTypes(0).GSDesign
                    Case Is = 1
                        ' Design 1 has five columns and uses SetTabs. The designs with more
                        ' columns use SetNineTabs. In both, the first number matches the count of
                        ' positions that follow: 7 here, 9 in the other cases. The ruler is
                        ' applied before the heading rows so they line up with the data rows
                        ' written later in the same layout.
                        AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _heReport)
                        ' Two heading rows are written: a spanning line, then one label per data
                        ' column. The second row must keep the same column count as the
                        ' AppendValues calls for this design.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _heReport)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)


                    Case Is = 2, 3

                        ' Design 2 forces AlternativeHypo to 2 in the shared entry before the
                        ' headings are written. The row code repeats the same assignment, so rows
                        ' and headings agree on which side's bounds are shown.
                        If _lookTypes(0).GSDesign = 2 Then _lookTypes(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)

                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _heReport)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)


                    Case Is = 4
                        ' Design 4 uses the same heading line and tab layout as designs 2 and 3.
                        ' Only the second row's labels differ, matching the efficacy and futility
                        ' bounds (BE, BFE) this design prints instead of BE and BH.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _heReport)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)


                    Case Is = 5, 6

                        ' Design 5 forces AlternativeHypo to 2, while design 6 keeps the stored
                        ' value. That value decides the order of the two group headings just
                        ' below.
                        If _lookTypes(0).GSDesign = 5 Then _lookTypes(0).AlternativeHypo = 2
                        ' The four-bound designs write an extra heading line above the column
                        ' groups.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _heReport)
                        ' These two group labels swap positions depending on AlternativeHypo. Each
                        ' row always prints BE, BFE, BH and BFH in that column order, taking Hi or
                        ' Lo bounds according to AlternativeHypo.
                        If _lookTypes(0).AlternativeHypo = 2 Then

                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)
                        End If


                        ' Eight columns are needed: look, Z, four bounds, information proportion
                        ' and decision. That is why this ruler differs from the six-column
                        ' designs, both in spacing and in its extra justification flags.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _heReport)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)

                    Case Is = 7
                        ' Design 7 shares its heading layout and labels with design 4. Its row
                        ' logic is also the same, comparing against BE and BFE.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)

                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _heReport)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)

                    Case Is = 8, 9
                        ' Same forcing rule as design 5. Design 8 always reports with
                        ' AlternativeHypo = 2, while design 9 uses whatever entry 0 holds.
                        If _lookTypes(0).GSDesign = 8 Then _lookTypes(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _heReport)
                        If _lookTypes(0).AlternativeHypo = 2 Then

                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _heReport)
                        End If

                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, _heReport)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)
                End Select

            End If
            ' Counted before the row is built, so lineCount rises even for design codes that write
            ' no row.
            lineCount += 1
            ' Only the last row of the report for the last stage, when that stage is also
            ' _currentStage, gets the extra marker string. It is prefixed to the information
            ' proportion cell.
            If stage = LookCount And look = LookCount And LookCount = _currentStage Then
                finalMark = StringTable.ReadString(195739)
            Else : finalMark = ""
            End If
            ' ReDim without Preserve gives a fresh array of 21 Nothing entries for every row. Any
            ' cell left unset, such as Z when the test just below fails, is therefore blank rather
            ' than carried over from the previous look.
            ReDim _rowBuffer(20)
            ' The row layout must match the column headings chosen for the same design code in the
            ' heading block above.
            Select Case _lookTypes(0).GSDesign


                Case Is = 1
                    _rowBuffer(0) = look.ToString
                    ' The test reads Z from this stage's entry, but the value printed comes from
                    ' the look's own entry. When the stage entry's Z equals -1.7E+308, the Z
                    ' column stays empty for every look.
                    If _lookTypes(stage).Z <> -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)

                    ' AlternativeHypo = 2 shows and tests the upper efficacy bound. Any other
                    ' value uses the lower one, and the decision test below mirrors that choice.
                    ' Each bound goes through TenToMissing before formatting.
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.HiBndZ(look)), _warningMessage)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.LoBndZ(look)), _warningMessage)

                    End If
                    ' Information proportion for this look within this stage's design, formatted
                    ' with _propsActText. It is prefixed by the final marker when that applies.
                    _rowBuffer(3) = finalMark & ListSamples.FormatNumberValue(_lookTypes(stage).InfoPropsAct(look), _propsActText)
                    ' The decision starts as the default text and is replaced only when Z crosses
                    ' a bound. For example, with AlternativeHypo = 2, Z = 2.4 and BE.HiBndZ = 2.1,
                    ' the crossing text replaces it; with Z = 1.9 the default stays.
                    decision = StringTable.ReadString(1119611)
                    ' A look whose own Z equals -1.7E+308 gets an empty decision instead of the
                    ' default text.
                    If _lookTypes(look).Z = -1.7E+308 Then
                        decision = ""
                    Else
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            If _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119628)

                            End If
                        Else
                            If _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119628)

                            End If

                        End If
                    End If
                    _rowBuffer(4) = decision
                    ' Looks after the stage being reported still show their bounds and information
                    ' proportion. Their Z and decision are blanked, so for stage 2 of 4, rows 3
                    ' and 4 have empty Z and decision cells.
                    If stage < look Then
                        _rowBuffer(1) = ""
                        _rowBuffer(4) = ""
                    End If
                    ' Each value is paired with a 0 argument. The number of pairs must match the
                    ' columns set up in the heading block: five for design 1.
                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _heReport, "", 0)
                Case Is = 2, 3
                    _rowBuffer(0) = look.ToString
                    If _lookTypes(stage).Z <> -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)
                    ' Repeats the heading block's forcing rule, so the bounds chosen below match
                    ' the headings.
                    If _lookTypes(0).GSDesign = 2 Then _lookTypes(0).AlternativeHypo = 2
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.HiBndZ(look)), _warningMessage)
                        ' Designs 2 and 3 pair the efficacy bound BE with the BH bound on the
                        ' opposite side. Upper BE goes with lower BH when AlternativeHypo = 2, and
                        ' lower BE with upper BH otherwise.
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BH.LoBndZ(look)), _warningMessage)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BH.HiBndZ(look)), _warningMessage)
                    End If
                    _rowBuffer(4) = finalMark & ListSamples.FormatNumberValue(_lookTypes(stage).InfoPropsAct(look), _propsActText)

                    decision = StringTable.ReadString(1119611)
                    If _lookTypes(look).Z = -1.7E+308 Then
                        decision = ""
                    Else
                        If _lookTypes(0).AlternativeHypo = 2 Then

                            ' The BE bound is tested first, so if both tests could hold, the BE
                            ' text wins. A Z between the two bounds keeps the default decision.
                            If _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119679)
                            ElseIf _lookTypes(look).Z < _lookTypes(stage).BH.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119679)
                            ElseIf _lookTypes(look).Z > _lookTypes(stage).BH.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119716)
                            End If
                        End If

                    End If
                    _rowBuffer(5) = decision
                    If stage < look Then
                        _rowBuffer(1) = ""
                        _rowBuffer(5) = ""
                    End If
                    ' Six value pairs here, one more than design 1, for the extra bound column.
                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)
                Case Is = 4
                    _rowBuffer(0) = look.ToString
                    If _lookTypes(stage).Z <> -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)
                    ' Same shape as designs 2 and 3, but the second bound comes from BFE instead
                    ' of BH.
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.HiBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.LoBndZ(look)), _warningMessage)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.HiBndZ(look)), _warningMessage)
                    End If
                    _rowBuffer(4) = finalMark & ListSamples.FormatNumberValue(_lookTypes(stage).InfoPropsAct(look), _propsActText)
                    decision = StringTable.ReadString(1119611)
                    If _lookTypes(look).Z = -1.7E+308 Then
                        decision = ""
                    Else
                        If _lookTypes(0).AlternativeHypo = 2 Then

                            ' For example, with AlternativeHypo = 2, BE.HiBndZ = 2.2 and
                            ' BFE.LoBndZ = 0.1: Z = 2.5 gives the BE text, Z = -0.3 gives the BFE
                            ' text, and Z = 1.0 keeps the default.
                            If _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _lookTypes(look).Z < _lookTypes(stage).BFE.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _lookTypes(look).Z > _lookTypes(stage).BFE.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If
                    _rowBuffer(5) = decision
                    If stage < look Then
                        _rowBuffer(1) = ""
                        _rowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)

                Case Is = 5, 6

                    _rowBuffer(0) = look.ToString
                    If _lookTypes(stage).Z <> -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)
                    ' Same forcing rule as in the heading block for design 5.
                    If _lookTypes(0).GSDesign = 5 Then _lookTypes(0).AlternativeHypo = 2
                    ' Four bounds fill columns 2 to 5 in the fixed order BE, BFE, BH, BFH. Only
                    ' the side (Hi or Lo) of each flips with AlternativeHypo.
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.HiBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BH.LoBndZ(look)), _warningMessage)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFH.HiBndZ(look)), _warningMessage)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.HiBndZ(look)), _warningMessage)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BH.HiBndZ(look)), _warningMessage)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFH.LoBndZ(look)), _warningMessage)
                    End If
                    ' The information proportion moves to column 6 and the decision to column 7,
                    ' because of the two extra bound columns.
                    _rowBuffer(6) = finalMark & ListSamples.FormatNumberValue(_lookTypes(stage).InfoPropsAct(look), _propsActText)
                    decision = StringTable.ReadString(1119611)
                    If _lookTypes(look).Z = -1.7E+308 Then
                        decision = ""
                    Else
                        ' Z is first placed against BFH.HiBndZ, then against BFE.LoBndZ, and only
                        ' then tested against BE and BH inside each branch. A row can therefore
                        ' yield up to six texts besides the default.
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            ' Example for AlternativeHypo = 2 with BFH.Hi = 1.0, BE.Hi = 2.5,
                            ' BFE.Lo = 0.5 and BH.Lo = -1.0. Z = 3 gives the first text, and Z =
                            ' 1.5 gives the Else text (1119913).
                            If _lookTypes(look).Z > _lookTypes(stage).BFH.HiBndZ(look) Then
                                If _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _lookTypes(look).Z < _lookTypes(stage).BFE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _lookTypes(look).Z < _lookTypes(stage).BFE.LoBndZ(look) Then
                                ' In the same example, Z = -2 falls under both BFE.Lo and BH.Lo
                                ' and gives 1119950. Z = 0.2 falls under BFE.Lo only and gives
                                ' 1119997.
                                If _lookTypes(look).Z < _lookTypes(stage).BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            Else
                                ' Reached only when Z lies between BFE.Lo and BFH.Hi. Here the
                                ' two-bound texts shared with designs 2 and 3 are reused, and a Z
                                ' that crosses neither BH nor BE keeps the default.
                                If _lookTypes(look).Z < _lookTypes(stage).BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119679)
                                End If
                            End If

                        Else
                            ' Mirror image of the branch above for the other AlternativeHypo
                            ' setting. Each comparison flips direction, and each bound swaps from
                            ' Hi to Lo or from Lo to Hi.
                            If _lookTypes(look).Z < _lookTypes(stage).BFH.LoBndZ(look) Then
                                If _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _lookTypes(look).Z > _lookTypes(stage).BFE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _lookTypes(look).Z > _lookTypes(stage).BFE.HiBndZ(look) Then
                                If _lookTypes(look).Z > _lookTypes(stage).BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _lookTypes(look).Z > _lookTypes(stage).BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                    End If
                    ' The decision goes in column 7 and is blanked below for looks after the
                    ' reported stage, along with Z in column 1.
                    _rowBuffer(7) = decision
                    If stage < look Then
                        _rowBuffer(1) = ""
                        _rowBuffer(7) = ""
                    End If
                    ' Eight value pairs, matching the eight headings written for the four-bound
                    ' designs.
                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _heReport, "", 0)

                ' Row logic identical to design 4: BE against BFE, with the same texts and the
                ' same blanking rule.
                Case Is = 7
                    _rowBuffer(0) = look.ToString
                    If _lookTypes(stage).Z <> -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.HiBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.LoBndZ(look)), _warningMessage)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.HiBndZ(look)), _warningMessage)
                    End If
                    _rowBuffer(4) = finalMark & ListSamples.FormatNumberValue(_lookTypes(stage).InfoPropsAct(look), _propsActText)
                    decision = StringTable.ReadString(1119611)
                    If _lookTypes(look).Z = -1.7E+308 Then
                        decision = ""
                    Else
                        If _lookTypes(0).AlternativeHypo = 2 Then

                            If _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _lookTypes(look).Z < _lookTypes(stage).BFE.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                decision = StringTable.ReadString(1119753)
                            ElseIf _lookTypes(look).Z > _lookTypes(stage).BFE.HiBndZ(look) Then
                                decision = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If
                    _rowBuffer(5) = decision
                    If stage < look Then
                        _rowBuffer(1) = ""
                        _rowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)

                ' Same row logic as designs 5 and 6. The design pairs must change together if
                ' either one's columns or decisions change.
                Case Is = 8, 9
                    _rowBuffer(0) = look.ToString
                    If _lookTypes(stage).Z <> -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)
                    ' Same forcing rule as in the heading block for design 8.
                    If _lookTypes(0).GSDesign = 8 Then _lookTypes(0).AlternativeHypo = 2
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.HiBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BH.LoBndZ(look)), _warningMessage)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFH.HiBndZ(look)), _warningMessage)
                    Else
                        _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BE.LoBndZ(look)), _warningMessage)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFE.HiBndZ(look)), _warningMessage)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BH.HiBndZ(look)), _warningMessage)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_lookTypes(stage).BFH.LoBndZ(look)), _warningMessage)
                    End If
                    _rowBuffer(6) = finalMark & ListSamples.FormatNumberValue(_lookTypes(stage).InfoPropsAct(look), _propsActText)
                    ' Default decision text, overwritten by the four-bound tests below when Z
                    ' crosses a bound.
                    decision = StringTable.ReadString(1119611)
                    If _lookTypes(look).Z = -1.7E+308 Then
                        decision = ""
                    Else
                        ' Same nesting as designs 5 and 6. BFH.Hi is tested first, then BFE.Lo,
                        ' with BE and BH decided inside each branch.
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            If _lookTypes(look).Z > _lookTypes(stage).BFH.HiBndZ(look) Then
                                If _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _lookTypes(look).Z < _lookTypes(stage).BFE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _lookTypes(look).Z < _lookTypes(stage).BFE.LoBndZ(look) Then
                                If _lookTypes(look).Z < _lookTypes(stage).BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _lookTypes(look).Z < _lookTypes(stage).BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(look).Z > _lookTypes(stage).BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119679)
                                End If
                            End If

                        Else
                            ' Mirrored tests for the other AlternativeHypo value, with each
                            ' comparison reversed and the opposite side of each bound used.
                            If _lookTypes(look).Z < _lookTypes(stage).BFH.LoBndZ(look) Then
                                If _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119819)
                                ElseIf _lookTypes(look).Z > _lookTypes(stage).BFE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119866)
                                Else
                                    decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _lookTypes(look).Z > _lookTypes(stage).BFE.HiBndZ(look) Then
                                If _lookTypes(look).Z > _lookTypes(stage).BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119950)
                                Else
                                    decision = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _lookTypes(look).Z > _lookTypes(stage).BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(look).Z < _lookTypes(stage).BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                    End If
                    ' Column 7 holds the decision, and it is cleared below for looks later than
                    ' the stage being reported.
                    _rowBuffer(7) = decision
                    If stage < look Then
                        _rowBuffer(1) = ""
                        _rowBuffer(7) = ""
                    End If
                    ' Eight value pairs again. The trailing "" and 0 arguments are the same in
                    ' every design's call.
                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _heReport, "", 0)

            End Select

        Next

        ' The footer follows the same stage test as the final marker, without the look test, since
        ' it is written once after all rows.
        If stage = LookCount And LookCount = _currentStage Then
            ' The ratio divides the last look's InfoVal entry for LookCount by entry 0's value at
            ' the same index. For example, 0.9 / 1.0 is written as 0.9 using the _propsActText
            ' format, between two fixed strings.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_lookTypes(LookCount).InfoVal(LookCount) / _lookTypes(0).InfoVal(LookCount), _propsActText) & StringTable.ReadString(201514), 0, _heReport, 0)

        End If

        ' Applied once, after every row and the optional footer, so the whole table block is laid
        ' out together.
        AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
