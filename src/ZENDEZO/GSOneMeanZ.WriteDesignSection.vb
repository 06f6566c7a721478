' Writes one grouped-sequential Z-test report section for look d: a title and settings block, a
' column header chosen by _looks(0).GSDesign, one row per look from 1 to _groupCount, and an
' optional footer. Boundaries and information fractions come from _looks(d), while the Z statistic
' for each row m comes from _looks(m). Each row's decision text comes from strict comparisons of
' that Z against the boundary sets BE, BH, BFE and BFH. The header and row branches share the same
' GSDesign cases and the same tail choice in _looks(0).AlternativeHypo, so both must be changed
' together. The method also changes shared state: it clears _looks(d).BE.LoSpentCum(0) and forces
' AlternativeHypo to 2 for designs 2, 5 and 8.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanZ

        ''' <summary>
        ''' Builds the section for look d and returns in e the number of table rows it appended,
        ''' which is _groupCount, or 0 when _groupCount is below 1 and the loop never runs.
        ''' </summary>
        Private Sub WriteDesignSection(d As Integer, ByRef e As Integer)

            Dim RulerType As Reporting2.RulerType

            Dim m As Integer
            Dim Arrow As String, i As Integer
            Dim Decision1 As String, Decision2 As String, Decision4 As String
            Dim Decision5 As String, Decision7 As String, Decision8 As String

            ' e counts appended rows and i records that the header has been written; both start at
            ' 0 so the header block runs on the first pass.
            e = 0 : i = 0
            ' Index 0 of the cumulative spent array for look d is reset here on every call, before
            ' any row reads boundaries from that look.
            _looks(d).BE.LoSpentCum(0) = 0

            _report.FirstSectionTitle = 1

            Dim r(0) As Integer
            r(0) = 0

            ' Rows run over every planned look, not just up to d. Rows after d still show their
            ' planned boundaries, but their Z and decision cells are blanked further down.
            For m = 1 To _groupCount
                ' On the first pass both flags are 0. After that, i is 1 and e has been
                ' incremented, so the condition is false for every later pass and the header is
                ' written exactly once.
                If e = 0 Or i = 0 Then

                    i = 1

                    ' The title carries the look number, so a call with d = 3 titles the section
                    ' with event 3.
                    AutoReportModule.SetReportTitleOnly("Z Test - Event " & d.ToString, 0, _report)

                    ' The confidence value is read from look d's InfoMaxVal at index d. The
                    ' remaining settings lines read from look 0, which holds the design-wide
                    ' settings.
                    AutoReportModule.AppendFormattedNumber("Confidence", 0, ListSamples.FormatNumberValue(_looks(d).InfoMaxVal(d), MaxValFormat), 0, _report, 3)

                    AutoReportModule.AppendFormattedNumber("StudyObjective", 0, _looks(0).AltHypoStr, 0, _report, 3)

                    AutoReportModule.AppendFormattedNumber("Mean2Design", 0, _looks(0).Mean2Design.ToString, 0, _report, 3)

                    PlotFrameLayout.AddBindingRules(_looks(0), _report)

                    ' Each design case sets its own tab ruler and header text, and the cell count
                    ' in the row branch of the same case must match it: 5 cells for design 1, 6
                    ' for designs 2 to 4 and 7, and 8 for designs 5, 6, 8 and 9.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Design 1 uses a seven-stop ruler. The trailing numbers are per-stop
                            ' flags passed straight through, and ApplyRulerJustifications must
                            ' follow SetTabs so the ruler is in place before the header rows are
                            ' written.
                            AutoReportModule.SetTabs(RulerType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RulerType, _report)
                            AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 2, 3
                            ' Design 2 forces AlternativeHypo to 2 before the header is built.
                            ' Design 3 keeps whatever tail was already stored, so the same column
                            ' labels serve both.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RulerType, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' The header for design 4 is identical to the header for design 7. Only
                        ' the boundary columns' third and fourth labels differ from the design 2
                        ' and 3 header.
                        Case 4
                            AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RulerType, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 5, 6
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' Designs 5 and 6 add an extra header line before the column titles,
                            ' and the order of the two boundary group titles below depends on the
                            ' tail.
                            AutoReportModule.Invoke("", 0, "", 0, "UseAlpha", 0, _report)
                            ' When AlternativeHypo is 2, the group title 1119467 comes before
                            ' 1119518; otherwise they are swapped. This keeps the titles aligned
                            ' with the cell order that the row branch uses for each tail.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            Else
                                AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            End If
                            ' This is a nine-stop ruler with six flagged stops, one more pair than
                            ' the designs 2 to 4 layout, to fit the four boundary columns.
                            AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RulerType, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        Case 7
                            AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RulerType, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' This case repeats designs 5 and 6 exactly, with design 8 forcing
                        ' AlternativeHypo to 2 just as design 5 does.
                        Case 8, 9
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                            AutoReportModule.Invoke("", 0, "", 0, "UseAlpha", 0, _report)
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            Else
                                AutoReportModule.Invoke("", 0, "Sample Size Design", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            End If
                            AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RulerType, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    End Select
                End If

                ' e is incremented after the header check, so the header condition sees e = 0 only
                ' on the first pass.
                e = e + 1

                ' The arrow is placed only on the last row of the section for the final look, and
                ' only when the planned look count equals _finalStep. For example, with
                ' _groupCount = 4 and _finalStep = 4, the call with d = 4 marks row 4 only, and
                ' any call with d < 4 gets no arrow.
                If d = _groupCount And m = _groupCount And _groupCount = _finalStep Then
                    Arrow = "<-"
                Else
                    Arrow = ""
                End If

                ' A fresh 21-slot array is built for every row, so cells a branch leaves
                ' unassigned are Nothing rather than values carried over from the previous row.
                _cells = New Object(20) {}

                Select Case _looks(0).GSDesign
                    ' Design 1 has one efficacy boundary per look. The tail picks BE.HiBndZ when
                    ' AlternativeHypo is 2 and BE.LoBndZ otherwise, and that same bound is used
                    ' for the decision.
                    Case 1 'No Futility
                        With _looks(d)
                            _cells(0) = m.ToString
                            ' The Z cell is filled from look m's Z only when look d's Z differs
                            ' from -1.7E+308; otherwise slot 1 stays Nothing.
                            If .Z <> -1.7E+308 Then _cells(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
                            If _looks(0).AlternativeHypo = 2 Then
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), CaptionText)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), CaptionText)
                            End If
                            ' Boundaries and information fractions always come from look d's
                            ' arrays indexed by m, so each section shows the boundary schedule as
                            ' it stood at look d.
                            _cells(3) = Arrow & ListSamples.FormatNumberValue(.InfoPropsAct(m), PropsActFormat)
                            ' The default label 1119611 is kept unless a boundary is strictly
                            ' crossed. For example, with an upper bound of 2.5, Z = 2.5 keeps the
                            ' default and Z = 2.51 switches the label to 1119628.
                            Decision1 = StringTable.ReadString(1119611)
                            ' A row Z equal to -1.7E+308 yields an empty decision rather than the
                            ' default label.
                            If _looks(m).Z = -1.7E+308 Then
                                Decision1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision1 = StringTable.ReadString(1119628)
                                End If
                            Else
                                If _looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision1 = StringTable.ReadString(1119628)
                                End If
                            End If
                        End With
                        _cells(4) = Decision1
                        ' For rows after the current look, the Z and decision cells are cleared,
                        ' so only the boundary and information columns show. For example, with d =
                        ' 2 and m = 3, row 3 has blank Z and decision cells.
                        If d < m Then _cells(1) = "" : _cells(4) = ""
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _report, "", 0)

                    ' Designs 2 and 3 add a second boundary set, BH, on the side opposite BE:
                    ' BE.HiBndZ is paired with BH.LoBndZ in the upper tail, and BE.LoBndZ with
                    ' BH.HiBndZ in the lower tail.
                    Case 2, 3

                        With _looks(d)
                            _cells(0) = m.ToString
                            If .Z <> -1.7E+308 Then _cells(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
                            ' The tail is forced again here inside every row, matching the header
                            ' branch, so the cell order agrees with the column titles.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(m)), CaptionText)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(m)), CaptionText)
                            End If
                            _cells(4) = Arrow & ListSamples.FormatNumberValue(.InfoPropsAct(m), PropsActFormat)
                            Decision2 = StringTable.ReadString(1119611)
                            If _looks(m).Z = -1.7E+308 Then
                                Decision2 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' BE is tested before BH, so if both were crossed, the BE label
                                ' 1119679 wins. For example, with an upper tail, BE.Hi = 2.2 and
                                ' BH.Lo = -0.5, a Z of 2.4 gives 1119679, a Z of -0.8 gives
                                ' 1119716, and a Z of 1.0 keeps the default.
                                If _looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision2 = StringTable.ReadString(1119679)
                                ElseIf _looks(m).Z < .BH.LoBndZ(m) Then
                                    Decision2 = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision2 = StringTable.ReadString(1119679)
                                ElseIf _looks(m).Z > .BH.HiBndZ(m) Then
                                    Decision2 = StringTable.ReadString(1119716)
                                End If
                            End If
                        End With
                        _cells(5) = Decision2
                        If d < m Then _cells(1) = "" : _cells(5) = ""
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)


                    ' Designs 4 and 7 pair BE with BFE instead of BH, and their row logic is
                    ' identical line for line. Only their decision labels, 1119753 and 1119786,
                    ' differ from the design 2 and 3 labels.
                    Case 4
                        With _looks(d)
                            _cells(0) = m.ToString
                            If .Z <> -1.7E+308 Then _cells(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
                            If _looks(0).AlternativeHypo = 2 Then
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), CaptionText)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), CaptionText)
                            End If
                            _cells(4) = Arrow & ListSamples.FormatNumberValue(.InfoPropsAct(m), PropsActFormat)
                            ' As in the other cases, a strict comparison decides the label. A Z
                            ' landing exactly on either bound keeps the default 1119611.
                            Decision4 = StringTable.ReadString(1119611)
                            If _looks(m).Z = -1.7E+308 Then
                                Decision4 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision4 = StringTable.ReadString(1119753)
                                ElseIf _looks(m).Z < .BFE.LoBndZ(m) Then
                                    Decision4 = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision4 = StringTable.ReadString(1119753)
                                ElseIf _looks(m).Z > .BFE.HiBndZ(m) Then
                                    Decision4 = StringTable.ReadString(1119786)
                                End If
                            End If
                        End With
                        _cells(5) = Decision4
                        If d < m Then _cells(1) = "" : _cells(5) = ""
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)

                    ' Designs 5 and 6 show four boundaries per row, BE, BFE, BH and BFH, with the
                    ' upper or lower member of each chosen by tail. The information fraction moves
                    ' to slot 6 and the decision to slot 7.
                    Case 5, 6
                        With _looks(d)
                            _cells(0) = m.ToString
                            If .Z <> -1.7E+308 Then _cells(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' In the upper tail, BE and BFH supply high bounds while BFE and BH
                            ' supply low bounds. The lower tail swaps every one of them.
                            If _looks(0).AlternativeHypo = 2 Then
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), CaptionText)
                                _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(m)), CaptionText)
                                _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(m)), CaptionText)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), CaptionText)
                                _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(m)), CaptionText)
                                _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(m)), CaptionText)
                            End If
                            _cells(6) = Arrow & ListSamples.FormatNumberValue(.InfoPropsAct(m), PropsActFormat)
                            ' The decision is a two-level test: first where Z sits relative to BFH
                            ' and BFE, then which outer bound it crosses. Any case without a match
                            ' keeps the default label.
                            Decision5 = StringTable.ReadString(1119611)
                            If _looks(m).Z = -1.7E+308 Then
                                Decision5 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' When Z is above BFH.Hi, the label depends on BE and BFE. For
                                ' example, with BFH.Hi = 1.0, BE.Hi = 2.5 and BFE.Lo = 0.3, a Z of
                                ' 2.7 gives 1119819 and a Z of 1.5 gives 1119913. The middle test
                                ' can only match when BFE.Lo lies above BFH.Hi.
                                If _looks(m).Z > .BFH.HiBndZ(m) Then
                                    If _looks(m).Z > .BE.HiBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119819)
                                    ElseIf _looks(m).Z < .BFE.LoBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119866)
                                    Else
                                        Decision5 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(m).Z < .BFE.LoBndZ(m) Then
                                    ' Z is not above BFH.Hi but is below BFE.Lo here. For example,
                                    ' with BH.Lo = -2.0, a Z of -2.3 gives 1119950 and a Z of 0.1
                                    ' gives 1119997.
                                    If _looks(m).Z < .BH.LoBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119950)
                                    Else
                                        Decision5 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    ' Z lies between the two inner bounds here. Only the outer
                                    ' bounds BH and BE can change the label, with BH tested first,
                                    ' and they reuse the design 2 and 3 labels 1119716 and
                                    ' 1119679.
                                    If _looks(m).Z < .BH.LoBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119716)
                                    ElseIf _looks(m).Z > .BE.HiBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            Else
                                ' The lower tail mirrors the upper-tail tree with every comparison
                                ' reversed. For example, with BFH.Lo = -1.0 and BE.Lo = -2.5, a Z
                                ' of -2.7 gives 1119819.
                                If _looks(m).Z < .BFH.LoBndZ(m) Then
                                    If _looks(m).Z < .BE.LoBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119819)
                                    ElseIf _looks(m).Z > .BFE.HiBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119866)
                                    Else
                                        Decision5 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(m).Z > .BFE.HiBndZ(m) Then
                                    If _looks(m).Z > .BH.HiBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119950)
                                    Else
                                        Decision5 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If _looks(m).Z > .BH.HiBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119716)
                                    ElseIf _looks(m).Z < .BE.LoBndZ(m) Then
                                        Decision5 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            End If
                        End With
                        ' The decision lands in slot 7, two slots later than in the six-column
                        ' designs, to match the eight-column header.
                        _cells(7) = Decision5

                        ' Rows after look d lose their Z and decision cells, here in slots 1 and
                        ' 7.
                        If d < m Then _cells(1) = "" : _cells(7) = ""

                        ' All eight cells are appended even when some are Nothing, keeping the
                        ' column positions aligned with the nine-stop ruler.
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)

                    ' This branch is the same as design 4: BE paired with BFE, a six-cell row, and
                    ' labels 1119753 and 1119786.
                    Case 7
                        With _looks(d)
                            _cells(0) = m.ToString
                            If .Z <> -1.7E+308 Then _cells(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
                            If _looks(0).AlternativeHypo = 2 Then
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), CaptionText)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), CaptionText)
                            End If
                            _cells(4) = Arrow & ListSamples.FormatNumberValue(.InfoPropsAct(m), PropsActFormat)
                            Decision7 = StringTable.ReadString(1119611)
                            If _looks(m).Z = -1.7E+308 Then
                                Decision7 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(m).Z > .BE.HiBndZ(m) Then
                                    Decision7 = StringTable.ReadString(1119753)
                                ElseIf _looks(m).Z < .BFE.LoBndZ(m) Then
                                    Decision7 = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(m).Z < .BE.LoBndZ(m) Then
                                    Decision7 = StringTable.ReadString(1119753)
                                ElseIf _looks(m).Z > .BFE.HiBndZ(m) Then
                                    Decision7 = StringTable.ReadString(1119786)
                                End If
                            End If
                        End With

                        _cells(5) = Decision7
                        If d < m Then _cells(1) = "" : _cells(5) = ""
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)

                    ' Designs 8 and 9 repeat the designs 5 and 6 row logic exactly, including the
                    ' four-boundary cell order and the nested decision tree. Design 8 forces
                    ' AlternativeHypo to 2.
                    Case 8, 9
                        With _looks(d)
                            _cells(0) = m.ToString
                            If .Z <> -1.7E+308 Then _cells(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(m)), CaptionText)
                                _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(m)), CaptionText)
                                _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(m)), CaptionText)
                            Else
                                _cells(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(m)), CaptionText)
                                _cells(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(m)), CaptionText)
                                _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(m)), CaptionText)
                                _cells(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(m)), CaptionText)
                            End If
                            _cells(6) = Arrow & ListSamples.FormatNumberValue(.InfoPropsAct(m), PropsActFormat)
                            ' The labels and the branch order match designs 5 and 6, so a change
                            ' to one decision tree must be repeated here.
                            Decision8 = StringTable.ReadString(1119611)
                            If _looks(m).Z = -1.7E+308 Then
                                Decision8 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(m).Z > .BFH.HiBndZ(m) Then
                                    If _looks(m).Z > .BE.HiBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119819)
                                    ElseIf _looks(m).Z < .BFE.LoBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119866)
                                    Else
                                        Decision8 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(m).Z < .BFE.LoBndZ(m) Then
                                    If _looks(m).Z < .BH.LoBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119950)
                                    Else
                                        Decision8 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If _looks(m).Z < .BH.LoBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119716)
                                    ElseIf _looks(m).Z > .BE.HiBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            Else
                                If _looks(m).Z < .BFH.LoBndZ(m) Then
                                    If _looks(m).Z < .BE.LoBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119819)
                                    ElseIf _looks(m).Z > .BFE.HiBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119866)
                                    Else
                                        Decision8 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(m).Z > .BFE.HiBndZ(m) Then
                                    If _looks(m).Z > .BH.HiBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119950)
                                    Else
                                        Decision8 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If _looks(m).Z > .BH.HiBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119716)
                                    ElseIf _looks(m).Z < .BE.LoBndZ(m) Then
                                        Decision8 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            End If
                        End With
                        ' As in designs 5 and 6, the decision goes in slot 7, and rows after look
                        ' d are blanked in slots 1 and 7 before appending.
                        _cells(7) = Decision8
                        If d < m Then _cells(1) = "" : _cells(7) = ""
                        AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)

                End Select
            Next m

            'Write out the Information rates
            If d = _groupCount And _groupCount = _finalStep Then
                ' This footer is written only in the section for the last look, when that look is
                ' also _finalStep. It shows the ratio of the final look's information at the last
                ' look to look 0's information at the same index, between two fixed texts. For
                ' example, 80 over 100 is shown as 0.8 in PropsActFormat.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), PropsActFormat) & StringTable.ReadString(201514), 0, _report, 0)
            End If

            ' The keep-together layout is applied after the footer, so it covers the whole
            ' section, from the title through the rows and the footer.
            AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

    End Class
End Namespace
