' Builds one table in the shared report context for analysis number Dsgn, with columns picked by
' the design code in _looks(0).GSDesign. A header block is written once: the title, values that
' apply to the whole design, column headings and a matching tab ruler. One row per look from 1 to
' _lookCount then follows, holding the look number, the observed Z, the converted boundaries, the
' actual information proportion and a text label chosen by comparing Z with those boundaries.
' _looks(0) supplies the design-wide settings, _looks(Dsgn) the boundaries and information for
' this analysis, and _looks(I) each look's Z. Designs 2, 5 and 8 overwrite
' _looks(0).AlternativeHypo with 2, and that change stays in place after the call.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanTNI

#Region "Write Input Parameters"

#Region "Write Parameter Values 2087"

        ''' <summary>
        ''' iRow is reset to 0 and then counted up once per look, so on return the caller sees
        ''' _lookCount (4 after a four-look table). It sees 0 when _lookCount is below 1 and the
        ''' loop never runs. Dsgn is both an index into _looks and the cutoff after which rows lose
        ''' their Z and label cells.
        ''' </summary>
        Private Sub WriteBoundaryTable(ByVal Dsgn As Integer, ByRef iRow As Integer)

            Dim I As Integer
            Dim String2 As String
            Dim prow As String

            Dim Improv As String

            ' This local starts as Nothing and is handed first to the tab-setting call and then to
            ' ApplyRulerJustifications in each header branch. It shares its name with the
            ' _looks(0).GSDesign design code but is a separate variable.
            Dim GSDesign As Reporting2.RulerType = Nothing
            iRow = 0

            ' Together with iRow, this flag gates the header block: both are 0 only before the
            ' first row is written.
            Dim Flg As Integer = 0

            ' Entry 0 of this analysis's LoSpentCum is set to 0 before any row is written; the row
            ' code below only reads per-look arrays at indexes from 1 upward.
            _looks(Dsgn).BE.LoSpentCum(0) = 0

            Dim NValues(0) As Integer

            ' Each pass writes the row for look I. The header is emitted inside the first pass, so
            ' it lands directly above row 1.
            For I = 1 To _lookCount

                ' On the first pass both iRow and Flg are 0. Flg becomes 1 here and iRow becomes 1
                ' a few lines down, so this block runs exactly once per call.
                If iRow = 0 Or Flg = 0 Then

                    Flg = 1

                    ' The title is a fixed string with the analysis number appended, so Dsgn = 3
                    ' yields that string followed by "3".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1119271) & Dsgn.ToString, 0, _reportContext)
                    ' The maximum information value comes from this analysis's entry at index
                    ' Dsgn, formatted with MaxValFormat. The next three values and the binding
                    ' rules come from _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Dsgn).InfoMaxVal(Dsgn), MaxValFormat), 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString, 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, 3)
                    PlotFrameLayout.AddBindingRules(_looks(0), _reportContext)

                    ' The design code picks the heading rows and tab layout. A code outside 1 to 9
                    ' writes no headings here and no row values in the matching Select below, yet
                    ' iRow still counts every look.
                    Select Case _looks(0).GSDesign
                        Case 1

                            ' Design 1 has five value cells per row (look, Z, one boundary,
                            ' information proportion, label), laid out on the seven-stop ruler set
                            ' here.
                            AutoReportModule.SetTabs(GSDesign, 7L, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _reportContext)

                            ' Two heading rows are written; the second names the cells in the
                            ' order the row code fills RowValues.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)

                        Case 2, 3

                            'design 2 uses the 2-sided alternative
                            If _looks(0).GSDesign = 2 Then
                                ' This forces design 2 onto the two-sided setting before any row
                                ' is built, so every row of a design-2 table reads the Hi side of
                                ' BE and the Lo side of BH whatever value was stored before.
                                _looks(0).AlternativeHypo = 2
                            End If

                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)

                            ' Designs 2, 3, 4 and 7 share this nine-stop ruler for their six value
                            ' cells.
                            AutoReportModule.SetNineTabs(GSDesign, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _reportContext)

                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)

                        Case 4

                            ' The design 4 header matches the design 2/3 header except for the two
                            ' boundary column names on the second heading row.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)

                            AutoReportModule.SetNineTabs(GSDesign, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _reportContext)

                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)

                        Case 5, 6

                            'design 5 uses the 2-sided alternative
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If

                            ' Designs 5 and 6 carry four boundary columns, so an extra spanning
                            ' heading row is written first.
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _reportContext)
                            ' The two group heading strings trade places depending on
                            ' AlternativeHypo. The boundary column order below (BE, BFE, BH, BFH)
                            ' stays the same, and only the Hi or Lo side read from each changes.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            End If

                            ' This ruler serves eight value cells: look, Z, four boundaries,
                            ' information proportion and label.
                            AutoReportModule.SetNineTabs(GSDesign, 9L, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _reportContext)

                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)

                        Case 7

                            ' Design 7 repeats the design 4 header exactly.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)

                            AutoReportModule.SetNineTabs(GSDesign, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _reportContext)

                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)

                        Case 8, 9

                            'design 8 uses the 2-sided alternative
                            If _looks(0).GSDesign = 8 Then
                                ' Design 8 is forced onto the two-sided setting, as design 5 is;
                                ' the rest of this branch repeats the design 5/6 header.
                                _looks(0).AlternativeHypo = 2
                            End If

                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _reportContext)
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            End If

                            AutoReportModule.SetNineTabs(GSDesign, 9L, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _reportContext)

                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)

                    End Select

                End If
                ' Counting here, after the header check, is what keeps the header from repeating
                ' on later passes.
                iRow = iRow + 1

                ' The marker string is prefixed only on the last look of the last analysis, and
                ' only when that count equals FinalGroup. For example, with _lookCount = 4 and
                ' FinalGroup = 4 it appears on row 4 of the Dsgn = 4 table, the same call that
                ' writes the footer after the loop.
                If Dsgn = _lookCount And I = _lookCount And _lookCount = FinalGroup Then
                    prow = StringTable.ReadString(195739)
                Else
                    prow = ""
                End If

                ' A fresh 21-slot array on each pass stops a cell left unset, such as Z when its
                ' check fails, from carrying over from the previous row. At most eight slots are
                ' used.
                RowValues = New Object(20) {}

                ' This Select must take the same branch as the header Select, so the number of
                ' values sent to AppendValues matches the tab stops set for the design.
                Select Case _looks(0).GSDesign

                    Case 1

                        RowValues(0) = I.ToString
                        ' The Z cell is filled only when this analysis's Z differs from the marker
                        ' value. The value shown is the look's own Z from _looks(I), formatted
                        ' with _footerText.
                        If _looks(Dsgn).Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(I).Z, _footerText)
                        End If

                        'if 2-sided alt hypo
                        If _looks(0).AlternativeHypo = 2 Then

                            ' Each displayed boundary passes through TenToMissing, then
                            ' ConvertZtoT with the look's df, then FormatNumberValue with
                            ' _summaryText. The two-sided layout shows the Hi side of BE and the
                            ' one-sided layout shows the Lo side.
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        Else

                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        End If

                        ' InfoPropsAct(I) of this analysis is shown with PropsActFormat after
                        ' prow, so the end marker only ever lands in this cell.
                        RowValues(3) = prow & ListSamples.FormatNumberValue(_looks(Dsgn).InfoPropsAct(I), PropsActFormat)

                        ' The label starts as the default string and is replaced only when Z
                        ' crosses a converted bound. The comparisons call ConvertZtoT on the
                        ' stored bound directly, without the TenToMissing step used for the
                        ' displayed values.
                        Improv = StringTable.ReadString(1119611)

                        ' A look whose Z equals the marker value gets an empty label rather than
                        ' the default, since it has no Z to compare.
                        If _looks(I).Z = -1.7E+308 Then
                            Improv = "" 'exception as there is no z
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' In the two-sided case, with a converted BE.Hi of 2.5, Z = 2.8 gets
                            ' the crossing label and Z = 2.1 keeps the default. The one-sided case
                            ' mirrors this with Z below the converted BE.Lo.
                            If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119628)
                            End If
                        Else
                            If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119628)
                            End If
                        End If

                        RowValues(4) = Improv

                        ' Looks numbered above Dsgn keep their boundary and information cells but
                        ' lose Z and label. With Dsgn = 2 and four looks, rows 3 and 4 print
                        ' without them.
                        If Dsgn < I Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                        End If

                        ' Five values go out as one report row, matching the design 1 ruler.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, _reportContext, "", 0)

                    ' Designs 2 and 3 show two boundaries per row, BE and BH, with the label moved
                    ' to slot 5.
                    Case 2, 3

                        RowValues(0) = I.ToString
                        If _looks(Dsgn).Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(I).Z, _footerText)
                        End If

                        'reset to show 2-sided alternative hypo
                        If _looks(0).GSDesign = 2 Then
                            ' This repeats the header's override on every row, so the setting is 2
                            ' for each row of a design-2 table.
                            _looks(0).AlternativeHypo = 2
                        End If

                        'if 2-sided alt hypo
                        If _looks(0).AlternativeHypo = 2 Then

                            ' Two-sided rows read the Hi side of BE and the Lo side of BH, while
                            ' one-sided rows read the Lo side of BE and the Hi side of BH, so the
                            ' two shown bounds always come from opposite sides.
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BH.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BH.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                        End If

                        RowValues(4) = prow & ListSamples.FormatNumberValue(_looks(Dsgn).InfoPropsAct(I), PropsActFormat)

                        Improv = StringTable.ReadString(1119611)

                        If _looks(I).Z = -1.7E+308 Then
                            Improv = "" 'exception as there is no z
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' BE is tested before BH, and the first match wins. With converted
                            ' bounds of 2.5 (BE.Hi) and -1.0 (BH.Lo), Z = 3.0 gets the first
                            ' label, Z = -1.5 the second, and Z = 0.4 keeps the default.
                            If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119679)
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119679)
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119716)
                            End If
                        End If

                        RowValues(5) = Improv

                        ' This clears the same Z cell and the label, which now sits in slot 5.
                        If Dsgn < I Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If

                        ' Six values are sent, matching the nine-stop ruler set for designs 2 and
                        ' 3.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)

                    ' Design 4 pairs BE with BFE instead of BH and uses its own two crossing
                    ' labels. It has no override of AlternativeHypo.
                    Case 4

                        RowValues(0) = I.ToString
                        If _looks(Dsgn).Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(I).Z, _footerText)
                        End If

                        'if 2-sided alt hypo
                        If _looks(0).AlternativeHypo = 2 Then

                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                        End If

                        RowValues(4) = prow & ListSamples.FormatNumberValue(_looks(Dsgn).InfoPropsAct(I), PropsActFormat)

                        Improv = StringTable.ReadString(1119611)

                        If _looks(I).Z = -1.7E+308 Then
                            Improv = "" 'exception as there is no z
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' BE is tested first. In the two-sided case, a Z above the converted
                            ' BE.Hi takes the first label and a Z below the converted BFE.Lo takes
                            ' the second; one-sided flips both tests.
                            If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119753)
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119753)
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119786)
                            End If
                        End If

                        RowValues(5) = Improv

                        If Dsgn < I Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If

                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)

                    ' Designs 5 and 6 show all four boundaries, with the information proportion in
                    ' slot 6 and the label in slot 7.
                    Case 5, 6

                        RowValues(0) = I.ToString
                        If _looks(Dsgn).Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(I).Z, _footerText)
                        End If

                        'design 5 uses the 2-sided alternative
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        'if 2-sided alt hypo
                        If _looks(0).AlternativeHypo = 2 Then

                            ' The two-sided side choice per column is BE Hi, BFE Lo, BH Lo and BFH
                            ' Hi; the one-sided branch reads the opposite side of each.
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BH.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFH.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BH.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFH.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                        End If

                        RowValues(6) = prow & ListSamples.FormatNumberValue(_looks(Dsgn).InfoPropsAct(I), PropsActFormat)

                        Improv = StringTable.ReadString(1119611)

                        If _looks(I).Z = -1.7E+308 Then
                            Improv = "" 'exception as there is no z
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The outer test against BFH.Hi picks which group of labels applies,
                            ' and the branches run in order, so a Z above both BFH.Hi and BE.Hi
                            ' gets 1119819 and never reaches the later BE.Hi test. With converted
                            ' bounds BFH.Hi 1.0, BE.Hi 2.5, BFE.Lo 0.5 and BH.Lo -0.8, Z = 3.0
                            ' gets 1119819 and Z = 1.5 gets 1119913. Z = 0.2 falls to the BFE.Lo
                            ' branch and, not being below -0.8, gets 1119997.
                            If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119819)
                                ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119866)
                                Else : Improv = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119950)
                                Else : Improv = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' This mirrors the two-sided chain with every inequality flipped and
                            ' Lo and Hi swapped, so mirrored positions of Z receive the same label
                            ' IDs.
                            If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119819)
                                ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119866)
                                Else : Improv = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119950)
                                Else : Improv = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119679)
                            End If
                        End If

                        ' The label sits in slot 7, after the four boundaries and the information
                        ' proportion.
                        RowValues(7) = Improv

                        ' The same clearing rule applies, with the label now in slot 7.
                        If Dsgn < I Then
                            RowValues(1) = ""
                            RowValues(7) = ""
                        End If

                        ' Eight values are sent, matching the ruler set in the design 5/6 header.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)

                    ' Design 7 builds its rows exactly as design 4 does, with BE and BFE
                    ' boundaries and the same label strings, and it has no override of
                    ' AlternativeHypo.
                    Case 7

                        RowValues(0) = I.ToString
                        If _looks(Dsgn).Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(I).Z, _footerText)
                        End If

                        'if 2-sided alt hypo
                        If _looks(0).AlternativeHypo = 2 Then

                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                        End If

                        RowValues(4) = prow & ListSamples.FormatNumberValue(_looks(Dsgn).InfoPropsAct(I), PropsActFormat)

                        Improv = StringTable.ReadString(1119611)

                        If _looks(I).Z = -1.7E+308 Then
                            Improv = "" 'exception as there is no z
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The first test that matches wins. A Z past the converted BE bound
                            ' takes the first label before BFE is checked.
                            If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119753)
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119753)
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119786)
                            End If
                        End If

                        RowValues(5) = Improv

                        If Dsgn < I Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If

                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)

                    ' Designs 8 and 9 build their rows exactly as designs 5 and 6 do, with design
                    ' 8 forced onto the two-sided setting as design 5 is.
                    Case 8, 9

                        RowValues(0) = I.ToString
                        If _looks(Dsgn).Z <> -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(_looks(I).Z, _footerText)
                        End If

                        'design 8 uses the 2-sided alternative
                        If _looks(0).GSDesign = 8 Then
                            ' Repeated on every row, so a design-8 table reads the two-sided
                            ' boundary sides throughout.
                            _looks(0).AlternativeHypo = 2
                        End If

                        'if 2-sided alt hypo
                        If _looks(0).AlternativeHypo = 2 Then

                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BH.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFH.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)

                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BE.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFE.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BH.HiBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                            RowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(Dsgn).BFH.LoBndZ(I)), _looks(Dsgn).df(I)), _summaryText)
                        End If

                        RowValues(6) = prow & ListSamples.FormatNumberValue(_looks(Dsgn).InfoPropsAct(I), PropsActFormat)

                        Improv = StringTable.ReadString(1119611)

                        If _looks(I).Z = -1.7E+308 Then
                            Improv = "" 'exception as there is no z
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' This is the same ordered chain as designs 5/6: the outer BFH test
                            ' chooses the label group, and the last two tests apply only when Z
                            ' lies between BFE.Lo and BFH.Hi.
                            If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119819)
                                ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119866)
                                Else : Improv = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119950)
                                Else : Improv = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' This is the one-sided mirror, with inequalities flipped and Lo and
                            ' Hi swapped relative to the two-sided chain above.
                            If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BFH.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119819)
                                ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119866)
                                Else : Improv = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BFE.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                If _looks(I).Z > ConvertZtoT(_looks(Dsgn).BH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                    Improv = StringTable.ReadString(1119950)
                                Else : Improv = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(I).Z > ConvertZtoT(_looks(Dsgn).BH.HiBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z < ConvertZtoT(_looks(Dsgn).BE.LoBndZ(I), _looks(Dsgn).df(I)) Then
                                Improv = StringTable.ReadString(1119679)
                            End If
                        End If

                        RowValues(7) = Improv

                        ' Rows past Dsgn drop Z and the label in slot 7 but keep the four
                        ' boundaries and the information proportion.
                        If Dsgn < I Then
                            RowValues(1) = ""
                            RowValues(7) = ""
                        End If

                        ' Eight values are sent, matching the nine-stop ruler from the design 8/9
                        ' header.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)

                End Select

            Next I

            ' Written once after all rows, under the same condition that placed the marker on the
            ' last row, without the check on I.
            If Dsgn = _lookCount And _lookCount = FinalGroup Then
                String2 = StringTable.ReadString(1120034)

                ' The figure divides this analysis's information at index _lookCount by the
                ' design-wide value in _looks(0) at that same index. For example, 90 over 100
                ' gives 0.9, which is formatted with PropsActFormat and placed between two fixed
                ' strings.
                AutoReportModule.AddFooterText(String2 & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), PropsActFormat) & StringTable.ReadString(201514), 0, _reportContext, 0)
            End If

            ' Runs on every call, including one where the loop wrote nothing, applying the
            ' keep-together layout with fixed arguments to the block just written.
            AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region

#End Region

    End Class
End Namespace
