' Writes one report section for the look numbered lookIndex: a title, a few summary values and a
' table with one row per look from 1 to _lookCount. The table's columns depend on the design code
' in _looks(0).GSDesign (1 to 9). Boundary values come from _looks(lookIndex), settings come from
' _looks(0), labels come from StringTable, and everything is written through AutoReportModule into
' _reportContext. The RowValues field is rebuilt for every row. For designs 2, 5 and 8,
' _looks(0).AlternativeHypo is set to 2, and that change remains after the method returns. When
' OutputMode is not 0, only a title and a short message are written; the keep-together layout is
' applied at the end in both cases.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>
    ''' lookIndex picks the look entry whose boundaries fill every row, and also indexes InfoMaxVal,
    ''' so it must be a valid index into _looks and into that array. lineCount is passed by
    ''' reference: it is reset to 0 and then incremented once per row. For example, with _lookCount
    ''' = 3 in mode 0 it returns 3; in any other mode it returns 0.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal lookIndex As Integer, ByRef lineCount As Integer)

        Dim ruler As Reporting2.RulerType
        Dim finalMark As String
        Dim headerDone As Integer
        Dim look As Integer
        ' Mode 0 builds the full table; any other mode takes the short branch below.
        If OutputMode = 0 Then
            lineCount = 0
            headerDone = 0
            ' Element 0 of the cumulative array is zeroed before any row is written, so it is
            ' reset even if _lookCount is 0 and the loop never runs.
            _looks(lookIndex).BE.LoSpentCum(0) = 0.0
            For look = 1 To _lookCount
                ' On the first pass both flags are 0. headerDone is then set, and lineCount rises
                ' after each row, so the header block is written only once per call, above row 1.
                If lineCount = 0 Or headerDone = 0 Then
                    headerDone = 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & lookIndex.ToString(), 0, _reportContext)
                    ' The maximum value is read at position lookIndex of the entry's own
                    ' InfoMaxVal array and formatted with MaxValFormat; the alternative hypothesis
                    ' string, design mean and NIM that follow all come from _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), MaxValFormat), 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString(), 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, 3)
                    PlotFrameLayout.AddBindingRules(_looks(0), _reportContext)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _reportContext, 0)
                    ' Each design branch writes its own heading lines and tab ruler. The number of
                    ' heading labels must match the number of values that AppendValues writes for
                    ' the same design further down: five for design 1, six for designs 2 to 4 and
                    ' 7, and eight for designs 5, 6, 8 and 9.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' The arguments are the stop count 7, then seven ascending positions
                            ' from 0.5 to 6.9, then seven flags. The ruler only takes effect once
                            ' ApplyRulerJustifications is called on the next line.
                            AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _reportContext)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 2, 3
                            ' Design 2 forces AlternativeHypo to 2 on the shared _looks(0). The
                            ' row loop below reads this value to choose between Hi and Lo bounds,
                            ' and callers will also see the changed value.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            ' Nine stops are given: nine positions from 0.5 to 7.0, followed by
                            ' nine flags, four of which are 1.
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 4
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 5, 6
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' Designs 5 and 6 need one more heading line above the column labels
                            ' because they show four boundary columns.
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _reportContext)
                            ' The labels 1119467 and 1119518 swap places depending on
                            ' AlternativeHypo. This mirrors the rows, where the same setting
                            ' decides which pairs take the Hi bound and which take the Lo bound.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            End If
                            ' The stops sit closer together than for designs 2 to 4 (1.55, 2.5,
                            ' 3.4, ...), and six flags are 1, to fit the extra boundary columns.
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 8, 9
                            ' This branch repeats the design 5 and 6 layout; design 8 forces
                            ' AlternativeHypo the same way design 5 does.
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _reportContext)
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            End If
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                    End Select
                End If
                lineCount = lineCount + 1
                ' The mark is used only for the last row of the final section. For example, with
                ' _lookCount = 4 and FinalGroup = 4, it appears only when lookIndex = 4 and look =
                ' 4. All three conditions are evaluated because And does not short-circuit, but
                ' none of them has side effects.
                If lookIndex = _lookCount And look = _lookCount And _lookCount = FinalGroup Then
                    finalMark = StringTable.ReadString(195739)
                Else
                    finalMark = ""
                End If
                ' ReDim without Preserve gives a fresh 21-element array of Nothing for each row.
                ' Any column not assigned below therefore stays blank instead of carrying text
                ' over from the previous row.
                ReDim RowValues(20)
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Bounds come from the entry for lookIndex, indexed by the row's look
                        ' number; the design code and AlternativeHypo always come from _looks(0).
                        With _looks(lookIndex)
                            RowValues(0) = look.ToString()
                            ' The second column gets its label only when Z is not exactly
                            ' -1.7E+308; otherwise it stays Nothing from the ReDim.
                            If .Z <> -1.7E+308 Then
                                RowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' With AlternativeHypo = 2 the row shows HiBndZ, and with any other
                            ' value it shows LoBndZ. Each bound is passed through TenToMissing
                            ' before being formatted with _summaryText.
                            If _looks(0).AlternativeHypo = 2 Then
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _summaryText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _summaryText)
                            End If
                            ' finalMark is put in front of the formatted InfoPropsAct value, so
                            ' only the last column of the final row carries the mark.
                            RowValues(3) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), PropsActFormat)
                        End With
                        RowValues(4) = StringTable.ReadString(1120335)
                        ' Rows for looks after lookIndex keep their bounds and information values
                        ' but lose the second and last columns. For example, with lookIndex = 2
                        ' and _lookCount = 4, rows 3 and 4 show the bounds with those two columns
                        ' empty.
                        If lookIndex < look Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, _reportContext, "", 0)
                    Case 2, 3
                        With _looks(lookIndex)
                            RowValues(0) = look.ToString()
                            If .Z <> -1.7E+308 Then
                                RowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' AlternativeHypo is forced to 2 again for design 2 inside each row,
                            ' matching the header branch, so the side choice just below stays
                            ' consistent.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The two pairs always take opposite sides. When AlternativeHypo is 2,
                            ' the BE column shows Hi and the BH column shows Lo; otherwise the
                            ' sides flip.
                            If _looks(0).AlternativeHypo = 2 Then
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _summaryText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _summaryText)
                            End If
                            RowValues(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), PropsActFormat)
                        End With
                        RowValues(5) = StringTable.ReadString(1120335)
                        If lookIndex < look Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)
                    Case 4
                        With _looks(lookIndex)
                            RowValues(0) = look.ToString()
                            If .Z <> -1.7E+308 Then
                                RowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' Design 4 pairs BE with BFE instead of BH, again on opposite sides;
                            ' design 4 never forces AlternativeHypo, so whatever value _looks(0)
                            ' already holds decides the sides.
                            If _looks(0).AlternativeHypo = 2 Then
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _summaryText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _summaryText)
                            End If
                            RowValues(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), PropsActFormat)
                        End With
                        RowValues(5) = StringTable.ReadString(1120335)
                        If lookIndex < look Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)
                    Case 5, 6
                        With _looks(lookIndex)
                            RowValues(0) = look.ToString()
                            If .Z <> -1.7E+308 Then
                                RowValues(1) = StringTable.ReadString(947823)
                            End If
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' With four boundary columns the sides alternate. For AlternativeHypo
                            ' = 2 the order is BE Hi, BFE Lo, BH Lo, BFH Hi, and every side flips
                            ' otherwise, matching the swapped heading labels.
                            If _looks(0).AlternativeHypo = 2 Then
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _summaryText)
                                RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _summaryText)
                                RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _summaryText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _summaryText)
                                RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _summaryText)
                                RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _summaryText)
                            End If
                            RowValues(6) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), PropsActFormat)
                        End With
                        RowValues(7) = StringTable.ReadString(1120335)
                        If lookIndex < look Then
                            RowValues(1) = ""
                            RowValues(7) = ""
                        End If
                        ' Eight values are written here, matching the eight labels in the heading
                        ' line for designs 5 and 6.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)
                    Case 7
                        With _looks(lookIndex)
                            RowValues(0) = look.ToString()
                            If .Z <> -1.7E+308 Then
                                RowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' Design 7 fills its row exactly like design 4: two boundary columns
                            ' with sides chosen by AlternativeHypo.
                            If _looks(0).AlternativeHypo = 2 Then
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _summaryText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _summaryText)
                            End If
                            RowValues(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), PropsActFormat)
                        End With
                        RowValues(5) = StringTable.ReadString(1120335)
                        If lookIndex < look Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)
                    Case 8, 9
                        With _looks(lookIndex)
                            RowValues(0) = look.ToString()
                            If .Z <> -1.7E+308 Then
                                RowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' As in the header, design 8 forces AlternativeHypo before the four
                            ' boundary columns are chosen.
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _summaryText)
                                RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _summaryText)
                                RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _summaryText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _summaryText)
                                RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _summaryText)
                                RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _summaryText)
                                RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _summaryText)
                            End If
                            RowValues(6) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(look), PropsActFormat)
                        End With
                        RowValues(7) = StringTable.ReadString(1120335)
                        If lookIndex < look Then
                            RowValues(1) = ""
                            RowValues(7) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)
                End Select
            Next
            ' The footer is added only in the final section, after all rows. It divides
            ' InfoVal(_lookCount) of the last look's entry by the same element of _looks(0),
            ' formats the result with PropsActFormat, and places it between two table strings; for
            ' example, 0.9 / 0.8 gives 1.125 before formatting.
            If lookIndex = _lookCount And _lookCount = FinalGroup Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), PropsActFormat) & StringTable.ReadString(201514), 0, _reportContext, 0)
            End If
        Else
            ' In this branch no rows are written, so lineCount is returned as 0. The title uses
            ' the same string and lookIndex suffix as the full table.
            lineCount = 0
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & lookIndex.ToString(), 0, _reportContext)
            AutoReportModule.AppendFormattedNumber("", 0, _reportContext, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120356), 0, _reportContext, 3)
        End If
        ' This layout call runs after either branch, so both the full table and the short message
        ' get the same keep-together settings and margins.
        AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
