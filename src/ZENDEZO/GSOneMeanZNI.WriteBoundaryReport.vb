' Writes a group-sequential boundary table for one look to ReportSink: a header block printed
' once, then one row for each look from 1 to LookCount, then an optional closing footer. The
' design code in Looks(0).GSDesign picks both the header layout and the row builder, so each
' case's title count, tab ruler and number of row values must stay matched. Each row compares the
' observed statistic of look j (Looks(j).Z) with the boundaries stored on the reported look
' (Looks(GSNum)), turns both into normal tail probabilities with DistributionFunctions.NormalCdf,
' and adds a decision text chosen by comparing Z with those boundaries. Row text is staged in the
' shared _rowValues array, which is re-dimensioned for every row. For designs 2, 5 and 8 the
' method writes AlternativeHypo = 2 into Looks(0), and that change lasts after the call returns.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI
#Region "Printing Procedures"

    ''' <summary>
    ''' GSNum is the look whose boundary sets are printed and the last look whose observed results
    ''' are shown. PBar is reset to zero and comes back holding the number of loop passes, which is
    ''' LookCount once the loop ends, or 0 if LookCount is below 1.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal GSNum As Integer, ByRef PBar As Integer)
        ' Filled by SetTabs or SetNineTabs in the header and then applied to the sink; for design
        ' codes outside 1 to 9 no tabs are set.
        Dim Rul As Reporting2.RulerType
        Dim j As Integer
        ' Holds one boundary Z at a time, so the missing-value test and the CDF conversion read
        ' the same value.
        Dim m As Double
        ' NotNeeded is the prefix for the information column; PrintStr4 collects the decision text
        ' for the current row.
        Dim NotNeeded, PrintStr4 As String

        ' Reset first so the header test passes on the first pass, whatever value the caller
        ' passed in.
        PBar = 0
        ' Works with PBar so the header prints only on the first pass: after it, HeaderPrinted is
        ' 1 and PBar is at least 1, so the Or test is false for every later j.
        Dim HeaderPrinted As Integer = 0
        ' Zeroes slot 0 of the cumulative lower spent array in the reported look's BE set before
        ' any rows are built; nothing later in this method reads it.
        Looks(GSNum).BE.LoSpentCum(0) = 0.0#

        ' j runs over every planned look, not just up to GSNum, so later looks still show their
        ' boundaries and information proportion while their observed columns are blanked further
        ' down.
        For j = 1 To LookCount

            ' True only when j is 1, because both counters become non-zero at the end of the first
            ' pass.
            If PBar = 0 Or HeaderPrinted = 0 Then
                HeaderPrinted = 1
                ' The title ends with the look number as text; for look 3 the string "3" is
                ' appended.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & GSNum.ToString, 0, ReportSink)
                ' InfoMaxVal is read from look GSNum at index GSNum and formatted with
                ' _numberFormat2; the next three lines read design-wide values kept on Looks(0).
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(GSNum).InfoMaxVal(GSNum), _numberFormat2), 0, ReportSink, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, ReportSink, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Mean2Design.ToString, 0, ReportSink, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, ReportSink, 3)

                ' Binding rules come from Looks(0) and are written to the same sink ahead of the
                ' column titles.
                Call PlotFrameLayout.AddBindingRules(Looks(0), ReportSink)
                ' This footer text is added inside the header block, before any row; the
                ' completion footer after the loop is a separate call.
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, ReportSink, 0)

                ' Each design writes its label rows, sets and applies a tab ruler, then writes a
                ' title row whose cell count matches what the matching row builder sends to
                ' AppendValues: 5 for design 1, 6 for designs 2, 3, 4 and 7, and 9 for designs 5,
                ' 6, 8 and 9.
                Select Case Looks(0).GSDesign
                    Case 1
                        ' The stop count of 7 comes first, then seven positions, then seven
                        ' per-column flags.
                        Call AutoReportModule.SetTabs(Rul, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(Rul, ReportSink)
                        ' Unlike the other designs, here both header rows are written after the
                        ' ruler is applied.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, ReportSink)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                    Case 2, 3
                        ' Design 2 forces hypothesis code 2 on Looks(0) before anything reads it;
                        ' design 3 keeps whatever code is already set. The row builder repeats
                        ' this assignment on every row.
                        If Looks(0).GSDesign = 2 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' This label row is sent before the nine-stop ruler is applied; only the
                        ' title row below follows the new ruler.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        ' Nine positions followed by nine flags; designs 2, 3, 4 and 7 all use
                        ' this same ruler.
                        Call AutoReportModule.SetNineTabs(Rul, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(Rul, ReportSink)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                    Case 4
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        Call AutoReportModule.SetNineTabs(Rul, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(Rul, ReportSink)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                    ' Designs 5 and 6 add a third header line, and design 5 forces hypothesis code
                    ' 2 just as design 2 does.
                    Case 5, 6
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' The two group labels swap places with the hypothesis code, matching the
                        ' row builder, which swaps the tail used for the first and fourth value
                        ' columns.
                        If Looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, ReportSink)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, ReportSink)
                        End If
                        ' Second label line, laid out over the two groups of value columns and the
                        ' trailing cells.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        ' Stops sit closer together than in the six-column designs so that nine
                        ' columns fit.
                        Call AutoReportModule.SetNineTabs(Rul, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Call AutoReportModule.ApplyRulerJustifications(Rul, ReportSink)
                        ' Nine titles, one for each value the matching row builder sends.
                        Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                    ' Design 7's header is identical to design 4's.
                    Case 7
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        Call AutoReportModule.SetNineTabs(Rul, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Call AutoReportModule.ApplyRulerJustifications(Rul, ReportSink)
                        Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                    ' Designs 8 and 9 repeat the header of designs 5 and 6, with design 8 forcing
                    ' hypothesis code 2.
                    Case 8, 9
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, ReportSink)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, ReportSink)
                        End If
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, ReportSink)
                        Call AutoReportModule.SetNineTabs(Rul, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Call AutoReportModule.ApplyRulerJustifications(Rul, ReportSink)
                        Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSink)
                    ' Any other design code writes no titles and sets no ruler; no rows are
                    ' written either, but PBar still counts each pass.
                    Case Else
                        'do nothing
                End Select
            End If

            ' Counts passes, not rows actually written, and keeps the header test false after the
            ' first pass.
            PBar = PBar + 1

            '************************
            If GSNum = LookCount And j = LookCount And LookCount = _completedStages Then
                NotNeeded = StringTable.ReadString(195739)
            Else
                NotNeeded = ""
            End If

            ' Re-dimensioning without Preserve drops the previous row, so any cell a branch skips
            ' (such as the observed p-value when the reported look has no statistic) is passed on
            ' as Nothing rather than as the text of the row before.
            ReDim _rowValues(20)

            ' Same design switch as the header, so each row's cells line up with the titles
            ' written above.
            Select Case Looks(0).GSDesign
                Case 1
                    ' Bounds come from the reported look GSNum at position j, while observed
                    ' statistics come from Looks(j); a row therefore shows look j's result against
                    ' the boundaries as held by look GSNum.
                    With Looks(GSNum)
                        _rowValues(0) = j.ToString
                        ' Hypothesis code 2 uses upper tails: Z and the upper bound HiBndZ are
                        ' shown as 1 - NormalCdf. Any other code uses lower tails through
                        ' NormalCdf and LoBndZ.
                        If Looks(0).AlternativeHypo = 2 Then
                            ' If the reported look itself carries the -1.7E+308 marker as its Z,
                            ' the observed column stays unset for every row; if only look j
                            ' carries it, the marker is printed with the Caption format instead of
                            ' being converted.
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    ' For example, Z = 2.0 gives NormalCdf of about 0.977, so the
                                    ' cell shows about 0.023.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Looks(j).Z), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(j)
                            ' A bound equal to plus or minus _missingValue is printed from
                            ' -1.7E+308 with the Suffix format; any other bound is converted with
                            ' the same tail as the observed value, so the two cells can be read
                            ' side by side.
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    ' Lower-tail value: Z = -2.0 gives about 0.023, and Z = 0
                                    ' gives 0.5.
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(j).Z), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                        End If
                        ' NotNeeded is empty except on the final completed row, where its text is
                        ' put in front of the actual information proportion.
                        _rowValues(3) = NotNeeded & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)

                        ' Starts from the default decision text. It becomes empty when look j has
                        ' no statistic, and becomes the crossing text when Z passes the single
                        ' boundary.
                        PrintStr4 = StringTable.ReadString(1119611)
                        If Looks(j).Z = -1.7E+308 Then
                            PrintStr4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            ' The trailing underscore makes this a single-line If, so the ElseIf
                            ' below belongs to the outer test and applies only when the code is
                            ' not 2. With code 2 and HiBndZ 2.3, Z 2.5 gives the crossing text and
                            ' Z 2.1 keeps the default.
                            If Looks(j).Z > .BE.HiBndZ(j) Then _
                                PrintStr4 = StringTable.ReadString(1119628)
                        ElseIf Looks(j).Z < .BE.LoBndZ(j) Then
                            PrintStr4 = StringTable.ReadString(1119628)
                        End If
                        _rowValues(4) = PrintStr4
                        ' Looks after the reported one have no result from this look's point of
                        ' view, so their observed p-value and decision are blanked while bounds
                        ' and information stay.
                        If GSNum < j Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                        End If

                        ' Five cells, matching the five titles of design 1.
                        Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, ReportSink, "", 0)
                    End With

                Case 2, 3
                    ' Two-boundary design: the BE and BH sets give bounds in opposite tails in
                    ' columns 2 and 3.
                    With Looks(GSNum)
                        _rowValues(0) = j.ToString
                        ' Repeats the header's forcing of hypothesis code 2 for design 2 on every
                        ' row.
                        If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                        If .Z <> -1.7E+308 Then
                            If Looks(j).Z = -1.7E+308 Then
                                _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                            Else
                                ' The observed value uses Abs(Z) for both hypothesis codes, so Z =
                                ' -2.0 and Z = 2.0 both show about 0.023.
                                _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                            End If
                        End If
                        ' Code 2 pairs the BE upper bound, shown as an upper tail, with the BH
                        ' lower bound, shown as a lower tail. Other codes swap both the bound
                        ' sides and the tails.
                        If Looks(0).AlternativeHypo = 2 Then
                            m = .BE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BH.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                        Else
                            m = .BE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BH.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                        End If
                        ' The information proportion moves to column 4 here because column 3 holds
                        ' the BH bound.
                        _rowValues(4) = NotNeeded & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)

                        ' The default stays while Z lies between the two boundaries. With code 2,
                        ' BE.HiBndZ 2.5 and BH.LoBndZ -0.5: Z 1.0 keeps the default, Z 2.7 gives
                        ' the BE text and Z -0.8 the BH text. The BE test runs first, so if the
                        ' bounds overlap the BE text wins.
                        PrintStr4 = StringTable.ReadString(1119611)
                        If Looks(j).Z = -1.7E+308 Then
                            PrintStr4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(j).Z > .BE.HiBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119679)
                            ElseIf Looks(j).Z < .BH.LoBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119716)
                            End If
                        Else
                            ' Other codes mirror the test: below BE.LoBndZ gives the BE text,
                            ' above BH.HiBndZ gives the BH text.
                            If Looks(j).Z < .BE.LoBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119679)
                            ElseIf Looks(j).Z > .BH.HiBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119716)
                            End If
                        End If
                        ' The decision goes in column 5, the last cell for this design.
                        _rowValues(5) = PrintStr4
                        If GSNum < j Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If

                        ' Six cells, matching the six titles of designs 2 and 3; for looks after
                        ' GSNum, columns 1 and 5 were blanked just above.
                        Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)
                    End With

                Case 4
                    ' Design 4 keeps design 1's signed-Z observed value (no Abs) and adds a BFE
                    ' bound column; design 7 below runs identical code.
                    With Looks(GSNum)
                        _rowValues(0) = j.ToString
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Looks(j).Z), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            ' The BFE bound uses the same tail as the BE bound, 1 - NormalCdf
                            ' under code 2 and NormalCdf otherwise, unlike the opposite-tail BH
                            ' bound of designs 2 and 3.
                            m = .BFE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(j).Z), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            ' Under other codes the BFE upper bound is converted through
                            ' NormalCdf, again the same tail as the observed value in column 1.
                            m = .BFE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                        End If
                        ' Column 4 holds the information proportion, with the final-row prefix
                        ' rule unchanged.
                        _rowValues(4) = NotNeeded & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)

                        ' With code 2, Z above BE.HiBndZ gives the BE text, otherwise Z below
                        ' BFE.LoBndZ gives the BFE text, otherwise the default stays. Other codes
                        ' mirror this with BE.LoBndZ and BFE.HiBndZ.
                        PrintStr4 = StringTable.ReadString(1119611)
                        If Looks(j).Z = -1.7E+308 Then
                            PrintStr4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(j).Z > .BE.HiBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119753)
                            ElseIf Looks(j).Z < .BFE.LoBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119786)
                            End If
                        Else
                            If Looks(j).Z < .BE.LoBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119753)
                            ElseIf Looks(j).Z > .BFE.HiBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119786)
                            End If
                        End If
                        ' The decision goes in column 5, as in designs 2 and 3.
                        _rowValues(5) = PrintStr4
                        If GSNum < j Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If

                        ' Six cells in the same order as designs 2 and 3.
                        Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)
                    End With

                Case 5, 6
                    ' Four-boundary design: BE and BFE fill columns 2 and 3, BH and BFH fill
                    ' columns 5 and 6, and an observed value sits in front of each pair.
                    With Looks(GSNum)
                        _rowValues(0) = j.ToString
                        ' Design 5 forces hypothesis code 2 on every row, as its header did.
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' Under code 2, column 1 is the upper tail of |Z| and column 4 its
                        ' complement. Each is paired with bounds in the same tail: BE.HiBndZ and
                        ' BFE.LoBndZ as upper tails, BH.LoBndZ and BFH.HiBndZ as lower tails.
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    ' For example, Z = -1.5 has Abs 1.5, so column 1 shows about
                                    ' 0.067 and column 4 about 0.933; whenever both are computed
                                    ' they sum to 1.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            ' Same marker rule as column 1: empty for every row if the reported
                            ' look carries the marker, and printed with the Caption format if only
                            ' look j does.
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BH.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFH.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                        Else
                            ' Other codes swap the tails: column 1 becomes NormalCdf(|Z|) with
                            ' BE.LoBndZ and BFE.HiBndZ as lower tails, and column 4 the upper tail
                            ' with BH.HiBndZ and BFH.LoBndZ.
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BH.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFH.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                        End If
                        ' The information proportion goes to column 7, with the same final-row
                        ' prefix.
                        _rowValues(7) = NotNeeded & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)

                        ' With code 2 the tree tests BFH.HiBndZ first. Above it, the result is the
                        ' BE text if Z also exceeds BE.HiBndZ, the BFE text if Z is below
                        ' BFE.LoBndZ, and a third text otherwise, so the default never survives
                        ' that branch.
                        PrintStr4 = StringTable.ReadString(1119611)
                        If Looks(j).Z = -1.7E+308 Then
                            PrintStr4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(j).Z > .BFH.HiBndZ(j) Then
                                If Looks(j).Z > .BE.HiBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119819)
                                ElseIf Looks(j).Z < .BFE.LoBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119866)
                                Else
                                    PrintStr4 = StringTable.ReadString(1119913)
                                End If
                            Else
                                ' At or below BFH.HiBndZ, a Z under BFE.LoBndZ gives one of two
                                ' texts depending on BH.LoBndZ. Otherwise BH.LoBndZ and then
                                ' BE.HiBndZ are tested, and the default stays if neither is
                                ' crossed. With BFH.Hi 0.5, BFE.Lo 0.2, BH.Lo -1.0 and BE.Hi 2.4,
                                ' Z 0.3 keeps the default.
                                If Looks(j).Z < .BFE.LoBndZ(j) Then
                                    If Looks(j).Z < .BH.LoBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119950)
                                    Else : PrintStr4 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If Looks(j).Z < .BH.LoBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119716)
                                    ElseIf Looks(j).Z > .BE.HiBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            End If
                        Else
                            ' Other codes mirror the tree: BFH.LoBndZ takes the place of
                            ' BFH.HiBndZ, every comparison flips direction, and the lower and
                            ' upper bounds of BE, BFE and BH trade places, giving the same texts
                            ' in the same positions.
                            If Looks(j).Z < .BFH.LoBndZ(j) Then
                                If Looks(j).Z < .BE.LoBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119819)
                                ElseIf Looks(j).Z > .BFE.HiBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119866)
                                Else
                                    PrintStr4 = StringTable.ReadString(1119913)
                                End If
                            Else
                                ' Mirror of the code-2 test against BFE.LoBndZ: beyond BFE.HiBndZ
                                ' the choice between the two texts depends on BH.HiBndZ.
                                If Looks(j).Z > .BFE.HiBndZ(j) Then
                                    If Looks(j).Z > .BH.HiBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119950)
                                    Else : PrintStr4 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If Looks(j).Z > .BH.HiBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119716)
                                    ElseIf Looks(j).Z < .BE.LoBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            End If
                        End If
                        ' The decision goes in column 8, the last of nine cells.
                        _rowValues(8) = PrintStr4
                        ' Three cells depend on look j's observed result, so all three are blanked
                        ' for looks after GSNum.
                        If GSNum < j Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                            _rowValues(8) = ""
                        End If

                        ' Nine cells, matching the nine titles of designs 5 and 6.
                        Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, ReportSink, "", 0)
                    End With

                Case 7
                    ' Identical to design 4: signed Z, BE and BFE bounds in the same tail,
                    ' decision in column 5.
                    With Looks(GSNum)
                        _rowValues(0) = j.ToString
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Looks(j).Z), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(j).Z), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                        End If
                        _rowValues(4) = NotNeeded & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)

                        PrintStr4 = StringTable.ReadString(1119611)
                        If Looks(j).Z = -1.7E+308 Then
                            PrintStr4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(j).Z > .BE.HiBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119753)
                            ElseIf Looks(j).Z < .BFE.LoBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119786)
                            End If
                        Else
                            If Looks(j).Z < .BE.LoBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119753)
                            ElseIf Looks(j).Z > .BFE.HiBndZ(j) Then
                                PrintStr4 = StringTable.ReadString(1119786)
                            End If
                        End If
                        _rowValues(5) = PrintStr4
                        If GSNum < j Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If

                        Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)
                    End With

                Case 8, 9
                    ' Identical to designs 5 and 6, except that design 8 forces hypothesis code 2.
                    With Looks(GSNum)
                        _rowValues(0) = j.ToString
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' Code 2 pairs column 1 (upper tail of |Z|) with BE.HiBndZ and BFE.LoBndZ,
                        ' and column 4 (lower tail) with BH.LoBndZ and BFH.HiBndZ.
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BH.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFH.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)

                        Else
                            ' Other codes swap the tails of both observed columns and of all four
                            ' bounds, as in design 6.
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFE.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            If .Z <> -1.7E+308 Then
                                If Looks(j).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(j).Z, Caption)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(Looks(j).Z)), FooterText)
                                End If
                            End If
                            m = .BH.HiBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                            m = .BFH.LoBndZ(j)
                            If m = _missingValue Or m = -_missingValue Then _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Suffix) Else _rowValues(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(m), FooterText)
                        End If
                        ' Column 7 holds the information proportion with the final-row prefix.
                        _rowValues(7) = NotNeeded & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)

                        ' Same decision tree as designs 5 and 6; a change to one copy has to be
                        ' made in the other to keep the reports consistent.
                        PrintStr4 = StringTable.ReadString(1119611)
                        If Looks(j).Z = -1.7E+308 Then
                            PrintStr4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(j).Z > .BFH.HiBndZ(j) Then
                                If Looks(j).Z > .BE.HiBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119819)
                                ElseIf Looks(j).Z < .BFE.LoBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119866)
                                Else
                                    PrintStr4 = StringTable.ReadString(1119913)
                                End If
                            Else
                                If Looks(j).Z < .BFE.LoBndZ(j) Then
                                    If Looks(j).Z < .BH.LoBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119950)
                                    Else : PrintStr4 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If Looks(j).Z < .BH.LoBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119716)
                                    ElseIf Looks(j).Z > .BE.HiBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            End If
                        Else
                            If Looks(j).Z < .BFH.LoBndZ(j) Then
                                If Looks(j).Z < .BE.LoBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119819)
                                ElseIf Looks(j).Z > .BFE.HiBndZ(j) Then
                                    PrintStr4 = StringTable.ReadString(1119866)
                                Else
                                    PrintStr4 = StringTable.ReadString(1119913)
                                End If
                            Else
                                If Looks(j).Z > .BFE.HiBndZ(j) Then
                                    If Looks(j).Z > .BH.HiBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119950)
                                    Else : PrintStr4 = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If Looks(j).Z > .BH.HiBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119716)
                                    ElseIf Looks(j).Z < .BE.LoBndZ(j) Then
                                        PrintStr4 = StringTable.ReadString(1119679)
                                    End If
                                End If
                            End If
                        End If
                        ' Decision in column 8.
                        _rowValues(8) = PrintStr4
                        ' Looks after GSNum lose their two observed values and the decision,
                        ' keeping bounds and information.
                        If GSNum < j Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                            _rowValues(8) = ""
                        End If

                        ' Nine cells, matching the nine titles of designs 8 and 9.
                        Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, ReportSink, "", 0)
                    End With
                ' Unknown design codes write no row for this pass.
                Case Else
                    'do nothing

            End Select
            '***********************************************************************************
        Next j

        ' Only on the final report of a fully completed run; it has no j test because it runs once
        ' after the loop.
        If GSNum = LookCount And LookCount = _completedStages Then
            ' Divides the last look's achieved information by the design information that Looks(0)
            ' holds for that look; for example 105 over 100 prints 1.05 with _propsFormat, between
            ' the two text pieces.
            Call AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(Looks(LookCount).InfoVal(LookCount) / Looks(0).InfoVal(LookCount), _propsFormat) & StringTable.ReadString(201514), 0, ReportSink, 0)
        End If
        ' Runs on every call, including when the loop wrote no rows, after all header, row and
        ' footer output has been sent to ReportSink.
        Call AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
#End Region
End Class
End Namespace
