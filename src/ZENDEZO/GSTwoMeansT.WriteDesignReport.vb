' Writes one block of a report for the look numbered ColNum: a title and summary lines, then a
' table with one row per stage from 1 to MaxStageIndex whose columns depend on the design code in
' _looks(0).GSDesign, then an optional footer and a keep-together layout. Design-wide settings
' (GSDesign, AlternativeHypo, AltHypoStr and the footer denominator) are read from _looks(0).
' Bounds, the df array and InfoPropsAct come from _looks(ColNum), and the Z shown in each row
' comes from _looks(i). Bound cells are probabilities from NormalCdf, observed cells use
' StudentTCdf, and the decision cell compares each Z with bounds passed through ConvertZtoT.
' Designs 2, 5 and 8 overwrite _looks(0).AlternativeHypo with 2 as a lasting side effect, and
' everything is written into the shared _report in call order.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT


    ''' <summary>
    ''' Row is ByRef: on return it holds the number of table rows written. That is MaxStageIndex in
    ''' the table mode, and 0 in the other mode or when MaxStageIndex is below 1. ColNum picks the
    ''' look whose bounds fill the table and also the last stage whose observed values are shown.
    ''' Rows for later stages keep their bound cells but have their observed and decision cells
    ''' blanked.
    ''' </summary>
    Private Sub WriteDesignReport(ByVal ColNum As Integer, ByRef Row As Integer)
        ' Local tab ruler that SetTabs or SetNineTabs fills and ApplyRulerJustifications applies
        ' to _report. It only shares its name with the design code read from _looks(0).GSDesign
        ' below.
        Dim GSDesign As Reporting2.RulerType
        Dim LookMark As String
        Dim ObsRow As Integer
        Dim SpentZPast() As Integer
        Dim PhiZ As Double
        Dim i As Integer
        Dim TempStr1, TempStr2, TempStr3, TempStr4, TempStr5, TempStr6 As String

        ' _reportMode 0 writes the full per-stage table. Any other value writes only a title and a
        ' short text block, then reaches the same layout call at the end.
        If _reportMode = 0 Then
            ' Row and ObsRow both start at 0, so the header test inside the loop fires on the
            ' first pass only.
            Row = 0
            ObsRow = 0
            _looks(ColNum).BE.LoSpentCum(0) = 0
            SpentZPast = New Integer() {0}
            ' One pass per stage. i is the row's stage number, the index into every per-stage
            ' array (df, the bound arrays, InfoPropsAct) and the index into _looks for the
            ' observed Z. With MaxStageIndex below 1 no header and no rows are written.
            For i = 1 To MaxStageIndex
                ' True only on the first pass, because ObsRow is set to 1 inside this block and
                ' Row is incremented right after it. The title, summary lines and column headings
                ' therefore appear once, above the rows.
                If Row = 0 Or ObsRow = 0 Then
                    ObsRow = 1
                    ' The title is the string-table text with ColNum appended, e.g. ColNum 3 adds
                    ' "3" to the end.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & ColNum.ToString(), 0, _report)
                    ' The summary value is InfoMaxVal(ColNum) of the ColNum look, formatted with
                    ' MaxValFormat.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(ColNum).InfoMaxVal(ColNum), MaxValFormat), 0, _report, 3)
                    ' AltHypoStr always comes from _looks(0), the look that holds the design code,
                    ' and not from the ColNum look.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                    ' Binding rules are built from _looks(0) and written to _report before the
                    ' footer text and the column headings.
                    PlotFrameLayout.AddBindingRules(_looks(0), _report)
                    ' This footer text is added during the header pass, before any data row
                    ' exists.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _report, 0)
                    ' The header layout follows the design code. Codes outside 1 to 9 write no
                    ' headings here and no rows in the row Select below, yet Row still counts
                    ' every pass.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Design 1 uses seven tab stops at the listed positions, followed by
                            ' seven flags that ApplyRulerJustifications applies. Its rows fill
                            ' five cells.
                            AutoReportModule.SetTabs(GSDesign, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _report)
                            ' Two heading lines: a group line, then five column labels that line
                            ' up with the five RowBuffer cells appended for design 1.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' Designs 2 and 3 share a six-cell table. Design 2 also forces
                        ' AlternativeHypo to 2, and that value stays on _looks(0) for the rest of
                        ' this call and after it.
                        Case 2, 3
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' Here the group heading is written before SetNineTabs runs, whereas
                            ' design 1 sets its tabs first.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            ' Nine tab positions and nine flags are set, although the rows for
                            ' this design fill six cells.
                            AutoReportModule.SetNineTabs(GSDesign, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _report)
                            ' Six column labels that match RowBuffer(0) to RowBuffer(5) of the
                            ' design 2 and 3 rows.
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' Design 4 header. Design 7 repeats it call for call, so the two stay
                        ' identical only if they are edited together.
                        Case 4
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.SetNineTabs(GSDesign, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' Designs 5 and 6 share a nine-cell table built from four bound sets.
                        ' Design 5 forces AlternativeHypo to 2, as designs 2 and 8 do.
                        Case 5, 6
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The two group labels trade places with the tested side. With
                            ' AlternativeHypo 2, 1120710 takes the first label slot and 1120747
                            ' the last; any other value reverses them.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                            End If
                            ' Second heading line over the nine columns, with 1120784 appearing
                            ' twice, once above each group of columns.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            ' Tab stops sit closer together than in the six-cell designs so that
                            ' nine cells fit, and every middle stop gets the same flag.
                            AutoReportModule.SetNineTabs(GSDesign, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _report)
                            ' InvokeWithArguments takes nine label pairs, one for each RowBuffer
                            ' cell 0 to 8 appended for these designs.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' Design 7 header, identical to design 4's.
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.SetNineTabs(GSDesign, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                        ' Designs 8 and 9 repeat the design 5 and 6 header. Design 8 forces
                        ' AlternativeHypo to 2.
                        Case 8, 9
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.SetNineTabs(GSDesign, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(GSDesign, _report)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    End Select
                End If
                ' Row is counted after the header test, so at the end of the loop it equals the
                ' number of passes, which the caller receives through the ByRef argument.
                Row += 1
                ' The mark prefixes the InfoPropsAct cell only on the last row of the last look,
                ' and only when MaxStageIndex has reached TopStageCount. E.g. with both at 4,
                ' ColNum 4 marks row 4 and ColNum 3 marks nothing.
                If ColNum = MaxStageIndex And i = MaxStageIndex And MaxStageIndex = TopStageCount Then
                    LookMark = StringTable.ReadString(195739)
                Else
                    LookMark = ""
                End If
                ' RowBuffer is a field, not a local. It gets a fresh 21-slot array (indices 0 to
                ' 20) for each row, so no cell carries over from the row before. Cells that a
                ' branch skips stay Nothing and are passed to AppendValues that way.
                RowBuffer = New Object(20) {}
                ' Row content follows the same design code as the header. Each branch reads bounds
                ' and df from the ColNum look through With, and the observed Z from _looks(i).
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside With, a leading dot means _looks(ColNum). _looks(i) is written
                        ' out in full because each row shows the Z of its own stage while using
                        ' the ColNum look's bounds.
                        With _looks(ColNum)
                            RowBuffer(0) = i.ToString()
                            ' AlternativeHypo 2 selects the upper side, with upper-tail
                            ' probabilities and HiBndZ. Any other value selects the lower side,
                            ' with LoBndZ.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' The observed cell is filled only when the ColNum look's Z is not
                                ' -1.7E+308. Otherwise it stays Nothing in every row of this look.
                                If .Z <> -1.7E+308 Then
                                    ' A row whose own Z equals -1.7E+308 shows that value
                                    ' formatted with _exportPath instead of a probability.
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        ' Upper-tail observed probability. E.g. if StudentTCdf
                                        ' returns 0.98 for this Z and .df(i), the cell shows 0.02
                                        ' formatted with _chartHeading.
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(i).Z, .df(i)), _chartHeading)
                                    End If
                                End If
                                ' The bound cell takes BE's HiBndZ for this stage and turns it
                                ' into an upper-tail normal probability.
                                PhiZ = .BE.HiBndZ(i)
                                ' A bound exactly equal to plus or minus _epsilon is not
                                ' converted; its cell shows -1.7E+308 formatted with _resultText.
                                ' Any other bound is converted, e.g. 1.96 gives 1 -
                                ' NormalCdf(1.96), about 0.025.
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            Else
                                ' On the lower side the observed cell uses StudentTCdf(Z, df)
                                ' directly, with the same -1.7E+308 handling as the upper side.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(i).Z, .df(i)), _chartHeading)
                                    End If
                                End If
                                ' The lower bound cell uses LoBndZ, e.g. -1.96 gives
                                ' NormalCdf(-1.96), about 0.025. Symmetric bounds therefore print
                                ' the same probability on either side.
                                PhiZ = .BE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            End If
                            ' Information cell: InfoPropsAct of the ColNum look for stage i,
                            ' formatted with ValFormat and prefixed by LookMark on the marked row.
                            RowBuffer(3) = LookMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), ValFormat)
                            ' The decision text starts as the default entry and is replaced only
                            ' when Z crosses the bound on the tested side.
                            TempStr1 = StringTable.ReadString(1119611)
                            ' A -1.7E+308 Z leaves the decision cell empty. On the upper side Z
                            ' must exceed HiBndZ after ConvertZtoT with .df(i); on the lower side
                            ' it must fall below LoBndZ after the same conversion. E.g. with a
                            ' converted upper bound of 2.05, Z 2.3 gets entry 1119628 and Z 1.8
                            ' keeps the default.
                            If _looks(i).Z = -1.7E+308 Then
                                TempStr1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                    TempStr1 = StringTable.ReadString(1119628)
                                End If
                            ElseIf _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                TempStr1 = StringTable.ReadString(1119628)
                            End If
                            RowBuffer(4) = TempStr1
                            ' Stages after ColNum have no observed values to show for this look.
                            ' Their observed and decision cells are blanked while the bound and
                            ' information cells stay, e.g. ColNum 2 with four stages blanks those
                            ' cells in rows 3 and 4.
                            If ColNum < i Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                            End If
                            ' Five cells, matching the five column labels written for design 1.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _report, "", 0)
                        End With
                    ' Designs 2 and 3 show an observed probability based on |Z|, then one bound
                    ' cell from BE and one from BH, on opposite sides.
                    Case 2, 3
                        With _looks(ColNum)
                            RowBuffer(0) = i.ToString()
                            ' This is set again on every row. Since the header pass already set it
                            ' on the first pass, the value is 2 for all rows of design 2.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The observed cell is filled only when the ColNum look's Z is not
                            ' -1.7E+308. A row whose own Z is -1.7E+308 prints that value
                            ' formatted with _exportPath.
                            If .Z <> -1.7E+308 Then
                                If _looks(i).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                Else
                                    ' Because of |Z|, Z values of -2.3 and 2.3 print the same 1 -
                                    ' StudentTCdf(2.3, df) whatever AlternativeHypo is.
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(i).Z), .df(i)), _chartHeading)
                                End If
                            End If
                            ' The side flips the bound pairing. With AlternativeHypo 2, BE gives
                            ' an upper HiBndZ cell and BH gives a lower LoBndZ cell; otherwise BE
                            ' gives LoBndZ and BH gives HiBndZ. Each bound becomes the tail beyond
                            ' it, so bounds far from zero print small probabilities in both cells.
                            If _looks(0).AlternativeHypo = 2 Then
                                PhiZ = .BE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BH.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            Else
                                PhiZ = .BE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BH.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            End If
                            ' The information cell moves to index 4 because this table has two
                            ' bound cells.
                            RowBuffer(4) = LookMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), ValFormat)
                            ' BE is tested before BH, so a Z past both bounds gets BE's text
                            ' 1119679, and BH's text 1119716 appears only when the BE test fails.
                            ' E.g. upper side, converted BE high 2.5 and BH low -0.5: Z 2.7 gets
                            ' 1119679, Z -1.0 gets 1119716 and Z 1.0 keeps the default.
                            TempStr2 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                TempStr2 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                    TempStr2 = StringTable.ReadString(1119679)
                                ElseIf _looks(i).Z < ConvertZtoT(.BH.LoBndZ(i), .df(i)) Then
                                    TempStr2 = StringTable.ReadString(1119716)
                                End If
                            ElseIf _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                TempStr2 = StringTable.ReadString(1119679)
                            ElseIf _looks(i).Z > ConvertZtoT(.BH.HiBndZ(i), .df(i)) Then
                                TempStr2 = StringTable.ReadString(1119716)
                            End If
                            RowBuffer(5) = TempStr2
                            ' Stages after ColNum blank observed cell 1 and decision cell 5.
                            If ColNum < i Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If
                            ' Six cells, matching the six labels of the design 2 and 3 header.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                        End With
                    ' Design 4 pairs BE with BFE in place of BH. Design 7 below is the same code
                    ' with TempStr5 in place of TempStr3, so edits here must be repeated there.
                    Case 4
                        With _looks(ColNum)
                            RowBuffer(0) = i.ToString()
                            ' The observed cell works as in design 1, using the signed Z and the
                            ' tail chosen by AlternativeHypo. Unlike designs 2 and 3, this case
                            ' never forces AlternativeHypo.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(i).Z, .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                ' The second bound cell reads BFE's LoBndZ and converts it with 1
                                ' - NormalCdf, the same form as the BE cell above it.
                                PhiZ = .BFE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(i).Z, .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                ' On the lower side the BFE cell reads HiBndZ and converts it with
                                ' NormalCdf directly, the same form as the BE cell above it.
                                PhiZ = .BFE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            End If
                            RowBuffer(4) = LookMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), ValFormat)
                            ' Decisions follow the design 2 and 3 pattern, with BFE in BH's place
                            ' and texts 1119753 and 1119786. BE is checked first, so it wins when
                            ' Z is past both bounds.
                            TempStr3 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                TempStr3 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                    TempStr3 = StringTable.ReadString(1119753)
                                ElseIf _looks(i).Z < ConvertZtoT(.BFE.LoBndZ(i), .df(i)) Then
                                    TempStr3 = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                TempStr3 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z > ConvertZtoT(.BFE.HiBndZ(i), .df(i)) Then
                                TempStr3 = StringTable.ReadString(1119786)
                            End If
                            RowBuffer(5) = TempStr3
                            ' Blanks the observed and decision cells for stages after ColNum.
                            If ColNum < i Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                        End With
                    ' Designs 5 and 6 fill nine cells: two observed cells (1 and 4), four bound
                    ' cells (2, 3, 5, 6) drawn from BE, BFE, BH and BFH, then the information and
                    ' decision cells. Designs 8 and 9 repeat this code with TempStr6.
                    Case 5, 6
                        With _looks(ColNum)
                            RowBuffer(0) = i.ToString()
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' Upper side: cell 1 is the StudentTCdf tail beyond |Z|, and cells 2
                            ' and 3 come from BE high and BFE low, as in design 4.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(i).Z), .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                ' The second observed cell is NormalCdf at |Z| with nothing
                                ' subtracted, so |Z| 1.96 prints about 0.975. The lower side
                                ' prints 1 - NormalCdf(|Z|) in this cell instead.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), _chartHeading)
                                    End If
                                End If
                                ' Cells 5 and 6 come from BH low and BFH high, both as plain
                                ' NormalCdf, e.g. a bound of -1.96 prints about 0.025 and 1.96
                                ' about 0.975.
                                PhiZ = .BH.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFH.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            Else
                                ' The lower side mirrors the upper. BE low and BFE high use plain
                                ' NormalCdf, the second observed cell uses 1 - NormalCdf(|Z|), and
                                ' BH high and BFH low use 1 - NormalCdf. Cell 1 here is
                                ' StudentTCdf at |Z|, not at the signed Z.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(i).Z), .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BH.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFH.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            End If
                            ' The information cell sits at index 7, just before the decision cell
                            ' at 8.
                            RowBuffer(7) = LookMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), ValFormat)
                            TempStr4 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                TempStr4 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Upper-side decisions come from a fixed order of tests on
                                ' converted bounds. First: is Z above BFH high? If so, Z above BE
                                ' high gives 1119819, Z below BFE low gives 1119866, and anything
                                ' else gives 1119913. If not, Z below BFE low gives 1119950 when
                                ' it is also below BH low and 1119997 otherwise. Remaining rows
                                ' get 1119716 below BH low, 1119679 above BE high, or keep the
                                ' default.
                                If _looks(i).Z > ConvertZtoT(.BFH.HiBndZ(i), .df(i)) Then
                                    If _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                        TempStr4 = StringTable.ReadString(1119819)
                                    ElseIf _looks(i).Z < ConvertZtoT(.BFE.LoBndZ(i), .df(i)) Then
                                        TempStr4 = StringTable.ReadString(1119866)
                                    Else
                                        TempStr4 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i).Z < ConvertZtoT(.BFE.LoBndZ(i), .df(i)) Then
                                    ' E.g. with converted bounds BE high 2.5, BFH high 1.0, BFE
                                    ' low 0.5 and BH low -2.0: Z 1.2 passes the BFH test but
                                    ' neither inner test and gets 1119913. Z 0.3 fails the BFH
                                    ' test and falls below BFE low but not BH low, so it gets
                                    ' 1119997.
                                    If _looks(i).Z < ConvertZtoT(.BH.LoBndZ(i), .df(i)) Then
                                        TempStr4 = StringTable.ReadString(1119950)
                                    Else
                                        TempStr4 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i).Z < ConvertZtoT(.BH.LoBndZ(i), .df(i)) Then
                                    TempStr4 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                    TempStr4 = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' The lower side mirrors the upper. The first test is whether Z is
                                ' below BFH low, and every comparison and every Hi/Lo choice is
                                ' flipped, while the same texts appear in the same positions.
                                If _looks(i).Z < ConvertZtoT(.BFH.LoBndZ(i), .df(i)) Then
                                    If _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                        TempStr4 = StringTable.ReadString(1119819)
                                    ElseIf _looks(i).Z > ConvertZtoT(.BFE.HiBndZ(i), .df(i)) Then
                                        TempStr4 = StringTable.ReadString(1119866)
                                    Else
                                        TempStr4 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i).Z > ConvertZtoT(.BFE.HiBndZ(i), .df(i)) Then
                                    If _looks(i).Z > ConvertZtoT(.BH.HiBndZ(i), .df(i)) Then
                                        TempStr4 = StringTable.ReadString(1119950)
                                    Else
                                        TempStr4 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i).Z > ConvertZtoT(.BH.HiBndZ(i), .df(i)) Then
                                    TempStr4 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                    TempStr4 = StringTable.ReadString(1119679)
                                End If
                            End If
                            RowBuffer(8) = TempStr4
                            ' Three cells are blanked for stages after ColNum: both observed cells
                            ' and the decision cell.
                            If ColNum < i Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                                RowBuffer(8) = ""
                            End If
                            ' Nine cells, matching the nine labels of the design 5 and 6 header.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, _report, "", 0)
                        End With
                    ' Design 7 rows are identical to design 4's, apart from using TempStr5.
                    Case 7
                        With _looks(ColNum)
                            RowBuffer(0) = i.ToString()
                            ' Design 7 never forces AlternativeHypo and uses whatever value
                            ' _looks(0) already holds.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(i).Z, .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(i).Z, .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            End If
                            RowBuffer(4) = LookMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), ValFormat)
                            TempStr5 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                TempStr5 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                    TempStr5 = StringTable.ReadString(1119753)
                                ElseIf _looks(i).Z < ConvertZtoT(.BFE.LoBndZ(i), .df(i)) Then
                                    TempStr5 = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                TempStr5 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z > ConvertZtoT(.BFE.HiBndZ(i), .df(i)) Then
                                TempStr5 = StringTable.ReadString(1119786)
                            End If
                            RowBuffer(5) = TempStr5
                            If ColNum < i Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                        End With
                    ' Designs 8 and 9 repeat the design 5 and 6 row code with TempStr6, with
                    ' design 8 forcing AlternativeHypo to 2. Both copies must change together to
                    ' keep the two tables alike.
                    Case 8, 9
                        With _looks(ColNum)
                            RowBuffer(0) = i.ToString()
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The upper and lower cell formulas match designs 5 and 6 cell for
                            ' cell.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(i).Z), .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BH.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFH.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(i).Z), .df(i)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BE.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFE.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), _chartHeading)
                                    End If
                                End If
                                PhiZ = .BH.HiBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                                PhiZ = .BFH.LoBndZ(i)
                                If PhiZ = _epsilon Or PhiZ = -_epsilon Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _resultText)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(PhiZ), _chartHeading)
                                End If
                            End If
                            RowBuffer(7) = LookMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), ValFormat)
                            ' The decision tests run in the same order as for designs 5 and 6, so
                            ' the example traced there applies here unchanged.
                            TempStr6 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                TempStr6 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > ConvertZtoT(.BFH.HiBndZ(i), .df(i)) Then
                                    If _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                        TempStr6 = StringTable.ReadString(1119819)
                                    ElseIf _looks(i).Z < ConvertZtoT(.BFE.LoBndZ(i), .df(i)) Then
                                        TempStr6 = StringTable.ReadString(1119866)
                                    Else
                                        TempStr6 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i).Z < ConvertZtoT(.BFE.LoBndZ(i), .df(i)) Then
                                    If _looks(i).Z < ConvertZtoT(.BH.LoBndZ(i), .df(i)) Then
                                        TempStr6 = StringTable.ReadString(1119950)
                                    Else
                                        TempStr6 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i).Z < ConvertZtoT(.BH.LoBndZ(i), .df(i)) Then
                                    TempStr6 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z > ConvertZtoT(.BE.HiBndZ(i), .df(i)) Then
                                    TempStr6 = StringTable.ReadString(1119679)
                                End If
                            Else
                                If _looks(i).Z < ConvertZtoT(.BFH.LoBndZ(i), .df(i)) Then
                                    If _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                        TempStr6 = StringTable.ReadString(1119819)
                                    ElseIf _looks(i).Z > ConvertZtoT(.BFE.HiBndZ(i), .df(i)) Then
                                        TempStr6 = StringTable.ReadString(1119866)
                                    Else
                                        TempStr6 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i).Z > ConvertZtoT(.BFE.HiBndZ(i), .df(i)) Then
                                    If _looks(i).Z > ConvertZtoT(.BH.HiBndZ(i), .df(i)) Then
                                        TempStr6 = StringTable.ReadString(1119950)
                                    Else
                                        TempStr6 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i).Z > ConvertZtoT(.BH.HiBndZ(i), .df(i)) Then
                                    TempStr6 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z < ConvertZtoT(.BE.LoBndZ(i), .df(i)) Then
                                    TempStr6 = StringTable.ReadString(1119679)
                                End If
                            End If
                            RowBuffer(8) = TempStr6
                            ' Blanks both observed cells and the decision cell for stages after
                            ' ColNum.
                            If ColNum < i Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                                RowBuffer(8) = ""
                            End If
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, _report, "", 0)
                        End With
                End Select
            Next
            ' The closing footer appears only for the last look, once MaxStageIndex equals
            ' TopStageCount. This is the same condition that places LookMark on the last row.
            If ColNum = MaxStageIndex And MaxStageIndex = TopStageCount Then
                ' The footer ratio is InfoVal at the last stage of the last look divided by
                ' InfoVal at that stage of _looks(0), e.g. 1.15 over 1.0 prints 1.15 with
                ' ValFormat. A zero denominator gives an infinite or NaN Double, not an exception.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(MaxStageIndex).InfoVal(MaxStageIndex) / _looks(0).InfoVal(MaxStageIndex), ValFormat) & StringTable.ReadString(201514), 0, _report, 0)
            End If
        Else
            Dim i1 As Integer = 0
            ' No table rows are written in this mode, so the caller receives Row as 0.
            Row = 0
            i1 = 1
            ' Same title as the table mode, so the block for every look starts the same way.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & ColNum.ToString(), 0, _report)
            ' A blank line, then a single string-table line, stand in place of the table.
            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120835), 0, _report, 3)
        End If
        ' Runs after either branch and applies the keep-together layout, with fixed alignment,
        ' precision and float arguments, to everything written for this look.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


End Class
End Namespace
