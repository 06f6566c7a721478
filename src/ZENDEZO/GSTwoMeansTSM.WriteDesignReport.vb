' Builds a report table in _sheet for one look, p1. On the first pass it writes a title, a summary
' block and two header rows. Each pass of the loop over looks 1 to _groupCount then adds one row.
' A row shows the look number, a Z value, bounds taken from look p1 and converted through
' ConvertZtoT with that look's df, an info proportion, and a decision label chosen by comparing
' look z's Z with those bounds. The design code in _looks(0).GSDesign picks the header text, the
' tab layout and the row builder. Some of these cases change _looks(0).AlternativeHypo before any
' bound is read.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM
    ''' <summary>
    ''' p1 picks the look whose bounds, df and info proportions fill every row. j is reset to zero
    ''' and returns the number of loop passes: _groupCount when that is at least 1, and 0 otherwise.
    ''' </summary>
    Private Sub WriteDesignReport(ByVal p1 As Integer, ByRef j As Integer)
        Dim rt As Reporting2.RulerType
        Dim t As String, q As String
        Dim fk As String
        ' Resetting j along with jj makes the header block run on the first pass only. After that
        ' pass j is at least 1 and jj is 1, so the Or test fails for every later row.
        j = 0
        Dim jj As Integer = 0
        Dim z As Integer, b As String, r As String, f As String
        Dim tmpar() As Integer, s As String
        ReDim tmpar(0) : tmpar(0) = 0
        ' Element 0 of look p1's BE.LoSpentCum is set to zero before any row is written. Nothing
        ' else in this method reads it.
        _looks(p1).BE.LoSpentCum(0) = 0.0#

        ' Look numbers start at 1. Index 0 of _looks supplies design-wide settings and the
        ' footer's denominator. If _groupCount is below 1 the body never runs, so no title,
        ' headers or rows appear, but the footer test and the layout call still run.
        For z = 1 To _groupCount
            If j = 0 Or jj = 0 Then

                jj = 1
                ' The title is a fixed string with the look number appended; for example, p1 = 3
                ' gives that string followed by "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1119271) & p1.ToString(), 0, _sheet)
                ' This summary line shows look p1's InfoMaxVal at index p1, formatted with
                ' _maxValueFormat. The next two lines pass _looks(0).AltHypoStr and _looks(0).SM
                ' through as they are.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(p1).InfoMaxVal(p1), _maxValueFormat), 0, _sheet, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, 3)
                ' Binding rules are added from _looks(0) ahead of the column headers, so they come
                ' before the table in the sheet.
                PlotFrameLayout.AddBindingRules(_looks(0), _sheet)

                ' The design code fixes both the header text and the number of columns. The row
                ' Select below branches on the same codes, so each code needs a matching case in
                ' both places. A code outside 1 to 9 writes no headers here and no rows below, but
                ' j still counts each pass.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Sets seven tab stops for design 1's five columns, followed by seven more
                        ' values in matching positions. Unlike the other designs, this ruler is
                        ' set before the first header row is written.
                        AutoReportModule.SetTabs(rt, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(rt, _sheet)
                        'Column Hdr Level 1
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _sheet)
                        'Column Hdr Level 2
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                    Case 2, 3
                        ' For design 2 the shared _looks(0).AlternativeHypo is forced to 2, so the
                        ' headers and every row read that value. Design 3 keeps whatever value was
                        ' already set.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        'Column Hdr Level 1
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        ' Nine stops plus nine matching values, shared by designs 2, 3, 4 and 7.
                        ' The ruler is set after the first header row, so only the second header
                        ' row and the data rows follow it.
                        AutoReportModule.SetNineTabs(rt, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(rt, _sheet)
                        'Column Hdr Level 2
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                    ' Design 4 uses the same tab layout as designs 2 and 3, but its second header
                    ' row names different columns, matching the BFE bounds its rows use.
                    Case 4
                        'Column Hdr Level 1
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        AutoReportModule.SetNineTabs(rt, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(rt, _sheet)
                        'Column Hdr Level 2
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                    Case 5, 6
                        ' Designs 5 and 8 force AlternativeHypo to 2 in the same way design 2
                        ' does.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        'Column Hdr Level 1
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _sheet)
                        ' When AlternativeHypo is not 2, the two group labels 1119467 and 1119518
                        ' swap places. The bound columns below keep their BE, BFE, BH, BFH order
                        ' either way.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        End If

                        ' Closer tab stops fit the eight columns, 0 to 7, that these designs
                        ' write.
                        AutoReportModule.SetNineTabs(rt, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(rt, _sheet)
                        'Column Hdr Level 2
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                    ' Design 7 writes exactly the same headers and tabs as design 4.
                    Case 7
                        'Column Hdr Level 1
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        AutoReportModule.SetNineTabs(rt, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(rt, _sheet)
                        'Column Hdr Level 2
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                    ' Designs 8 and 9 repeat the header logic of designs 5 and 6 line for line.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        'Column Hdr Level 1
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _sheet)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                        End If

                        AutoReportModule.SetNineTabs(rt, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(rt, _sheet)
                        'Column Hdr Level 2
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)
                End Select
            End If
            ' j is counted before the row is built, so it also counts passes whose design code
            ' matched no case.
            j = j + 1
            ' q is a marker placed before the info value. It appears only on the last row of the
            ' last look, and only when every look is complete. For example, with _groupCount = 4
            ' and _completedLooks = 4 it goes on row 4 when p1 = 4; with _completedLooks = 3 it
            ' never appears.
            If p1 = _groupCount And z = _groupCount And _groupCount = _completedLooks Then
                q = StringTable.ReadString(195739)
            Else : q = ""
            End If
            ' Reallocating gives 21 fresh unset entries for each row, so a column this row leaves
            ' unset carries nothing over from the previous row.
            ReDim _rowValues(20)
            ' This second branch on the design code runs after the header block, so it sees any
            ' AlternativeHypo value that block forced.
            Select Case _looks(0).GSDesign
                Case 1
                    ' Bounds, df and info proportions come from look p1 at index z. The Z column
                    ' value and the decision both use look z's own Z.
                    With _looks(p1)
                        _rowValues(0) = z.ToString
                        ' -1.7E+308 marks a look with no Z. This test checks look p1's Z, so while
                        ' look p1 has none, column 1 stays unset on every row.
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(z).Z, _unitLabel)
                        End If
                        ' With AlternativeHypo 2 the upper BE bound is shown and the test below
                        ' asks whether Z is above it. Otherwise the lower bound is shown and the
                        ' test asks whether Z is below it.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Displayed bounds pass through TenToMissing before ConvertZtoT. The
                            ' comparisons further down convert the raw bound instead.
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(z)), .df(z)), _colorName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(z)), .df(z)), _colorName)
                        End If
                        ' The info proportion gets the q prefix, which is empty on every row
                        ' except the final one described above.
                        _rowValues(3) = q & ListSamples.FormatNumberValue(.InfoPropsAct(z), _infoValueFormat)
                        ' This is the default label when look z has a Z that does not cross BE.
                        ' For example, with AlternativeHypo 2 and a converted BE upper bound of
                        ' 2.4, Z = 2.7 selects 1119628, while Z = 2.1 keeps 1119611. A look with
                        ' no Z gets empty text instead.
                        b = StringTable.ReadString(1119611)
                        If _looks(z).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then b = StringTable.ReadString(1119628)
                            Else
                                If _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then b = StringTable.ReadString(1119628)
                            End If
                        Else
                            b = ""
                        End If
                        _rowValues(4) = b
                        ' For looks after p1, the bound and info columns are kept but the Z and
                        ' decision columns are blanked.
                        If p1 < z Then
                            _rowValues(1) = "" : _rowValues(4) = ""
                        End If
                        ' Design 1 sends five values, matching its five second-level headers. The
                        ' trailing empty string and 0 are passed as they are.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _sheet, "", 0)
                    End With

                ' Designs 2 and 3 add a BH bound on the opposite side. With AlternativeHypo 2 the
                ' row shows BE's upper and BH's lower bound; otherwise BE's lower and BH's upper.
                Case 2, 3
                    With _looks(p1)
                        _rowValues(0) = z.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(z).Z, _unitLabel)
                        End If
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(z)), .df(z)), _colorName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(z)), .df(z)), _colorName)
                        End If
                        _rowValues(4) = q & ListSamples.FormatNumberValue(.InfoPropsAct(z), _infoValueFormat)
                        r = StringTable.ReadString(1119611)
                        ' BE is checked first, so a Z beyond both bounds takes BE's label. For
                        ' example, with AlternativeHypo 2, a BE upper bound of 2.5 and a BH lower
                        ' bound of -0.3: Z = 2.6 gives 1119679, Z = -0.5 gives 1119716, and Z =
                        ' 1.0 keeps 1119611.
                        If _looks(z).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                    r = StringTable.ReadString(1119679)
                                ElseIf _looks(z).Z < ConvertZtoT(.BH.LoBndZ(z), .df(z)) Then
                                    r = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                    r = StringTable.ReadString(1119679)
                                ElseIf _looks(z).Z > ConvertZtoT(.BH.HiBndZ(z), .df(z)) Then
                                    r = StringTable.ReadString(1119716)
                                End If
                            End If
                        Else
                            r = ""
                        End If
                        _rowValues(5) = r
                        ' Rows for looks after p1 blank columns 1 and 5 here.
                        If p1 < z Then
                            _rowValues(1) = "" : _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                    End With

                ' Design 4 pairs BE with BFE instead of BH. Its labels are 1119753 and 1119786,
                ' but the order of checks matches designs 2 and 3.
                Case 4
                    With _looks(p1)
                        _rowValues(0) = z.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(z).Z, _unitLabel)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(z)), .df(z)), _colorName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(z)), .df(z)), _colorName)
                        End If
                        _rowValues(4) = q & ListSamples.FormatNumberValue(.InfoPropsAct(z), _infoValueFormat)
                        ' For example, with AlternativeHypo not 2, a BE lower bound of -2.5 and a
                        ' BFE upper bound of 0.2: Z = -2.7 gives 1119753, Z = 0.6 gives 1119786,
                        ' and Z = -1.0 keeps 1119611.
                        s = StringTable.ReadString(1119611)
                        If _looks(z).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                    s = StringTable.ReadString(1119753)
                                ElseIf _looks(z).Z < ConvertZtoT(.BFE.LoBndZ(z), .df(z)) Then
                                    s = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                    s = StringTable.ReadString(1119753)
                                ElseIf _looks(z).Z > ConvertZtoT(.BFE.HiBndZ(z), .df(z)) Then
                                    s = StringTable.ReadString(1119786)
                                End If
                            End If
                        Else
                            s = ""
                        End If
                        _rowValues(5) = s
                        If p1 < z Then
                            _rowValues(1) = "" : _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                    End With

                ' Columns 2 to 5 hold the BE, BFE, BH and BFH bounds, and the side shown for each
                ' flips with AlternativeHypo. Each row grows to eight values, with the info
                ' proportion in column 6 and the decision in column 7.
                Case 5, 6
                    With _looks(p1)
                        _rowValues(0) = z.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(z).Z, _unitLabel)
                        End If
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(z)), .df(z)), _colorName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(z)), .df(z)), _colorName)
                        End If
                        _rowValues(6) = q & ListSamples.FormatNumberValue(.InfoPropsAct(z), _infoValueFormat)
                        t = StringTable.ReadString(1119611)
                        ' With AlternativeHypo 2, a Z above BFH's upper bound is split three ways:
                        ' above BE's upper bound (1119819), below BFE's lower bound (1119866), or
                        ' neither (1119913). Otherwise, a Z below BFE's lower bound is split by
                        ' BH's lower bound. Failing both, BH's lower bound and then BE's upper
                        ' bound are tested on their own. The other alternative mirrors all of this
                        ' with Hi and Lo swapped and every comparison reversed.
                        If _looks(z).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                ' For example, with BFH upper 0.5, BE upper 2.5 and BFE lower 1.0:
                                ' Z = 2.8 exceeds both 0.5 and 2.5, giving 1119819. Z = 0.8
                                ' exceeds 0.5 but is below 1.0, giving 1119866. Z = 1.6 gives
                                ' 1119913.
                                If _looks(z).Z > ConvertZtoT(.BFH.HiBndZ(z), .df(z)) Then
                                    If _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                        t = StringTable.ReadString(1119819)
                                    ElseIf _looks(z).Z < ConvertZtoT(.BFE.LoBndZ(z), .df(z)) Then
                                        t = StringTable.ReadString(1119866)
                                    Else
                                        t = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(z).Z < ConvertZtoT(.BFE.LoBndZ(z), .df(z)) Then
                                    If _looks(z).Z < ConvertZtoT(.BH.LoBndZ(z), .df(z)) Then
                                        t = StringTable.ReadString(1119950)
                                    Else
                                        t = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(z).Z < ConvertZtoT(.BH.LoBndZ(z), .df(z)) Then
                                    t = StringTable.ReadString(1119716)
                                ElseIf _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                    t = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' This mirrors the branch above. A Z below BFH's lower bound is
                                ' split by BE's lower and BFE's upper bounds, and a Z above BFE's
                                ' upper bound is split by BH's upper bound, in that order.
                                If _looks(z).Z < ConvertZtoT(.BFH.LoBndZ(z), .df(z)) Then
                                    If _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                        t = StringTable.ReadString(1119819)
                                    ElseIf _looks(z).Z > ConvertZtoT(.BFE.HiBndZ(z), .df(z)) Then
                                        t = StringTable.ReadString(1119866)
                                    Else
                                        t = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(z).Z > ConvertZtoT(.BFE.HiBndZ(z), .df(z)) Then
                                    If _looks(z).Z > ConvertZtoT(.BH.HiBndZ(z), .df(z)) Then
                                        t = StringTable.ReadString(1119950)
                                    Else
                                        t = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(z).Z > ConvertZtoT(.BH.HiBndZ(z), .df(z)) Then
                                    t = StringTable.ReadString(1119716)
                                ElseIf _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                    t = StringTable.ReadString(1119679)
                                End If
                            End If
                        Else
                            t = ""
                        End If
                        _rowValues(7) = t
                        ' Rows for looks after p1 blank columns 1 and 7 here.
                        If p1 < z Then
                            _rowValues(1) = "" : _rowValues(7) = ""
                        End If
                        ' Designs 5 and 6 send eight values, matching their eight second-level
                        ' headers.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                    End With
                ' Design 7 rows are built exactly like design 4 rows, with the same columns, bound
                ' sources and labels.
                Case 7
                    With _looks(p1)
                        _rowValues(0) = z.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(z).Z, _unitLabel)
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(z)), .df(z)), _colorName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(z)), .df(z)), _colorName)
                        End If
                        _rowValues(4) = q & ListSamples.FormatNumberValue(.InfoPropsAct(z), _infoValueFormat)
                        f = StringTable.ReadString(1119611)
                        If _looks(z).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                    f = StringTable.ReadString(1119753)
                                ElseIf _looks(z).Z < ConvertZtoT(.BFE.LoBndZ(z), .df(z)) Then
                                    f = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                    f = StringTable.ReadString(1119753)
                                ElseIf _looks(z).Z > ConvertZtoT(.BFE.HiBndZ(z), .df(z)) Then
                                    f = StringTable.ReadString(1119786)
                                End If
                            End If
                        Else
                            f = ""
                        End If
                        _rowValues(5) = f
                        If p1 < z Then
                            _rowValues(1) = "" : _rowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                    End With

                ' Designs 8 and 9 build rows exactly like designs 5 and 6, and design 8 forces
                ' AlternativeHypo to 2 just as design 5 does.
                Case 8, 9
                    With _looks(p1)
                        _rowValues(0) = z.ToString
                        If .Z <> -1.7E+308 Then
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(z).Z, _unitLabel)
                        End If
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(z)), .df(z)), _colorName)
                        Else
                            _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(z)), .df(z)), _colorName)
                            _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(z)), .df(z)), _colorName)
                            _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(z)), .df(z)), _colorName)
                        End If
                        _rowValues(6) = q & ListSamples.FormatNumberValue(.InfoPropsAct(z), _infoValueFormat)
                        ' fk goes through the same nested checks and labels as t does in designs 5
                        ' and 6.
                        fk = StringTable.ReadString(1119611)
                        If _looks(z).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(z).Z > ConvertZtoT(.BFH.HiBndZ(z), .df(z)) Then
                                    If _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                        fk = StringTable.ReadString(1119819)
                                    ElseIf _looks(z).Z < ConvertZtoT(.BFE.LoBndZ(z), .df(z)) Then
                                        fk = StringTable.ReadString(1119866)
                                    Else
                                        fk = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(z).Z < ConvertZtoT(.BFE.LoBndZ(z), .df(z)) Then
                                    If _looks(z).Z < ConvertZtoT(.BH.LoBndZ(z), .df(z)) Then
                                        fk = StringTable.ReadString(1119950)
                                    Else
                                        fk = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(z).Z < ConvertZtoT(.BH.LoBndZ(z), .df(z)) Then
                                    fk = StringTable.ReadString(1119716)
                                ElseIf _looks(z).Z > ConvertZtoT(.BE.HiBndZ(z), .df(z)) Then
                                    fk = StringTable.ReadString(1119679)
                                End If
                            Else
                                If _looks(z).Z < ConvertZtoT(.BFH.LoBndZ(z), .df(z)) Then
                                    If _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                        fk = StringTable.ReadString(1119819)
                                    ElseIf _looks(z).Z > ConvertZtoT(.BFE.HiBndZ(z), .df(z)) Then
                                        fk = StringTable.ReadString(1119866)
                                    Else
                                        fk = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(z).Z > ConvertZtoT(.BFE.HiBndZ(z), .df(z)) Then
                                    If _looks(z).Z > ConvertZtoT(.BH.HiBndZ(z), .df(z)) Then
                                        fk = StringTable.ReadString(1119950)
                                    Else
                                        fk = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(z).Z > ConvertZtoT(.BH.HiBndZ(z), .df(z)) Then
                                    fk = StringTable.ReadString(1119716)
                                ElseIf _looks(z).Z < ConvertZtoT(.BE.LoBndZ(z), .df(z)) Then
                                    fk = StringTable.ReadString(1119679)
                                End If
                            End If
                        Else
                            fk = ""
                        End If
                        _rowValues(7) = fk
                        If p1 < z Then
                            _rowValues(1) = "" : _rowValues(7) = ""
                        End If
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                    End With
            End Select

        Next

        ' This uses the same condition as the q marker without the row test, so the footer appears
        ' only for the final look and only once all looks are complete.
        If p1 = _groupCount And _groupCount = _completedLooks Then
            Dim cum As String = StringTable.ReadString(1120034)
            ' Divides the last look's InfoVal at index _groupCount by _looks(0)'s InfoVal at the
            ' same index. The result is formatted with _infoValueFormat and placed between two
            ' fixed strings; for example, 105 over 100 prints 1.05 in that format.
            AutoReportModule.AddFooterText(cum & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _infoValueFormat) & StringTable.ReadString(201514), 0, _sheet, 0)
        End If
        ' The keep-together layout runs on the whole sheet after the footer, on every call,
        ' including calls that wrote no rows. Its numeric arguments are passed as they are.
        AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
