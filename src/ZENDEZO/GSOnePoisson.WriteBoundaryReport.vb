' Builds one boundary table in Report for the design entry GSDes: a title block is written once,
' then one row per look from 1 to Limit. Each row turns the z boundaries stored in Looks(GSDes)
' and the observed z of Looks(i) into tail probabilities, and adds an information-fraction cell
' and a decision text. Looks(0).GSDesign picks both the column layout and which boundary sets (BE,
' BH, BFE, BFH) appear. Looks(0).AlternativeHypo picks the tail direction, and designs 2, 5 and 8
' overwrite it to 2 as a lasting side effect. Rows after look GSDes keep their boundaries but
' blank the observed and decision cells, and when GSDes, Limit and Anchor agree the final row and
' a closing footer are marked.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class GSOnePoisson
        ''' <summary>
        ''' GSDes selects the Looks entry that supplies the bounds, the information fractions and
        ''' the cutoff for observed data, and it is also appended to the title and compared with
        ''' Limit and Anchor. PageNum is reset to zero on entry and rises by one on every loop pass
        ''' whatever the design, so it returns equal to Limit when Limit is at least 1. With Limit
        ''' below 1 the loop never runs, no header is written and PageNum comes back as zero.
        ''' </summary>
        Private Sub WriteBoundaryReport(ByVal GSDes As Integer, ByRef PageNum As Integer)
            ' Filled by SetTabs or SetNineTabs inside the header Select and then handed to
            ' ApplyRulerJustifications. For a GSDesign outside 1 to 9 no branch fills it and it is
            ' never applied.
            Dim aLook As Reporting2.RulerType
            PageNum = 0
            Dim FinalLabel As String
            ' Works together with PageNum in the header test below. Both are zero only before the
            ' first row, so the header block is written exactly once per call.
            Dim HeaderDone As Integer = 0
            ' Clears the first cumulative entry of the current design's BE set before anything is
            ' printed. This write goes into shared state and stays in place after the method
            ' returns.
            Looks(GSDes).BE.LoSpentCum(0) = 0
            Dim i As Integer
            Dim boundZ As Double
            ' There is one decision holder per family of designs, and each Case branch uses only
            ' its own. The holders are set freshly on each pass, so no decision text carries over
            ' from the previous look.
            Dim Decision1, Decision23, Decision4, Decision56, Decision7, Decision89 As String

            ' Every look up to Limit gets a row, even looks later than GSDes, so the full boundary
            ' schedule is always shown. Only the observed-data cells are cut off after GSDes.
            For i = 1 To Limit
                ' VB's Or evaluates both sides, which does no harm here. After the first pass
                ' HeaderDone is 1 and PageNum is at least 1, so this branch runs only for i = 1.
                If (PageNum = 0) Or (HeaderDone = 0) Then
                    HeaderDone = 1
                    ' The design number is concatenated onto the title text. For example, GSDes =
                    ' 3 yields the title string followed by "3".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & GSDes.ToString(), 0, Report)
                    ' InfoMaxVal is read from the current design's entry at index GSDes and
                    ' formatted with MaxValFormat before it goes into the header.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(GSDes).InfoMaxVal(GSDes), MaxValFormat), 0, Report, 3)
                    ' Looks(0) acts as the shared settings entry. Its GSDesign, AlternativeHypo,
                    ' AltHypoStr and InfoVal are read here and throughout the method, while
                    ' per-design values come from Looks(GSDes).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Report, 3)
                    PlotFrameLayout.AddBindingRules(Looks(0), Report)
                    ' This footer text is added during the header pass, before any rows. The
                    ' closing footer near the end is added only for the final design.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Report, 0)

                    ' This Select only sets up tab stops and column headings; the row contents are
                    ' chosen by a second Select on the same value further down. The two must stay
                    ' in step, so a column added here needs a matching Row cell below. Designs 4
                    ' and 7 share one layout, and 5/6 and 8/9 share another.
                    Select Case Looks(0).GSDesign

                        Case 1
                            ' Design 1 has five columns: look, observed probability, bound
                            ' probability, information fraction and decision. The leading 7
                            ' matches the seven positions and the seven trailing 0/1 values that
                            ' follow it.
                            AutoReportModule.SetTabs(aLook, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, _
                            0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(aLook, Report)
                            ' The heading is split over two Invoke calls. This first line carries
                            ' fewer texts than the second line that follows.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, _
                                                    StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, _
                                                    StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, _
                                                    StringTable.ReadString(831137), 0, Report)
                        Case 2, 3
                            ' Forces the upper-tail alternative for design 2 on the shared
                            ' Looks(0). The change outlasts this call, and the row section repeats
                            ' the same assignment so header and rows agree.
                            If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, _
                                                    "", 0, StringTable.ReadString(193437), 0, Report)
                            ' The nine positions and nine trailing values here are identical for
                            ' designs 2, 3, 4 and 7. Only the heading texts differ between those
                            ' designs.
                            AutoReportModule.SetNineTabs(aLook, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, _
                            0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(aLook, Report)
                            ' Six headings, matching the six cells Row(0) to Row(5) that designs 2
                            ' and 3 append for each look.
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, _
                                                    StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, _
                                                    StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 4
                            ' Designs 4 and 7 reuse the first heading line of designs 2 and 3.
                            ' Their second line below names different middle columns, because
                            ' their rows show BE and BFE instead of BE and BH.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, _
                                                    "", 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.SetNineTabs(aLook, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, _
                            0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(aLook, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, _
                                                    StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, _
                                                    StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 5, 6
                            ' Design 5 is pinned to AlternativeHypo 2 here, just as designs 2 and
                            ' 8 are.
                            If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                            ' The two group labels swap places with the alternative. This mirrors
                            ' how the row code below swaps the upper-tail and lower-tail formulas
                            ' between the two three-column groups.
                            If Looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, _
                                                        StringTable.ReadString(1120747), 0, Report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, _
                                                        StringTable.ReadString(1120710), 0, Report)
                            End If
                            ' The same pair of heading texts is repeated once for each
                            ' three-column group: Row(1) to Row(3), then Row(4) to Row(6).
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, _
                                                    "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, _
                                                    "", 0, StringTable.ReadString(193437), 0, Report)
                            ' This is a denser nine-stop layout for designs 5, 6, 8 and 9, and
                            ' seven of its nine trailing values are 1 instead of the four used by
                            ' the other nine-column layout.
                            AutoReportModule.SetNineTabs(aLook, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, _
                            0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(aLook, Report)
                            ' Nine headings, one for each cell from Row(0) to Row(8) that these
                            ' designs append. The repeated texts line up with the two matching
                            ' column groups.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, _
                                                    StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, _
                                                    StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, _
                                                    StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, _
                                                    StringTable.ReadString(831137), 0, Report)
                        Case 7
                            ' The design 7 heading is a copy of design 4's.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, _
                                                    "", 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.SetNineTabs(aLook, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, _
                            0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(aLook, Report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, _
                                                    StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, _
                                                    StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        Case 8, 9
                            ' Designs 8 and 9 repeat the heading logic of designs 5 and 6,
                            ' including forcing AlternativeHypo to 2 for design 8.
                            If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                            If Looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, _
                                                        StringTable.ReadString(1120747), 0, Report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, _
                                                        StringTable.ReadString(1120710), 0, Report)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, _
                                                    "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, _
                                                    "", 0, StringTable.ReadString(193437), 0, Report)
                            AutoReportModule.SetNineTabs(aLook, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, _
                            0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(aLook, Report)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, _
                                                    StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, _
                                                    StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, _
                                                    StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, _
                                                    StringTable.ReadString(831137), 0, Report)
                    End Select
                End If

                ' The counter is bumped before the row is built, so the header test at the top of
                ' the loop fails from the second pass onward.
                PageNum = PageNum + 1
                ' The marker text is used only on the very last row of the final design. For
                ' example, with Limit = Anchor = 4, only the call with GSDes = 4 and only its row
                ' for i = 4 gets it; every other row gets an empty prefix.
                If (GSDes = Limit) And (i = Limit) And (Limit = Anchor) Then
                    FinalLabel = StringTable.ReadString(195739)
                Else
                    FinalLabel = ""
                End If
                ' Row is class-level state that is replaced with a fresh 21-slot Object array on
                ' each pass, so no cell from the previous look leaks forward. Slots that are never
                ' assigned stay Nothing and are passed to AppendValues as such.
                Row = New Object(20) {}
                ' Rows are built only for GSDesign 1 to 9. Any other value leaves the loop
                ' counting pages without appending a row.
                Select Case Looks(0).GSDesign
                    Case 1
                        ' Inside With, the dotted members (.Z, .BE, .InfoPropsAct) belong to the
                        ' current design GSDes, while Looks(i).Z is the observed statistic at look
                        ' i. The bound arrays are indexed by the look number i.
                        With Looks(GSDes)
                            Row(0) = i.ToString()
                            ' AlternativeHypo 2 uses upper-tail probabilities (1 - NormalCdf);
                            ' every other value uses the lower tail (NormalCdf).
                            Select Case Looks(0).AlternativeHypo
                                Case 2
                                    ' When the current design's own Z equals -1.7E+308, Row(1) is
                                    ' never assigned and prints empty. When only look i's Z has
                                    ' that value, the raw number is formatted with HeaderText
                                    ' instead of being turned into a probability.
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            ' Upper tail of the observed z. For example, Z = 2.0
                                            ' gives 1 - 0.9772 = 0.0228.
                                            Row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(i).Z), LabelText)
                                        End If
                                    End If
                                    ' The bound is converted with the same tail as the observed
                                    ' value, so the two cells can be compared directly. For
                                    ' example, HiBndZ = 2.5 gives about 0.0062.
                                    boundZ = .BE.HiBndZ(i)
                                    ' Both signs of _missingValue are treated alike. They produce
                                    ' the fixed -1.7E+308 formatted with Caption rather than a
                                    ' probability.
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                Case Else
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            ' Lower tail of the observed z. For example, Z = -2.0
                                            ' gives NormalCdf(-2.0), which is about 0.0228.
                                            Row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(i).Z), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                            End Select

                            ' Information fraction of look i for this design, formatted with
                            ' PropsActFormat. FinalLabel is empty on every row except the one
                            ' chosen above.
                            Row(3) = FinalLabel & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)

                            ' Starts from the default decision text, which stays unless a bound is
                            ' crossed. It becomes empty when look i has no observed Z.
                            Decision1 = StringTable.ReadString(1119611)
                            If Looks(i).Z = -1.7E+308 Then
                                Decision1 = ""
                            Else
                                Select Case Looks(0).AlternativeHypo
                                    Case 2
                                        ' The test compares raw z values, not the printed
                                        ' probabilities, and the inequality is strict. A Z exactly
                                        ' equal to the bound keeps the default text.
                                        If (Looks(i).Z > .BE.HiBndZ(i)) Then
                                            Decision1 = StringTable.ReadString(1119628)
                                        End If
                                    Case Else
                                        If (Looks(i).Z < .BE.LoBndZ(i)) Then
                                            Decision1 = StringTable.ReadString(1119628)
                                        End If
                                End Select
                            End If
                            Row(4) = Decision1

                            ' Looks later than GSDes keep their bound and information cells but
                            ' lose the observed probability and the decision. For example, with
                            ' GSDes = 2 and Limit = 4, rows 3 and 4 are blanked this way.
                            If (GSDes < (i)) Then
                                Row(1) = "" : Row(4) = ""
                            End If
                            ' Exactly five cells are appended, matching the design 1 headings. The
                            ' trailing arguments after Report are the same for every design.
                            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Report, "", 0)
                        End With
                    ' Designs 2 and 3 show two boundary sets: BE and BH.
                    Case 2, 3
                        With Looks(GSDes)
                            Row(0) = i.ToString()
                            ' Repeats the forcing done in the header, so the rows agree with the
                            ' header even if AlternativeHypo changed in between.
                            If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2

                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                Else
                                    ' Unlike design 1, the absolute value is taken, so both signs
                                    ' give the same probability. For example, Z = 1.8 and Z = -1.8
                                    ' both yield 1 - NormalCdf(1.8), which is about 0.0359.
                                    Row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                End If
                            End If

                            ' With alternative 2, BE supplies the upper bound and BH the lower
                            ' one; otherwise the roles swap. Each bound is converted with the tail
                            ' that faces outward from its side.
                            If Looks(0).AlternativeHypo = 2 Then
                                boundZ = .BE.HiBndZ(i)
                                If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                    Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                Else
                                    Row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                End If
                                ' BH's lower bound uses NormalCdf, not its complement, so this
                                ' cell holds a lower-tail probability even though Row(2) holds an
                                ' upper-tail one.
                                boundZ = .BH.LoBndZ(i)
                                If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                    Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                Else
                                    Row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                End If
                            Else
                                boundZ = .BE.LoBndZ(i)
                                If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                    Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                Else
                                    Row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                End If
                                boundZ = .BH.HiBndZ(i)
                                If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                    Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                Else
                                    Row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                End If
                            End If

                            ' With two bound columns, the information fraction moves to Row(4).
                            Row(4) = FinalLabel & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)

                            Decision23 = StringTable.ReadString(1119611)
                            If Looks(i).Z = -1.7E+308 Then
                                Decision23 = ""
                            Else
                                ' BE is tested before BH. Because of ElseIf, a Z that meets both
                                ' conditions gets only the BE text.
                                If Looks(0).AlternativeHypo = 2 Then
                                    If (Looks(i).Z > .BE.HiBndZ(i)) Then
                                        Decision23 = StringTable.ReadString(1119679)
                                    ElseIf (Looks(i).Z < .BH.LoBndZ(i)) Then
                                        Decision23 = StringTable.ReadString(1119716)
                                    End If
                                Else
                                    If (Looks(i).Z < .BE.LoBndZ(i)) Then
                                        Decision23 = StringTable.ReadString(1119679)
                                    ElseIf (Looks(i).Z > .BH.HiBndZ(i)) Then
                                        Decision23 = StringTable.ReadString(1119716)
                                    End If
                                End If
                            End If
                            Row(5) = Decision23

                            ' Blanks the observed cell and the decision cell for looks after
                            ' GSDes; for this design the decision is in Row(5).
                            If (GSDes < (i)) Then
                                Row(1) = "" : Row(5) = ""
                            End If
                            ' Six cells, matching the six headings of designs 2, 3, 4 and 7.
                            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0, Report, "", 0)
                        End With
                    ' Design 4 pairs BE with BFE. Unlike designs 2 and 3, both bounds are
                    ' converted with the same tail function: 1 - NormalCdf for alternative 2 and
                    ' NormalCdf otherwise.
                    Case 4
                        With Looks(GSDes)
                            Row(0) = i.ToString()
                            Select Case Looks(0).AlternativeHypo
                                Case 2
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(i).Z), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    ' BFE's lower bound is turned into an upper-tail probability,
                                    ' the same tail as Row(1) and Row(2).
                                    boundZ = .BFE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                Case Else
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(i).Z), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                            End Select

                            Row(4) = FinalLabel & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                            ' The default text is replaced by the first matching bound test, BE
                            ' before BFE.
                            Decision4 = StringTable.ReadString(1119611)
                            If Looks(i).Z = -1.7E+308 Then
                                Decision4 = ""
                            Else
                                Select Case Looks(0).AlternativeHypo
                                    Case 2
                                        ' For alternative 2, a Z above BE's upper bound wins. Only
                                        ' when that fails is a Z below BFE's lower bound checked.
                                        If (Looks(i).Z > .BE.HiBndZ(i)) Then
                                            Decision4 = StringTable.ReadString(1119753)
                                        ElseIf (Looks(i).Z < .BFE.LoBndZ(i)) Then
                                            Decision4 = StringTable.ReadString(1119786)
                                        End If
                                    Case Else
                                        If (Looks(i).Z < .BE.LoBndZ(i)) Then
                                            Decision4 = StringTable.ReadString(1119753)
                                        ElseIf (Looks(i).Z > .BFE.HiBndZ(i)) Then
                                            Decision4 = StringTable.ReadString(1119786)
                                        End If
                                End Select
                            End If
                            Row(5) = Decision4

                            ' Blanks the observed cell and the decision cell for looks later than
                            ' GSDes.
                            If (GSDes < (i)) Then
                                Row(1) = "" : Row(5) = ""
                            End If
                            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0, Report, "", 0)
                        End With
                    ' Designs 5 and 6 show four boundary sets split into two groups: BE and BFE in
                    ' Row(2) and Row(3), BH and BFH in Row(5) and Row(6). Each group has its own
                    ' observed-probability column in Row(1) and Row(4).
                    Case 5, 6
                        With Looks(GSDes)
                            Row(0) = i.ToString()
                            ' Design 5 is pinned to the upper-tail alternative, just as in its
                            ' header.
                            If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                            Select Case Looks(0).AlternativeHypo
                                Case 2
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            ' Row(1) and Row(4) are complements built from the
                                            ' absolute z. For example, Z = -1.5 gives Row(1) = 1 -
                                            ' 0.9332 = 0.0668 and Row(4) = 0.9332, and the two
                                            ' always sum to 1.
                                            Row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(4) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    ' In the second group, for alternative 2, both BH's lower
                                    ' bound and BFH's upper bound use NormalCdf, matching the
                                    ' lower-tail Row(4).
                                    boundZ = .BH.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(5) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFH.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(6) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                ' This mirrors the alternative-2 branch. The first group uses
                                ' NormalCdf and the second uses 1 - NormalCdf, with lower and
                                ' upper bounds swapped.
                                Case Else
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(4) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BH.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(5) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFH.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(6) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                            End Select

                            ' With nine columns, the information fraction sits in Row(7) and the
                            ' decision in Row(8).
                            Row(7) = FinalLabel & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                            Decision56 = StringTable.ReadString(1119611)
                            If Looks(i).Z = -1.7E+308 Then
                                Decision56 = ""
                            Else
                                ' The decision is a tree whose order decides the result. The BFH
                                ' test comes first, then BFE, then BH and BE alone. When none
                                ' holds, the default text stays.
                                Select Case Looks(0).AlternativeHypo
                                    Case 2
                                        ' For alternative 2, a Z above BFH's upper bound is split
                                        ' three ways. Above BE's upper bound gives one text; below
                                        ' BFE's lower bound gives another; anything in between
                                        ' gives a third.
                                        If (Looks(i).Z > .BFH.HiBndZ(i)) Then
                                            If (Looks(i).Z > .BE.HiBndZ(i)) Then
                                                Decision56 = StringTable.ReadString(1119819)
                                            ElseIf (Looks(i).Z < .BFE.LoBndZ(i)) Then
                                                Decision56 = StringTable.ReadString(1119866)
                                            Else
                                                Decision56 = StringTable.ReadString(1119913)
                                            End If
                                        ElseIf (Looks(i).Z < .BFE.LoBndZ(i)) Then
                                            If (Looks(i).Z < .BH.LoBndZ(i)) Then
                                                Decision56 = StringTable.ReadString(1119950)
                                            Else
                                                Decision56 = StringTable.ReadString(1119997)
                                            End If
                                        ElseIf (Looks(i).Z < .BH.LoBndZ(i)) Then
                                            ' Reached only when neither BFH's upper nor BFE's
                                            ' lower bound is crossed. A BH crossing is tested
                                            ' before a BE crossing, so BH takes precedence.
                                            Decision56 = StringTable.ReadString(1119716)
                                        ElseIf (Looks(i).Z > .BE.HiBndZ(i)) Then
                                            Decision56 = StringTable.ReadString(1119679)
                                        End If
                                    ' This mirrors the alternative-2 tree: every "above upper"
                                    ' test becomes "below lower" and the reverse, while the branch
                                    ' order and the texts chosen stay the same.
                                    Case Else
                                        If (Looks(i).Z < .BFH.LoBndZ(i)) Then
                                            If (Looks(i).Z < .BE.LoBndZ(i)) Then
                                                Decision56 = StringTable.ReadString(1119819)
                                            ElseIf (Looks(i).Z > .BFE.HiBndZ(i)) Then
                                                Decision56 = StringTable.ReadString(1119866)
                                            Else
                                                Decision56 = StringTable.ReadString(1119913)
                                            End If
                                        ElseIf (Looks(i).Z > .BFE.HiBndZ(i)) Then
                                            If (Looks(i).Z > .BH.HiBndZ(i)) Then
                                                Decision56 = StringTable.ReadString(1119950)
                                            Else
                                                Decision56 = StringTable.ReadString(1119997)
                                            End If
                                        ElseIf (Looks(i).Z > .BH.HiBndZ(i)) Then
                                            Decision56 = StringTable.ReadString(1119716)
                                        ElseIf (Looks(i).Z < .BE.LoBndZ(i)) Then
                                            Decision56 = StringTable.ReadString(1119679)
                                        End If
                                End Select
                            End If
                            Row(8) = Decision56
                            ' Three cells are blanked for later looks here: both
                            ' observed-probability columns and the decision.
                            If (GSDes < (i)) Then
                                Row(1) = "" : Row(4) = "" : Row(8) = ""
                            End If
                            ' Nine cells, matching the nine headings of designs 5, 6, 8 and 9.
                            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, _
                            Row(5), 0, Row(6), 0, Row(7), 0, Row(8), 0, Report, "", 0)
                        End With
                    ' Design 7 rows are built exactly as design 4's: BE and BFE with the same tail
                    ' on both bounds and the same two-step decision.
                    Case 7
                        With Looks(GSDes)
                            Row(0) = i.ToString()
                            Select Case Looks(0).AlternativeHypo
                                Case 2
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(i).Z), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                Case Else
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(i).Z), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                            End Select
                            Row(4) = FinalLabel & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                            ' Default text, replaced by a BE crossing first and then a BFE
                            ' crossing, and emptied when look i has no observed Z.
                            Decision7 = StringTable.ReadString(1119611)
                            If Looks(i).Z = -1.7E+308 Then
                                Decision7 = ""
                            Else
                                Select Case Looks(0).AlternativeHypo
                                    Case 2
                                        If (Looks(i).Z > .BE.HiBndZ(i)) Then
                                            Decision7 = StringTable.ReadString(1119753)
                                        ElseIf (Looks(i).Z < .BFE.LoBndZ(i)) Then
                                            Decision7 = StringTable.ReadString(1119786)
                                        End If
                                    Case Else
                                        If (Looks(i).Z < .BE.LoBndZ(i)) Then
                                            Decision7 = StringTable.ReadString(1119753)
                                        ElseIf (Looks(i).Z > .BFE.HiBndZ(i)) Then
                                            Decision7 = StringTable.ReadString(1119786)
                                        End If
                                End Select
                            End If
                            Row(5) = Decision7
                            ' Blanks the observed cell and the decision cell for looks later than
                            ' GSDes.
                            If (GSDes < (i)) Then
                                Row(1) = "" : Row(5) = ""
                            End If
                            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0, Report, "", 0)
                        End With
                    ' Designs 8 and 9 repeat the four-boundary logic of designs 5 and 6 line for
                    ' line.
                    Case 8, 9
                        With Looks(GSDes)
                            Row(0) = i.ToString()
                            ' Design 8 is forced to the upper-tail alternative on the shared
                            ' Looks(0).
                            If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2

                            Select Case Looks(0).AlternativeHypo
                                Case 2
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            ' The complementary pair of observed probabilities is
                                            ' built from the absolute z, as in designs 5 and 6.
                                            Row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(4) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BH.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(5) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFH.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(6) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                Case Else
                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(1) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BE.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(2) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFE.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(3) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If Looks(i).Z = -1.7E+308 Then
                                            Row(4) = ListSamples.FormatNumberValue(Looks(i).Z, HeaderText)
                                        Else
                                            Row(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(System.Math.Abs(Looks(i).Z)), LabelText)
                                        End If
                                    End If
                                    boundZ = .BH.HiBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(5) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                                    boundZ = .BFH.LoBndZ(i)
                                    If (boundZ = _missingValue) Or (boundZ = -_missingValue) Then
                                        Row(6) = ListSamples.FormatNumberValue(-1.7E+308, Caption)
                                    Else
                                        Row(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), LabelText)
                                    End If
                            End Select

                            Row(7) = FinalLabel & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                            ' The same ordered decision tree as designs 5 and 6: BFH first, then
                            ' BFE, then BH, then BE.
                            Decision89 = StringTable.ReadString(1119611)
                            If Looks(i).Z = -1.7E+308 Then
                                Decision89 = ""
                            Else
                                Select Case Looks(0).AlternativeHypo
                                    Case 2
                                        If (Looks(i).Z > .BFH.HiBndZ(i)) Then
                                            If (Looks(i).Z > .BE.HiBndZ(i)) Then
                                                Decision89 = StringTable.ReadString(1119819)
                                            ElseIf (Looks(i).Z < .BFE.LoBndZ(i)) Then
                                                Decision89 = StringTable.ReadString(1119866)
                                            Else
                                                Decision89 = StringTable.ReadString(1119913)
                                            End If
                                        ElseIf (Looks(i).Z < .BFE.LoBndZ(i)) Then
                                            If (Looks(i).Z < .BH.LoBndZ(i)) Then
                                                Decision89 = StringTable.ReadString(1119950)
                                            Else
                                                Decision89 = StringTable.ReadString(1119997)
                                            End If
                                        ElseIf (Looks(i).Z < .BH.LoBndZ(i)) Then
                                            Decision89 = StringTable.ReadString(1119716)
                                        ElseIf (Looks(i).Z > .BE.HiBndZ(i)) Then
                                            Decision89 = StringTable.ReadString(1119679)
                                        End If
                                    Case Else
                                        If (Looks(i).Z < .BFH.LoBndZ(i)) Then
                                            If (Looks(i).Z < .BE.LoBndZ(i)) Then
                                                Decision89 = StringTable.ReadString(1119819)
                                            ElseIf (Looks(i).Z > .BFE.HiBndZ(i)) Then
                                                Decision89 = StringTable.ReadString(1119866)
                                            Else
                                                Decision89 = StringTable.ReadString(1119913)
                                            End If
                                        ElseIf (Looks(i).Z > .BFE.HiBndZ(i)) Then
                                            If (Looks(i).Z > .BH.HiBndZ(i)) Then
                                                Decision89 = StringTable.ReadString(1119950)
                                            Else
                                                Decision89 = StringTable.ReadString(1119997)
                                            End If
                                        ElseIf (Looks(i).Z > .BH.HiBndZ(i)) Then
                                            Decision89 = StringTable.ReadString(1119716)
                                        ElseIf (Looks(i).Z < .BE.LoBndZ(i)) Then
                                            Decision89 = StringTable.ReadString(1119679)
                                        End If
                                End Select
                            End If
                            Row(8) = Decision89
                            ' Blanks both observed-probability columns and the decision for looks
                            ' after GSDes.
                            If (GSDes < (i)) Then
                                Row(1) = "" : Row(4) = "" : Row(8) = ""
                            End If
                            ' Appends all nine cells. For a row after GSDes, three of them are
                            ' empty strings.
                            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, _
                            Row(5), 0, Row(6), 0, Row(7), 0, Row(8), 0, Report, "", 0)
                        End With
                End Select
            Next i
            ' Written only for the final design when Limit equals Anchor, the same test FinalLabel
            ' uses but without the look check. The ratio divides the final design's information at
            ' look Limit by the Looks(0) value at that look. For example, 0.52 / 0.50 is printed
            ' as 1.04 using PropsActFormat.
            If (GSDes = Limit) And (Limit = Anchor) Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & _
                    ListSamples.FormatNumberValue(Looks(Limit).InfoVal(Limit) / Looks(0).InfoVal(Limit), PropsActFormat) & _
                    StringTable.ReadString(201514), 0, Report, 0)
            End If
            ' Every call ends with this layout pass over the whole Report, whether or not any rows
            ' were appended.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                                AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub
    End Class

End Namespace
