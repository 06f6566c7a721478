' Writes one report table of stage-by-stage boundary rows for the tab numbered whichTab into the
' shared Report. On the first pass of the stage loop it writes a title, summary lines, footer text
' and column headings, all laid out according to _looks(0).GSDesign. Every pass then fills
' RowValues with the stage number, tail probabilities from the standard normal CDF of the observed
' Z and of each boundary Z, the information proportion and a decision text, and appends them as
' one row. Boundaries and information come from _looks(whichTab) indexed by stage, while each
' row's observed Z comes from _looks(i1), so _looks must hold entries 0 through StageCount. After
' the loop the method may add a closing information-ratio footer, then applies a keep-together
' layout to the whole block.
Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class GSTwoPropsSM

        ''' <summary>
        ''' pError is reset to zero and then incremented once per stage, so on return it holds
        ''' StageCount. When StageCount is below 1 it stays 0 and no heading or rows are written,
        ''' but the footer check and layout call after the loop still run. whichTab picks the _looks
        ''' entry whose boundaries are printed. It is also the last stage whose observed values are
        ''' shown.
        ''' </summary>
        Private Sub WriteBoundaryRows(ByVal whichTab As Integer, ByRef pError As Integer)

            ' Carries the tab stops from SetTabs or SetNineTabs to ApplyRulerJustifications inside
            ' the same heading branch; nothing reads it after the heading is written.
            Dim myresults As Reporting2.RulerType
            ' Works with pError to gate the heading. Both start at 0, so only the first pass
            ' writes the heading. After that totcount is 1 and pError is at least 1, so the Or
            ' test is false for every later stage.
            Dim totcount As Integer = 0
            ' Prefix put in front of the information proportion; it is non-empty only for the very
            ' last row of the final tab.
            Dim nstring As String
            ' Decision text for the current row, rebuilt from a default on every stage.
            Dim zstring As String
            Dim i1 As Integer
            ' Holds one boundary Z at a time so it can be checked against either sign of
            ' MissingValue before it is turned into a probability.
            Dim pVal As Double

            ' Clearing the incoming value is what lets the heading gate below fire on the first
            ' stage.
            pError = 0
            ' Resets the first element of the selected tab's BE.LoSpentCum before any row is
            ' built; nothing else in this method reads that array.
            _looks(whichTab).BE.LoSpentCum(0) = 0

            ' i1 indexes two things at once: the stage arrays inside _looks(whichTab) (bounds,
            ' InfoPropsAct) and the whole entry _looks(i1), whose Z is that stage's observed
            ' statistic.
            For i1 = 1 To StageCount
                ' VB's Or evaluates both sides. Trace: pass 1 has pError 0 and totcount 0, so it
                ' is true. Pass 2 has pError 1 and totcount 1, so it is false for the rest of the
                ' loop.
                If pError = 0 Or totcount = 0 Then
                    totcount = 1
                    ' The tab number is appended to the title text; for whichTab 3 the title ends
                    ' in "3".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & whichTab.ToString, 0, Report)
                    ' InfoMaxVal is indexed by whichTab on the same entry and formatted with
                    ' _deltaFormat, whereas the per-row information values use _propsFormat.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(whichTab).InfoMaxVal(whichTab), _deltaFormat), 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                    ' Summary lines and binding rules are taken from _looks(0), the entry that
                    ' holds the design-wide settings, not from the tab entry.
                    PlotFrameLayout.AddBindingRules(_looks(0), Report)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Report, 0)

                    ' Each heading layout must stay in step with the matching AppendValues call in
                    ' the second Select Case. Design 1 uses seven tab stops for five cells; every
                    ' other design uses nine stops for six or nine cells. A GSDesign outside 1 to
                    ' 9 writes no column heading.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' The count argument (7) must equal the number of stop positions that
                            ' follow; the trailing integers pair one to one with those stops.
                            AutoReportModule.SetTabs(myresults, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(myresults, Report)
                            ' The heading is two lines; this first line fills only some cells and
                            ' leaves the stage column blank.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 2, 3
                            ' Writes to shared state: for design 2 AlternativeHypo on _looks(0) is
                            ' forced to 2. That setting persists after the call and steers every
                            ' row branch below.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            ' Cases 2 and 3 share one heading; the empty cell keeps the following
                            ' text aligned over the correct column.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            ' Nine positions are given here, but rows in this design append only
                            ' six cells.
                            AutoReportModule.SetNineTabs(myresults, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(myresults, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 4
                            ' Case 4 heading; it is the same layout as case 7 except for the
                            ' headings it reads.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.SetNineTabs(myresults, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(myresults, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 5, 6
                            ' Same override as for design 2: design 5 always runs with
                            ' AlternativeHypo 2, while design 6 keeps whatever value _looks(0)
                            ' already holds.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' The two texts swap places depending on AlternativeHypo, so the label
                            ' over each pair of probability columns follows which tail is computed
                            ' in that column.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                            End If
                            ' Second heading line for the nine-cell layout; the repeated pair
                            ' labels the two groups of observed and boundary columns.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            ' Stop positions here are tighter than in the six-cell designs so that
                            ' all nine cells fit; the justification flags differ too.
                            AutoReportModule.SetNineTabs(myresults, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(myresults, Report)
                            ' InvokeWithArguments is used for this nine-cell line, where the other
                            ' designs use Invoke for their six-cell lines.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.SetNineTabs(myresults, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(myresults, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 8, 9
                            ' Design 8 mirrors design 5: AlternativeHypo is forced to 2. Design 9,
                            ' like 6, keeps the stored value.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                ' The headings for designs 8 and 9 match those of 5 and 6 line for
                                ' line.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.SetNineTabs(myresults, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(myresults, Report)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                    End Select
                End If
                ' Incremented after the heading test, so from the second stage on the test sees a
                ' nonzero value.
                pError = pError + 1

                ' All three conditions must hold. With StageCount 4 and _finalStage 4, only row 4
                ' of tab 4 gets the prefix. With _finalStage 5, no row in any tab does.
                If whichTab = StageCount And i1 = StageCount And StageCount = _finalStage Then
                    nstring = StringTable.ReadString(195739)
                Else
                    nstring = ""
                End If

                ' ReDim without Preserve clears all 21 entries each stage. Any cell not assigned
                ' on this pass is therefore empty, instead of carrying the previous stage's text.
                ' An example is RowValues(1) when the tab's Z equals -1.7E+308.
                ReDim RowValues(20)

                ' Second switch on the same GSDesign, and its cases must match the heading switch
                ' above. For other values no rows are written, although pError still counts every
                ' stage.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside With, .Z and the bound arrays belong to the tab entry
                        ' _looks(whichTab), while _looks(i1).Z is the observed Z of the stage
                        ' being printed.
                        With _looks(whichTab)
                            RowValues(0) = i1.ToString
                            ' With AlternativeHypo 2 the row uses upper tails (1 minus NormalCdf)
                            ' and HiBndZ. Otherwise it uses lower tails (NormalCdf) and LoBndZ.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' If the tab entry's own Z is -1.7E+308, the observed-probability
                                ' cell stays empty for every row of this tab. If only the stage's
                                ' Z has that value, the raw value is formatted with LegendText
                                ' rather than converted.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        ' Example: Z = 1.96 gives 1 − 0.975 = 0.025.
                                        RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(i1).Z), FooterText)
                                    End If
                                End If
                                pVal = .BE.HiBndZ(i1)
                                ' A bound equal to MissingValue or its negative is not converted;
                                ' the literal -1.7E+308 formatted with Comment is written instead.
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        ' Lower-tail case: Z = −1.96 gives NormalCdf = 0.025.
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(i1).Z), FooterText)
                                    End If
                                End If
                                pVal = .BE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            End If
                            ' The information proportion for this stage, read from the tab entry,
                            ' with the final-row prefix prepended when it applies.
                            RowValues(3) = nstring & ListSamples.FormatNumberValue(.InfoPropsAct(i1), _propsFormat)
                            ' Default decision text; it is kept when Z does not pass the bound.
                            zstring = StringTable.ReadString(1119611)
                            ' The -1.7E+308 test comes first, so that value yields an empty
                            ' decision and is never compared with a bound.
                            If _looks(i1).Z = -1.7E+308 Then
                                zstring = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Strict comparison: a Z exactly on the bound keeps the default
                                ' text. Example: with HiBndZ 2.5, Z 2.6 switches the text and Z
                                ' 2.5 does not.
                                If _looks(i1).Z > .BE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119628)
                                End If
                            ElseIf _looks(i1).Z < .BE.LoBndZ(i1) Then
                                zstring = StringTable.ReadString(1119628)
                            End If
                            RowValues(4) = zstring
                            ' Rows for stages after whichTab keep their bound and information
                            ' cells but lose the observed probability and decision. Example:
                            ' whichTab 2 with StageCount 4 blanks those cells in rows 3 and 4.
                            If whichTab < i1 Then
                                RowValues(1) = ""
                                RowValues(4) = ""
                            End If
                            ' Five cells (0 to 4), matching the seven-stop ruler set for design 1.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Report, "", 0)
                        End With
                    Case 2, 3
                        With _looks(whichTab)
                            RowValues(0) = i1.ToString
                            ' Repeats the heading's override on every stage, so each row of design
                            ' 2 reads AlternativeHypo 2 even if another path changed it.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            ' Math.Abs makes the observed probability independent of Z's sign; Z =
                            ' −1.96 and Z = 1.96 both give 0.025.
                            If .Z <> -1.7E+308 Then
                                If _looks(i1).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                End If
                            End If
                            ' Two bounds are printed. BE gets the tail on the hypothesis side and
                            ' BH the opposite one, and the pairing mirrors when AlternativeHypo is
                            ' not 2.
                            If _looks(0).AlternativeHypo = 2 Then
                                pVal = .BE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' BH's lower bound is converted with NormalCdf itself: a bound of
                                ' −2 gives about 0.0228.
                                pVal = .BH.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            Else
                                pVal = .BE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' Mirror of the branch above: BH's upper bound converts with 1
                                ' minus NormalCdf, and BE's lower bound with NormalCdf.
                                pVal = .BH.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            End If
                            RowValues(4) = nstring & ListSamples.FormatNumberValue(.InfoPropsAct(i1), _propsFormat)
                            zstring = StringTable.ReadString(1119611)
                            If _looks(i1).Z = -1.7E+308 Then
                                zstring = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i1).Z > .BE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119679)
                                ElseIf _looks(i1).Z < .BH.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119716)
                                End If
                            ElseIf _looks(i1).Z < .BE.LoBndZ(i1) Then
                                zstring = StringTable.ReadString(1119679)
                            ElseIf _looks(i1).Z > .BH.HiBndZ(i1) Then
                                zstring = StringTable.ReadString(1119716)
                            End If
                            RowValues(5) = zstring
                            ' Blanking applies to cells 1 and 5 here because this layout puts the
                            ' decision in cell 5.
                            If whichTab < i1 Then
                                RowValues(1) = ""
                                RowValues(5) = ""
                            End If
                            ' Six cells (0 to 5); cell 4 holds the information proportion and cell
                            ' 5 the decision.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
                        End With
                    Case 4
                        ' Design 4 pairs BE with BFE instead of BH. Under AlternativeHypo 2 both
                        ' bounds are converted with 1 minus NormalCdf; otherwise both use
                        ' NormalCdf.
                        With _looks(whichTab)
                            RowValues(0) = i1.ToString
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(i1).Z), FooterText)
                                    End If
                                End If
                                pVal = .BE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' Even though this reads LoBndZ, it is converted as an upper tail
                                ' here: a bound of 0.5 gives about 0.3085.
                                pVal = .BFE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(i1).Z), FooterText)
                                    End If
                                End If
                                pVal = .BE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' Mirror case: BFE's upper bound is converted as a lower tail, so
                                ' 0.5 gives about 0.6915.
                                pVal = .BFE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            End If
                            RowValues(4) = nstring & ListSamples.FormatNumberValue(.InfoPropsAct(i1), _propsFormat)
                            zstring = StringTable.ReadString(1119611)
                            If _looks(i1).Z = -1.7E+308 Then
                                zstring = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i1).Z > .BE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119753)
                                ElseIf _looks(i1).Z < .BFE.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(i1).Z < .BE.LoBndZ(i1) Then
                                zstring = StringTable.ReadString(1119753)
                            ElseIf _looks(i1).Z > .BFE.HiBndZ(i1) Then
                                zstring = StringTable.ReadString(1119786)
                            End If
                            RowValues(5) = zstring
                            If whichTab < i1 Then
                                RowValues(1) = ""
                                RowValues(5) = ""
                            End If
                            ' Six cells, as in designs 2 and 3.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
                        End With
                    Case 5, 6
                        ' Designs 5 and 6 print four bounds (BE, BFE, BH, BFH) and two observed
                        ' columns, nine cells in all.
                        With _looks(whichTab)
                            RowValues(0) = i1.ToString
                            ' Same override as in the heading, repeated for each stage.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        ' Cell 1 holds one tail of |Z| and cell 4 the
                                        ' complementary tail, so the two always sum to 1. Z = 2
                                        ' gives 0.0228 in cell 1 and 0.9772 in cell 4.
                                        RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                pVal = .BFE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' Same -1.7E+308 guards as cell 1, so both observed cells are
                                ' empty or filled together.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                ' BH and BFH occupy cells 5 and 6 and are converted as lower tails
                                ' here, the opposite of BE and BFE in cells 2 and 3.
                                pVal = .BH.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' BFH's upper bound is converted with NormalCdf itself, so 1.0
                                ' gives about 0.8413.
                                pVal = .BFH.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            Else
                                ' When AlternativeHypo is not 2 every tail is reversed relative to
                                ' the branch above, and cell 1 takes NormalCdf(|Z|).
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                pVal = .BFE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        ' Complement of cell 1: with Z = 2, cell 1 is 0.9772 and
                                        ' cell 4 is 0.0228.
                                        RowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BH.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' BFH's lower bound converts as an upper tail in this branch: −1.0
                                ' gives about 0.8413.
                                pVal = .BFH.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            End If
                            ' The information proportion moves to cell 7 in the nine-cell layout.
                            RowValues(7) = nstring & ListSamples.FormatNumberValue(.InfoPropsAct(i1), _propsFormat)
                            zstring = StringTable.ReadString(1119611)
                            If _looks(i1).Z = -1.7E+308 Then
                                zstring = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i1).Z > .BFH.HiBndZ(i1) Then
                                    If _looks(i1).Z > .BE.HiBndZ(i1) Then
                                        zstring = StringTable.ReadString(1119819)
                                    ElseIf _looks(i1).Z < .BFE.LoBndZ(i1) Then
                                        zstring = StringTable.ReadString(1119866)
                                    Else
                                        zstring = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i1).Z < .BFE.LoBndZ(i1) Then
                                    If _looks(i1).Z < .BH.LoBndZ(i1) Then
                                        zstring = StringTable.ReadString(1119950)
                                    Else
                                        zstring = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i1).Z < .BH.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119716)
                                ElseIf _looks(i1).Z > .BE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119679)
                                End If
                            ElseIf _looks(i1).Z < .BFH.LoBndZ(i1) Then
                                If _looks(i1).Z < .BE.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119819)
                                ElseIf _looks(i1).Z > .BFE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119866)
                                Else
                                    zstring = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(i1).Z > .BFE.HiBndZ(i1) Then
                                If _looks(i1).Z > .BH.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119950)
                                Else
                                    zstring = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(i1).Z > .BH.HiBndZ(i1) Then
                                zstring = StringTable.ReadString(1119716)
                            ElseIf _looks(i1).Z < .BE.LoBndZ(i1) Then
                                zstring = StringTable.ReadString(1119679)
                            End If
                            RowValues(8) = zstring
                            ' Three cells are blanked for stages after whichTab: both observed
                            ' probabilities and the decision.
                            If whichTab < i1 Then
                                RowValues(1) = ""
                                RowValues(4) = ""
                                RowValues(8) = ""
                            End If
                            ' Nine cells (0 to 8), matching the nine-stop ruler set for designs 5,
                            ' 6, 8 and 9.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, Report, "", 0)
                        End With
                    Case 7
                        ' Design 7 rows are built exactly as for design 4, from BE and BFE with
                        ' the same tails and decision texts. A change to one case does not carry
                        ' over to the other.
                        With _looks(whichTab)
                            RowValues(0) = i1.ToString
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(i1).Z), FooterText)
                                    End If
                                End If
                                pVal = .BE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' As in design 4, BFE's lower bound is converted as an upper tail
                                ' under AlternativeHypo 2.
                                pVal = .BFE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(i1).Z), FooterText)
                                    End If
                                End If
                                pVal = .BE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                pVal = .BFE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            End If
                            RowValues(4) = nstring & ListSamples.FormatNumberValue(.InfoPropsAct(i1), _propsFormat)
                            zstring = StringTable.ReadString(1119611)
                            ' The -1.7E+308 test comes first, then BE, then BFE, the same order as
                            ' in design 4.
                            If _looks(i1).Z = -1.7E+308 Then
                                zstring = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(i1).Z > .BE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119753)
                                ElseIf _looks(i1).Z < .BFE.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(i1).Z < .BE.LoBndZ(i1) Then
                                zstring = StringTable.ReadString(1119753)
                            ElseIf _looks(i1).Z > .BFE.HiBndZ(i1) Then
                                zstring = StringTable.ReadString(1119786)
                            End If
                            RowValues(5) = zstring
                            ' Same blanking of cells 1 and 5 as in the other six-cell designs.
                            If whichTab < i1 Then
                                RowValues(1) = ""
                                RowValues(5) = ""
                            End If
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
                        End With
                    Case 8, 9
                        With _looks(whichTab)
                            RowValues(0) = i1.ToString
                            ' Designs 8 and 9 build rows exactly as 5 and 6 do. The only
                            ' difference is that design 8 is the one forced to AlternativeHypo 2.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        ' Complementary pair again: cells 1 and 4 sum to 1 for any
                                        ' Z other than -1.7E+308.
                                        RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                pVal = .BFE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BH.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' BFH's upper bound converts as a lower tail under AlternativeHypo
                                ' 2, as in design 5.
                                pVal = .BFH.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BE.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                pVal = .BFE.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                ' Reversed-tail branch: cell 4 takes 1 minus NormalCdf(|Z|), so Z
                                ' = 0 gives 0.5 in both observed cells.
                                If .Z <> -1.7E+308 Then
                                    If _looks(i1).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(i1).Z, LegendText)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(i1).Z)), FooterText)
                                    End If
                                End If
                                pVal = .BH.HiBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                                pVal = .BFH.LoBndZ(i1)
                                If pVal = MissingValue Or pVal = -MissingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, Comment)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(pVal), FooterText)
                                End If
                            End If
                            RowValues(7) = nstring & ListSamples.FormatNumberValue(.InfoPropsAct(i1), _propsFormat)
                            ' Same nested decision tree as designs 5 and 6, with identical texts
                            ' and test order.
                            zstring = StringTable.ReadString(1119611)
                            If _looks(i1).Z = -1.7E+308 Then
                                zstring = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' A Z above both BFH.HiBndZ and BE.HiBndZ takes the first nested
                                ' text, because the BE test comes before the BFE test.
                                If _looks(i1).Z > .BFH.HiBndZ(i1) Then
                                    If _looks(i1).Z > .BE.HiBndZ(i1) Then
                                        zstring = StringTable.ReadString(1119819)
                                    ElseIf _looks(i1).Z < .BFE.LoBndZ(i1) Then
                                        zstring = StringTable.ReadString(1119866)
                                    Else
                                        zstring = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(i1).Z < .BFE.LoBndZ(i1) Then
                                    If _looks(i1).Z < .BH.LoBndZ(i1) Then
                                        zstring = StringTable.ReadString(1119950)
                                    Else
                                        zstring = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(i1).Z < .BH.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119716)
                                ElseIf _looks(i1).Z > .BE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119679)
                                End If
                            ElseIf _looks(i1).Z < .BFH.LoBndZ(i1) Then
                                If _looks(i1).Z < .BE.LoBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119819)
                                ElseIf _looks(i1).Z > .BFE.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119866)
                                Else
                                    zstring = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(i1).Z > .BFE.HiBndZ(i1) Then
                                If _looks(i1).Z > .BH.HiBndZ(i1) Then
                                    zstring = StringTable.ReadString(1119950)
                                Else
                                    zstring = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(i1).Z > .BH.HiBndZ(i1) Then
                                zstring = StringTable.ReadString(1119716)
                            ElseIf _looks(i1).Z < .BE.LoBndZ(i1) Then
                                zstring = StringTable.ReadString(1119679)
                            End If
                            RowValues(8) = zstring
                            ' The three observed cells are blanked for stages after whichTab, so
                            ' future rows show only the stage number, the bounds and the
                            ' information proportion.
                            If whichTab < i1 Then
                                RowValues(1) = ""
                                RowValues(4) = ""
                                RowValues(8) = ""
                            End If
                            ' Nine cells; the argument order must match the heading set for
                            ' designs 8 and 9.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, Report, "", 0)
                        End With
                End Select
            Next

            ' The footer is written only for the last tab when StageCount equals _finalStage, the
            ' same condition as the row prefix but without the row test.
            If whichTab = StageCount And StageCount = _finalStage Then
                ' Ratio of the InfoVal element at StageCount on _looks(StageCount) to the same
                ' element on _looks(0). For example, 104 over 100 prints 1.04 in _propsFormat
                ' between the two texts. Double division by zero gives infinity or NaN rather than
                ' an exception.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat) & StringTable.ReadString(201514), 0, Report, 0)
            End If
            ' Applied once after the loop, so the heading, all rows and the footers form one
            ' keep-together block; it runs even when no rows were written.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub

    End Class

End Namespace
