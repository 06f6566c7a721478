' Writes one table to the report Output for look i of a multi-look sequential design, with one row
' per look from 1 to Size showing that look's Z value, its boundary values, an information figure
' and a status text. All design-wide settings (GSDesign, AlternativeHypo, AltHypoStr) are read
' from _looks(0), while the boundary objects and information arrays come from _looks(i), and each
' Z value comes from _looks(j) for the row being written. The heading block and ruler are written
' once, before the first row, and the choice of GSDesign fixes both the heading layout and which
' boundary columns each row carries. After the rows, an optional footer is added for the final
' look, and a closing layout call is applied to Output.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps

    ''' <summary>
    ''' Builds the table for look i and returns through nRow the number of data rows written, which
    ''' equals Size when Size is at least 1. If Size is below 1 the loop never runs, so no heading
    ''' or rows are written and nRow stays 0, but the footer check and the closing layout call still
    ''' run. The method writes to _looks(0).AlternativeHypo and to _looks(i).BE.LoSpentCum(0), so
    ''' other code that reads those fields afterwards sees the changed values.
    ''' </summary>
    Private Sub WriteBoundaryRows(ByVal i As Integer, ByRef nRow As Integer)
        'Declare Variables
        Dim n As Reporting2.RulerType = New Reporting2.RulerType
        Dim j, k As Integer

        Dim ValStr As String
        ' nRow is ByRef, so it is reset here rather than trusting whatever the caller passed in;
        ' it counts every row appended in the loop below.
        nRow = 0
        ' k starts at 0 and is set to 1 the first time the heading block runs, so the heading is
        ' written once, on the first pass through the loop.
        k = 0 'Only do one time
        ' Only element 0 of the cumulative array on look i's BE object is cleared; every other
        ' element is left as it was found.
        _looks(i).BE.LoSpentCum(0) = 0.0#
        ' j runs over every look, not only up to i, so the table always has Size rows and the
        ' later looks' bound columns appear even before those looks have a Z value.
        For j = 1 To Size
            ' On the first pass nRow is 0 and k is 0, so the heading is written; nRow is
            ' incremented on every pass and k becomes 1, so the condition is false from then on.
            If nRow = 0 Or k = 0 Then
                k = 1
                'Title
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & i.ToString, 0, Output)
                'Subtitle
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), _numberFormat), 0, Output, 3)
                ' The alternative-hypothesis text always comes from _looks(0), whichever look i is
                ' being printed.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
                Call PlotFrameLayout.AddBindingRules(_looks(0), Output)
                ' Each GSDesign value picks a heading layout whose column count matches the row
                ' layout selected by the second Select Case below: 5 columns for 1, 6 for 2 to 4
                ' and 7, and 8 for 5, 6, 8 and 9. A GSDesign outside 1 to 9 writes no heading and
                ' no data cells, yet nRow still counts every pass.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Seven tab stops followed by one justification flag per stop. In case 1
                        ' the ruler is applied before both heading lines, while in the other cases
                        ' the first heading line is written before SetNineTabs and
                        ' ApplyRulerJustifications run.
                        AutoReportModule.SetTabs(n, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(n, Output)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                        Exit Select
                    Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 on _looks(0) before any heading is
                        ' chosen. The same assignment is repeated in the row loop, so designs 2, 5
                        ' and 8 always print their Hi/Lo pairing for AlternativeHypo = 2.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' The empty strings keep a heading cell blank so the later labels stay
                        ' aligned with the nine-tab ruler.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(n, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(n, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                        Exit Select
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        ' Case 4 passes the same tab positions and flags as cases 2, 3 and 7. 7.0#
                        ' is the same Double value as 7 in those calls.
                        AutoReportModule.SetNineTabs(n, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(n, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                        Exit Select
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Designs 5, 6, 8 and 9 write an extra heading line above the
                        ' two-label-row heading used by the other designs.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Output)
                        ' The two label strings swap places with AlternativeHypo, in step with the
                        ' row columns below, which swap between Hi and Lo bounds on the same
                        ' setting.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        End If
                        ' Compared with designs 2 to 4 and 7, this ruler has narrower spacing and
                        ' two more stops flagged 1, to fit the eight row columns.
                        AutoReportModule.SetNineTabs(n, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(n, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                        Exit Select
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(n, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(n, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                        Exit Select
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Output)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        End If
                        AutoReportModule.SetNineTabs(n, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(n, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                End Select
            End If
            nRow += 1

            ' ValStr is non-empty only in the last row of the last look, and only when Size equals
            ' Pivot; it is then prefixed to that row's information cell. For example, with Size =
            ' Pivot = 5, only the call with i = 5 gets the text, and only in row j = 5.
            If i = Size And j = Size And Size = Pivot Then
                ValStr = StringTable.ReadString(195739)
            Else
                ValStr = ""
            End If

            Dim LocStr5 As String = ""
            ' ReDim without Preserve gives a fresh 21-element array on every row, so cells from
            ' the previous row cannot leak through. A cell that is skipped, such as RowBuffer(1)
            ' when Z equals -1.7E+308, stays Nothing.
            ReDim RowBuffer(20)
            ' The row layout depends only on GSDesign, so it matches the heading columns chosen
            ' above for the same design.
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(i)
                        RowBuffer(0) = j.ToString
                        ' The guard tests Z on look i (via With) but prints Z of look j. A row
                        ' whose Z is printed is later blanked again when j > i.
                        If .Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, _legendText)
                        ' With AlternativeHypo = 2 the row prints BE.HiBndZ, otherwise BE.LoBndZ.
                        ' The status test below compares Z against the same bound, so the printed
                        ' bound and the status always agree.
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _commentText)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _commentText)
                        End If
                        ' The information column is InfoPropsAct(j) of look i, formatted with
                        ' PropsActFormat. ValStr is prepended as text, so in the last row it
                        ' appears in front of the formatted number.
                        RowBuffer(3) = ValStr & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsActFormat)
                        LocStr5 = StringTable.ReadString(1119611)
                        ' Status starts as the default string 1119611 and changes only when Z
                        ' crosses the printed bound. For example, with AlternativeHypo = 2,
                        ' BE.HiBndZ(j) = 2.5 and Z = 2.8, it becomes 1119628; with Z = 1.9 it
                        ' keeps the default. A Z of -1.7E+308 gives an empty status.
                        If _looks(j).Z = -1.7E+308 Then
                            LocStr5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then LocStr5 = StringTable.ReadString(1119628)
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119628)
                        End If
                        RowBuffer(4) = LocStr5
                        ' Rows for looks after i keep their bound and information columns but lose
                        ' Z and status. For example, with i = 2 and Size = 4, rows 1 and 2 are
                        ' complete and rows 3 and 4 show only the boundaries.
                        If i < j Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Output, "", 0)
                    End With
                    Exit Select
                Case 2, 3
                    With _looks(i)
                        RowBuffer(0) = j.ToString
                        If .Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, _legendText)
                        ' Re-forcing AlternativeHypo for design 2 inside the loop keeps the row
                        ' columns in line with the heading even on rows after the first. The value
                        ' written stays on _looks(0) after the method returns.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _commentText)
                            ' In designs 2 and 3 the second bound column comes from BH and always
                            ' uses the opposite side from the BE column: BE Hi with BH Lo, or BE
                            ' Lo with BH Hi.
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), _commentText)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), _commentText)
                        End If
                        RowBuffer(4) = ValStr & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsActFormat)
                        LocStr5 = StringTable.ReadString(1119611)
                        ' The checks run in order, and the BE bound is tested first. For example,
                        ' with AlternativeHypo = 2, BE.HiBndZ(j) = 2.5 and BH.LoBndZ(j) = -0.5: Z
                        ' = 3 gives 1119679, Z = -1 gives 1119716, and Z = 1 keeps 1119611. If
                        ' both tests could be true, the first one wins.
                        If _looks(j).Z = -1.7E+308 Then
                            LocStr5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119679)
                            ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119679)
                        ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119716)
                        End If
                        RowBuffer(5) = LocStr5
                        If i < j Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
                    End With
                    Exit Select
                Case 4
                    With _looks(i)
                        RowBuffer(0) = j.ToString
                        If .Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, _legendText)
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _commentText)
                            ' Design 4 pairs BE with BFE instead of BH. The status below uses its
                            ' own pair of strings, 1119753 and 1119786, for the two crossings.
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _commentText)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _commentText)
                        End If
                        RowBuffer(4) = ValStr & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsActFormat)
                        LocStr5 = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            LocStr5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119753)
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119753)
                        ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119786)
                        End If
                        RowBuffer(5) = LocStr5
                        If i < j Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
                    End With
                    Exit Select
                Case 5, 6
                    With _looks(i)
                        RowBuffer(0) = j.ToString
                        If .Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, _legendText)
                        ' Design 5 forces AlternativeHypo = 2 in the same way as designs 2 and 8,
                        ' so it always prints the Hi/Lo/Lo/Hi order of the four bound columns.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            ' The four bound columns are BE, BFE, BH and BFH, and the side printed
                            ' for each flips with AlternativeHypo. The status tests below read
                            ' these same four values.
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _commentText)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), _commentText)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), _commentText)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _commentText)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), _commentText)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), _commentText)
                        End If
                        ' The information column moves to index 6 here, because cells 2 to 5 hold
                        ' the four boundaries.
                        RowBuffer(6) = ValStr & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsActFormat)
                        LocStr5 = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            LocStr5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' BFH is tested first, and only then are BE and BFE tested inside it.
                            ' For example, with BFH.HiBndZ = 1, BE.HiBndZ = 2.5 and BFE.LoBndZ =
                            ' 0: Z = 3 gives 1119819 and Z = 1.5 gives 1119913. For Z not above
                            ' BFH, a Z below BFE.LoBndZ is then tested against BH.LoBndZ.
                            If _looks(j).Z > .BFH.HiBndZ(j) Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    LocStr5 = StringTable.ReadString(1119819)
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    LocStr5 = StringTable.ReadString(1119866)
                                Else
                                    LocStr5 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                If _looks(j).Z < .BH.LoBndZ(j) Then
                                    LocStr5 = StringTable.ReadString(1119950)
                                Else
                                    LocStr5 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119716)
                            ElseIf _looks(j).Z > .BE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(j).Z < .BFH.LoBndZ(j) Then
                            If _looks(j).Z < .BE.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119819)
                            ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119866)
                            Else
                                LocStr5 = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                            If _looks(j).Z > .BH.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119950)
                            Else
                                LocStr5 = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119716)
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119679)
                        End If
                        ' Status goes into the last column, index 7. Like index 1, it is cleared
                        ' below for looks after i.
                        RowBuffer(7) = LocStr5
                        If i < j Then
                            RowBuffer(1) = ""
                            RowBuffer(7) = ""
                        End If
                        ' Eight cells are passed in heading order, so adding or removing a column
                        ' means changing this call, the ruler tabs and the heading Invoke lines
                        ' together.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Output, "", 0)
                    End With
                    Exit Select
                ' Design 7 runs the same code as design 4, with the same bound pair, status
                ' strings and column layout.
                Case 7
                    With _looks(i)
                        RowBuffer(0) = j.ToString
                        If .Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, _legendText)
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _commentText)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _commentText)
                        End If
                        RowBuffer(4) = ValStr & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsActFormat)
                        LocStr5 = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            LocStr5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119753)
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119753)
                        ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119786)
                        End If
                        RowBuffer(5) = LocStr5
                        If i < j Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
                    End With
                    Exit Select
                Case 8, 9
                    With _looks(i)
                        RowBuffer(0) = j.ToString
                        If .Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, _legendText)
                        ' Designs 8 and 9 run the same code as 5 and 6; only the forced
                        ' AlternativeHypo is triggered by 8 instead of 5.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), _commentText)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), _commentText)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), _commentText)
                        Else
                            RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), _commentText)
                            RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), _commentText)
                            RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), _commentText)
                            RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), _commentText)
                        End If
                        RowBuffer(6) = ValStr & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsActFormat)
                        LocStr5 = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            LocStr5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > .BFH.HiBndZ(j) Then
                                If _looks(j).Z > .BE.HiBndZ(j) Then
                                    LocStr5 = StringTable.ReadString(1119819)
                                ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                    LocStr5 = StringTable.ReadString(1119866)
                                Else
                                    LocStr5 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(j).Z < .BFE.LoBndZ(j) Then
                                If _looks(j).Z < .BH.LoBndZ(j) Then
                                    LocStr5 = StringTable.ReadString(1119950)
                                Else
                                    LocStr5 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(j).Z < .BH.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119716)
                            ElseIf _looks(j).Z > .BE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(j).Z < .BFH.LoBndZ(j) Then
                            If _looks(j).Z < .BE.LoBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119819)
                            ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119866)
                            Else
                                LocStr5 = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(j).Z > .BFE.HiBndZ(j) Then
                            If _looks(j).Z > .BH.HiBndZ(j) Then
                                LocStr5 = StringTable.ReadString(1119950)
                            Else
                                LocStr5 = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(j).Z > .BH.HiBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119716)
                        ElseIf _looks(j).Z < .BE.LoBndZ(j) Then
                            LocStr5 = StringTable.ReadString(1119679)
                        End If
                        RowBuffer(7) = LocStr5
                        If i < j Then
                            RowBuffer(1) = ""
                            RowBuffer(7) = ""
                        End If
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Output, "", 0)
                    End With
            End Select
        Next j
        ' The footer is written only for the final look and only when Size equals Pivot, the same
        ' condition that sets ValStr on the last row.
        If i = Size And Size = Pivot Then
            ' The footer number is InfoVal(Size) of the last look divided by InfoVal(Size) of
            ' _looks(0), formatted with PropsActFormat. For example, 1.05 / 1.00 prints 1.05 in
            ' that format. These are Double values, so a zero divisor gives Infinity or NaN rather
            ' than an exception.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(Size).InfoVal(Size) / _looks(0).InfoVal(Size), PropsActFormat) & StringTable.ReadString(201514), 0, Output, 0)
        End If
        ' Called once per invocation, after all rows and any footer have been appended to Output.
        Call AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
