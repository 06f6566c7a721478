' Writes one boundary table for a single look into the shared ReportBuffer, with one row per stage
' from 1 to LastIndex. A title and design-specific column headers are written once, on the first
' stage. Each stage then fills the shared RowValues array and appends it as a row. Boundaries,
' information and time come from the look chosen by lookIndex, while the Z statistic comes from
' each stage's own record. The code in _looks(0).GSDesign picks the header layout and which
' boundary sets (BE, BH, BFE, BFH) are shown and tested, and some codes overwrite
' _looks(0).AlternativeHypo. A footer and a keep-together layout close the block.
Option Strict Off
Option Explicit On
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv
    ''' <summary>
    ''' The row count comes back through rowCount, which is reset to 0 here, so any value passed in
    ''' is discarded. If LastIndex is below 1 the loop never runs, no header is written and rowCount
    ''' stays 0. lookIndex, and every stage from 1 to LastIndex, must be valid indexes into _looks
    ''' and into the per-stage arrays such as BE.HiBndZ, InfoPropsAct and TimeVal.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal lookIndex As Integer, ByRef rowCount As Integer)
        Dim ruler As Reporting2.RulerType

        ' Zeroing rowCount first is what makes the header branch fire on the first stage of this
        ' call.
        rowCount = 0

        Dim summaryLabel As String
        ' Set to 1 once the header is written. Together with rowCount it keeps the header to the
        ' first stage only.
        Dim headerDone As Integer = 0

        ' Element 0 of this look's BE LoSpentCum array is set to 0 before any row is written. The
        ' change is made in _looks, so it persists after the call.
        _looks(lookIndex).BE.LoSpentCum(0) = 0.0#
        Dim indexList As Integer() = {0}
        For stage As Integer = 1 To LastIndex
            ' True only on the first pass, because that same pass sets headerDone to 1 and
            ' increments rowCount. Every later stage goes straight to its row.
            If rowCount = 0 Or headerDone = 0 Then
                headerDone = 1
                ' The title is the looked-up string with the look number appended; for example,
                ' lookIndex 3 gives that string followed by "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & lookIndex.ToString, 0, ReportBuffer)
                ' InfoMaxVal is read from the look's own record, indexed by lookIndex, and
                ' formatted with InfoFormat.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), InfoFormat), 0, ReportBuffer, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportBuffer, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), ReportBuffer)
                ' The label is kept in the _summaryText field as well as printed, so it outlives
                ' this call and reflects the current _stageIndex, _alpha and _power.
                _summaryText = BuildLabel(_stageIndex, _alpha, _power)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, ReportBuffer, 3)
                ' Each design code writes its own header lines and tab ruler, and these columns
                ' must line up with the AppendValues order used for the same code in the row
                ' Select below. Design 1 sets seven stops and every other code sets nine. A
                ' GSDesign value outside 1 to 9 gets no column headers, and its stages are counted
                ' in rowCount but never appended.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' In design 1 the ruler is set and applied before both header lines, so
                        ' both lines and every row use these seven stops.
                        AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, ReportBuffer)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                    Case 2, 3
                        ' Design 2 forces AlternativeHypo in _looks(0) to 2 before anything reads
                        ' it, so the header and every row of this table use the HiBndZ side of BE.
                        ' The change stays in _looks(0) after the call.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        ' Designs 2, 3 and 4 share the same nine stops and flags. Design 7 differs
                        ' from them only in its eighth stop.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Designs 5 and 6 write an extra header line above the two column-header
                        ' lines.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, ReportBuffer)
                        ' The two group headings trade places depending on AlternativeHypo, which
                        ' is already 2 here for design 5.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        End If
                        ' Designs 5, 6, 8 and 9 share this ruler, which is spaced more tightly
                        ' than the other nine-stop layouts to fit four boundary columns.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7.0#, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                    Case 8, 9
                        ' Designs 8 and 9 repeat the header of 5 and 6 exactly, with design 8
                        ' forcing AlternativeHypo to 2 as design 5 does.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, ReportBuffer)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        End If
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                End Select
            End If
            ' Every stage is counted here, including stages whose GSDesign matches no case below.
            rowCount = rowCount + 1
            ' The label is prefixed only to the information cell of the final stage, and only when
            ' the look being written is both the last and the current one. For example, with
            ' LastIndex 4 and CurrentLook 4, lookIndex 4 labels stage 4, while lookIndex 3 labels
            ' nothing.
            If lookIndex = LastIndex And stage = LastIndex And LastIndex = CurrentLook Then
                summaryLabel = StringTable.ReadString(195739)
            Else
                summaryLabel = ""
            End If
            ' ReDim without Preserve replaces RowValues with 21 entries set to Nothing on each
            ' stage. This keeps any value from the previous row out of a cell this row leaves
            ' unset, such as the Z cell when the sentinel check fails.
            ReDim RowValues(20)
            Select Case _looks(0).GSDesign
                Case 1
                    ' Inside the With block, unqualified members such as .BE, .InfoPropsAct and
                    ' .TimeVal belong to look lookIndex. The Z shown and tested is
                    ' _looks(stage).Z.
                    With _looks(lookIndex)
                        RowValues(0) = stage.ToString
                        ' The Z cell is filled only when look lookIndex's own Z is not the
                        ' -1.7E+308 sentinel. The value printed is the stage's own Z.
                        If .Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, NoteText)
                        End If
                        ' With AlternativeHypo 2 the shown boundary is BE.HiBndZ, otherwise
                        ' BE.LoBndZ. TenToMissing is applied to the value before formatting.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stage)), ColorName)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stage)), ColorName)
                        End If
                        RowValues(3) = summaryLabel & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsFormat)
                        ' The decision starts as a default text and is replaced only when the
                        ' stage's Z lies strictly beyond the raw boundary, not the TenToMissing
                        ' value. For example, with AlternativeHypo 2 and HiBndZ 2.5, a Z of 2.8
                        ' gives the crossing text, while a Z of exactly 2.5 keeps the default.
                        Dim decision As String = StringTable.ReadString(1119611)
                        If _looks(stage).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119628)
                                End If
                            Else
                                If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119628)
                                End If
                            End If
                        Else
                            ' A stage whose Z is the sentinel gets an empty decision rather than
                            ' the default text.
                            decision = ""
                        End If
                        RowValues(4) = decision
                        'If the power and expected sample sizes do not vary with t, we only fill the table in the first row
                        If lookIndex < stage Then
                            ' Stages later than lookIndex keep their boundary, time and
                            ' information cells but lose Z and decision. For example, lookIndex 2
                            ' with LastIndex 4 blanks those two cells in rows 3 and 4.
                            RowValues(1) = ""
                            RowValues(4) = ""
                        End If
                        ' RowValues(8) holds the formatted TimeVal. AppendValues places it before
                        ' the information cell, so RowValues index order is not column order.
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(stage), ReportTitle)
                        ' Design 1 columns are stage, Z, boundary, time, information and decision,
                        ' six in all.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(8), 0, RowValues(3), 0, RowValues(4), 0, ReportBuffer, "", 0)
                    End With
                Case 2, 3
                    With _looks(lookIndex)
                        RowValues(0) = stage.ToString
                        If .Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, NoteText)
                        End If
                        ' The override is applied again on each row before the boundary side is
                        ' chosen, so every row uses the same side as the header.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' Designs 2 and 3 pair BE with BH on opposite sides: BE.HiBndZ with
                        ' BH.LoBndZ when AlternativeHypo is 2, and BE.LoBndZ with BH.HiBndZ
                        ' otherwise.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(stage)), ColorName)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(stage)), ColorName)
                        End If
                        RowValues(4) = summaryLabel & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsFormat)
                        ' BE is checked before BH, and a Z between the two keeps the default. For
                        ' example, with AlternativeHypo 2, BE.HiBndZ 2.5 and BH.LoBndZ 0.3, a Z of
                        ' 2.8 takes the first text, 0.1 takes the second, and 1.0 keeps the
                        ' default.
                        Dim decision As String = StringTable.ReadString(1119611)
                        If _looks(stage).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119679)
                                ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119679)
                                ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119716)
                                End If
                            End If
                        Else
                            decision = ""
                        End If
                        RowValues(5) = decision
                        'If the power and expected sample sizes do not vary with t, we only fill the table in the first row
                        If lookIndex < stage Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(stage), ReportTitle)
                        ' Seven cells are written: stage, Z, the two boundaries, time, information
                        ' and decision.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(8), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)
                    End With
                Case 4
                    With _looks(lookIndex)
                        RowValues(0) = stage.ToString
                        If .Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, NoteText)
                        End If
                        ' Designs 4 and 7 use BFE where designs 2 and 3 use BH, and they choose
                        ' sides the same way.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stage)), ColorName)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stage)), ColorName)
                        End If
                        RowValues(4) = summaryLabel & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsFormat)
                        ' The same two-outcome test is used as in designs 2 and 3, but it is run
                        ' against BFE and gives its own pair of texts.
                        Dim decision As String = StringTable.ReadString(1119611)
                        If _looks(stage).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            End If
                        Else
                            decision = ""
                        End If
                        RowValues(5) = decision
                        'If the power and expected sample sizes do not vary with t, we only fill the table in the first row
                        If lookIndex < stage Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(stage), ReportTitle)
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(8), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)
                    End With
                Case 5, 6
                    With _looks(lookIndex)
                        RowValues(0) = stage.ToString
                        If .Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, NoteText)
                        End If
                        ' This repeats the header's design-5 override, so each row picks sides
                        ' consistently.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Four boundary cells are filled: BE and BH on one side, BFE and BFH on
                        ' the other, all swapped when AlternativeHypo is not 2.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stage)), ColorName)
                            RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(stage)), ColorName)
                            RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(stage)), ColorName)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stage)), ColorName)
                            RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(stage)), ColorName)
                            RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(stage)), ColorName)
                        End If
                        ' With four boundary columns, information moves to RowValues(6) and the
                        ' decision to RowValues(7).
                        RowValues(6) = summaryLabel & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsFormat)
                        Dim decision As String = StringTable.ReadString(1119611)

                        ' The decision first places Z relative to the BFH and BFE boundaries, then
                        ' tests the outer BE or BH boundary inside that region. For example, with
                        ' AlternativeHypo 2, BFH.HiBndZ -0.5, BFE.LoBndZ 0.5 and BE.HiBndZ 2.5, a
                        ' Z of 1.0 lands in the final Else of the first branch, and a Z of 0.2
                        ' takes the BFE text there.
                        If _looks(stage).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(stage).Z > .BFH.HiBndZ(stage) Then ' Above futility boundary
                                    If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then ' Below futility boundary
                                    If _looks(stage).Z < .BH.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                Else ' Between futility boundaries
                                    ' In the middle region the decision changes only if Z crosses
                                    ' BH or BE. If it crosses neither, the default text from above
                                    ' remains.
                                    If _looks(stage).Z < .BH.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132316)
                                    ElseIf _looks(stage).Z > .BE.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132343)
                                    End If
                                End If
                            Else
                                ' This is the mirror of the branch above, with every comparison
                                ' and Hi/Lo side swapped for the other AlternativeHypo.
                                If _looks(stage).Z < .BFH.LoBndZ(stage) Then ' Below futility boundary
                                    If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then ' Above futility boundary
                                    If _looks(stage).Z > .BH.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                Else ' Between futility boundaries
                                    If _looks(stage).Z > .BH.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132316)
                                    ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132343)
                                    End If
                                End If
                            End If
                        Else
                            decision = ""
                        End If
                        RowValues(7) = decision
                        'If the power and expected sample sizes do not vary with t, we only fill the table in the first row
                        If lookIndex < stage Then
                            RowValues(1) = ""
                            RowValues(7) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(stage), ReportTitle)
                        ' Nine cells are written, with time placed before information and decision
                        ' in the last two columns.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(8), 0, RowValues(6), 0, RowValues(7), 0, ReportBuffer, "", 0)
                    End With
                Case 7
                    ' Design 7 rows follow the same logic as design 4.
                    With _looks(lookIndex)
                        RowValues(0) = stage.ToString
                        If .Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, NoteText)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stage)), ColorName)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stage)), ColorName)
                        End If
                        RowValues(4) = summaryLabel & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsFormat)
                        Dim decision As String = StringTable.ReadString(1119611)

                        If _looks(stage).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            End If
                        Else
                            decision = ""
                        End If
                        RowValues(5) = decision
                        'If the power and expected sample sizes do not vary with t, we only fill the table in the first row
                        If lookIndex < stage Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(stage), ReportTitle)
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(8), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)
                    End With
                Case 8, 9
                    ' Designs 8 and 9 build rows exactly as designs 5 and 6 do, including the
                    ' forced AlternativeHypo for the even code.
                    With _looks(lookIndex)
                        RowValues(0) = stage.ToString
                        If .Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(stage).Z, NoteText)
                        End If
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stage)), ColorName)
                            RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(stage)), ColorName)
                            RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(stage)), ColorName)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stage)), ColorName)
                            RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stage)), ColorName)
                            RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(stage)), ColorName)
                            RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(stage)), ColorName)
                        End If
                        RowValues(6) = summaryLabel & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsFormat)
                        Dim decision As String = StringTable.ReadString(1119611)

                        If _looks(stage).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(stage).Z > .BFH.HiBndZ(stage) Then ' Above futility boundary
                                    If _looks(stage).Z > .BE.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then ' Below futility boundary
                                    If _looks(stage).Z < .BH.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                Else ' Between futility boundaries
                                    If _looks(stage).Z < .BH.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132316)
                                    ElseIf _looks(stage).Z > .BE.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132343)
                                    End If
                                End If
                            Else
                                If _looks(stage).Z < .BFH.LoBndZ(stage) Then ' Below futility boundary
                                    If _looks(stage).Z < .BE.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then ' Above futility boundary
                                    If _looks(stage).Z > .BH.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                Else ' Between futility boundaries
                                    If _looks(stage).Z > .BH.HiBndZ(stage) Then
                                        decision = StringTable.ReadString(1132316)
                                    ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
                                        decision = StringTable.ReadString(1132343)
                                    End If
                                End If
                            End If
                        Else
                            decision = ""
                        End If
                        RowValues(7) = decision
                        'If the power and expected sample sizes do not vary with t, we only fill the table in the first row
                        If lookIndex < stage Then
                            RowValues(1) = ""
                            RowValues(7) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(stage), ReportTitle)
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(8), 0, RowValues(6), 0, RowValues(7), 0, ReportBuffer, "", 0)
                    End With
            End Select
        Next
        ' The footer appears only when this is the last look and also the current one. It shows
        ' the ratio of the last look's InfoVal to _looks(0)'s InfoVal at LastIndex; for example,
        ' 80 over 100 is formatted as 0.8 with PropsFormat between two fixed texts.
        If lookIndex = LastIndex And LastIndex = CurrentLook Then AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(LastIndex).InfoVal(LastIndex) / _looks(0).InfoVal(LastIndex), PropsFormat) & StringTable.ReadString(201514), 0, ReportBuffer, 0)
        ' Closes the table block in ReportBuffer with the keep-together layout, after all rows and
        ' any footer have been appended.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
