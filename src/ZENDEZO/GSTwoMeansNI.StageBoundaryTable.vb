' Builds one look's stage-by-stage table of p-values, boundary levels, information and outcome
' labels, and writes it into the shared _report. GSDesign, read from _looks(0), picks both the
' column titles and the row layout. The look at lookNumber supplies the boundaries and
' information, while each row's statistic comes from _looks(stage). Every numeric cell is
' formatted through FormatNumberValue with one of the shared format fields, placed in the reused
' _outputRow array and handed to AppendValues. The calls run in a fixed order: title and summary
' lines, ruler setup and its application, column titles, one row per stage, the optional inflation
' footer, and last the keep-together layout over the whole block.
#Region "Imports"

Imports RENLEVO.Database
Imports RENLEVO.Statistics
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

    ''' <summary>
    ''' Writes the table for one look: a heading once, then one row per planned stage
    ''' 1.._groupCount. Stages after lookNumber keep their boundary levels and information but lose
    ''' their p-values and outcome. lineCount is reset here and ends equal to the number of rows
    ''' counted. The method also writes _looks(0).AlternativeHypo for designs 2, 5 and 8 and this
    ''' look's LoSpentCum(0), so calling it changes shared state.
    ''' </summary>
    Private Sub WriteStageReport3(ByVal lookNumber As Integer, ByRef lineCount As Integer)

        ' ruler is handed to SetTabs or SetNineTabs and then to ApplyRulerJustifications, all
        ' inside the first-pass heading branch. For a GSDesign outside 1 to 9 it is never passed
        ' to any of them.
        Dim ruler As Reporting2.RulerType
        ' Because lineCount is ByRef, the caller's own variable is zeroed here, so any value it
        ' held on entry is lost even when the loop body never runs.
        lineCount = 0
        ' finalNote is assigned on every pass before any cell reads it, so no stage sees the
        ' previous stage's value.
        Dim finalNote As String
        ' headerDone is used only as a 0/1 flag. Together with lineCount, it decides whether the
        ' heading block runs on this pass.
        Dim headerDone As Integer = 0
        ' Stage 0 of this look's cumulative spent series is pinned to 0 before anything is
        ' printed.
        _looks(lookNumber).BE.LoSpentCum(0) = 0.0#
        ' One scratch value serves every boundary conversion in every design. Each use assigns it
        ' just before the _missingValue test, so nothing carries over from one cell to the next.
        Dim bound As Double
        ' Each design branch has its own outcome variable: decision1 for design 1, decision2 for
        ' 2/3, decision3 for 4, decision4 for 5/6, decision5 for 7 and decision6 for 8/9. Each
        ' starts from the same default string on every stage.
        Dim decision1 As String
        Dim decision2 As String
        Dim decision3 As String
        Dim decision4 As String
        Dim decision5 As String
        Dim decision6 As String

        ' Stages are 1-based. _looks(stage) is read for every stage up to _groupCount, including
        ' stages after lookNumber, and the boundary arrays and InfoPropsAct are indexed by stage
        ' as well. All of them must therefore hold an entry at index _groupCount.
        For stage As Integer = 1 To _groupCount
            ' Both flags are 0 only on the first pass, and both are set during it. The heading is
            ' therefore written once, above stage 1.
            If lineCount = 0 Or headerDone = 0 Then
                headerDone = 1
                ' The look number is appended to the title text with no separator. For example,
                ' lookNumber = 3 gives the title string followed directly by "3".
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & lookNumber.ToString, 0, _report)
                ' The maximum information comes from this look at index lookNumber. Direction and
                ' NIM come from _looks(0), which supplies the design-wide settings read
                ' throughout.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookNumber).InfoMaxVal(lookNumber), _maxFormat), 0, _report, 3)
                ' Of the three summary values, only the maximum information passes through
                ' FormatNumberValue. The direction text and NIM are handed over as stored in
                ' _looks(0).
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                Call PlotFrameLayout.AddBindingRules(_looks(0), _report)
                ' This footer text is added during the first pass, before any row. The inflation
                ' footer at the end uses the same call but only under its own condition.
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _report, 0)
                ' GSDesign picks the column set: 1 has one boundary column, 2/3 and 4/7 have two,
                ' and 5/6 and 8/9 have two groups of three. The same values choose the row layout
                ' below, so a design added here must also be added there.
                Select Case _looks(0).GSDesign
                    ' Design 1 rows fill cells 0 to 4: stage, p-value, one boundary level,
                    ' information and outcome. The second title line below has one entry per cell.
                    Case 1
                        ' The count argument must equal the number of positions that follow, with
                        ' one justification flag per position: 7 here and 9 in SetNineTabs.
                        Call AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, _
                                               0, 1, 1, 1, 0, 0, 0)
                        ' ApplyRulerJustifications comes after SetTabs in every branch because it
                        ' is passed the ruler those calls set up.
                        Call AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        ' The upper title line starts with an empty entry, so nothing is written
                        ' above the stage-number column.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
                        ' Reading the entries by position: 193426 heads the stage cell, 828110 the
                        ' p-value, 905604 the boundary level, 230634 the information and 831137
                        ' the outcome. Designs 2 to 9 reuse 193426, 828110, 230634 and 831137 in
                        ' the same roles.
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    ' Designs 2 and 3 show one p-value and two boundary levels, BE and BH, so
                    ' their rows fill six cells, 0 to 5.
                    Case 2, 3
                        ' Designs 2, 5 and 8 always use AlternativeHypo = 2, while designs 3, 6
                        ' and 9 keep the stored direction. The value is written into _looks(0), so
                        ' it persists after this method returns.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' Here the upper title line is sent before the ruler is set and applied,
                        ' the reverse of design 1's order.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' Designs 2/3, 4 and 7 all use this same nine-position ruler, although
                        ' their rows fill only six cells.
                        Call AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, _
                                     0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        ' The two middle titles sit over the BE level (cell 2) and the BH level
                        ' (cell 3). The same two string numbers head BE and BH in designs 5/6 and
                        ' 8/9.
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    ' Design 4 pairs BE with BFE instead of BH. Unlike designs 2, 5 and 8, it
                    ' never forces AlternativeHypo, so the stored direction is used.
                    Case 4
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Call AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, _
                                        0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        ' Here 184868 heads the BE level (cell 2) and 184912 the BFE level (cell
                        ' 3).
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    ' Designs 5 and 6 show two groups of three cells: p-value, BE and BFE in cells
                    ' 1 to 3, and p-value, BH and BFH in cells 4 to 6. Information and outcome go
                    ' in cells 7 and 8.
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' The two group headings swap with the direction. This keeps 1120710 over
                        ' the columns computed as 1 - Φ(|Z|) and 1120747 over those computed as
                        ' Φ(|Z|), matching the row code below.
                        If _looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                        End If
                        ' This middle title line repeats the same pair of subtitles, 585205 and
                        ' 1120784, once over each three-cell group.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        ' The tab positions are packed closer together than in designs 2 to 4 so
                        ' that the nine cells fit. Positions 2 to 8 carry a justification flag of
                        ' 1, compared with 2 to 5 in the six-cell layouts.
                        Call AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, _
                                        0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Call AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        ' The nine titles match cells 0 to 8. 828110 heads both p-value cells (1
                        ' and 4), 1119388 and 1119569 head BE and BFE, and 1119409 and 1119590
                        ' head BH and BFH.
                        Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    ' Design 7's heading is written out separately but is identical to design 4's,
                    ' and its row code below is also identical. The two stay alike only if they
                    ' are edited together.
                    Case 7
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Call AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, _
                                   0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    ' Designs 8 and 9 repeat designs 5 and 6 line for line, both here and in the
                    ' row code. This includes forcing AlternativeHypo = 2 for the first code of
                    ' the pair.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                        End If
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                        Call AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, _
                                       0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Call AutoReportModule.ApplyRulerJustifications(ruler, _report)
                        Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    ' Other GSDesign values get no column titles and, below, no rows, yet
                    ' lineCount still counts each stage.
                    Case Else
                End Select
            End If

            ' lineCount rises once per stage whatever the design, so after the loop it equals
            ' _groupCount. When _groupCount is below 1 the loop never runs and it stays 0.
            lineCount += 1

            ' The marker is prefixed to the information cell only in the last stage of the last
            ' look, and only when _groupCount equals _referenceGroup. Everywhere else the prefix
            ' is empty.
            If lookNumber = _groupCount And stage = _groupCount And _groupCount = _referenceGroup Then
                ' The marker is concatenated in front of the formatted information, so the cell
                ' reads as the marker text followed directly by the number.
                finalNote = StringTable.ReadString(195739)
            Else
                finalNote = ""
            End If

            ' A new 21-slot array for each stage keeps cells from the previous stage out of this
            ' row. The widest layout uses slots 0 to 8, and any slot not assigned stays Nothing
            ' rather than "".
            _outputRow = New Object(20) {}

            ' The header code may rewrite AlternativeHypo but never GSDesign, so every row of one
            ' call takes the same branch as the column titles did.
            Select Case _looks(0).GSDesign
                ' Design 1 uses a single boundary per stage. AlternativeHypo = 2 selects the upper
                ' bound and the upper tail, and any other value selects the lower bound and the
                ' lower tail.
                Case 1
                    ' Within this block, boundaries and information come from the look being
                    ' reported, while each row's statistic is read from the look indexed by the
                    ' stage.
                    With _looks(lookNumber)
                        ' Cell 0 is the stage number as plain text, for example "3". It is never
                        ' blanked, even for stages after the current look.
                        _outputRow(0) = stage.ToString

                        ' Design 1 never overrides AlternativeHypo, so the direction stored in
                        ' _looks(0) before this call is used as is.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Inside the With block, .Z is the statistic of the current look
                            ' (lookNumber), while _looks(stage).Z is that of the row's own stage.
                            ' If the current look's statistic equals -1.7E+308, every row's
                            ' p-value cell is left Nothing.
                            If .Z <> -1.7E+308 Then
                                ' A stage statistic equal to -1.7E+308 is passed straight to the
                                ' formatter with _footerText instead of being turned into a
                                ' probability.
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    ' Upper-tail p-value, where Φ is NormalCdf. Example: Z = 1.96
                                    ' gives 1 - 0.975 = 0.025.
                                    _outputRow(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(stage).Z), _notesText)
                                End If
                            End If

                            ' The level printed for every stage, including stages still to come,
                            ' comes from the current look's boundary array. Later rows therefore
                            ' show the boundaries as planned at this look.
                            bound = .BE.HiBndZ(stage)

                            ' A boundary equal to _missingValue with either sign is printed as
                            ' -1.7E+308 in _summaryText format instead of as a level.
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                ' The boundary is converted on the same tail as the p-value, so p
                                ' below this level is the same test as Z above the bound. Example:
                                ' a bound of 2.5 gives about 0.0062.
                                _outputRow(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        Else
                            ' Any AlternativeHypo other than 2, not only one particular value,
                            ' lands in this lower-tail branch.
                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    ' Lower-tail p-value, mirroring the upper case. Example: Z =
                                    ' -1.96 gives 0.025.
                                    _outputRow(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(stage).Z), _notesText)
                                End If
                            End If

                            ' The lower-tail branch reads LoBndZ instead of HiBndZ. With a lower
                            ' bound, the rejection side is Z below the bound.
                            bound = .BE.LoBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                ' Φ of the lower bound gives the matching lower-tail level.
                                ' Example: a bound of -2.5 gives about 0.0062, the same as 1 -
                                ' Φ(2.5) in the upper branch.
                                _outputRow(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        End If

                        ' Cell 3 holds the current look's actual information proportion for this
                        ' stage, formatted with _propsFormat. The marker prefix is "" on every row
                        ' except the one singled out above.
                        _outputRow(3) = finalNote & ListSamples.FormatNumberValue(.InfoPropsAct(stage), _propsFormat)

                        ' This is the outcome shown when no boundary is crossed, and a stage
                        ' statistic of -1.7E+308 empties it. Crossings use strict comparisons, so
                        ' Z exactly on a bound counts as not crossed.
                        decision1 = StringTable.ReadString(1119611)
                        ' This tests the stage's own statistic, not the current look's.
                        If _looks(stage).Z = -1.7E+308 Then
                            decision1 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Example: with HiBndZ = 2.5, Z = 2.6 shows 1119628, while Z = 2.5
                            ' keeps the default 1119611.
                            If _looks(stage).Z > .BE.HiBndZ(stage) Then decision1 = StringTable.ReadString(1119628)
                        Else
                            If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                decision1 = StringTable.ReadString(1119628)
                            End If
                        End If
                    End With

                    ' The outcome lands in cell 4 after the With block ends. decision1 keeps the
                    ' value chosen inside it.
                    _outputRow(4) = decision1

                    ' For stages after the current look, the p-value and outcome are blanked while
                    ' the planned boundary levels and information stay.
                    If lookNumber < stage Then
                        ' Example: at look 2 of 4, rows 3 and 4 lose cells 1 and 4, and rows 1 and
                        ' 2 keep them. These cells become "", whereas a p-value skipped by the
                        ' -1.7E+308 check stays Nothing.
                        _outputRow(1) = ""
                        _outputRow(4) = ""
                    End If

                    ' Only cells 0 to 4 are passed. Each is followed by a 0 flag, and the list
                    ' ends with the report, "" and 0. A cell still Nothing is passed as Nothing.
                    Call AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _report, "", 0)

                ' Designs 2 and 3 compare one statistic with two boundaries, BE and BH, on
                ' opposite sides, using a p-value that ignores the sign of Z.
                Case 2, 3
                    With _looks(lookNumber)
                        _outputRow(0) = stage.ToString

                        ' Repeats the heading's override so the rows take the same branch as the
                        ' column titles. It rewrites _looks(0) on every stage.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                        ' The p-value test does not depend on the direction, so this block sits
                        ' outside the direction branch, unlike in designs 1, 4 and 7.
                        If .Z <> -1.7E+308 Then
                            If _looks(stage).Z = -1.7E+308 Then
                                _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                            Else
                                ' The p-value uses |Z|, so it is the same for either sign.
                                ' Example: Z = -2 and Z = 2 both give 1 - 0.9772 = 0.0228.
                                _outputRow(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                            End If
                        End If

                        ' The direction decides which side each boundary sits on. With 2, BE is
                        ' upper and BH lower; otherwise BE is lower and BH upper.
                        If _looks(0).AlternativeHypo = 2 Then
                            bound = .BE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            ' Each boundary is converted on its own tail: BE's upper bound with 1
                            ' - Φ and BH's lower bound with Φ. The else branch swaps both.
                            bound = .BH.LoBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        Else
                            ' Reversed direction, example: a BE lower bound of -2.5 gives Φ =
                            ' 0.0062, and a BH upper bound of 0.5 gives 1 - Φ = 0.3085.
                            bound = .BE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BH.HiBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        End If

                        ' In this six-cell layout, information moves to cell 4 and the outcome to
                        ' cell 5.
                        _outputRow(4) = finalNote & ListSamples.FormatNumberValue(.InfoPropsAct(stage), _propsFormat)

                        decision2 = StringTable.ReadString(1119611)
                        If _looks(stage).Z = -1.7E+308 Then
                            decision2 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' BE is tested first, so if Z is past both bounds the BE outcome is
                            ' the one shown.
                            If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                ' Example with BE upper 2.5 and BH lower -1: Z = 2.7 shows
                                ' 1119679, Z = -1.2 shows 1119716, and Z = 0.3 keeps the default
                                ' 1119611.
                                decision2 = StringTable.ReadString(1119679)
                            ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
                                decision2 = StringTable.ReadString(1119716)
                            End If
                        Else
                            ' Mirror of the upper case: Z below BE's lower bound gives 1119679,
                            ' otherwise Z above BH's upper bound gives 1119716.
                            If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                decision2 = StringTable.ReadString(1119679)
                            ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
                                decision2 = StringTable.ReadString(1119716)
                            End If
                        End If
                    End With

                    _outputRow(5) = decision2

                    ' The outcome sits in cell 5 here, so cells 1 and 5 are cleared for stages
                    ' after the current look.
                    If lookNumber < stage Then
                        _outputRow(1) = ""
                        _outputRow(5) = ""
                    End If

                    ' Six cells, 0 to 5, are passed, matching the six titles of this design's
                    ' heading.
                    Call AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)

                ' Design 4 tests against BE and BFE on opposite sides, using a signed, one-sided
                ' p-value as in design 1, not the |Z| form of designs 2 and 3.
                Case 4
                    With _looks(lookNumber)
                        _outputRow(0) = stage.ToString

                        ' AlternativeHypo is not forced here, so a stored value other than 2 takes
                        ' the lower-tail branch for both the p-value and the BE bound.
                        If _looks(0).AlternativeHypo = 2 Then

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(stage).Z), _notesText)
                                End If
                            End If

                            ' BE's upper bound goes through 1 - Φ. Example: 2.5 gives about
                            ' 0.0062.
                            bound = .BE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                ' BFE's lower bound is converted on the upper tail, the same tail
                                ' as the p-value in column 1. Z below the bound then reads as a
                                ' p-value above this level. Example: a bound of 0.5 gives about
                                ' 0.3085.
                                _outputRow(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        Else

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(stage).Z), _notesText)
                                End If
                            End If

                            ' Reversed direction: BE's lower bound goes through Φ. Example: -2.5
                            ' gives about 0.0062.
                            bound = .BE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.HiBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                ' Mirror of the upper case: Φ of BFE's upper bound, so Z above the
                                ' bound reads as Φ(Z) above this level.
                                _outputRow(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        End If

                        ' As in designs 2 and 3, information goes in cell 4 and the outcome in
                        ' cell 5.
                        _outputRow(4) = finalNote & ListSamples.FormatNumberValue(.InfoPropsAct(stage), _propsFormat)

                        ' Example with BE upper 2.5 and BFE lower 0.5: Z = 2.7 shows 1119753, Z =
                        ' 0.3 shows 1119786, and Z = 1.0 keeps the default.
                        decision3 = StringTable.ReadString(1119611)
                        If _looks(stage).Z = -1.7E+308 Then
                            decision3 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                decision3 = StringTable.ReadString(1119753)
                            ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                decision3 = StringTable.ReadString(1119786)
                            End If
                        Else
                            ' Mirror: Z below BE's lower bound gives 1119753, otherwise Z above
                            ' BFE's upper bound gives 1119786. BE is tested first in both
                            ' directions.
                            If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                decision3 = StringTable.ReadString(1119753)
                            ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                decision3 = StringTable.ReadString(1119786)
                            End If
                        End If
                    End With

                    _outputRow(5) = decision3

                    If lookNumber < stage Then
                        _outputRow(1) = ""
                        _outputRow(5) = ""
                    End If

                    ' Six cells, 0 to 5, match design 4's six column titles.
                    Call AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)

                ' Designs 5 and 6 use four boundaries per stage, BE, BFE, BH and BFH, with a
                ' p-value heading each three-cell group.
                Case 5, 6
                    With _looks(lookNumber)
                        _outputRow(0) = stage.ToString

                        ' This sets the same value as the heading did, repeated on every stage. It
                        ' keeps the rows on the branch that matches the group titles.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    ' The first group pairs 1 - Φ(|Z|) with the BE and BFE levels
                                    ' on the upper tail. The second group, from column 4, uses
                                    ' Φ(|Z|), so columns 1 and 4 always add to 1. Example: Z = 2
                                    ' gives 0.0228 and 0.9772.
                                    _outputRow(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            ' First group, upper direction: BE's upper bound and BFE's lower bound
                            ' both go through 1 - Φ, the same form as cell 1.
                            bound = .BE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            ' Cell 4 repeats the same two checks as cell 1. Both p-value cells are
                            ' therefore left Nothing together, or both carry the -1.7E+308 text
                            ' together.
                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            ' Second group, upper direction: BH's lower bound and BFH's upper
                            ' bound go through Φ, the same form as cell 4. Example: a BH bound of
                            ' -2.5 gives 0.0062.
                            bound = .BH.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(5) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFH.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(6) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        Else
                            ' The reversed direction swaps the two forms: column 1 becomes Φ(|Z|)
                            ' and column 4 becomes 1 - Φ(|Z|), in step with the swapped group
                            ' headings.
                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            ' Reversed direction: the first group reads BE's lower and BFE's upper
                            ' bounds through Φ.
                            bound = .BE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            ' Reversed direction: the second group reads BH's upper and BFH's
                            ' lower bounds through 1 - Φ, in step with cell 4's 1 - Φ(|Z|).
                            bound = .BH.HiBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(5) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFH.LoBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(6) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        End If

                        ' In the nine-cell layout, information is cell 7 and the outcome is cell
                        ' 8.
                        _outputRow(7) = finalNote & ListSamples.FormatNumberValue(.InfoPropsAct(stage), _propsFormat)

                        decision4 = StringTable.ReadString(1119611)
                        ' Outcomes combine two tests, read here for AlternativeHypo = 2. Above the
                        ' BFH bound, the result depends on whether Z is also above BE, below BFE,
                        ' or neither. Below BFE without being above BFH, it depends on whether Z
                        ' is also below BH. Only when neither BFH nor BFE is crossed do the single
                        ' BH and BE outcomes apply, reusing the strings of designs 2 and 3. The
                        ' else branch repeats this with every direction reversed.
                        If _looks(stage).Z = -1.7E+308 Then
                            decision4 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Example with BE upper 2.5, BFE lower 0.5, BH lower -2.5 and BFH
                            ' upper -0.5: Z = 2.7 gives 1119819, Z = 0.2 gives 1119866, and Z =
                            ' 1.0 gives 1119913, since each is above -0.5.
                            If _looks(stage).Z > .BFH.HiBndZ(stage) Then
                                If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                    decision4 = StringTable.ReadString(1119819)
                                ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                    decision4 = StringTable.ReadString(1119866)
                                Else
                                    decision4 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                ' Continuing the example: Z = -1.0 is not above BFH but is below
                                ' BFE, and not below BH, so it gives 1119997. Z = -3 is also below
                                ' BH and gives 1119950.
                                If _looks(stage).Z < .BH.LoBndZ(stage) Then
                                    decision4 = StringTable.ReadString(1119950)
                                Else
                                    decision4 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
                                ' These last two tests are reached only when Z lies at or between
                                ' BFE's lower and BFH's upper bound. With the example bounds no Z
                                ' gets here, and every stage shows one of the five combined
                                ' outcomes.
                                decision4 = StringTable.ReadString(1119716)
                            ElseIf _looks(stage).Z > .BE.HiBndZ(stage) Then
                                decision4 = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Mirror for the reversed direction: each comparison flips sign and
                            ' each bound swaps Hi for Lo, but the outcome strings stay the same.
                            If _looks(stage).Z < .BFH.LoBndZ(stage) Then
                                If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                    decision4 = StringTable.ReadString(1119819)
                                ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                    decision4 = StringTable.ReadString(1119866)
                                Else
                                    decision4 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                If _looks(stage).Z > .BH.HiBndZ(stage) Then
                                    decision4 = StringTable.ReadString(1119950)
                                Else
                                    decision4 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
                                decision4 = StringTable.ReadString(1119716)
                            ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
                                decision4 = StringTable.ReadString(1119679)
                            End If
                        End If
                    End With

                    ' decision4 goes to cell 8, the last cell of the nine-cell layout.
                    _outputRow(8) = decision4

                    ' Both p-value columns and the outcome are blanked for stages after the
                    ' current look.
                    If lookNumber < stage Then
                        _outputRow(1) = ""
                        _outputRow(4) = ""
                        _outputRow(8) = ""
                    End If

                    ' All nine cells, 0 to 8, are passed in order. Cells left Nothing by the
                    ' -1.7E+308 checks go through as Nothing.
                    Call AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _outputRow(8), 0, _report, "", 0)

                ' Row code identical to design 4, including the outcome strings 1119753 and
                ' 1119786.
                Case 7
                    With _looks(lookNumber)
                        _outputRow(0) = stage.ToString

                        If _looks(0).AlternativeHypo = 2 Then

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(stage).Z), _notesText)
                                End If
                            End If

                            bound = .BE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        Else

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(stage).Z), _notesText)
                                End If
                            End If

                            bound = .BE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.HiBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        End If

                        _outputRow(4) = finalNote & ListSamples.FormatNumberValue(.InfoPropsAct(stage), _propsFormat)

                        decision5 = StringTable.ReadString(1119611)
                        If _looks(stage).Z = -1.7E+308 Then
                            decision5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                decision5 = StringTable.ReadString(1119753)
                            ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                decision5 = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                decision5 = StringTable.ReadString(1119753)
                            ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                decision5 = StringTable.ReadString(1119786)
                            End If
                        End If
                    End With

                    _outputRow(5) = decision5

                    If lookNumber < stage Then
                        _outputRow(1) = ""
                        _outputRow(5) = ""
                    End If

                    Call AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)

                ' Row code identical to designs 5 and 6, with decision6 in place of decision4.
                Case 8, 9
                    With _looks(lookNumber)
                        _outputRow(0) = stage.ToString

                        ' The same per-stage override as designs 5 and 2, applied here to design
                        ' 8.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            bound = .BE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            bound = .BH.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(5) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFH.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(6) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            bound = .BE.LoBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(2) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFE.HiBndZ(stage)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(3) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            If .Z <> -1.7E+308 Then
                                If _looks(stage).Z = -1.7E+308 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _footerText)
                                Else
                                    _outputRow(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _notesText)
                                End If
                            End If

                            bound = .BH.HiBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(5) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If

                            bound = .BFH.LoBndZ(stage)

                            If bound = _missingValue Or bound = -_missingValue Then
                                _outputRow(6) = ListSamples.FormatNumberValue(-1.7E+308, _summaryText)
                            Else
                                _outputRow(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _notesText)
                            End If
                        End If

                        _outputRow(7) = finalNote & ListSamples.FormatNumberValue(.InfoPropsAct(stage), _propsFormat)

                        decision6 = StringTable.ReadString(1119611)
                        If _looks(stage).Z = -1.7E+308 Then
                            decision6 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(stage).Z > .BFH.HiBndZ(stage) Then
                                If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                    decision6 = StringTable.ReadString(1119819)
                                ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                    decision6 = StringTable.ReadString(1119866)
                                Else
                                    decision6 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                If _looks(stage).Z < .BH.LoBndZ(stage) Then
                                    decision6 = StringTable.ReadString(1119950)
                                Else
                                    decision6 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
                                decision6 = StringTable.ReadString(1119716)
                            ElseIf _looks(stage).Z > .BE.HiBndZ(stage) Then
                                decision6 = StringTable.ReadString(1119679)
                            End If
                        Else
                            If _looks(stage).Z < .BFH.LoBndZ(stage) Then
                                If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                    decision6 = StringTable.ReadString(1119819)
                                ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                    decision6 = StringTable.ReadString(1119866)
                                Else
                                    decision6 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                If _looks(stage).Z > .BH.HiBndZ(stage) Then
                                    decision6 = StringTable.ReadString(1119950)
                                Else
                                    decision6 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
                                decision6 = StringTable.ReadString(1119716)
                            ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
                                decision6 = StringTable.ReadString(1119679)
                            End If
                        End If
                    End With

                    _outputRow(8) = decision6

                    If lookNumber < stage Then
                        _outputRow(1) = ""
                        _outputRow(4) = ""
                        _outputRow(8) = ""
                    End If

                    Call AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _outputRow(8), 0, _report, "", 0)

                ' No row is written for other designs, but lineCount was already incremented for
                ' this stage.
                Case Else
            End Select

        Next

        ' The footer is written once, after all rows, and only for the last look when _groupCount
        ' equals _referenceGroup.
        If lookNumber = _groupCount And _groupCount = _referenceGroup Then
            ' When this footer runs, _looks(_groupCount) is the current look, since lookNumber
            ' equals _groupCount by the condition. The ratio is formatted with _propsFormat, like
            ' the information cells, and 201514 is appended after it.
            Dim inflationLabel As String = StringTable.ReadString(1120034)
            ' The inflation factor is the last look's information at the final stage divided by
            ' _looks(0)'s information at the same stage. Example: 110 / 100 gives 1.1. This is
            ' Double division, so a zero denominator yields Infinity or NaN rather than an
            ' exception.
            Call AutoReportModule.AddFooterText(inflationLabel & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _propsFormat) & StringTable.ReadString(201514), 0, _report, 0)
        End If

        ' This runs once, after every row and the footer, so it covers the whole section.
        Call AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
