' Writes the boundary table for one analysis look, Index, to the report at Cursor, with one row
' for each look from 1 to LastIndex. On the first pass it writes a title, summary lines, binding
' rules and a column header, all chosen by Looks(0).GSDesign. Each pass then turns the Index
' look's stored Z bounds and the row look's observed Z into probabilities, an information
' proportion and a decision label. Looks(0) holds design-wide settings, and this method may
' overwrite its AlternativeHypo; any later reader of Looks(0) sees that change. A footer about
' information is added only when there is a single look, and a keep-together layout is applied
' last.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM
    ''' <summary>
    ''' Index chooses whose bounds fill every row (Looks(Index).BE, BH, BFE, BFH and InfoPropsAct),
    ''' while each row's observed Z comes from Looks(I). TempRow is ByRef: it is reset to 0 and
    ''' counts the rows written. The caller therefore gets LastIndex back when LastIndex is at least
    ''' 1, and 0 otherwise. RowValues, Cursor, FirstIndex, LastIndex and the format settings are
    ''' shared class state.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal Index As Integer, ByRef TempRow As Integer)


        'Load Structure Group Sequential Comp table
        Dim HBnds() As GroupSequentialModule.LookType, Spmt As String
        Dim Str As String
        Dim I, j As Integer, Temp As Double
        ' FirstTime starts at 0 and becomes 1 once the header block has run, so the header is
        ' never written twice within one call.
        Dim FirstTime As Integer
        ' DesignType is handed first to SetTabs or SetNineTabs with the stop layout and then to
        ' ApplyRulerJustifications; keep that pairing and order when adding a design.
        Dim DesignType As Reporting2.RulerType
        Dim Str6 As String

        ' TempRow is reset here so that the header test below fires on the first row, whatever
        ' value the caller passed in.
        TempRow = 0
        FirstTime = 0
        ' Element 0 of the Index look's BE.LoSpentCum is set to 0 before any row is built; nothing
        ' else in this method reads that array.
        Looks(Index).BE.LoSpentCum(0) = 0
        ' Looks are numbered from 1, and slot 0 carries design-wide settings. If LastIndex is
        ' below 1, the loop body never runs, so no title, header or rows are written, but the
        ' footer test and the layout call below still run.
        For I = 1 To LastIndex
            ' TempRow is incremented at the end of every pass and FirstTime is set to 1 here, so
            ' this test is true only when I = 1. VB's Or evaluates both operands; either one alone
            ' would give the same single header.
            If TempRow = 0 Or FirstTime = 0 Then
                FirstTime = 1
                ' The title is the string-table text with the look number appended; for Index = 3
                ' the text ends in "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & Index.ToString, 0, Cursor)
                'Load Info at the top
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(Index).InfoMaxVal(Index), ValueFormat), 0, Cursor, 3)
                ' The first summary line used Looks(Index).InfoMaxVal(Index) formatted with
                ' ValueFormat; this line and the next ones read design-wide values from Looks(0)
                ' instead.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Cursor, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Mean2Design.ToString, 0, Cursor, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, Cursor, 3)
                ' The binding rules are built from Looks(0) and written at Cursor between the
                ' summary lines and the table header.
                PlotFrameLayout.AddBindingRules(Looks(0), Cursor)
                ' This footer text is added for every call before the table. A second footer is
                ' added after the loop only in the single-look case.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Cursor, 0)
                '**********Generate the Info Tables and Spent Alpha Tables here
                Select Case Looks(0).GSDesign
                    ' Design 1 gives a five-column table: look number, observed probability, one
                    ' boundary probability, information proportion and status. The AppendValues
                    ' call in the matching row case must pass exactly five cells.
                    Case 1 'OBF
                        ' SetTabs takes the stop count (7), then seven stop positions, then seven
                        ' flags, one for each stop; the positions rise from 0.5 to 6.9.
                        AutoReportModule.SetTabs(DesignType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(DesignType, Cursor)
                        ' The header takes two lines: the first leaves the leading cell blank, and
                        ' the second labels each column.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Cursor)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
                    ' Designs 2 and 3 give a six-column table with two boundary probability
                    ' columns, taken from the BE and BH bounds.
                    Case 2, 3 'PocockKim, Pocock
                        ' Design 2 forces AlternativeHypo = 2 on the shared Looks(0) before
                        ' anything reads it. The change persists after this method returns, and
                        ' the row code below reads the forced value.
                        If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                        ' The first header line puts one label across both boundary columns and
                        ' leaves the column after it blank.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
                        ' SetNineTabs takes a count of 9, nine positions and nine flags. This same
                        ' layout is reused by designs 4 and 7, so a change here should be mirrored
                        ' there if their tables are meant to stay aligned.
                        AutoReportModule.SetNineTabs(DesignType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(DesignType, Cursor)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
                    ' Design 4 has the same six-column shape as designs 2 and 3. Only the labels
                    ' over the two boundary columns differ, because its second boundary comes from
                    ' BFE rather than BH.
                    Case 4 'HaybitlePeto
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
                        AutoReportModule.SetNineTabs(DesignType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(DesignType, Cursor)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
                    ' Designs 5 and 6 give a nine-column table made of two groups. Each group has
                    ' an observed probability and two boundary probabilities, followed by the
                    ' information and status columns. Design 5 forces AlternativeHypo = 2 on
                    ' Looks(0), exactly as design 2 does.
                    Case 5, 6 'Wangtang, Ercanbrown
                        If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2

                        ' The two group labels swap places with the direction. This mirrors the
                        ' row code, where the upper-tail and lower-tail observed probabilities
                        ' trade between columns 1 and 4.
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Cursor)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Cursor)
                        End If
                        ' The second header line repeats the same pair of labels over each
                        ' three-column group, then labels the final column.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
                        ' The stops here are packed tighter than in the six-column layout (0.5 to
                        ' 6.4), and seven of the nine flags are set, so that nine cells fit on the
                        ' line.
                        AutoReportModule.SetNineTabs(DesignType, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(DesignType, Cursor)
                        ' The nine-label line goes through InvokeWithArguments instead of Invoke;
                        ' it has nine label-and-flag pairs plus Cursor.
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
                    ' Design 7's header is identical to design 4's in labels and tabs, and its row
                    ' code is identical too.
                    Case 7 'UMPUnadj
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
                        AutoReportModule.SetNineTabs(DesignType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(DesignType, Cursor)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
                    ' Designs 8 and 9 repeat the header of designs 5 and 6; design 8 forces
                    ' AlternativeHypo = 2, as design 5 does.
                    Case 8, 9 'Wassmer, PRTV
                        If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2

                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Cursor)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Cursor)
                        End If
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
                        AutoReportModule.SetNineTabs(DesignType, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(DesignType, Cursor)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
                End Select
            End If
            ' TempRow is counted before the row is built, so after this line it equals I.
            TempRow += 1
            ' The prefix is used only when all four of Index, I, LastIndex and FirstIndex are
            ' equal, which is the last row of a one-look report. For example, with Index =
            ' FirstIndex = LastIndex = 2, rows 1 and 2 are written and only row 2 gets the prefix.
            If (Index = LastIndex) And (I = LastIndex) And (LastIndex = FirstIndex) Then
                Spmt = StringTable.ReadString(195739)
            Else
                Spmt = ""
            End If
            ' ReDim without Preserve gives 21 empty slots on every row, so no cell carries over
            ' from the previous row. Any cell skipped below stays Nothing; for example, the
            ' observed cell stays Nothing when the Index look's Z is -1.7E+308. The highest slot
            ' used is 8.
            ReDim RowValues(20)
            ' This switch must choose the same case as the header switch above, so that the number
            ' and order of cells match the header columns. Each case points HBnds at Looks and
            ' sets j = Index.
            Select Case Looks(0).GSDesign
                ' Collect Z bounds and build array
                Case 1 'OBF
                    HBnds = Looks
                    j = Index
                    RowValues(0) = I.ToString
                    ' The direction chooses the tail and the bound. AlternativeHypo = 2 uses 1 -
                    ' NormalCdf with BE.HiBndZ; any other value uses NormalCdf with BE.LoBndZ. For
                    ' a standard normal CDF, Z = 2.0 gives 1 - 0.9772 = 0.0228 in the first case
                    ' and 0.9772 in the second.
                    If Looks(0).AlternativeHypo = 2 Then
                        ' The observed cell is filled only when the Index look's own Z is not
                        ' -1.7E+308. When the row look's Z equals that value, it is printed as a
                        ' number using ExportFileName as its format, not converted to a
                        ' probability.
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(I).Z), ReportHeader)
                            End If
                        End If
                        ' When a bound equals ConfidenceLevel or its negative, the cell shows
                        ' -1.7E+308 formatted with OutputSummary. Any other bound is converted
                        ' like the observed Z; for example, a high bound of 2.5 gives 1 - 0.9938 =
                        ' 0.0062.
                        Temp = HBnds(j).BE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    Else
                        ' This is the lower-tail mirror of the branch above: NormalCdf is used
                        ' directly, and the boundary comes from BE.LoBndZ.
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(I).Z), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    End If
                    ' The information cell reads the Index look's InfoPropsAct at row I, formatted
                    ' with PropsFormat. It is filled for every row, including rows after Index.
                    RowValues(3) = Spmt & ListSamples.FormatNumberValue(HBnds(j).InfoPropsAct(I), PropsFormat)
                    ' The status starts as a default label. It becomes blank when the row's Z is
                    ' -1.7E+308, and it switches to the crossing label only when Z is strictly
                    ' beyond the bound in the tested direction. With HiBndZ = 2.5, Z = 2.6 gives
                    ' the crossing label, but Z = 2.5 keeps the default.
                    Str = StringTable.ReadString(1119611)
                    If (Looks(I).Z = -1.7E+308) Then
                        Str = ""
                    ElseIf (Looks(0).AlternativeHypo = 2) Then
                        If Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then Str = StringTable.ReadString(1119628)
                    Else
                        If Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then Str = StringTable.ReadString(1119628)
                    End If
                    RowValues(4) = Str
                    ' For looks after Index, the observed and status cells are blanked after being
                    ' computed. The bounds and information are still shown, so those rows list the
                    ' planned bounds only.
                    If Index < I Then
                        RowValues(1) = ""
                        RowValues(4) = ""
                    End If
                    ' This call passes five cells to match design 1's five-column header; adding a
                    ' column needs changes to both.
                    AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Cursor, "", 0)

                ' Unlike design 1, the observed probability here is computed before the direction
                ' branch and always uses |Z|. Z = -2 and Z = 2 both give 1 - 0.9772 = 0.0228.
                Case 2, 3 'PocockKim, Pocock
                    HBnds = Looks
                    j = Index
                    RowValues(0) = I.ToString
                    ' Design 2 forces the direction again on every row, so the branches below
                    ' always take the AlternativeHypo = 2 path for that design.
                    If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                    If HBnds(j).Z <> -1.7E+308 Then
                        If Looks(I).Z = -1.7E+308 Then
                            RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                        Else
                            RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                        End If
                    End If
                    ' In the upper case, column 2 is the upper tail of BE.HiBndZ and column 3 is
                    ' the lower tail of BH.LoBndZ. The lower case swaps both the bounds used and
                    ' the tails, so each column reports the tail beyond its own bound.
                    If Looks(0).AlternativeHypo = 2 Then
                        Temp = HBnds(j).BE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If

                        Temp = HBnds(j).BH.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    Else
                        Temp = HBnds(j).BE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BH.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    End If
                    ' In this six-column layout, information moves to column 4 and status to
                    ' column 5.
                    RowValues(4) = Spmt & ListSamples.FormatNumberValue(HBnds(j).InfoPropsAct(I), PropsFormat)
                    ' BE is tested before BH, and the first match wins. For example, in the upper
                    ' case with BE.HiBndZ = 2.4 and BH.LoBndZ = 0.3: Z = 2.5 takes the first
                    ' label, Z = 0.1 takes the second, and Z = 1.0 keeps the default.
                    Str = StringTable.ReadString(1119611)
                    If (Looks(I).Z = -1.7E+308) Then
                        Str = ""
                    ElseIf (Looks(0).AlternativeHypo = 2) Then
                        If Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119679)
                        ElseIf Looks(I).Z < HBnds(j).BH.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119716)
                        End If
                    Else
                        If Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119679)
                        ElseIf Looks(I).Z > HBnds(j).BH.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119716)
                        End If
                    End If
                    RowValues(5) = Str
                    ' Here columns 1 and 5 are the observed and status cells that get blanked for
                    ' looks after Index.
                    If Index < I Then
                        RowValues(1) = ""
                        RowValues(5) = ""
                    End If
                    ' Six cells are passed, matching the six-column header shared by designs 2, 3,
                    ' 4 and 7.
                    AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)

                ' Observed cells are handled as in design 1, with signed Z and a tail chosen by
                ' direction. The second boundary comes from BFE instead of BH.
                Case 4 'HaybitlePeto
                    HBnds = Looks
                    j = Index
                    RowValues(0) = I.ToString
                    ' In the upper case, both boundary columns use the upper tail (1 - NormalCdf),
                    ' even though the second one reads BFE.LoBndZ. The lower case uses NormalCdf
                    ' for both. This differs from designs 2 and 3, whose second column uses the
                    ' opposite tail.
                    If Looks(0).AlternativeHypo = 2 Then
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(I).Z), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    Else
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(I).Z), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    End If
                    RowValues(4) = Spmt & ListSamples.FormatNumberValue(HBnds(j).InfoPropsAct(I), PropsFormat)
                    ' The status labels here are not those of designs 2 and 3. BE is checked
                    ' first, then BFE; a Z between the two bounds keeps the default label.
                    Str = StringTable.ReadString(1119611)
                    If (Looks(I).Z = -1.7E+308) Then
                        Str = ""
                    ElseIf (Looks(0).AlternativeHypo = 2) Then
                        If Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119753)
                        ElseIf Looks(I).Z < HBnds(j).BFE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119786)
                        End If
                    Else
                        If Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119753)
                        ElseIf Looks(I).Z > HBnds(j).BFE.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119786)
                        End If
                    End If
                    RowValues(5) = Str
                    ' Columns 1 and 5 are blanked for looks after Index, as in the six-column
                    ' layout of designs 2 and 3.
                    If Index < I Then
                        RowValues(1) = ""
                        RowValues(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)

                ' Designs 5 and 6 show the observed probability twice, in columns 1 and 4, and
                ' both use |Z|. The two cells are complements: with |Z| = 2, the upper case shows
                ' 0.0228 in column 1 and 0.9772 in column 4, and the lower case swaps them.
                Case 5, 6 'Wangtang, Ercanbrown
                    HBnds = Looks
                    j = Index
                    RowValues(0) = I.ToString
                    If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                    If Looks(0).AlternativeHypo = 2 Then
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        ' In the upper case, the first group reads BE.HiBndZ and BFE.LoBndZ, both
                        ' as upper tails (columns 2 and 3). The second group reads BH.LoBndZ and
                        ' BFH.HiBndZ, both as lower tails (columns 5 and 6).
                        Temp = HBnds(j).BE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        ' The second observed cell is guarded by the same Index-look check as the
                        ' first, so both are filled or both stay Nothing.
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(4) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BH.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFH.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    Else
                        ' The lower case mirrors the upper one: each bound switches to the
                        ' opposite side (LoBndZ and HiBndZ swap), and every tail flips.
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(4) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BH.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFH.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    End If
                    ' In the nine-column layout, information goes to column 7 and status to column
                    ' 8.
                    RowValues(7) = Spmt & ListSamples.FormatNumberValue(HBnds(j).InfoPropsAct(I), PropsFormat)
                    ' In the upper case, Z is first compared with BFH.HiBndZ. Above it, the result
                    ' is the first of three labels if Z is also above BE.HiBndZ, the second if Z
                    ' is below BFE.LoBndZ, and the third otherwise. If Z is not above it but is
                    ' below BFE.LoBndZ, the result is one of two labels, decided by BH.LoBndZ.
                    ' Otherwise, Z below BH.LoBndZ or above BE.HiBndZ reuses the labels of designs
                    ' 2 and 3. For example, with bounds 2.5, 0.5, -2.5 and -0.5 for BE, BFE, BH
                    ' and BFH, Z = 1.0 gives the third label.
                    Str = StringTable.ReadString(1119611)
                    If (Looks(I).Z = -1.7E+308) Then
                        Str = ""
                    ElseIf (Looks(0).AlternativeHypo = 2) Then
                        If Looks(I).Z > HBnds(j).BFH.HiBndZ(I) Then
                            If Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119819)
                            ElseIf Looks(I).Z < HBnds(j).BFE.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119866)
                            Else
                                Str = StringTable.ReadString(1119913)
                            End If
                        ElseIf Looks(I).Z < HBnds(j).BFE.LoBndZ(I) Then
                            If Looks(I).Z < HBnds(j).BH.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119950)
                            Else
                                Str = StringTable.ReadString(1119997)
                            End If
                        Else
                            If Looks(I).Z < HBnds(j).BH.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119716)
                            ElseIf Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else
                        ' The lower case mirrors this with every comparison reversed. It checks
                        ' BFH.LoBndZ first, then BFE.HiBndZ, and last BH.HiBndZ before BE.LoBndZ;
                        ' the first test that matches decides the label.
                        If Looks(I).Z < HBnds(j).BFH.LoBndZ(I) Then
                            If Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119819)
                            ElseIf Looks(I).Z > HBnds(j).BFE.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119866)
                            Else
                                Str = StringTable.ReadString(1119913)
                            End If
                        ElseIf Looks(I).Z > HBnds(j).BFE.HiBndZ(I) Then
                            If Looks(I).Z > HBnds(j).BH.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119950)
                            Else
                                Str = StringTable.ReadString(1119997)
                            End If
                        ElseIf Looks(I).Z > HBnds(j).BH.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119716)
                        ElseIf Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119679)
                        End If
                    End If
                    RowValues(8) = Str
                    ' Three cells are blanked for looks after Index: both observed cells (columns
                    ' 1 and 4) and the status (column 8).
                    If Index < I Then
                        RowValues(1) = ""
                        RowValues(4) = ""
                        RowValues(8) = ""
                    End If
                    ' Nine cells are passed, matching the nine labels written by
                    ' InvokeWithArguments in the header.
                    AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, Cursor, "", 0)

                ' The computations match design 4 exactly: signed Z, BE with BFE, the same tails
                ' and the same status labels, so changes to one usually belong in both.
                Case 7 'UMPUnadj
                    HBnds = Looks
                    j = Index
                    RowValues(0) = I.ToString
                    If Looks(0).AlternativeHypo = 2 Then
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(I).Z), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    Else
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(I).Z), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    End If
                    RowValues(4) = Spmt & ListSamples.FormatNumberValue(HBnds(j).InfoPropsAct(I), PropsFormat)
                    Str = StringTable.ReadString(1119611)
                    If (Looks(I).Z = -1.7E+308) Then
                        Str = ""
                    ElseIf (Looks(0).AlternativeHypo = 2) Then
                        If Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119753)
                        ElseIf Looks(I).Z < HBnds(j).BFE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119786)
                        End If
                    Else
                        If Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119753)
                        ElseIf Looks(I).Z > HBnds(j).BFE.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119786)
                        End If
                    End If
                    RowValues(5) = Str
                    If Index < I Then
                        RowValues(1) = ""
                        RowValues(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)

                ' The computations match designs 5 and 6 cell for cell, and design 8 forces
                ' AlternativeHypo = 2 on every row, as design 5 does.
                Case 8, 9 'Wassmer, PRTV
                    HBnds = Looks
                    j = Index
                    RowValues(0) = I.ToString
                    If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                    If Looks(0).AlternativeHypo = 2 Then
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(4) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BH.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFH.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    Else
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BE.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFE.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        If HBnds(j).Z <> -1.7E+308 Then
                            If Looks(I).Z = -1.7E+308 Then
                                RowValues(4) = ListSamples.FormatNumberValue(Looks(I).Z, ExportFileName)
                            Else
                                RowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(I).Z)), ReportHeader)
                            End If
                        End If
                        Temp = HBnds(j).BH.HiBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                        Temp = HBnds(j).BFH.LoBndZ(I)
                        If Temp = ConfidenceLevel Or Temp = -ConfidenceLevel Then
                            RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, OutputSummary)
                        Else
                            RowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Temp), ReportHeader)
                        End If
                    End If
                    RowValues(7) = Spmt & ListSamples.FormatNumberValue(HBnds(j).InfoPropsAct(I), PropsFormat)
                    ' The status uses the same nested order and labels as designs 5 and 6; the
                    ' order of the tests decides which label wins when several bounds are crossed.
                    Str = StringTable.ReadString(1119611)
                    If (Looks(I).Z = -1.7E+308) Then
                        Str = ""
                    ElseIf (Looks(0).AlternativeHypo = 2) Then
                        If Looks(I).Z > HBnds(j).BFH.HiBndZ(I) Then
                            If Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119819)
                            ElseIf Looks(I).Z < HBnds(j).BFE.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119866)
                            Else
                                Str = StringTable.ReadString(1119913)
                            End If
                        ElseIf Looks(I).Z < HBnds(j).BFE.LoBndZ(I) Then
                            If Looks(I).Z < HBnds(j).BH.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119950)
                            Else
                                Str = StringTable.ReadString(1119997)
                            End If
                        Else
                            If Looks(I).Z < HBnds(j).BH.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119716)
                            ElseIf Looks(I).Z > HBnds(j).BE.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else
                        If Looks(I).Z < HBnds(j).BFH.LoBndZ(I) Then
                            If Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                                Str = StringTable.ReadString(1119819)
                            ElseIf Looks(I).Z > HBnds(j).BFE.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119866)
                            Else
                                Str = StringTable.ReadString(1119913)
                            End If
                        ElseIf Looks(I).Z > HBnds(j).BFE.HiBndZ(I) Then
                            If Looks(I).Z > HBnds(j).BH.HiBndZ(I) Then
                                Str = StringTable.ReadString(1119950)
                            Else
                                Str = StringTable.ReadString(1119997)
                            End If
                        ElseIf Looks(I).Z > HBnds(j).BH.HiBndZ(I) Then
                            Str = StringTable.ReadString(1119716)
                        ElseIf Looks(I).Z < HBnds(j).BE.LoBndZ(I) Then
                            Str = StringTable.ReadString(1119679)
                        End If
                    End If
                    RowValues(8) = Str
                    If Index < I Then
                        RowValues(1) = ""
                        RowValues(4) = ""
                        RowValues(8) = ""
                    End If
                    AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, Cursor, "", 0)

            End Select
        Next I

        ' This footer is written only in the single-look case, the same condition (minus the row
        ' test) that set the Spmt prefix. It shows the ratio of
        ' Looks(LastIndex).InfoVal(LastIndex) to Looks(0).InfoVal(LastIndex), formatted with
        ' PropsFormat; for example, 120 / 100 gives 1.2. A zero divisor gives Infinity or NaN
        ' under Double division rather than an exception.
        If (Index = LastIndex) And (LastIndex = FirstIndex) Then
            Str6 = StringTable.ReadString(1120034)
            AutoReportModule.AddFooterText(Str6 & ListSamples.FormatNumberValue(Looks(LastIndex).InfoVal(LastIndex) / Looks(0).InfoVal(LastIndex), PropsFormat) & StringTable.ReadString(201514), 0, Cursor, 0)
        End If

        ' The keep-together layout is applied to everything this call wrote at Cursor. It runs
        ' even when the loop wrote no rows.
        AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
