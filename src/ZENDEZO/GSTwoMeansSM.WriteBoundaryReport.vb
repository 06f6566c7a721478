' Writes one boundary table into Report for a single look: a title and settings block once, then
' one row per group from 1 to GroupCount. Each row shows the group number, a Z value, the boundary
' values for the chosen GSDesign taken from the BE, BH, BFE and BFH sets of _looks(Look), the
' InfoPropsAct value, and an indicator string that says where Z falls against those boundaries.
' The header layout and the row layout use the same GSDesign cases, so their column counts must be
' changed together. The method also reads and sets _looks(0).AlternativeHypo, so calling it can
' change that shared state for later code.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

    ''' <summary>
    ''' Look picks the _looks entry whose boundary arrays fill the rows, and the rows after it get
    ''' blank Z and indicator cells. Row comes back as the number of data rows written, which is
    ''' GroupCount, or 0 when GroupCount is below 1 and the loop never runs.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal Look As Integer, ByRef Row As Integer)
        ' Row is reset here and is also one of the two tests for writing the header, so the header
        ' is tied to the first row of this call and not to the caller's value.
        Row = 0

        ' Count and Row both start at 0 and both change on the first pass, so the header block is
        ' written exactly once, before row 1.
        Dim Count As Integer = 0
        Dim BoundFoot As String

        ' The first cumulative spent entry of this look's BE set is set to zero before any row is
        ' built.
        _looks(Look).BE.LoSpentCum(0) = 0.0#
        Dim MinLook(0) As Integer
        MinLook(0) = 0
        ' The tab-stop layout is filled by SetTabs or SetNineTabs in the header and is then
        ' applied to Report.
        Dim HzRulerType As Reporting2.RulerType
        Dim BoundInd As String
        For I As Integer = 1 To GroupCount
            ' Or does not short-circuit, but both operands are plain integers, so nothing rides on
            ' that here.
            If Row = 0 Or Count = 0 Then
                Count = 1
                ' The title ends with the look number, for example "…3" when Look is 3, and then
                ' come the max value of this look, the alternative-hypothesis text and the SM
                ' value taken from _looks(0).
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & Look.ToString, 0, Report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Look).InfoMaxVal(Look), MaxValFormat), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                ' The binding rules are drawn from _looks(0), the entry that also holds the design
                ' settings used below.
                PlotFrameLayout.AddBindingRules(_looks(0), Report)

                ' Each header case must have the same number of columns as the matching row case
                ' in the second Select. Design 1 has five columns, designs 2, 3, 4 and 7 have six,
                ' and designs 5, 6, 8 and 9 have eight.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Design 1 is the only case that uses the seven-stop ruler. Every other
                        ' design uses SetNineTabs with its own positions and justification flags.
                        AutoReportModule.SetTabs(HzRulerType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(HzRulerType, Report)

                        ' The first Invoke writes a top heading line and the second writes the
                        ' column captions.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 on _looks(0). This change stays
                        ' after the call, and the row code sets it again for the same design.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' Designs 2 and 3 share their captions and ruler, and only the
                        ' AlternativeHypo override sets them apart.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(HzRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(HzRulerType, Report)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 4
                        ' Design 4 has the same header as design 7 and writes the BFE captions
                        ' where designs 2 and 3 write the BH ones.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(HzRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(HzRulerType, Report)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' Designs 5 and 6 start with an extra caption line above the two heading
                        ' rows, because their tables have four boundary columns.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)

                        ' When AlternativeHypo is 2 the captions read with ids 1119467 and 1119518
                        ' trade places, so the heading order follows the side chosen. The row
                        ' cells, however, always keep the order BE, BFE, BH, BFH.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        End If
                        ' This ruler has more centred stops than the six-column layouts, one for
                        ' each of the four boundary columns.
                        AutoReportModule.SetNineTabs(HzRulerType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(HzRulerType, Report)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(HzRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(HzRulerType, Report)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        ' Designs 8 and 9 repeat the header of designs 5 and 6, with design 8
                        ' forcing AlternativeHypo to 2.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)

                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        End If
                        AutoReportModule.SetNineTabs(HzRulerType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(HzRulerType, Report)

                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                End Select
                ' Bold and underline are applied once, after the last caption line of whichever
                ' design ran.
                AutoReportModule.SetBoldAndUnderline(Report, 0, 0)

            End If

            ' Row is counted before the row is built, so after the first pass it is never 0 again,
            ' and the header test then rests on Count alone.
            Row = Row + 1
            ' The footnote marker is added only in the last row of the last look, and only when
            ' that look is also CurrentIndex. For example, with GroupCount = 3 and CurrentIndex =
            ' 3, it appears only in Look 3, row I = 3.
            If Look = GroupCount And I = GroupCount And GroupCount = CurrentIndex Then
                BoundFoot = StringTable.ReadString(195739)
            Else : BoundFoot = ""
            End If
            ' Making RowBuffer again on each pass clears every cell, so a cell that is skipped in
            ' this row, such as the Z cell, comes out empty instead of keeping the previous
            ' group's text.
            ReDim RowBuffer(20)
            ' Each case fills RowBuffer from 0 upward and passes exactly that many cells to
            ' AppendValues, and this must match the header columns of the same design.
            Select Case _looks(0).GSDesign
                Case 1
                    RowBuffer(0) = I.ToString
                    ' The sentinel test reads _looks(Look).Z, but the value shown is _looks(I).Z,
                    ' the Z of the row's own group.
                    If _looks(Look).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I).Z, _versionText)
                    End If
                    ' When AlternativeHypo is 2 the upper efficacy bound HiBndZ is shown;
                    ' otherwise the lower one, LoBndZ. Each bound goes through TenToMissing before
                    ' it is formatted.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.HiBndZ(I)), _fillPattern)
                    Else : RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.LoBndZ(I)), _fillPattern)
                    End If
                    ' BoundFoot is either empty or the footnote marker, put in front of the
                    ' formatted InfoPropsAct value of this group.
                    RowBuffer(3) = BoundFoot & ListSamples.FormatNumberValue(_looks(Look).InfoPropsAct(I), PropsFormat)

                    '** Find where Z is and if beyond it find which p-value
                    BoundInd = StringTable.ReadString(1119611)
                    ' A Z equal to -1.7E+308 gets a blank indicator. Otherwise the indicator
                    ' starts as string 1119611 and is replaced only when Z is strictly beyond the
                    ' bound, so a Z equal to the bound keeps the default.
                    If _looks(I).Z = -1.7E+308 Then
                        BoundInd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' For example, with a HiBndZ of 2.5, a Z of 2.7 gives string 1119628,
                        ' while a Z of 2.5 keeps string 1119611.
                        If _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then BoundInd = StringTable.ReadString(1119628)
                    Else
                        If _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then BoundInd = StringTable.ReadString(1119628)
                    End If
                    RowBuffer(4) = BoundInd
                    ' Groups after the look being reported have not been reached yet, so their Z
                    ' and indicator cells are cleared and only the boundaries and the InfoPropsAct
                    ' value remain. With Look = 2 and GroupCount = 3, row 3 shows no Z.
                    If Look < I Then
                        RowBuffer(1) = "" : RowBuffer(4) = ""
                    End If

                    ' Five cells are written here, matching the seven-stop ruler set for design 1.
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)

                Case 2, 3
                    RowBuffer(0) = I.ToString
                    ' Designs 2 and 3 pair the BE bound with a BH bound on the opposite side, so
                    ' each row has two boundary cells.
                    If _looks(Look).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I).Z, _versionText)
                    End If

                    ' The design-2 override is repeated on every row. It keeps the row branch
                    ' consistent with the header even if AlternativeHypo changed after the header
                    ' was written.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                    ' The sides are mirrored: AlternativeHypo 2 uses BE.HiBndZ with BH.LoBndZ, and
                    ' any other value uses BE.LoBndZ with BH.HiBndZ.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.HiBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BH.LoBndZ(I)), _fillPattern)
                    Else : RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.LoBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BH.HiBndZ(I)), _fillPattern)
                    End If
                    ' The InfoPropsAct cell moves to index 4 here, because the second boundary
                    ' takes index 3.
                    RowBuffer(4) = BoundFoot & ListSamples.FormatNumberValue(_looks(Look).InfoPropsAct(I), PropsFormat)

                    '** Find where Z is and if beyond it find which p-value
                    BoundInd = StringTable.ReadString(1119611)
                    ' The BE crossing is tested first, so a Z beyond both bounds is reported with
                    ' string 1119679, and string 1119716 is used only when the BE test fails.
                    If _looks(I).Z = -1.7E+308 Then
                        BoundInd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119679)
                        ElseIf _looks(I).Z < _looks(Look).BH.LoBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119716)
                        End If
                    Else
                        ' This is the mirror of the branch above: BE is crossed below LoBndZ and
                        ' BH is crossed above HiBndZ.
                        If _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119679)
                        ElseIf _looks(I).Z > _looks(Look).BH.HiBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119716)
                        End If
                    End If
                    RowBuffer(5) = BoundInd
                    ' The indicator is now at index 5, so that is the cell cleared for groups
                    ' after Look.
                    If Look < I Then
                        RowBuffer(1) = "" : RowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

                Case 4
                    RowBuffer(0) = I.ToString
                    ' Design 4 keeps the layout of designs 2 and 3 but uses the BFE set in place
                    ' of BH, and it reports crossings with strings 1119753 and 1119786.
                    If _looks(Look).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I).Z, _versionText)
                    End If
                    ' Design 4 never overrides AlternativeHypo, so it takes whatever side is
                    ' already set on _looks(0).
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.HiBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.LoBndZ(I)), _fillPattern)
                    Else : RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.LoBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.HiBndZ(I)), _fillPattern)
                    End If
                    RowBuffer(4) = BoundFoot & ListSamples.FormatNumberValue(_looks(Look).InfoPropsAct(I), PropsFormat)

                    '** Find where Z is and if beyond it find which p-value
                    BoundInd = StringTable.ReadString(1119611)
                    ' A Z that crosses BE wins over a Z that crosses BFE, because BE is tested
                    ' first in each branch.
                    If _looks(I).Z = -1.7E+308 Then
                        BoundInd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z < _looks(Look).BFE.LoBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119786)
                        End If
                    Else
                        If _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z > _looks(Look).BFE.HiBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119786)
                        End If
                    End If
                    RowBuffer(5) = BoundInd
                    If Look < I Then
                        RowBuffer(1) = "" : RowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

                Case 5, 6
                    ' Designs 5 and 6 show all four boundary sets in the fixed cell order BE, BFE,
                    ' BH, BFH, and then the InfoPropsAct value at index 6 and the indicator at
                    ' index 7.
                    RowBuffer(0) = I.ToString
                    If _looks(Look).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I).Z, _versionText)
                    End If

                    ' As in the header, design 5 forces AlternativeHypo to 2 before the sides are
                    ' chosen.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                    ' With AlternativeHypo 2, BE and BFH use their upper bounds and BFE and BH
                    ' their lower ones, and the other side swaps each of them.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.HiBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.LoBndZ(I)), _fillPattern)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BH.LoBndZ(I)), _fillPattern)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFH.HiBndZ(I)), _fillPattern)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.LoBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.HiBndZ(I)), _fillPattern)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BH.HiBndZ(I)), _fillPattern)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFH.LoBndZ(I)), _fillPattern)
                    End If
                    ' The footnote marker, when present, is put in front of the InfoPropsAct value
                    ' at index 6.
                    RowBuffer(6) = BoundFoot & ListSamples.FormatNumberValue(_looks(Look).InfoPropsAct(I), PropsFormat)

                    '** Find where Z is and if beyond it find which p-value
                    BoundInd = StringTable.ReadString(1119611)
                    ' The indicator is chosen in three stages. First it checks whether Z is beyond
                    ' BFH. If not, it checks whether Z is beyond BFE. If neither, it checks BH and
                    ' BE alone. The result is one of seven strings, or the default when nothing is
                    ' crossed.
                    If _looks(I).Z = -1.7E+308 Then
                        BoundInd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' For example, with AlternativeHypo 2, BFH.HiBndZ 1.0, BE.HiBndZ 2.5 and Z
                        ' 3.0, the first two tests pass and string 1119819 is chosen. With Z 1.5
                        ' instead, neither inner test passes and string 1119913 is chosen.
                        If _looks(I).Z > _looks(Look).BFH.HiBndZ(I) Then
                            If _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z < _looks(Look).BFE.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119866)
                            Else
                                BoundInd = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z < _looks(Look).BFE.LoBndZ(I) Then
                            ' Z is below BFE here and not above BFH, so the only question left is
                            ' whether it is also below BH.
                            If _looks(I).Z < _looks(Look).BH.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119950)
                            Else
                                BoundInd = StringTable.ReadString(1119997)
                            End If
                        Else
                            ' Z is inside both BFH and BFE, so the plain BH and BE crossing
                            ' strings used by designs 2 and 3 are chosen here.
                            If _looks(I).Z < _looks(Look).BH.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else
                        ' This mirrored branch swaps every comparison and every High/Low bound,
                        ' and it yields the same strings for the same relative positions.
                        If _looks(I).Z < _looks(Look).BFH.LoBndZ(I) Then
                            If _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z > _looks(Look).BFE.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119866)
                            Else
                                BoundInd = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z > _looks(Look).BFE.HiBndZ(I) Then
                            If _looks(I).Z > _looks(Look).BH.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119950)
                            Else
                                BoundInd = StringTable.ReadString(1119997)
                            End If
                        Else
                            If _looks(I).Z > _looks(Look).BH.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If

                    ' The indicator is at index 7 in this eight-column layout, and the clearing
                    ' below uses that index.
                    RowBuffer(7) = BoundInd
                    If Look < I Then
                        RowBuffer(1) = "" : RowBuffer(7) = ""
                    End If
                    ' Eight cells are written, matching the nine-stop ruler with its four centred
                    ' boundary columns.
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)

                Case 7
                    RowBuffer(0) = I.ToString
                    If _looks(Look).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I).Z, _versionText)
                    End If
                    ' Design 7 repeats design 4 row for row, with the same BFE bounds and
                    ' indicator strings.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.HiBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.LoBndZ(I)), _fillPattern)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.LoBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.HiBndZ(I)), _fillPattern)
                    End If
                    RowBuffer(4) = BoundFoot & ListSamples.FormatNumberValue(_looks(Look).InfoPropsAct(I), PropsFormat)

                    '** Find where Z is and if beyond it find which p-value
                    BoundInd = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        BoundInd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z < _looks(Look).BFE.LoBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119786)
                        End If
                    Else
                        If _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z > _looks(Look).BFE.HiBndZ(I) Then
                            BoundInd = StringTable.ReadString(1119786)
                        End If
                    End If
                    RowBuffer(5) = BoundInd
                    If Look < I Then
                        RowBuffer(1) = "" : RowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

                ' Designs 8 and 9 repeat the cells and indicator logic of designs 5 and 6, and
                ' design 8 forces AlternativeHypo to 2.
                Case 8, 9
                    RowBuffer(0) = I.ToString
                    If _looks(Look).Z <> -1.7E+308 Then
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I).Z, _versionText)
                    End If

                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.HiBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.LoBndZ(I)), _fillPattern)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BH.LoBndZ(I)), _fillPattern)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFH.HiBndZ(I)), _fillPattern)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BE.LoBndZ(I)), _fillPattern)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFE.HiBndZ(I)), _fillPattern)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BH.HiBndZ(I)), _fillPattern)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Look).BFH.LoBndZ(I)), _fillPattern)
                    End If
                    RowBuffer(6) = BoundFoot & ListSamples.FormatNumberValue(_looks(Look).InfoPropsAct(I), PropsFormat)

                    '** Find where Z is and if beyond it find which p-value
                    BoundInd = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        BoundInd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' This uses the same three-stage search as design 5, starting from the BFH
                        ' bound on the side set by AlternativeHypo.
                        If _looks(I).Z > _looks(Look).BFH.HiBndZ(I) Then
                            If _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z < _looks(Look).BFE.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119866)
                            Else
                                BoundInd = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z < _looks(Look).BFE.LoBndZ(I) Then
                            If _looks(I).Z < _looks(Look).BH.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119950)
                            Else
                                BoundInd = StringTable.ReadString(1119997)
                            End If
                        Else
                            If _looks(I).Z < _looks(Look).BH.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z > _looks(Look).BE.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else
                        ' When AlternativeHypo is not 2, BFH.LoBndZ is tested first and the other
                        ' bounds are mirrored.
                        If _looks(I).Z < _looks(Look).BFH.LoBndZ(I) Then
                            If _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z > _looks(Look).BFE.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119866)
                            Else
                                BoundInd = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z > _looks(Look).BFE.HiBndZ(I) Then
                            If _looks(I).Z > _looks(Look).BH.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119950)
                            Else
                                BoundInd = StringTable.ReadString(1119997)
                            End If
                        Else
                            If _looks(I).Z > _looks(Look).BH.HiBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z < _looks(Look).BE.LoBndZ(I) Then
                                BoundInd = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If
                    ' The indicator cell, index 7, is cleared together with Z for groups after the
                    ' reported look.
                    RowBuffer(7) = BoundInd
                    If Look < I Then
                        RowBuffer(1) = "" : RowBuffer(7) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)

            End Select
        Next

        ' The footer is written only with the final look, and only when that look is also
        ' CurrentIndex, the same test used for the footnote marker in the rows.
        If Look = GroupCount And GroupCount = CurrentIndex Then
            Dim BFrac As String = StringTable.ReadString(1120034)

            ' The footer value is the InfoVal at GroupCount of the last look divided by the one
            ' stored in _looks(0). For example, 120 over 100 gives 1.2, formatted with PropsFormat
            ' and set between two strings.
            AutoReportModule.AddFooterText(BFrac & ListSamples.FormatNumberValue(_looks(GroupCount).InfoVal(GroupCount) / _looks(0).InfoVal(GroupCount), PropsFormat) & StringTable.ReadString(201514), 0, Report, 0)
        End If

        ' The layout settings run on every call, including when no rows were written, and they
        ' close off the block that was built above.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
