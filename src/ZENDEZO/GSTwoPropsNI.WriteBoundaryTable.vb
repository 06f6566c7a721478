' Writes the boundary table for one look (GSNumber) into Report: a header block, then one row for
' each look from 1 to EntryCount, then an optional footnote and a final layout call. The column
' layout for both headings and rows is chosen by _looks(0).GSDesign (1 to 9). Each design turns Z
' statistics and stored Z bounds into normal tail probabilities with
' DistributionFunctions.NormalCdf and formats them with ListSamples.FormatNumberValue. _looks(0)
' holds design-wide settings, _looks(GSNumber) supplies the bounds and information proportions for
' every row, and _looks(j) supplies each row's observed Z. The method also writes back into
' _looks: it zeroes BE.LoSpentCum(0) of the table's look and, for designs 2, 5 and 8, sets
' _looks(0).AlternativeHypo to 2, and that change stays after the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

    ''' <summary>
    ''' Line is reset to 0 and raised by one on every loop pass, including passes that Case Else
    ''' skips. The caller therefore gets EntryCount back, or 0 when EntryCount is below 1. The table
    ''' is built for look GSNumber, but it covers every look up to EntryCount, so later looks show
    ''' only their planned values.
    ''' </summary>
    Private Sub WriteBoundaryTable(ByVal GSNumber As Integer, ByRef Line As Integer)

        ' The ruler is declared empty and is filled only inside the header Select Case by SetTabs
        ' or SetNineTabs; a design outside 1 to 9 never fills or applies it.
        Dim GSDscr As Reporting2.RulerType

        ' Line and l both start at 0, which makes the first pass write the header block. After
        ' that, l is 1 and Line is at least 1, so the header appears once per call, above row 1.
        Line = 0
        Dim l As Integer = 0
        ' Sets the first LoSpentCum entry on the BE bounds of the table's look to 0.0 before any
        ' row is built. Nothing in this method reads LoSpentCum afterwards, so the value is left
        ' for other code.
        _looks(GSNumber).BE.LoSpentCum(0) = 0.0
        For j As Integer = 1 To EntryCount
            If Line = 0 Or l = 0 Then
                l = 1
                ' The title is a string-table entry followed by the decimal text of GSNumber; for
                ' example, GSNumber 3 gives a title ending in "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & GSNumber.ToString, 0, Report)
                ' InfoMaxVal is indexed by GSNumber on the GSNumber look itself and formatted with
                ' InfoFormat, so the header reflects the table's own look rather than the final
                ' one.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(GSNumber).InfoMaxVal(GSNumber), InfoFormat), 0, Report, 3)
                ' AltHypoStr and NIM come from _looks(0), the shared settings entry, and are
                ' passed through to the report without any formatting here.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Report, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), Report)
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Report, 0)
                ' This header Select must stay in step with the row Select below. Design 1 gets
                ' five columns, designs 2, 3, 4 and 7 get six, and designs 5, 6, 8 and 9 get nine.
                ' Adding a cell on one side without the other misaligns headings and values.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Seven tab positions are followed by seven 0/1 values that pair with them
                        ' one to one. The ruler is applied right away, so both heading rows below
                        ' are laid out on it.
                        AutoReportModule.SetTabs(GSDscr, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(GSDscr, Report)
                        ' Design 1 writes two heading rows: a partial first row and a five-label
                        ' second row that lines up with the five cells written per look.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 2, 3
                        ' Setting AlternativeHypo on shared _looks(0) here makes design 2 behave
                        ' as AlternativeHypo 2 for both headings and rows. The row loop repeats
                        ' the same assignment for each row.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' For designs 2 and 3 the first heading row is written before SetNineTabs
                        ' and ApplyRulerJustifications, and the six-label second row is written
                        ' after them.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        ' Nine tab positions are followed by nine 0/1 values, again paired one to
                        ' one; the first argument matches the count of positions that follow.
                        AutoReportModule.SetNineTabs(GSDscr, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(GSDscr, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 4
                        ' Designs 4 and 7 share this heading block. It differs from designs 2 and
                        ' 3 only in the third and fourth labels of the second row, matching the
                        ' BFE bound cell their rows use.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(GSDscr, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(GSDscr, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 5, 6
                        ' Design 5 is forced to AlternativeHypo 2 just as design 2 is; design 6
                        ' keeps whatever value _looks(0) already holds.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' This extra top heading row places entry 1120710 in the second slot and
                        ' 1120747 in the fifth when AlternativeHypo is 2, and swaps them
                        ' otherwise. The row cells below also swap tails between the two settings.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                        End If
                        ' The second heading row repeats the same label pair twice, over the two
                        ' groups of bound columns in the nine-cell row.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        ' The nine positions are packed closer than in designs 2 to 4 to fit nine
                        ' cells, and the 0/1 pattern differs from the six-column layout.
                        AutoReportModule.SetNineTabs(GSDscr, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(GSDscr, Report)
                        ' InvokeWithArguments receives nine labels, one per cell written by
                        ' AppendValues for designs 5, 6, 8 and 9.
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 7
                        ' Design 7 repeats design 4's heading block exactly.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(GSDscr, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(GSDscr, Report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    Case 8, 9
                        ' Design 8 is forced to AlternativeHypo 2, mirroring design 5; design 9
                        ' keeps the stored value.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                        End If
                        ' These heading rows are identical to those of designs 5 and 6.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        AutoReportModule.SetNineTabs(GSDscr, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(GSDscr, Report)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                End Select
            End If
            ' Line is counted before the row is built, so a pass that later hits Case Else still
            ' adds to the count returned to the caller.
            Line += 1

            Dim k As String
            ' The marker k goes only on the last row, and only when the table is for the final
            ' look and EntryCount equals BaseIndex. For example, with EntryCount = BaseIndex = 4
            ' and GSNumber = 4, row 4 gets the prefix; with GSNumber = 3, no row does. The And
            ' operators evaluate all three comparisons.
            If GSNumber = EntryCount And j = EntryCount And EntryCount = BaseIndex Then
                k = StringTable.ReadString(195739)
            Else
                k = ""
            End If

            'Array for output
            RowBuffer = New Object(20) {}
            ' RowBuffer was just replaced by a fresh 21-slot array, so any cell not assigned for
            ' this row stays Nothing instead of carrying a value from the previous row. This
            ' happens to cell 1 when the table look's Z is the -1.7E+308 sentinel.
            Select Case _looks(0).GSDesign
                Case 1
                    ' Inside With, .Z, .BE and .InfoPropsAct belong to the table's look GSNumber,
                    ' while _looks(j) is the look for this row. Every bound is read at index j
                    ' from the GSNumber look.
                    With _looks(GSNumber)
                        RowBuffer(0) = j.ToString
                        ' With AlternativeHypo 2, values are shown as upper-tail probabilities, 1
                        ' - NormalCdf(z); for example, Z = 1.96 gives about 0.025. Otherwise they
                        ' are lower-tail, NormalCdf(z), where Z = -1.96 gives about 0.025.
                        If _looks(0).AlternativeHypo = 2 Then
                            'Get the high end of the interval in terms of the proportion
                            'as the number of sample subjects in the control and treatment
                            'arms may be different
                            If .Z <> -1.7E+308 Then
                                ' The observed cell is filled only when the table look's own Z is
                                ' not the -1.7E+308 sentinel. A row whose own Z is the sentinel
                                ' passes that raw value to the Units format instead of a
                                ' probability.
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(j).Z), Footnote)
                                End If
                            End If
                            ' A bound equal to _missingValue or its negative is not converted.
                            ' Instead the sentinel -1.7E+308 is formatted with Category; otherwise
                            ' the bound goes through the same tail as the observed cell.
                            Dim EHigh As Double = .BE.HiBndZ(j)
                            If EHigh = _missingValue Or EHigh = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(EHigh), Footnote)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(j).Z), Footnote)
                                End If
                            End If
                            ' This mirrors the upper-tail branch: the BE lower bound is shown as
                            ' NormalCdf, so it is comparable with the lower-tail observed value in
                            ' cell 1.
                            Dim ELow As Double = .BE.LoBndZ(j)
                            If ELow = _missingValue Or ELow = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(ELow), Footnote)
                            End If
                        End If
                        ' The information proportion of look j is read from the table's look and
                        ' formatted with PropsFormat; k is an empty prefix on every row except the
                        ' one picked above.
                        RowBuffer(3) = k & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                        ' The decision cell starts with entry 1119611. It is cleared when the
                        ' row's Z is the sentinel and replaced by 1119628 when Z passes the BE
                        ' bound in the tested direction. The comparisons are strict, so Z = 2.0
                        ' against HiBndZ = 2.0 keeps the starting text.
                        RowBuffer(4) = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            RowBuffer(4) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If (_looks(j).Z) > .BE.HiBndZ(j) Then
                                    RowBuffer(4) = StringTable.ReadString(1119628)
                                End If
                            Else
                                If (_looks(j).Z) < .BE.LoBndZ(j) Then
                                    RowBuffer(4) = StringTable.ReadString(1119628)
                                End If
                            End If
                        End If

                        ' For looks after GSNumber, the observed and decision cells are blanked
                        ' while the bound and proportion cells stay. For example, a table for look
                        ' 2 of 4 shows planned bounds for rows 3 and 4 with no outcome.
                        If GSNumber < j Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                        End If

                        ' Exactly five cells are appended, matching the five-label heading and the
                        ' seven-stop ruler set for design 1.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)
                    End With
                Case 2, 3
                    ' Designs 2 and 3 add the BH bound as a third numeric column, so each row has
                    ' six cells, with the proportion in cell 4 and the decision in cell 5.
                    With _looks(GSNumber)
                        RowBuffer(0) = j.ToString
                        ' The header already forced AlternativeHypo for design 2; repeating it
                        ' here keeps the rows consistent even though the assignment is the same
                        ' each pass.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If .Z <> -1.7E+308 Then
                            If _looks(j).Z = -1.7E+308 Then
                                RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                            Else
                                ' Math.Abs makes the observed cell independent of the sign of Z.
                                ' For example, Z = -2.0 and Z = 2.0 both give 1 - NormalCdf(2.0),
                                ' about 0.0228, under either AlternativeHypo setting.
                                RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                            End If
                        End If
                        ' With AlternativeHypo 2, the BE upper bound is shown as an upper tail and
                        ' the BH lower bound as a lower tail. The other branch mirrors this with
                        ' BE lower and BH upper.
                        If _looks(0).AlternativeHypo = 2 Then
                            Dim EHigh As Double = .BE.HiBndZ(j)
                            If EHigh = _missingValue Or EHigh = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(EHigh), Footnote)
                            End If
                            ' In this branch the local FIHigh holds the BH lower bound, converted
                            ' with NormalCdf; in the other branch the same name holds the BH upper
                            ' bound, converted with 1 - NormalCdf.
                            Dim FIHigh As Double = .BH.LoBndZ(j)
                            If FIHigh = _missingValue Or FIHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FIHigh), Footnote)
                            End If
                        Else
                            Dim ELow As Double = .BE.LoBndZ(j)
                            If ELow = _missingValue Or ELow = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(ELow), Footnote)
                            End If
                            Dim FIHigh As Double = .BH.HiBndZ(j)
                            If FIHigh = _missingValue Or FIHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FIHigh), Footnote)
                            End If
                        End If
                        RowBuffer(4) = k & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                        ' The BE test runs first, so a Z past the BE bound gets entry 1119679 even
                        ' if the BH test would also hold. BH crossing in the opposite direction
                        ' gives 1119716, and anything in between keeps 1119611.
                        RowBuffer(5) = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            RowBuffer(5) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Worked case with AlternativeHypo 2: BE.HiBndZ(j) = 2.2,
                                ' BH.LoBndZ(j) = -0.5. Z = 2.5 gives 1119679, Z = -1.0 gives
                                ' 1119716, and Z = 0.3 keeps the starting text.
                                If (_looks(j).Z) > .BE.HiBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119679)
                                ElseIf (_looks(j).Z) < .BH.LoBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119716)
                                End If
                            Else
                                If (_looks(j).Z) < .BE.LoBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119679)
                                ElseIf (_looks(j).Z) > .BH.HiBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        ' As in design 1, looks after GSNumber lose their observed and decision
                        ' cells, here cells 1 and 5, but keep both bound columns and the
                        ' proportion.
                        If GSNumber < j Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If

                        ' Six cells are appended, matching the nine-stop ruler's first six
                        ' positions as set in the header for designs 2 and 3.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                    End With
                Case 4
                    ' Design 4 follows design 1's tail handling for the observed cell, without
                    ' Math.Abs, and replaces the BH column with a BFE bound column.
                    With _looks(GSNumber)
                        RowBuffer(0) = j.ToString
                        ' Without Math.Abs the sign of Z matters here; Z = -1.0 under
                        ' AlternativeHypo 2 gives 1 - NormalCdf(-1.0), about 0.84, not 0.16.
                        If _looks(0).AlternativeHypo = 2 Then
                            'Get the high end of the interval in terms of the proportion
                            'as the number of sample subjects in the control and treatment
                            'arms may be different
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(j).Z), Footnote)
                                End If
                            End If
                            Dim EHigh As Double = .BE.HiBndZ(j)
                            If EHigh = _missingValue Or EHigh = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(EHigh), Footnote)
                            End If
                            ' Under AlternativeHypo 2 the BFE lower bound is converted with 1 -
                            ' NormalCdf, the same upper tail as the BE column. This differs from
                            ' designs 2 and 3, where the BH lower bound is shown with NormalCdf.
                            Dim FUHigh As Double = .BFE.LoBndZ(j)
                            If FUHigh = _missingValue Or FUHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FUHigh), Footnote)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(j).Z), Footnote)
                                End If
                            End If
                            Dim ELow As Double = .BE.LoBndZ(j)
                            If ELow = _missingValue Or ELow = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(ELow), Footnote)
                            End If
                            ' In the lower-tail branch the BFE upper bound is converted with
                            ' NormalCdf, matching the BE lower bound's tail in cell 2.
                            Dim FUHigh As Double = .BFE.HiBndZ(j)
                            If FUHigh = _missingValue Or FUHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FUHigh), Footnote)
                            End If
                        End If
                        RowBuffer(4) = k & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                        ' The BE crossing takes priority and gives entry 1119753; only when it
                        ' fails is the BFE bound tested in the opposite direction, giving 1119786.
                        ' Strict comparisons keep boundary-equal values at the starting text.
                        RowBuffer(5) = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            RowBuffer(5) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If (_looks(j).Z) > .BE.HiBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119753)
                                ElseIf (_looks(j).Z) < .BFE.LoBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119786)
                                End If
                            Else
                                If (_looks(j).Z) < .BE.LoBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119753)
                                ElseIf (_looks(j).Z) > .BFE.HiBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        ' Later looks are blanked in cells 1 and 5 only, so both bound columns
                        ' still print for every planned look.
                        If GSNumber < j Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If

                        ' Six cells are appended, matching the heading block shared with design 7.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                    End With
                Case 5, 6
                    ' Designs 5 and 6 build nine cells: look number, observed value, BE and BFE
                    ' bounds, a second observed value in the opposite tail, BH and BFH bounds,
                    ' proportion, and decision.
                    With _looks(GSNumber)
                        RowBuffer(0) = j.ToString
                        ' Design 5 forces AlternativeHypo 2 on the shared settings again, so only
                        ' design 6 can reach the lower-tail branch below.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    ' With AlternativeHypo 2, cell 1 is 1 - NormalCdf(|Z|) and
                                    ' cell 4 is NormalCdf(|Z|), so the two always add to 1. For
                                    ' example, Z = 1.5 gives about 0.0668 and 0.9332.
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            ' BE upper and BFE lower bounds are both shown as upper tails here,
                            ' filling cells 2 and 3 beside the first observed value.
                            Dim EHigh As Double = .BE.HiBndZ(j)
                            If EHigh = _missingValue Or EHigh = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(EHigh), Footnote)
                            End If
                            Dim FULow As Double = .BFE.LoBndZ(j)
                            If FULow = _missingValue Or FULow = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FULow), Footnote)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            ' BH lower and BFH upper bounds are both shown with NormalCdf,
                            ' matching the tail of the second observed value in cell 4.
                            Dim FILow As Double = .BH.LoBndZ(j)
                            If FILow = _missingValue Or FILow = -_missingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FILow), Footnote)
                            End If
                            Dim FIHigh As Double = .BFH.HiBndZ(j)
                            If FIHigh = _missingValue Or FIHigh = -_missingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FIHigh), Footnote)
                            End If
                        Else
                            ' The lower-tail branch swaps the tails of the two observed cells:
                            ' cell 1 becomes NormalCdf(|Z|) and cell 4 becomes 1 - NormalCdf(|Z|).
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            ' BE lower and BFE upper bounds here use NormalCdf, and BH upper and
                            ' BFH lower bounds below use 1 - NormalCdf, mirroring the other
                            ' branch.
                            Dim ELow As Double = .BE.LoBndZ(j)
                            If ELow = _missingValue Or ELow = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(ELow), Footnote)
                            End If
                            Dim FUHigh As Double = .BFE.HiBndZ(j)
                            If FUHigh = _missingValue Or FUHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FUHigh), Footnote)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            Dim FIHigh As Double = .BH.HiBndZ(j)
                            If FIHigh = _missingValue Or FIHigh = -_missingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FIHigh), Footnote)
                            End If
                            Dim FULow As Double = .BFH.LoBndZ(j)
                            If FULow = _missingValue Or FULow = -_missingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FULow), Footnote)
                            End If
                        End If
                        ' The proportion moves to cell 7 and the decision to cell 8 in the
                        ' nine-cell layout, so both sit after all six numeric value columns.
                        RowBuffer(7) = k & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                        ' The decision starts at entry 1119611 and is cleared for a sentinel Z.
                        ' Otherwise the nested tests below pick one entry, and their order decides
                        ' which entry wins when several bounds are crossed.
                        RowBuffer(8) = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            RowBuffer(8) = ""
                        Else
                            ' With AlternativeHypo 2, Z above BFH upper leads to 1119819 if it is
                            ' also above BE upper, 1119866 if it is below BFE lower, and 1119913
                            ' otherwise. Else, Z below BFE lower leads to 1119950 or 1119997 by
                            ' the BH lower test. Else BH lower, then BE upper, are tried alone.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Worked case: BFH.HiBndZ(j) = 1.0, BE.HiBndZ(j) = 2.2,
                                ' BFE.LoBndZ(j) = 0.5, Z = 1.5. The outer test holds, neither
                                ' inner test holds, so the cell gets 1119913.
                                If (_looks(j).Z) > .BFH.HiBndZ(j) Then
                                    If (_looks(j).Z) > .BE.HiBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119819)
                                    ElseIf (_looks(j).Z) < .BFE.LoBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119866)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119913)
                                    End If
                                ElseIf (_looks(j).Z) < .BFE.LoBndZ(j) Then
                                    If (_looks(j).Z) < .BH.LoBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119950)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119997)
                                    End If
                                ElseIf (_looks(j).Z) < .BH.LoBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119716)
                                ElseIf (_looks(j).Z) > .BE.HiBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' The lower-tail branch mirrors the upper-tail tree with every
                                ' comparison reversed and each Hi/Lo bound swapped, and it keeps
                                ' the same entries in the same positions.
                                If (_looks(j).Z) < .BFH.LoBndZ(j) Then
                                    If (_looks(j).Z) < .BE.LoBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119819)
                                    ElseIf (_looks(j).Z) > .BFE.HiBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119866)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119913)
                                    End If
                                ElseIf (_looks(j).Z) > .BFE.HiBndZ(j) Then
                                    If (_looks(j).Z) > .BH.HiBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119950)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119997)
                                    End If
                                ElseIf (_looks(j).Z) > .BH.HiBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119716)
                                ElseIf (_looks(j).Z) < .BE.LoBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        ' Rows after GSNumber blank both observed cells (1 and 4) and the decision
                        ' (8); all four bound columns and the proportion remain.
                        If GSNumber < j Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                            RowBuffer(8) = ""
                        End If

                        ' Nine cells are appended, matching the nine-label heading and the
                        ' nine-stop ruler set for designs 5 and 6.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Report, "", 0)
                    End With
                Case 7
                    ' Design 7's row logic matches design 4's step for step: the same tails, the
                    ' same BE and BFE columns, and the same decision entries.
                    With _looks(GSNumber)
                        RowBuffer(0) = j.ToString
                        If _looks(0).AlternativeHypo = 2 Then
                            'Get the high end of the interval in terms of the proportion
                            'as the number of sample subjects in the control and treatment
                            'arms may be different
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(j).Z), Footnote)
                                End If
                            End If
                            Dim EHigh As Double = .BE.HiBndZ(j)
                            If EHigh = _missingValue Or EHigh = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(EHigh), Footnote)
                            End If
                            ' As in design 4, the BFE lower bound under AlternativeHypo 2 uses 1 -
                            ' NormalCdf, the same tail as the BE upper bound in cell 2.
                            Dim FUHigh As Double = .BFE.LoBndZ(j)
                            If FUHigh = _missingValue Or FUHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FUHigh), Footnote)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(j).Z), Footnote)
                                End If
                            End If
                            Dim ELow As Double = .BE.LoBndZ(j)
                            If ELow = _missingValue Or ELow = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(ELow), Footnote)
                            End If
                            Dim FUHigh As Double = .BFE.HiBndZ(j)
                            If FUHigh = _missingValue Or FUHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FUHigh), Footnote)
                            End If
                        End If
                        RowBuffer(4) = k & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                        RowBuffer(5) = StringTable.ReadString(1119611)
                        ' A sentinel Z clears the decision; otherwise BE is tested before BFE,
                        ' giving 1119753 or 1119786, or the starting text when neither strict test
                        ' holds.
                        If _looks(j).Z = -1.7E+308 Then
                            RowBuffer(5) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If (_looks(j).Z) > .BE.HiBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119753)
                                ElseIf (_looks(j).Z) < .BFE.LoBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119786)
                                End If
                            Else
                                If (_looks(j).Z) < .BE.LoBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119753)
                                ElseIf (_looks(j).Z) > .BFE.HiBndZ(j) Then
                                    RowBuffer(5) = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        ' Later looks lose cells 1 and 5, as in design 4.
                        If GSNumber < j Then
                            RowBuffer(1) = ""
                            RowBuffer(5) = ""
                        End If

                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                    End With
                Case 8, 9
                    ' Designs 8 and 9 repeat designs 5 and 6 exactly in cells, tails and decision
                    ' tree; only the forced design number differs.
                    With _looks(GSNumber)
                        RowBuffer(0) = j.ToString
                        ' Design 8 is forced to AlternativeHypo 2, leaving design 9 as the only
                        ' one here that can use the lower-tail branch.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    ' As in design 5, cell 1 and cell 4 use |Z|, so a negative Z
                                    ' prints the same values as its positive counterpart.
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            Dim EHigh As Double = .BE.HiBndZ(j)
                            If EHigh = _missingValue Or EHigh = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(EHigh), Footnote)
                            End If
                            Dim FULow As Double = .BFE.LoBndZ(j)
                            If FULow = _missingValue Or FULow = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FULow), Footnote)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            Dim FILow As Double = .BH.LoBndZ(j)
                            If FILow = _missingValue Or FILow = -_missingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FILow), Footnote)
                            End If
                            Dim FIHigh As Double = .BFH.HiBndZ(j)
                            If FIHigh = _missingValue Or FIHigh = -_missingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FIHigh), Footnote)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            Dim ELow As Double = .BE.LoBndZ(j)
                            If ELow = _missingValue Or ELow = -_missingValue Then
                                RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(ELow), Footnote)
                            End If
                            Dim FUHigh As Double = .BFE.HiBndZ(j)
                            If FUHigh = _missingValue Or FUHigh = -_missingValue Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(FUHigh), Footnote)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(j).Z = -1.7E+308 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(j).Z, Units)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(j).Z)), Footnote)
                                End If
                            End If
                            Dim FIHigh As Double = .BH.HiBndZ(j)
                            If FIHigh = _missingValue Or FIHigh = -_missingValue Then
                                RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FIHigh), Footnote)
                            End If
                            Dim FULow As Double = .BFH.LoBndZ(j)
                            If FULow = _missingValue Or FULow = -_missingValue Then
                                RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, Category)
                            Else
                                RowBuffer(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(FULow), Footnote)
                            End If
                        End If
                        RowBuffer(7) = k & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                        ' The decision tree matches designs 5 and 6: the BFH test first, then BFE,
                        ' then BH alone, then BE alone, with the same entries.
                        RowBuffer(8) = StringTable.ReadString(1119611)
                        If _looks(j).Z = -1.7E+308 Then
                            RowBuffer(8) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If (_looks(j).Z) > .BFH.HiBndZ(j) Then
                                    If (_looks(j).Z) > .BE.HiBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119819)
                                    ElseIf (_looks(j).Z) < .BFE.LoBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119866)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119913)
                                    End If
                                ElseIf (_looks(j).Z) < .BFE.LoBndZ(j) Then
                                    If (_looks(j).Z) < .BH.LoBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119950)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119997)
                                    End If
                                ElseIf (_looks(j).Z) < .BH.LoBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119716)
                                ElseIf (_looks(j).Z) > .BE.HiBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119679)
                                End If
                            Else
                                If (_looks(j).Z) < .BFH.LoBndZ(j) Then
                                    If (_looks(j).Z) < .BE.LoBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119819)
                                    ElseIf (_looks(j).Z) > .BFE.HiBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119866)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119913)
                                    End If
                                ElseIf (_looks(j).Z) > .BFE.HiBndZ(j) Then
                                    If (_looks(j).Z) > .BH.HiBndZ(j) Then
                                        RowBuffer(8) = StringTable.ReadString(1119950)
                                    Else
                                        RowBuffer(8) = StringTable.ReadString(1119997)
                                    End If
                                ElseIf (_looks(j).Z) > .BH.HiBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119716)
                                ElseIf (_looks(j).Z) < .BE.LoBndZ(j) Then
                                    RowBuffer(8) = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        ' Rows after GSNumber blank cells 1, 4 and 8, leaving the four bound
                        ' columns and the proportion.
                        If GSNumber < j Then
                            RowBuffer(1) = ""
                            RowBuffer(4) = ""
                            RowBuffer(8) = ""
                        End If

                        ' Nine cells are appended, matching the heading block shared with designs
                        ' 5 and 6.
                        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Report, "", 0)
                    End With
                ' A design outside 1 to 9 writes no row. The header for such a design had title
                ' and footer lines but no column headings, since the header Select has no Case
                ' Else.
                Case Else
                    Continue For
            End Select
        Next


        ' The footnote uses the same condition as the row marker k, minus the row test, so it
        ' appears exactly when the last row could carry that marker.
        If GSNumber = EntryCount And EntryCount = BaseIndex Then
            Dim k As String
            k = StringTable.ReadString(1120034)
            ' The footnote value is the final look's InfoVal(EntryCount) divided by
            ' _looks(0).InfoVal(EntryCount), formatted with PropsFormat. For example, 110 over 100
            ' prints as 1.1 between two string-table entries.
            AutoReportModule.AddFooterText(k & ListSamples.FormatNumberValue(_looks(EntryCount).InfoVal(EntryCount) / _looks(0).InfoVal(EntryCount), PropsFormat) & StringTable.ReadString(201514), 0, Report, 0)
        End If

        ' The layout call runs once per table after all rows and the optional footnote, with the
        ' same fixed arguments for every design.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
