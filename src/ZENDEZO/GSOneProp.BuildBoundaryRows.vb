' Builds a report table in Buffer for entry pi0B of _looks, with one row per index from 1 to
' Count. On the first pass it writes a title block, then headings and tab stops chosen by
' _looks(0).GSDesign. The loop uses the same design value to turn z-values into standard normal
' tail probabilities and to pick an outcome string for each row. Boundaries are read from
' _looks(pi0B) at index i, while the observed Z comes from _looks(i). An optional ratio line and a
' layout call close the block, and some designs overwrite _looks(0).AlternativeHypo, which callers
' then see.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneProp

        ''' <summary>
        ''' pi0B selects which _looks entry supplies the boundary arrays, and which rows keep their
        ''' observed value and outcome. StartT is reset here and counts the rows written, so on
        ''' return it equals Count when Count is at least 1 and stays 0 otherwise. The method
        ''' indexes _looks and every boundary array from 0 up to Count, so each must hold at least
        ''' Count + 1 entries. The header, rows, optional ratio line and layout call are written to
        ''' Buffer in that order.
        ''' </summary>
        Private Sub BuildBoundaryRows(ByVal pi0B As Integer, ByRef StartT As Integer)

            Dim rulertypeF As Reporting2.RulerType

            Dim i As Integer

            ' Resetting StartT here also drives the header test in the loop: with StartT at 0, the
            ' first pass always writes the header.
            StartT = 0

            Dim LastMark As String
            ' hdrDone and StartT together keep the header to a single pass, since both are
            ' non-zero once the first iteration has run.
            Dim hdrDone As Integer = 0

            ' Clears the first LoSpentCum entry on entry pi0B before any rows are built; nothing
            ' else in this method reads that array.
            _looks(pi0B).BE.LoSpentCum(0) = 0.0

            Dim BoundVal As Double
            Dim Result1 As String
            Dim Result2 As String
            Dim Result3 As String
            Dim Result4 As String
            Dim Result5 As String
            Dim Result6 As String

            Dim TabInd(0) As Integer
            TabInd(0) = 0

            ' Count is read once when the loop starts. With Count below 1 there is no header and
            ' no row, but the ratio check and the closing layout call after the loop still run.
            For i = 1 To Count

                ' This is true only on the first pass, because that pass sets hdrDone to 1 and
                ' increments StartT. The title, headings and tab ruler therefore appear once,
                ' above row 1.
                If StartT = 0 Or hdrDone = 0 Then
                    hdrDone = 1
                    ' The title is a table string with pi0B appended as text; for example, pi0B =
                    ' 3 appends "3".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & pi0B.ToString(), 0, Buffer)
                    ' The formatted value is InfoMaxVal at index pi0B of entry pi0B, using
                    ' ValueFormat. The next line takes AltHypoStr from entry 0, so the design-wide
                    ' text always comes from _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(pi0B).InfoMaxVal(pi0B), ValueFormat), 0, Buffer, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Buffer, 3)
                    ' Binding rules are taken from _looks(0) and written to the same Buffer before
                    ' the footer text.
                    PlotFrameLayout.AddBindingRules(_looks(0), Buffer)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Buffer, 0)

                    ' This switch only writes headings and sets tabs. The row switch in the loop
                    ' body must list the same designs, because each heading layout has to match
                    ' the number of cells its rows append.
                    Select Case _looks(0).GSDesign

                        ' Five-column layout: index, observed value, one boundary, information
                        ' proportion and outcome, filled as Cells 0 to 4 by the row code.
                        Case SDP.eDEVery
                            ' The count 7 is followed by seven tab positions, then seven
                            ' per-column flags. The ruler is built into rulertypeF and then
                            ' applied to Buffer, so SetTabs must run before
                            ' ApplyRulerJustifications.
                            AutoReportModule.SetTabs(rulertypeF, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rulertypeF, Buffer)
                            ' Two heading lines are written: the first leaves column one blank,
                            ' and the second carries the five labels matching the five cells of
                            ' each row.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Buffer)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)

                        ' Six-column layout shared by both designs, with two boundary columns
                        ' filled as Cells 2 and 3.
                        Case SDP.eDEPower, SDP.eDESpend
                            ' Power is forced to two-sided before the headings are written. The
                            ' row code repeats the same assignment, so both switches see the same
                            ' AlternativeHypo.
                            If _looks(0).GSDesign = SDP.eDEPower Then
                                _looks(0).AlternativeHypo = eAH.eTwoSided
                            End If
                            ' Here the first heading line is written before the nine-stop ruler is
                            ' set and applied, whereas the first case sets tabs before any
                            ' heading.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                            ' The count 9 is followed by nine positions, then nine flags. The
                            ' Haybittle and WTConst cases pass identical arguments.
                            AutoReportModule.SetNineTabs(rulertypeF, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rulertypeF, Buffer)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)

                        ' Same heading and ruler layout as Power/Spend; only the third and fourth
                        ' label ids on the second heading line differ.
                        Case SDP.eDEHaybittleK
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                            AutoReportModule.SetNineTabs(rulertypeF, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rulertypeF, Buffer)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)

                        ' Nine-column layout with two groups of boundary columns, matching Cells 0
                        ' to 8 appended by the row code.
                        Case SDP.eDEFlemLi, SDP.eDEFlemHa
                            ' eDEFlemLi is always shown two-sided; eDEFlemHa keeps whatever
                            ' AlternativeHypo is stored.
                            If _looks(0).GSDesign = SDP.eDEFlemLi Then
                                _looks(0).AlternativeHypo = eAH.eTwoSided
                            End If
                            ' The first heading line swaps which of the two label ids leads,
                            ' depending on the sidedness left after the FlemLi override.
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Buffer)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Buffer)
                            End If
                            ' Five non-blank labels, with the same pair of ids repeated for the
                            ' two boundary groups.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                            ' Nine positions with tighter spacing than the six-column designs, and
                            ' flags set on the seven middle columns.
                            AutoReportModule.SetNineTabs(rulertypeF, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(rulertypeF, Buffer)
                            ' InvokeWithArguments carries the longer third heading line of nine
                            ' labels, one per cell appended by the row code.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)

                        ' Identical headings and ruler to the Haybittle case.
                        Case SDP.eDEWTConst
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                            AutoReportModule.SetNineTabs(rulertypeF, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(rulertypeF, Buffer)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)

                        ' Same heading layout as the Flem cases. eDEHL05 is forced two-sided
                        ' first; eDEHL98 keeps its stored AlternativeHypo.
                        Case SDP.eDEHL05, SDP.eDEHL98
                            If _looks(0).GSDesign = SDP.eDEHL05 Then
                                _looks(0).AlternativeHypo = eAH.eTwoSided
                            End If
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Buffer)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Buffer)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Buffer)
                            AutoReportModule.SetNineTabs(rulertypeF, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(rulertypeF, Buffer)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Buffer)

                    End Select

                End If

                ' StartT counts the rows written; because it is ByRef, the caller receives the
                ' total.
                StartT += 1

                ' Only the last row gets the marker, and only when pi0B, Count and Threshold all
                ' match. For example, with Count = Threshold = 4 and pi0B = 4, row 4 gets the
                ' prefix and rows 1 to 3 get "". With pi0B = 3, no row is marked.
                If pi0B = Count And i = Count And Count = Threshold Then
                    LastMark = StringTable.ReadString(195739)
                Else
                    LastMark = ""
                End If

                ' A fresh 21-slot array is made for each row, so a cell left unassigned in this
                ' row stays Nothing instead of carrying the previous row's text. The highest index
                ' any case uses is 8.
                Cells = New Object(20) {}

                ' Must list the same designs as the header switch. A GSDesign value listed in
                ' neither switch gets the title block but no headings and no rows.
                Select Case _looks(0).GSDesign

                    ' Very: Cells 1 is the observed tail probability, Cells 2 the boundary's tail
                    ' probability, Cells 3 the information proportion and Cells 4 the outcome.
                    Case SDP.eDEVery
                        ' Inside this With, leading-dot members come from _looks(pi0B): .Z is
                        ' entry pi0B's own value, and .BE holds boundaries indexed by row i. The
                        ' observed Z for each row is read explicitly from _looks(i).
                        With _looks(pi0B)
                            Cells(0) = i.ToString()
                            ' Two-sided rows use upper tails (1 - NormalCdf) against HiBndZ;
                            ' one-sided rows use lower tails (NormalCdf) against LoBndZ.
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                ' The observed column is filled only when entry pi0B's own Z
                                ' differs from -1.7E+308. Otherwise Cells(1) stays Nothing on
                                ' every row.
                                If .Z <> -1.7E+308 Then
                                    ' When row i's Z equals -1.7E+308, the raw value is passed to
                                    ' the formatter with SponsorName instead of being turned into
                                    ' a probability.
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        ' Upper tail of the standard normal: Z = 1.96 gives 1 -
                                        ' 0.975 = 0.025, formatted with ReportFooter.
                                        Cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(i).Z), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.HiBndZ(i)
                                ' A boundary equal to _missingValue or its negation is not
                                ' converted. -1.7E+308 is formatted with HypothesisText instead,
                                ' so NormalCdf is never called on that boundary.
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        ' Lower tail of the standard normal: Z = -2.5 gives about
                                        ' 0.0062.
                                        Cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(i).Z), ReportFooter)
                                    End If
                                End If
                                ' One-sided rows take the lower boundary; for example, LoBndZ(i) =
                                ' -2.0 gives a NormalCdf of about 0.0228.
                                BoundVal = .BE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            End If
                            ' LastMark is prepended to the information proportion text, so only
                            ' the marked row's cell gains the prefix.
                            Cells(3) = LastMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                            ' The outcome defaults to the 1119611 string and changes only when Z
                            ' crosses the boundary. It becomes empty when row i's Z equals
                            ' -1.7E+308.
                            Result1 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                Result1 = ""
                            ElseIf _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                ' The test is strictly greater, so a Z exactly on HiBndZ keeps the
                                ' default text. For example, Z = 2.4 against HiBndZ = 2.2 picks
                                ' 1119628.
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    Result1 = StringTable.ReadString(1119628)
                                End If
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                ' One-sided mirror: a Z strictly below LoBndZ, such as -2.5
                                ' against -2.0, picks the same string as the two-sided crossing.
                                Result1 = StringTable.ReadString(1119628)
                            End If
                            Cells(4) = Result1
                            ' Rows after pi0B show boundaries and information but blank the
                            ' observed value and outcome. For example, pi0B = 2 with Count = 4
                            ' blanks those cells in rows 3 and 4. Both cells are computed before
                            ' being cleared, so _looks(i) is still read for those rows.
                            If pi0B < i Then
                                Cells(1) = ""
                                Cells(4) = ""
                            End If
                            ' Five cell values, each followed by 0, then Buffer; this matches the
                            ' five labels of this design's second heading line.
                            AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Buffer, "", 0)
                        End With

                    ' Power/Spend: Cells 2 and 3 hold boundaries from BE and BH, Cells 4 the
                    ' information proportion and Cells 5 the outcome.
                    Case SDP.eDEPower, SDP.eDESpend
                        With _looks(pi0B)
                            Cells(0) = i.ToString()
                            ' Repeats the header's two-sided override on every row; the value
                            ' assigned is the same each time.
                            If _looks(0).GSDesign = SDP.eDEPower Then
                                _looks(0).AlternativeHypo = eAH.eTwoSided
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(i).Z = -1.7E+308 Then
                                    Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                Else
                                    ' Uses |Z|, so the observed column is the upper tail of the
                                    ' magnitude whatever the sidedness: Z = -2.0 and Z = 2.0 both
                                    ' give about 0.0228.
                                    Cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                End If
                            End If
                            ' Two-sided rows show BE's upper bound as an upper tail and BH's lower
                            ' bound as a lower tail; one-sided rows swap both the sides and the
                            ' tail directions.
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                BoundVal = .BE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                ' Lower tail of BH's lower bound; for example, LoBndZ = 0.5 gives
                                ' a NormalCdf of about 0.69.
                                BoundVal = .BH.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            Else
                                ' One-sided rows show BE's lower bound as a lower tail and, below,
                                ' BH's upper bound as an upper tail.
                                BoundVal = .BE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BH.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            End If
                            Cells(4) = LastMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                            ' There are two crossing outcomes: past BE gives 1119679 and past BH
                            ' gives 1119716. BE is tested first, so it wins if both tests would
                            ' hold.
                            Result2 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                Result2 = ""
                            ElseIf _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                ' Example, two-sided with BE HiBndZ = 2.5 and BH LoBndZ = 0.3: Z =
                                ' 2.7 gives 1119679, Z = 0.1 gives 1119716, and Z = 1.0 keeps the
                                ' default.
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    Result2 = StringTable.ReadString(1119679)
                                ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
                                    Result2 = StringTable.ReadString(1119716)
                                End If
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                ' One-sided mirror: the crossings are below BE's lower bound or
                                ' above BH's upper bound.
                                Result2 = StringTable.ReadString(1119679)
                            ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
                                Result2 = StringTable.ReadString(1119716)
                            End If
                            Cells(5) = Result2
                            ' Same blanking as above, with the outcome in Cells 5, for rows after
                            ' pi0B.
                            If pi0B < i Then
                                Cells(1) = ""
                                Cells(5) = ""
                            End If
                            ' Six cells, matching the six labels on this design's second heading
                            ' line.
                            AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)
                        End With

                    ' Haybittle: same cell layout as Power/Spend, but the second boundary comes
                    ' from BFE and AlternativeHypo is left as stored.
                    Case SDP.eDEHaybittleK
                        With _looks(pi0B)
                            Cells(0) = i.ToString()
                            ' Unlike Power/Spend, the observed column uses signed Z: two-sided
                            ' rows get 1 - NormalCdf(Z) and one-sided rows get NormalCdf(Z).
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(i).Z), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                ' Two-sided rows take BFE's lower bound as an upper tail, the same
                                ' direction as the BE column; for example, LoBndZ = 0.0 gives 0.5.
                                BoundVal = .BFE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(i).Z), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                ' One-sided rows take BFE's upper bound as a lower tail.
                                BoundVal = .BFE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            End If
                            Cells(4) = LastMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                            ' Crossing BE gives 1119753 and crossing BFE gives 1119786; BE is
                            ' checked first.
                            Result3 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                Result3 = ""
                            ElseIf _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    Result3 = StringTable.ReadString(1119753)
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    Result3 = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                ' One-sided crossings are Z below BE's lower bound or Z above
                                ' BFE's upper bound.
                                Result3 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                Result3 = StringTable.ReadString(1119786)
                            End If
                            Cells(5) = Result3
                            ' Rows after pi0B blank Cells 1 and Cells 5.
                            If pi0B < i Then
                                Cells(1) = ""
                                Cells(5) = ""
                            End If
                            AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)
                        End With

                    ' Flem: the observed tail pair goes in Cells 1 and 4, boundaries from BE, BFE,
                    ' BH and BFH in Cells 2, 3, 5 and 6, the information proportion in Cells 7 and
                    ' the outcome in Cells 8.
                    Case SDP.eDEFlemLi, SDP.eDEFlemHa
                        With _looks(pi0B)
                            Cells(0) = i.ToString()
                            ' Repeats the header's override, so FlemLi rows are always two-sided.
                            If _looks(0).GSDesign = SDP.eDEFlemLi Then
                                _looks(0).AlternativeHypo = eAH.eTwoSided
                            End If
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        ' Cells 1 and Cells 4 are complements computed from |Z|;
                                        ' for example, Z = 1.5 gives about 0.0668 here and 0.9332
                                        ' in Cells 4.
                                        Cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                ' The second observed cell is guarded by the same two checks as
                                ' Cells 1.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                ' In the two-sided layout, BH's lower bound and BFH's upper bound
                                ' are both shown as lower tails.
                                BoundVal = .BH.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(5) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFH.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(6) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            Else
                                ' One-sided rows swap the pair: Cells 1 holds NormalCdf(|Z|) and
                                ' Cells 4 its complement, so Z = -1.5 gives about 0.9332 and
                                ' 0.0668.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                ' In the one-sided layout, BH's upper bound and BFH's lower bound
                                ' are both shown as upper tails.
                                BoundVal = .BH.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(5) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFH.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(6) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            End If
                            Cells(7) = LastMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                            ' Two-sided outcome walk: test Z above BFH's upper bound, then Z below
                            ' BFE's lower bound, then the single BH and BE crossings. The nested
                            ' tests choose among seven strings, and the default stays when none
                            ' match.
                            Result4 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                Result4 = ""
                            ElseIf _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                ' Example with BFH HiBndZ = 1.0, BE HiBndZ = 2.2 and BFE LoBndZ =
                                ' 0.5: Z = 2.5 gives 1119819, and Z = 1.5 gives 1119913 because it
                                ' is neither above 2.2 nor below 0.5.
                                If _looks(i).Z > .BFH.HiBndZ(i) Then
                                    If _looks(i).Z > .BE.HiBndZ(i) Then
                                        Result4 = StringTable.ReadString(1119819)
                                    ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                        Result4 = StringTable.ReadString(1119866)
                                    Else
                                        Result4 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    ' Reached only when Z is not above BFH's upper bound but is
                                    ' below BFE's lower bound. Going further, below BH's lower
                                    ' bound, selects 1119950; otherwise 1119997 is chosen.
                                    If _looks(i).Z < .BH.LoBndZ(i) Then
                                        Result4 = StringTable.ReadString(1119950)
                                    Else
                                        Result4 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
                                    ' Single crossings are checked only after both earlier tests
                                    ' fail: below BH's lower bound gives 1119716, and above BE's
                                    ' upper bound gives 1119679.
                                    Result4 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
                                    Result4 = StringTable.ReadString(1119679)
                                End If
                            ElseIf _looks(i).Z < .BFH.LoBndZ(i) Then
                                ' The one-sided walk mirrors the two-sided one with each direction
                                ' flipped: below BFH's lower bound first, then above BFE's upper
                                ' bound, then the single BH and BE crossings.
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    Result4 = StringTable.ReadString(1119819)
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    Result4 = StringTable.ReadString(1119866)
                                Else
                                    Result4 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                If _looks(i).Z > .BH.HiBndZ(i) Then
                                    Result4 = StringTable.ReadString(1119950)
                                Else
                                    Result4 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
                                Result4 = StringTable.ReadString(1119716)
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                Result4 = StringTable.ReadString(1119679)
                            End If
                            Cells(8) = Result4
                            ' Rows after pi0B blank both observed cells and the outcome: Cells 1,
                            ' 4 and 8.
                            If pi0B < i Then
                                Cells(1) = ""
                                Cells(4) = ""
                                Cells(8) = ""
                            End If
                            ' Nine cells, matching the nine labels on this design's third heading
                            ' line.
                            AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Cells(8), 0, Buffer, "", 0)
                        End With

                    ' WTConst: same cells, tail directions and outcome strings as the Haybittle
                    ' case.
                    Case SDP.eDEWTConst
                        With _looks(pi0B)
                            Cells(0) = i.ToString()
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(i).Z), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(i).Z), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            End If
                            Cells(4) = LastMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                            Result5 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                Result5 = ""
                            ElseIf _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    Result5 = StringTable.ReadString(1119753)
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    Result5 = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                Result5 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                Result5 = StringTable.ReadString(1119786)
                            End If
                            Cells(5) = Result5
                            If pi0B < i Then
                                Cells(1) = ""
                                Cells(5) = ""
                            End If
                            AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)
                        End With

                    ' HL05/HL98 repeat the Flem layout, tail directions and outcome walk; eDEHL05
                    ' is forced two-sided and eDEHL98 keeps its stored setting.
                    Case SDP.eDEHL05, SDP.eDEHL98
                        With _looks(pi0B)
                            Cells(0) = i.ToString()
                            If _looks(0).GSDesign = SDP.eDEHL05 Then
                                _looks(0).AlternativeHypo = eAH.eTwoSided
                            End If
                            If _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        ' For example, Z = -1.0: this cell and Cells 4 both use
                                        ' |Z| = 1.0, giving about 0.1587 and 0.8413.
                                        Cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BH.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(5) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFH.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(6) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BE.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(2) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFE.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(3) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i).Z = -1.7E+308 Then
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).Z, SponsorName)
                                    Else
                                        Cells(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i).Z)), ReportFooter)
                                    End If
                                End If
                                BoundVal = .BH.HiBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(5) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                                BoundVal = .BFH.LoBndZ(i)
                                If BoundVal = _missingValue Or BoundVal = -_missingValue Then
                                    Cells(6) = ListSamples.FormatNumberValue(-1.7E+308, HypothesisText)
                                Else
                                    Cells(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BoundVal), ReportFooter)
                                End If
                            End If
                            Cells(7) = LastMark & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                            ' Same outcome walk and string ids as the Flem cases.
                            Result6 = StringTable.ReadString(1119611)
                            If _looks(i).Z = -1.7E+308 Then
                                Result6 = ""
                            ElseIf _looks(0).AlternativeHypo = eAH.eTwoSided Then
                                If _looks(i).Z > .BFH.HiBndZ(i) Then
                                    If _looks(i).Z > .BE.HiBndZ(i) Then
                                        Result6 = StringTable.ReadString(1119819)
                                    ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                        Result6 = StringTable.ReadString(1119866)
                                    Else
                                        Result6 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    If _looks(i).Z < .BH.LoBndZ(i) Then
                                        Result6 = StringTable.ReadString(1119950)
                                    Else
                                        Result6 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
                                    Result6 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
                                    Result6 = StringTable.ReadString(1119679)
                                End If
                            ElseIf _looks(i).Z < .BFH.LoBndZ(i) Then
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    Result6 = StringTable.ReadString(1119819)
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    Result6 = StringTable.ReadString(1119866)
                                Else
                                    Result6 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                If _looks(i).Z > .BH.HiBndZ(i) Then
                                    Result6 = StringTable.ReadString(1119950)
                                Else
                                    Result6 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
                                Result6 = StringTable.ReadString(1119716)
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                Result6 = StringTable.ReadString(1119679)
                            End If
                            Cells(8) = Result6
                            ' Same blanking of Cells 1, 4 and 8 for rows after pi0B.
                            If pi0B < i Then
                                Cells(1) = ""
                                Cells(4) = ""
                                Cells(8) = ""
                            End If
                            AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Cells(8), 0, Buffer, "", 0)
                        End With

                End Select

            Next i

            ' The ratio line is written after the rows only when pi0B equals Count and Count
            ' equals Threshold, the same condition that marks the last row.
            If pi0B = Count And Count = Threshold Then
                ' Divides InfoVal(Count) on the last entry by InfoVal(Count) on entry 0; for
                ' example, 1.05 / 1.00 gives 1.05, formatted with PropsFormat. A zero denominator
                ' yields an infinite or NaN Double rather than an exception.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(Count).InfoVal(Count) / _looks(0).InfoVal(Count), PropsFormat) & StringTable.ReadString(201514), 0, Buffer, 0)
            End If

            ' Called last, after all rows and the optional ratio line, and even when Count is
            ' below 1, so whatever layout it applies covers the finished content of Buffer.
            AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
