' Writes one stage's results table to the shared report `_output`. The table lists every look from
' 1 to `_lookCount`. Per-look boundary and information values come from the stage's record
' `_looks(lookIndex)`. Design-wide settings (`GSDesign`, `AlternativeHypo`, the name lines and
' `InfoVal`) come from `_looks(0)`. `GSDesign` picks both the heading layout and the row layout,
' so the two must always be changed together. Designs 2, 5 and 8 write `AlternativeHypo = 2` into
' `_looks(0)`, and that value stays set for later callers. When `_outputMode` is not 0, only a
' title block is written. Both paths end with the same keep-together layout call.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanTSM

#Region " Reports - Clsd, PredB, PA, CDF, TotSampAsn "

        ''' <summary>
        ''' `lookIndex` selects the stage whose record supplies the boundaries, and it is also
        ''' appended to the title. `rowCount` is ByRef and is reset here in both branches. In table
        ''' mode the caller gets back `_lookCount` (one increment per loop pass, even for a design
        ''' with no matching case). In the other mode it gets back 0. If `_lookCount` is below 1,
        ''' the loop never runs: no heading is written and `rowCount` stays 0.
        ''' </summary>
        Private Sub WriteStageResults(ByVal lookIndex As Integer, ByRef rowCount As Integer)
            Dim ruler As Reporting2.RulerType
            Dim finalMark As String
            Dim headerDone As Integer
            Dim cumulativeOption() As Integer
            Dim look As Integer
            Dim markDesign1, markDesign2, markDesign4, markDesign5, markDesign7, markDesign8 As String
            Dim cumulativeStarted As Integer
            ' Mode 0 builds the full per-look table. Any other value takes the short title-only
            ' path at the `Else`.
            If _outputMode = 0 Then
                ' Both counters start at zero so that the heading test inside the loop is true on
                ' the first pass only.
                rowCount = 0
                headerDone = 0
                ' Zeroes the index-0 entry of this stage's `BE.LoSpentCum` array before any row is
                ' written. This line is the only write to boundary data in this method.
                _looks(lookIndex).BE.LoSpentCum(0) = 0
                cumulativeOption = New Integer() {0}
                ' One row per planned look, including looks after `lookIndex`. Rows for those
                ' later looks are written with their status and trailing columns blanked further
                ' down.
                For look = 1 To _lookCount
                    ' Both counters are 0 only on the first pass. After it, `rowCount` is at least
                    ' 1 and `headerDone` is 1, so the heading block runs exactly once per call.
                    ' Plain `Or` evaluates both sides, which is harmless here.
                    If rowCount = 0 Or headerDone = 0 Then
                        headerDone = 1
                        ' Title text plus the stage number. For example, `lookIndex` 2 gives the
                        ' title string followed by "2".
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & lookIndex.ToString, 0, _output)
                        ' The maximum information value is read from the stage record at index
                        ' `lookIndex` and formatted with `_maxValFormat`. The remaining header
                        ' lines come from `_looks(0)`.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), _maxValFormat), 0, _output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString, 0, _output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
                        ' Binding-rule text is produced from the design record `_looks(0)` by
                        ' `PlotFrameLayout`. It is placed between the header value lines and the
                        ' footer text.
                        PlotFrameLayout.AddBindingRules(_looks(0), _output)
                        AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _output, 0)
                        ' Each design group writes its own heading lines and tab ruler. The number
                        ' of heading columns here must match the number of `_rowBuffer` cells that
                        ' the same group passes to `AppendValues` below, or values land under the
                        ' wrong heading. If `GSDesign` is not in 1 to 9, no column heading is
                        ' written at all.
                        Select Case _looks(0).GSDesign
                            Case 1
                                ' Design 1 has a single boundary column, so a seven-stop ruler is
                                ' enough. The ruler is applied before either heading line is
                                ' written.
                                AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(ruler, _output)
                                ' Two heading lines are written. The first is a spanning caption
                                ' row and the second holds the column names that align with the
                                ' five row cells.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                            ' Designs 2 and 3 show two boundary columns, from `BE` and `BH`.
                            ' Design 2 forces the upper/lower choice below by setting
                            ' `AlternativeHypo` to 2 on the shared design record.
                            Case 2, 3
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' In this group the caption line is written before the nine-stop
                                ' ruler is applied, so only the second heading line uses the new
                                ' stops.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                                ' These are the same nine stops and flags used by designs 4 and 7.
                                ' Those groups also write six cells per row.
                                AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(ruler, _output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                            ' Design 4 uses the same layout as designs 2 and 3 but pairs `BE` with
                            ' `BFE`. Its second heading line therefore uses different labels for
                            ' the two boundary columns.
                            Case 4
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                                AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(ruler, _output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                            ' Designs 5 and 6 show four boundary columns (`BE`, `BFE`, `BH`,
                            ' `BFH`). Design 5 forces `AlternativeHypo` to 2 before the captions
                            ' are chosen.
                            Case 5, 6
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' Adds an extra caption line above the usual one. This makes three
                                ' heading lines in total for the four-boundary layouts.
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _output)
                                ' The two group captions swap places depending on
                                ' `AlternativeHypo`, so that they sit over the matching pair of
                                ' boundary columns.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                                Else
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                                End If
                                ' Nine stops with tighter spacing than the two-boundary layout,
                                ' for the eight cells per row.
                                AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(ruler, _output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                            ' Design 7's heading block is identical to design 4's. Its rows also
                            ' read `BE` and `BFE`.
                            Case 7
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                                AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(ruler, _output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                            ' Designs 8 and 9 repeat the layout of designs 5 and 6, with design 8
                            ' forcing `AlternativeHypo` to 2.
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
                                AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(ruler, _output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                        End Select
                    End If
                    ' Counted before the row is built. This keeps the heading test false for every
                    ' later look, even when the design matches no case.
                    rowCount = (rowCount + 1)
                    ' The final mark appears only on the last look's row of the last stage, and
                    ' only when every stage is complete. For example, with `_lookCount` = 3 and
                    ' `_completedStages` = 3, only row 3 of stage 3 gets it. For stage 2, or with
                    ' `_completedStages` = 2, no row gets it.
                    If ((lookIndex = _lookCount) And (look = _lookCount) And (_lookCount = _completedStages)) Then
                        finalMark = StringTable.ReadString(195739)
                    Else
                        finalMark = ""
                    End If
                    ' A fresh 21-slot array is created for every row, so cells a branch does not
                    ' set are `Nothing` rather than leftovers from the previous row.
                    _rowBuffer = New Object(20) {}
                    ' Row layout follows the same design groups as the heading block above.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Within `With`, `.BE`, `.Z` and `.InfoPropsAct` come from the stage
                            ' record and are indexed by `look`. One stage record therefore holds
                            ' boundary arrays covering every look.
                            With _looks(lookIndex)
                                _rowBuffer(0) = look.ToString
                                ' Cell 1 is set only when the stage record's `Z` differs from this
                                ' sentinel. Otherwise it stays `Nothing`.
                                If (.Z <> -1.7000000000000001E+308) Then
                                    _rowBuffer(1) = StringTable.ReadString(947823)
                                End If
                                ' `AlternativeHypo` 2 reads the upper boundary from `HiBndZ`, and
                                ' any other value reads `LoBndZ`. `TenToMissing` is applied before
                                ' formatting with `LegendText`.
                                If (_looks(0).AlternativeHypo = 2) Then
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), LegendText)
                                Else
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), LegendText)
                                End If
                                ' The information proportion for this look, formatted with
                                ' `_propsActFormat`. The final mark, if any, is placed in front of
                                ' it.
                                _rowBuffer(3) = (finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat))
                                markDesign1 = StringTable.ReadString(1119611)
                                If (_looks(look).Z = -1.7000000000000001E+308) Then
                                    markDesign1 = ""
                                ElseIf (_looks(0).AlternativeHypo = 2) Then
                                    If (_looks(look).Z > .BE.HiBndZ(look)) Then
                                        markDesign1 = StringTable.ReadString(1119628)
                                    End If
                                ElseIf (_looks(look).Z < .BE.LoBndZ(look)) Then
                                    markDesign1 = StringTable.ReadString(1119628)
                                End If
                                ' The last cell is filled for every row and then cleared below for
                                ' looks after this stage.
                                _rowBuffer(4) = StringTable.ReadString(1120335)
                                ' For looks later than the reported stage, the status cell and the
                                ' last cell are blanked. For example, `lookIndex` = 2 with
                                ' `_lookCount` = 4 blanks them on rows 3 and 4, leaving only the
                                ' look number, boundaries and information.
                                If (lookIndex < look) Then
                                    _rowBuffer(1) = ""
                                    _rowBuffer(4) = ""
                                End If
                                ' Five cells, matching the design-1 column headings.
                                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _output, "", 0)
                            End With
                        ' Two-boundary rows pair `BE` with `BH`. The branch picks
                        ' `BE.HiBndZ`/`BH.LoBndZ` or the reverse, depending on `AlternativeHypo`.
                        Case 2, 3
                            With _looks(lookIndex)
                                _rowBuffer(0) = look.ToString
                                If (.Z <> -1.7000000000000001E+308) Then
                                    _rowBuffer(1) = StringTable.ReadString(947823)
                                End If
                                ' This repeats the design-2 setting on every row, so the boundary
                                ' choice matches the heading even if the heading block was
                                ' skipped.
                                If (_looks(0).GSDesign = 2) Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' The two boundaries always take opposite sides: when `BE` gives
                                ' its high value, `BH` gives its low value, and vice versa.
                                If (_looks(0).AlternativeHypo = 2) Then
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), LegendText)
                                Else
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), LegendText)
                                End If
                                ' For the two-boundary layouts the information cell moves to index
                                ' 4 and the trailing cell to index 5, six cells in all.
                                _rowBuffer(4) = (finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat))
                                markDesign2 = StringTable.ReadString(1119611)
                                If (_looks(look).Z = -1.7000000000000001E+308) Then
                                    markDesign2 = ""
                                ElseIf (_looks(0).AlternativeHypo = 2) Then
                                    If (_looks(look).Z > .BE.HiBndZ(look)) Then
                                        markDesign2 = StringTable.ReadString(1119679)
                                    ElseIf (_looks(look).Z < .BH.LoBndZ(look)) Then
                                        markDesign2 = StringTable.ReadString(1119716)
                                    End If
                                ElseIf (_looks(look).Z < .BE.LoBndZ(look)) Then
                                    markDesign2 = StringTable.ReadString(1119679)
                                ElseIf (_looks(look).Z > .BH.HiBndZ(look)) Then
                                    markDesign2 = StringTable.ReadString(1119716)
                                End If
                                ' This is the same trailing cell text and blanking rule as design
                                ' 1, shifted to index 5.
                                _rowBuffer(5) = StringTable.ReadString(1120335)
                                If (lookIndex < look) Then
                                    _rowBuffer(1) = ""
                                    _rowBuffer(5) = ""
                                End If
                                ' Six cells, matching the two-boundary heading line.
                                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
                            End With
                        ' Design 4 rows use `BFE` in place of `BH`. Otherwise the cell positions
                        ' match designs 2 and 3.
                        Case 4
                            With _looks(lookIndex)
                                _rowBuffer(0) = look.ToString
                                If (.Z <> -1.7000000000000001E+308) Then
                                    _rowBuffer(1) = StringTable.ReadString(947823)
                                End If
                                ' `BE` and `BFE` take opposite sides, chosen by `AlternativeHypo`,
                                ' just as `BE` and `BH` do for designs 2 and 3.
                                If (_looks(0).AlternativeHypo = 2) Then
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), LegendText)
                                Else
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), LegendText)
                                End If
                                ' The information cell sits at index 4 for this six-cell layout.
                                _rowBuffer(4) = (finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat))
                                markDesign4 = StringTable.ReadString(1119611)
                                If (_looks(look).Z = -1.7000000000000001E+308) Then
                                    markDesign4 = ""
                                ElseIf (_looks(0).AlternativeHypo = 2) Then
                                    If (_looks(look).Z > .BE.HiBndZ(look)) Then
                                        markDesign4 = StringTable.ReadString(1119753)
                                    ElseIf (_looks(look).Z < .BFE.LoBndZ(look)) Then
                                        markDesign4 = StringTable.ReadString(1119786)
                                    End If
                                ElseIf (_looks(look).Z < .BE.LoBndZ(look)) Then
                                    markDesign4 = StringTable.ReadString(1119753)
                                ElseIf (_looks(look).Z > .BFE.HiBndZ(look)) Then
                                    markDesign4 = StringTable.ReadString(1119786)
                                End If
                                ' The trailing cell is cleared for later looks by the test that
                                ' follows.
                                _rowBuffer(5) = StringTable.ReadString(1120335)
                                If (lookIndex < look) Then
                                    _rowBuffer(1) = ""
                                    _rowBuffer(5) = ""
                                End If
                                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
                            End With
                        ' Four-boundary rows fill cells 2 to 5 from `BE`, `BFE`, `BH` and `BFH`,
                        ' in that order.
                        Case 5, 6
                            With _looks(lookIndex)
                                _rowBuffer(0) = look.ToString
                                If (.Z <> -1.7000000000000001E+308) Then
                                    _rowBuffer(1) = StringTable.ReadString(947823)
                                End If
                                ' Design 5 forces `AlternativeHypo` to 2 on every row, just as its
                                ' heading block does.
                                If (_looks(0).GSDesign = 5) Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' With `AlternativeHypo` 2 the columns take high, low, low, high.
                                ' Otherwise they take low, high, high, low. `BH` and `BFH` always
                                ' take opposite sides from each other, as `BE` and `BFE` do.
                                If (_looks(0).AlternativeHypo = 2) Then
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), LegendText)
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), LegendText)
                                    _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), LegendText)
                                Else
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), LegendText)
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), LegendText)
                                    _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), LegendText)
                                End If
                                ' In the eight-cell layout, the information cell moves to index 6.
                                _rowBuffer(6) = (finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat))
                                markDesign5 = StringTable.ReadString(1119611)
                                If (_looks(look).Z = -1.7000000000000001E+308) Then
                                    markDesign5 = ""
                                ElseIf (_looks(0).AlternativeHypo = 2) Then
                                    If (_looks(look).Z > .BFH.HiBndZ(look)) Then
                                        If (_looks(look).Z > .BE.HiBndZ(look)) Then
                                            markDesign5 = StringTable.ReadString(1119819)
                                        ElseIf (_looks(look).Z < .BFE.LoBndZ(look)) Then
                                            markDesign5 = StringTable.ReadString(1119866)
                                        Else
                                            markDesign5 = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf (_looks(look).Z < .BFE.LoBndZ(look)) Then
                                        If (_looks(look).Z < .BH.LoBndZ(look)) Then
                                            markDesign5 = StringTable.ReadString(1119950)
                                        Else
                                            markDesign5 = StringTable.ReadString(1119997)
                                        End If
                                    ElseIf (_looks(look).Z < .BH.LoBndZ(look)) Then
                                        markDesign5 = StringTable.ReadString(1119716)
                                    ElseIf (_looks(look).Z > .BE.HiBndZ(look)) Then
                                        markDesign5 = StringTable.ReadString(1119679)
                                    End If
                                ElseIf (_looks(look).Z < .BFH.LoBndZ(look)) Then
                                    If (_looks(look).Z < .BE.LoBndZ(look)) Then
                                        markDesign5 = StringTable.ReadString(1119819)
                                    ElseIf (_looks(look).Z > .BFE.HiBndZ(look)) Then
                                        markDesign5 = StringTable.ReadString(1119866)
                                    Else
                                        markDesign5 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf (_looks(look).Z > .BFE.HiBndZ(look)) Then
                                    If (_looks(look).Z > .BH.HiBndZ(look)) Then
                                        markDesign5 = StringTable.ReadString(1119950)
                                    Else
                                        markDesign5 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf (_looks(look).Z > .BH.HiBndZ(look)) Then
                                    markDesign5 = StringTable.ReadString(1119716)
                                ElseIf (_looks(look).Z < .BE.LoBndZ(look)) Then
                                    markDesign5 = StringTable.ReadString(1119679)
                                End If
                                ' The trailing cell is at index 7 and is blanked with cell 1 for
                                ' looks after the stage.
                                _rowBuffer(7) = StringTable.ReadString(1120335)
                                If (lookIndex < look) Then
                                    _rowBuffer(1) = ""
                                    _rowBuffer(7) = ""
                                End If
                                ' Eight cells, matching the column headings set up for designs 5
                                ' and 6.
                                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)
                            End With
                        ' Design 7 rows are built exactly like design 4 rows, from `BE` and `BFE`.
                        Case 7
                            With _looks(lookIndex)
                                _rowBuffer(0) = look.ToString
                                If (.Z <> -1.7000000000000001E+308) Then
                                    _rowBuffer(1) = StringTable.ReadString(947823)
                                End If
                                If (_looks(0).AlternativeHypo = 2) Then
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), LegendText)
                                Else
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), LegendText)
                                End If
                                _rowBuffer(4) = (finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat))
                                markDesign7 = StringTable.ReadString(1119611)
                                If (_looks(look).Z = -1.7000000000000001E+308) Then
                                    markDesign7 = ""
                                ElseIf (_looks(0).AlternativeHypo = 2) Then
                                    If (_looks(look).Z > .BE.HiBndZ(look)) Then
                                        markDesign7 = StringTable.ReadString(1119753)
                                    ElseIf (_looks(look).Z < .BFE.LoBndZ(look)) Then
                                        markDesign7 = StringTable.ReadString(1119786)
                                    End If
                                ElseIf (_looks(look).Z < .BE.LoBndZ(look)) Then
                                    markDesign7 = StringTable.ReadString(1119753)
                                ElseIf (_looks(look).Z > .BFE.HiBndZ(look)) Then
                                    markDesign7 = StringTable.ReadString(1119786)
                                End If
                                _rowBuffer(5) = StringTable.ReadString(1120335)
                                If (lookIndex < look) Then
                                    _rowBuffer(1) = ""
                                    _rowBuffer(5) = ""
                                End If
                                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
                            End With
                        ' Designs 8 and 9 build rows exactly like designs 5 and 6, with design 8
                        ' forcing `AlternativeHypo` to 2.
                        Case 8, 9
                            With _looks(lookIndex)
                                _rowBuffer(0) = look.ToString
                                If (.Z <> -1.7000000000000001E+308) Then
                                    _rowBuffer(1) = StringTable.ReadString(947823)
                                End If
                                ' Without this per-row setting, a row could use a different side
                                ' than the heading if `AlternativeHypo` were changed elsewhere
                                ' between calls.
                                If (_looks(0).GSDesign = 8) Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' This uses the same high/low pattern as designs 5 and 6 across
                                ' cells 2 to 5.
                                If (_looks(0).AlternativeHypo = 2) Then
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), LegendText)
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), LegendText)
                                    _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), LegendText)
                                Else
                                    _rowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), LegendText)
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), LegendText)
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), LegendText)
                                    _rowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), LegendText)
                                End If
                                ' The information cell is at index 6, with the final mark in front
                                ' of it when that applies.
                                _rowBuffer(6) = (finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat))
                                markDesign8 = StringTable.ReadString(1119611)
                                If (_looks(look).Z = -1.7000000000000001E+308) Then
                                    markDesign8 = ""
                                ElseIf (_looks(0).AlternativeHypo = 2) Then
                                    If (_looks(look).Z > .BFH.HiBndZ(look)) Then
                                        If (_looks(look).Z > .BE.HiBndZ(look)) Then
                                            markDesign8 = StringTable.ReadString(1119819)
                                        ElseIf (_looks(look).Z < .BFE.LoBndZ(look)) Then
                                            markDesign8 = StringTable.ReadString(1119866)
                                        Else
                                            markDesign8 = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf (_looks(look).Z < .BFE.LoBndZ(look)) Then
                                        If (_looks(look).Z < .BH.LoBndZ(look)) Then
                                            markDesign8 = StringTable.ReadString(1119950)
                                        Else
                                            markDesign8 = StringTable.ReadString(1119997)
                                        End If
                                    ElseIf (_looks(look).Z < .BH.LoBndZ(look)) Then
                                        markDesign8 = StringTable.ReadString(1119716)
                                    ElseIf (_looks(look).Z > .BE.HiBndZ(look)) Then
                                        markDesign8 = StringTable.ReadString(1119679)
                                    End If
                                ElseIf (_looks(look).Z < .BFH.LoBndZ(look)) Then
                                    If (_looks(look).Z < .BE.LoBndZ(look)) Then
                                        markDesign8 = StringTable.ReadString(1119819)
                                    ElseIf (_looks(look).Z > .BFE.HiBndZ(look)) Then
                                        markDesign8 = StringTable.ReadString(1119866)
                                    Else
                                        markDesign8 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf (_looks(look).Z > .BFE.HiBndZ(look)) Then
                                    If (_looks(look).Z > .BH.HiBndZ(look)) Then
                                        markDesign8 = StringTable.ReadString(1119950)
                                    Else
                                        markDesign8 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf (_looks(look).Z > .BH.HiBndZ(look)) Then
                                    markDesign8 = StringTable.ReadString(1119716)
                                ElseIf (_looks(look).Z < .BE.LoBndZ(look)) Then
                                    markDesign8 = StringTable.ReadString(1119679)
                                End If
                                ' The trailing cell at index 7 is blanked below, together with
                                ' cell 1, for rows after the reported stage.
                                _rowBuffer(7) = StringTable.ReadString(1120335)
                                If (lookIndex < look) Then
                                    _rowBuffer(1) = ""
                                    _rowBuffer(7) = ""
                                End If
                                ' Eight cells are written per row. This must stay in step with the
                                ' four-boundary heading line.
                                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)
                            End With
                    End Select
                Next
                ' Uses the same completion test as the final mark, minus the per-look condition,
                ' so the footer appears at most once and only after the last stage.
                If ((lookIndex = _lookCount) And (_lookCount = _completedStages)) Then
                    ' The footer value is a ratio. The numerator is the final stage record's
                    ' `InfoVal` at the last look, and the denominator is the design record's
                    ' `InfoVal` at the same look. For example, 0.98 over 1.0 prints as 0.98 in
                    ' `_propsActFormat`, between the two footer strings.
                    AutoReportModule.AddFooterText((StringTable.ReadString(1120034) & ListSamples.FormatNumberValue((CDbl((_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount)))), _propsActFormat) & StringTable.ReadString(201514)), 0, _output, 0)
                End If
            Else
                ' In this mode no table rows are written, so `rowCount` goes back to the caller as
                ' 0.
                cumulativeStarted = 0
                rowCount = 0
                cumulativeStarted = 1
                ' The same title text and stage number as the table mode is written, followed by
                ' an empty line and one fixed text line instead of the table.
                AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1120256) & lookIndex.ToString), 0, _output)
                AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120356), 0, _output, 3)
            End If
            ' Runs after either branch. It applies the same keep-together block layout and margins
            ' to whatever this call just wrote to `_output`.
            AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub
#End Region

    End Class
End Namespace
