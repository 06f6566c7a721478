' Writes one report table, for look k9 of a group sequential design with two means, into the
' shared _sheet. It takes its data from the _looks array and uses the design code and sidedness
' stored on _looks(0). When DetailLevel is 0 it prints a header block and column headings once. It
' then prints one row per look from 1 to _groupCount, filled with that look's boundary values
' taken from look k9's boundary sets (BE, BH, BFE, BFH, chosen by GSDesign), and a closing line
' when every look is complete. Any other DetailLevel gives only a title and a fixed note. Designs
' 2, 5 and 8 also set _looks(0).AlternativeHypo to 2, and that change stays on the shared look
' after the call.
Imports RENLEVO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM


#Region "GroupSeq Tests Proportions"

#Region "Report"

    ''' <summary>
    ''' Builds the table for look k9 and reports through FirstTableAlreadyAdded9 how many rows it
    ''' went through: _groupCount when DetailLevel is 0 and _groupCount is at least 1, otherwise 0.
    ''' Whatever value the caller passes in is overwritten, because both branches start by setting
    ''' it to 0.
    ''' </summary>
    Private Sub ComputeBoundaries2(ByVal k9 As Integer, ByRef FirstTableAlreadyAdded9 As Integer)
        ' Ruler9 is filled by SetTabs or SetNineTabs and then handed to ApplyRulerJustifications.
        ' It is only filled in the full-table branch and only inside a recognised GSDesign case.
        Dim Ruler9 As Reporting2.RulerType

        ' DetailLevel 0 selects the full boundary table. Any other value takes the Else branch,
        ' which prints only the title and one note line.
        If DetailLevel = 0 Then

            ' Resetting the counter to 0, together with HeaderShown9 = 0, makes the header
            ' condition inside the loop true on the first pass.
            FirstTableAlreadyAdded9 = 0
            Dim HeaderShown9 As Integer, MeteredStr As String
            HeaderShown9 = 0
            ' Sets element 0 of look k9's BE.LoSpentCum to zero before the table is written. This
            ' is a write to shared look state, not only report output.
            _looks(k9).BE.LoSpentCum(0) = 0

            ' _rowValues is sized to indices 0 through 20 on every row. The widest layout below
            ' fills only indices 0 through 7, so the spare slots stay Nothing.
            Const nCols = 21
            Dim w9(0) As Integer
            w9(0) = 0
            Dim j9 As Integer
            ' j9 is the look that the row describes, while k9 stays fixed as the look whose
            ' boundary arrays are read. If _groupCount is below 1 the loop body never runs, so no
            ' header, headings or rows are written and the counter stays 0.
            For j9 = 1 To _groupCount
                ' On the first pass both values are 0, so the header is printed. Afterwards
                ' HeaderShown9 is 1 and the counter is at least 1, so the Or is false. The header
                ' block therefore appears exactly once per call.
                If FirstTableAlreadyAdded9 = 0 Or HeaderShown9 = 0 Then
                    HeaderShown9 = 1
                    ' The title is a table string followed by the number of look k9.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & k9.ToString(), 0, _sheet)
                    ' The maximum value is read from look k9's own InfoMaxVal at index k9 and
                    ' formatted with _maxValueFormat. The hypothesis text and the SM value that
                    ' follow come from _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(k9).InfoMaxVal(k9), _maxValueFormat), 0, _sheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, 3)
                    PlotFrameLayout.AddBindingRules(_looks(0), _sheet)
                    ' Chooses the heading layout from _looks(0).GSDesign. The row Select Case
                    ' further down switches on the same value, so the two must stay in step. A
                    ' code outside 1 to 9 prints no headings and no rows, although the title lines
                    ' above still print and the counter still counts every pass.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' The first integer, 7, is followed by seven tab positions and then
                            ' seven flags. Here the ruler is applied before both heading rows are
                            ' written.
                            AutoReportModule.SetTabs(Ruler9, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(Ruler9, _sheet)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                        Case 2, 3
                            ' Design 2 forces the two-sided setting on _looks(0). Because
                            ' _looks(0) is shared, the row code and any later caller see
                            ' AlternativeHypo = 2 as well.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' In cases 2, 3, 4 and 7 the first heading row is written before the
                            ' ruler is set. Only the second heading row is laid out with the nine
                            ' tabs.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            ' The first integer, 9, is followed by nine positions and nine flags.
                            ' Compared with case 1, the extra columns make room for a second
                            ' boundary column.
                            AutoReportModule.SetNineTabs(Ruler9, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(Ruler9, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                        Case 4
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.SetNineTabs(Ruler9, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(Ruler9, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                        Case 5, 6
                            ' Design 5 forces the two-sided setting on _looks(0), in the same way
                            ' as designs 2 and 8.
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The four-boundary layouts add an extra heading row above the usual
                            ' two.
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _sheet)
                            ' Two-sided puts the 1119467 label before the 1119518 label. The
                            ' one-sided branch below swaps the two, while the outer labels stay
                            ' the same.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            End If
                            ' The tab positions are spaced more closely than in cases 2 to 4
                            ' (1.55, 2.5, 3.4, 4.3, 5.2) so that four boundary columns fit, and
                            ' six of the nine flags are set instead of four.
                            AutoReportModule.SetNineTabs(Ruler9, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(Ruler9, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.SetNineTabs(Ruler9, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(Ruler9, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                        Case 8, 9
                            ' Design 8 forces the two-sided setting on _looks(0), as designs 2 and
                            ' 5 do.
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _sheet)
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            End If
                            AutoReportModule.SetNineTabs(Ruler9, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(Ruler9, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                    End Select
                End If

                ' The counter goes up on every pass, even when GSDesign matches no case and no row
                ' is written. It therefore ends at _groupCount.
                FirstTableAlreadyAdded9 = FirstTableAlreadyAdded9 + 1
                ' The prefix is added only on the final row of the final look, and only when every
                ' look is complete. Example: with _groupCount = 3 and _completedLooks = 3, only k9
                ' = 3, j9 = 3 gets it. With k9 = 2, or with _completedLooks = 2, no row gets it.
                If k9 = _groupCount And j9 = _groupCount And _groupCount = _completedLooks Then
                    MeteredStr = StringTable.ReadString(195739)
                Else
                    MeteredStr = ""
                End If
                ' ReDim without Preserve gives a fresh array on each row. A cell left unset, such
                ' as column 1 when Z holds the sentinel, stays Nothing and does not carry text
                ' over from the previous row.
                ReDim _rowValues(nCols - 1)

                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside the With block, boundary arrays and .Z belong to look k9 and are
                        ' indexed by the row's look j9. The leading-dot Z test therefore uses look
                        ' k9's Z for every row.
                        With _looks(k9)
                            _rowValues(0) = j9.ToString()
                            ' Column 1 gets a fixed label only when look k9's Z differs from
                            ' -1.7E+308. Otherwise it stays Nothing.
                            If .Z <> -1.7E+308 Then
                                _rowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' Two-sided rows show the upper BE bound. One-sided rows show the
                            ' lower BE bound. Each value passes through TenToMissing before it is
                            ' formatted with _colorName.
                            If _looks(0).AlternativeHypo = 2 Then
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j9)), _colorName)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j9)), _colorName)
                            End If
                            ' The information column takes the optional prefix from MeteredStr,
                            ' followed by look k9's InfoPropsAct at j9.
                            _rowValues(3) = MeteredStr & ListSamples.FormatNumberValue(.InfoPropsAct(j9), _infoValueFormat)

                            Dim RejectOrNot As String
                            RejectOrNot = StringTable.ReadString(1119611)
                            If _looks(j9).Z = -1.7E+308 Then
                                RejectOrNot = ""
                            Else
                                If _looks(0).AlternativeHypo = 2 Then
                                    If _looks(j9).Z > .BE.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119628)
                                    End If
                                Else
                                    If _looks(j9).Z < .BE.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119628)
                                    End If
                                End If
                            End If
                            ' The last column gets a fixed label here and is blanked below for
                            ' rows past look k9.
                            _rowValues(4) = StringTable.ReadString(1120335)
                            ' Rows for looks after k9 lose column 1 and the last column but keep
                            ' their bounds and information. Example: k9 = 2, _groupCount = 4 gives
                            ' full rows 1 and 2, while rows 3 and 4 show only the look number,
                            ' bounds and information.
                            If k9 < j9 Then
                                _rowValues(1) = ""
                                _rowValues(4) = ""
                            End If
                            ' Design 1 writes five cells: look, label, one bound, information and
                            ' status.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _sheet, "", 0)
                        End With
                    Case 2, 3
                        ' Designs 2 and 3 show two bound columns, one from BE and one from BH,
                        ' then information in column 4 and the fixed label in column 5.
                        With _looks(k9)
                            _rowValues(0) = j9.ToString()
                            If .Z <> -1.7E+308 Then
                                _rowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' This repeats the design 2 override set in the header. It matters
                            ' only if AlternativeHypo was changed between header and rows.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' Two-sided shows BE's upper bound next to BH's lower bound. One-sided
                            ' shows BE's lower bound next to BH's upper bound.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j9)), _colorName)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j9)), _colorName)
                            End If

                            _rowValues(4) = MeteredStr & ListSamples.FormatNumberValue(.InfoPropsAct(j9), _infoValueFormat)

                            Dim RejectOrNot As String
                            RejectOrNot = StringTable.ReadString(1119611)
                            If _looks(j9).Z = -1.7E+308 Then
                                RejectOrNot = ""
                            Else
                                If _looks(0).AlternativeHypo = 2 Then
                                    If _looks(j9).Z > .BE.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119679)
                                    ElseIf _looks(j9).Z < .BH.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119716)
                                    End If
                                Else
                                    If _looks(j9).Z < .BE.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119679)
                                    ElseIf _looks(j9).Z > .BH.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119716)
                                    End If
                                End If
                            End If
                            _rowValues(5) = StringTable.ReadString(1120335)
                            ' Same blanking rule as design 1, applied to columns 1 and 5.
                            If k9 < j9 Then
                                _rowValues(1) = ""
                                _rowValues(5) = ""
                            End If
                            ' Six cells are written, with the information value in the fifth.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                        End With
                    Case 4
                        ' Design 4 has the same shape as designs 2 and 3, but its second bound
                        ' column comes from BFE instead of BH.
                        With _looks(k9)
                            _rowValues(0) = j9.ToString()
                            If .Z <> -1.7E+308 Then
                                _rowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' Two-sided pairs BE's upper bound with BFE's lower bound. One-sided
                            ' pairs BE's lower bound with BFE's upper bound.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j9)), _colorName)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j9)), _colorName)
                            End If
                            _rowValues(4) = MeteredStr & ListSamples.FormatNumberValue(.InfoPropsAct(j9), _infoValueFormat)

                            Dim RejectOrNot As String
                            RejectOrNot = StringTable.ReadString(1119611)
                            If _looks(j9).Z = -1.7E+308 Then
                                RejectOrNot = ""
                            Else
                                If _looks(0).AlternativeHypo = 2 Then
                                    If _looks(j9).Z > .BE.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119753)
                                    ElseIf _looks(j9).Z < .BFE.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119786)
                                    End If
                                Else
                                    If _looks(j9).Z < .BE.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119753)
                                    ElseIf _looks(j9).Z > .BFE.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119786)
                                    End If
                                End If
                            End If
                            _rowValues(5) = StringTable.ReadString(1120335)
                            ' Rows after look k9 lose the label and last column here as well.
                            If k9 < j9 Then
                                _rowValues(1) = ""
                                _rowValues(5) = ""
                            End If
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                        End With
                    Case 5, 6
                        ' Designs 5 and 6 show all four boundary sets in the fixed order BE, BFE,
                        ' BH, BFH. Sidedness only chooses Hi or Lo for each set.
                        With _looks(k9)
                            _rowValues(0) = j9.ToString()
                            If .Z <> -1.7E+308 Then
                                _rowValues(1) = StringTable.ReadString(947823)
                            End If
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' Two-sided takes BE Hi, BFE Lo, BH Lo and BFH Hi. One-sided flips
                            ' each one: BE Lo, BFE Hi, BH Hi and BFH Lo.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j9)), _colorName)
                                _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j9)), _colorName)
                                _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j9)), _colorName)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j9)), _colorName)
                                _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j9)), _colorName)
                                _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j9)), _colorName)
                            End If
                            ' With four bounds in columns 2 to 5, the information value moves to
                            ' column 6 and the fixed label to column 7.
                            _rowValues(6) = MeteredStr & ListSamples.FormatNumberValue(.InfoPropsAct(j9), _infoValueFormat)

                            Dim RejectOrNot As String
                            RejectOrNot = StringTable.ReadString(1119611)
                            If _looks(j9).Z = -1.7E+308 Then
                                RejectOrNot = ""
                            Else
                                If _looks(0).AlternativeHypo = 2 Then
                                    If _looks(j9).Z > .BFH.HiBndZ(j9) Then
                                        If _looks(j9).Z > .BE.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119819)
                                        ElseIf _looks(j9).Z < .BFE.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119866)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(j9).Z < .BFE.LoBndZ(j9) Then
                                        If _looks(j9).Z < .BH.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119950)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(j9).Z < .BH.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119716)
                                        ElseIf _looks(j9).Z > .BE.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                Else
                                    If _looks(j9).Z < .BFH.LoBndZ(j9) Then
                                        If _looks(j9).Z < .BE.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119819)
                                        ElseIf _looks(j9).Z > .BFE.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119866)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(j9).Z > .BFE.HiBndZ(j9) Then
                                        If _looks(j9).Z > .BH.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119950)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(j9).Z > .BH.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119716)
                                        ElseIf _looks(j9).Z < .BE.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                End If
                            End If
                            _rowValues(7) = StringTable.ReadString(1120335)
                            ' Blanking targets column 7 here, because that is the last column in
                            ' the four-boundary layout.
                            If k9 < j9 Then
                                _rowValues(1) = ""
                                _rowValues(7) = ""
                            End If
                            ' Eight cells are written, the most of any design.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                        End With
                    Case 7
                        ' Design 7 builds the same six-cell row as design 4: BE and BFE bounds,
                        ' information in column 4 and the label in column 5.
                        With _looks(k9)
                            _rowValues(0) = j9.ToString()
                            If .Z <> -1.7E+308 Then
                                _rowValues(1) = StringTable.ReadString(947823)
                            End If
                            ' Sidedness selects the same Hi/Lo pairing as design 4.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j9)), _colorName)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j9)), _colorName)
                            End If
                            _rowValues(4) = MeteredStr & ListSamples.FormatNumberValue(.InfoPropsAct(j9), _infoValueFormat)

                            Dim RejectOrNot As String
                            RejectOrNot = StringTable.ReadString(1119611)
                            If _looks(j9).Z = -1.7E+308 Then
                                RejectOrNot = ""
                            Else
                                If _looks(0).AlternativeHypo = 2 Then
                                    If _looks(j9).Z > .BE.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119753)
                                    ElseIf _looks(j9).Z < .BFE.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119786)
                                    End If
                                Else
                                    If _looks(j9).Z < .BE.LoBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119753)
                                    ElseIf _looks(j9).Z > .BFE.HiBndZ(j9) Then
                                        RejectOrNot = StringTable.ReadString(1119786)
                                    End If
                                End If
                            End If
                            _rowValues(5) = StringTable.ReadString(1120335)
                            ' Rows after look k9 are blanked in the same way as in design 4.
                            If k9 < j9 Then
                                _rowValues(1) = ""
                                _rowValues(5) = ""
                            End If
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                        End With
                    Case 8, 9
                        ' Designs 8 and 9 build the same eight-cell row as designs 5 and 6. Here
                        ' design 8 is the one that forces the two-sided setting.
                        With _looks(k9)
                            _rowValues(0) = j9.ToString()
                            If .Z <> -1.7E+308 Then
                                _rowValues(1) = StringTable.ReadString(947823)
                            End If
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The four bounds follow the same BE, BFE, BH, BFH order and the same
                            ' Hi/Lo flip as designs 5 and 6.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED TEST
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j9)), _colorName)
                                _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j9)), _colorName)
                                _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j9)), _colorName)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j9)), _colorName)
                                _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j9)), _colorName)
                                _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j9)), _colorName)
                                _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j9)), _colorName)
                            End If
                            _rowValues(6) = MeteredStr & ListSamples.FormatNumberValue(.InfoPropsAct(j9), _infoValueFormat)

                            Dim RejectOrNot As String
                            RejectOrNot = StringTable.ReadString(1119611)
                            If _looks(j9).Z = -1.7E+308 Then
                                RejectOrNot = ""
                            Else
                                If _looks(0).AlternativeHypo = 2 Then
                                    If _looks(j9).Z > .BFH.HiBndZ(j9) Then
                                        If _looks(j9).Z > .BE.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119819)
                                        ElseIf _looks(j9).Z < .BFE.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119866)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(j9).Z < .BFE.LoBndZ(j9) Then
                                        If _looks(j9).Z < .BH.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119950)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(j9).Z < .BH.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119716)
                                        ElseIf _looks(j9).Z > .BE.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                Else
                                    If _looks(j9).Z < .BFH.LoBndZ(j9) Then
                                        If _looks(j9).Z < .BE.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119819)
                                        ElseIf _looks(j9).Z > .BFE.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119866)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(j9).Z > .BFE.HiBndZ(j9) Then
                                        If _looks(j9).Z > .BH.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119950)
                                        Else
                                            RejectOrNot = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(j9).Z > .BH.HiBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119716)
                                        ElseIf _looks(j9).Z < .BE.LoBndZ(j9) Then
                                            RejectOrNot = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                End If
                            End If
                            _rowValues(7) = StringTable.ReadString(1120335)
                            ' Columns 1 and 7 are blanked for looks after k9.
                            If k9 < j9 Then
                                _rowValues(1) = ""
                                _rowValues(7) = ""
                            End If
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                        End With
                End Select
            Next j9

            ' The closing line uses the same completeness test as MeteredStr but not the row test.
            ' It is printed once, after the rows of the final look, when all looks are complete.
            If k9 = _groupCount And _groupCount = _completedLooks Then
                AutoReportModule.AppendFormattedNumber("", 0, _sheet, 3)
                ' Prints the last look's InfoVal at _groupCount divided by _looks(0)'s InfoVal at
                ' the same index, between two table strings. Example: 0.9 over 1.2 is printed as
                ' 0.75 in _infoValueFormat.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _infoValueFormat) & StringTable.ReadString(201514), 0, _sheet, 3)
            End If

        Else
            Dim NoteShown9 As Integer
            NoteShown9 = 0
            ' In this branch the caller always receives 0, because no rows are written.
            FirstTableAlreadyAdded9 = 0
            NoteShown9 = 1
            ' The title uses the same string and look number as the full table, followed by a
            ' blank line and one fixed note.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120256) & k9.ToString(), 0, _sheet)
            AutoReportModule.AppendFormattedNumber("", 0, _sheet, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120356), 0, _sheet, 3)
        End If

        ' Both branches end by applying the same keep-together layout to _sheet, so the title and
        ' the table or note are laid out as one block.
        AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

#End Region

#End Region

End Class
End Namespace
