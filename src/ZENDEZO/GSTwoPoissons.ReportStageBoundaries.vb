' Writes the stage-by-stage boundary table for one group of a multi-look report onto ReportSheet.
' A single pass over stages 1 to _lastIndex does two jobs: on the first pass it writes the title,
' summary lines and column headings, and on every pass it appends one row. GSDesign on _looks(0)
' picks both the heading layout and the row branch; each branch fills the shared RowBuffer and
' hands it to AutoReportModule.AppendValues. Bounds and info proportions come from _looks(GrNum),
' and observed values come from _looks(J). Designs 2, 5 and 8 also set _looks(0).AlternativeHypo
' to 2, which stays set after the call. A closing footer and layout call finish the sheet.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPoissons
        ''' <summary>
        ''' GrNum selects which look's bound sets (BE, BH, BFE, BFH) and info proportions are
        ''' reported, and it also limits which rows show observed values. LastSectionOn is reset to
        ''' 0 and increased once per stage, so after the call it equals _lastIndex, or stays 0 when
        ''' _lastIndex is below 1 and the loop never runs. The caller sees that count through ByRef.
        ''' </summary>
        Private Sub ReportStageBoundaries(ByVal GrNum As Integer, ByRef LastSectionOn As Integer)
            ' RT is not initialised here; it is only passed to SetTabs or SetNineTabs and then to
            ' ApplyRulerJustifications inside the heading block.
            Dim RT As Reporting2.RulerType
            LastSectionOn = 0
            Dim SProp2 As String
            Dim J As Integer
            ' NoLabel goes from 0 to 1 on the first pass, so together with LastSectionOn it lets
            ' the heading block run once.
            Dim NoLabel As Integer = 0
            Dim tVal As Double
            Dim Decision As String
            ' Sets element 0 of LoSpentCum on the reported look to 0.0 before any row is built;
            ' the loop below only reads elements 1 to _lastIndex of the bound arrays.
            _looks(GrNum).BE.LoSpentCum(0) = 0.0#
            ' Stages are numbered from 1. J indexes both _looks(J) for observed values and element
            ' J of each bound array on _looks(GrNum), so both must hold at least _lastIndex + 1
            ' entries.
            For J = 1 To _lastIndex
                ' Only true on the first pass: after it, NoLabel is 1 and LastSectionOn is at
                ' least 1, so neither half of the Or holds again.
                If LastSectionOn = 0 Or NoLabel = 0 Then
                    NoLabel = 1
                    ' The title string from the table has the group number appended with no
                    ' separator, e.g. GrNum 3 gives the title text followed by "3".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & GrNum.ToString, 0, ReportSheet)
                    Dim tStr As String = StringTable.ReadString(1119230)
                    ' InfoMaxVal is read from the reported look at index GrNum, formatted with
                    ' _maxValFormat and written as a labelled number line under the title.
                    Dim dStr As String = ListSamples.FormatNumberValue(_looks(GrNum).InfoMaxVal(GrNum), _maxValFormat)
                    AutoReportModule.AppendFormattedNumber(tStr, 0, dStr, 0, ReportSheet, 3)
                    ' The alternative-hypothesis text and the binding rules come from _looks(0),
                    ' which holds the settings shared by every group, not from the reported look.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportSheet, 3)
                    PlotFrameLayout.AddBindingRules(_looks(0), ReportSheet)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, ReportSheet, 0)
                    ' Heading layout per design. A GSDesign outside 1 to 9 matches no Case, so no
                    ' column headings are written here and the row Select below also writes
                    ' nothing. LastSectionOn still counts every stage.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Seven tab positions followed by seven 0/1 flags, one per stop, for
                            ' the five-value rows that design 1 writes.
                            AutoReportModule.SetTabs(RT, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RT, ReportSheet)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, ReportSheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                        Case 2, 3
                            ' Design 2 sets AlternativeHypo to 2 on _looks(0) before anything else
                            ' reads it. Every later heading and row in this call, and any later
                            ' reader of _looks(0), sees side 2.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                            ' Nine tab positions followed by nine 0/1 flags. Designs 2, 3, 4 and 7
                            ' share these exact stops.
                            AutoReportModule.SetNineTabs(RT, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RT, ReportSheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                        ' Design 4 writes the same first heading line and tab stops as designs 2
                        ' and 3, but different string IDs for the two middle column titles.
                        Case 4
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                            AutoReportModule.SetNineTabs(RT, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RT, ReportSheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                        Case 5, 6
                            ' Design 5 is forced to side 2 in the same way as design 2; design 6
                            ' keeps whatever AlternativeHypo already holds.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' Swaps the two group labels on the top heading line. On side 2,
                            ' 1120710 sits over the left group of columns and 1120747 over the
                            ' right; any other side reverses them.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, ReportSheet)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, ReportSheet)
                            End If
                            ' The second heading line repeats the 585205/1120784 pair once for
                            ' each half, matching the two groups of observed-and-bound columns in
                            ' the design 5, 6, 8 and 9 rows.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                            ' These nine stops sit closer together than the design 2 to 4 set, and
                            ' flags 2 to 8 are 1, for the nine-value rows.
                            AutoReportModule.SetNineTabs(RT, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(RT, ReportSheet)
                            ' The nine column titles line up one-to-one with RowBuffer(0) to
                            ' RowBuffer(8) in the design 5, 6, 8 and 9 rows. 828110 appears twice,
                            ' once above each observed-value column.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                        ' Design 7 writes exactly the headings of design 4.
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                            AutoReportModule.SetNineTabs(RT, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RT, ReportSheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                        Case 8, 9
                            ' Design 8 mirrors design 5: it forces side 2 and then writes the same
                            ' nine-column headings.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, ReportSheet)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, ReportSheet)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                            AutoReportModule.SetNineTabs(RT, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(RT, ReportSheet)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                    End Select
                End If
                ' Counted before the row is built, so a GSDesign without a row branch still adds
                ' to the count returned through ByRef.
                LastSectionOn = LastSectionOn + 1
                ' The prefix is set only for the last stage of a report that has a single group.
                ' For example, with _firstIndex = _lastIndex = 3 and GrNum = 3, only row J = 3
                ' gets it; every other combination adds an empty prefix.
                If GrNum = _lastIndex And J = _lastIndex And _lastIndex = _firstIndex Then
                    SProp2 = StringTable.ReadString(195739)
                Else
                    SProp2 = ""
                End If
                ' Reallocating RowBuffer without Preserve resets all 21 slots to Nothing for each
                ' row. When the reported look's Z equals -1.7E+308, the observed-value columns are
                ' never assigned, so they reach AppendValues as Nothing instead of the previous
                ' row's text.
                ReDim RowBuffer(20)
                ' Row content per design. Every branch sets RowBuffer(0) to the stage number and
                ' ends with a single AppendValues call for that row.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside the With block, the dotted members (.Z, .BE, .InfoPropsAct)
                        ' belong to the reported look GrNum. Observed values are always read as
                        ' _looks(J).Z, so each row pairs look J's value with look GrNum's bound
                        ' for stage J.
                        With _looks(GrNum)
                            RowBuffer(0) = J.ToString
                            ' Design 1 uses a single bound, and the side decides which one is
                            ' shown. Side 2 reports the complement 1 - NormalCdf of the signed
                            ' values against BE.HiBndZ; otherwise NormalCdf is taken against
                            ' BE.LoBndZ. No absolute value is taken.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' If the reported look's own Z equals -1.7E+308, column 1 is left
                                ' unset for every row. If only look J's Z equals it, that value is
                                ' formatted with Notes instead of being passed through NormalCdf.
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        ' Z is not wrapped in Math.Abs here, so its sign matters.
                                        ' Z = 2 and Z = -2 give different column values.
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(J).Z), Units)
                                    End If
                                End If
                                tVal = .BE.HiBndZ(J)
                                ' A bound equal to plus or minus MissingValue is not passed to
                                ' NormalCdf; the cell instead shows -1.7E+308 formatted with
                                ' FormatString.
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        ' On any side other than 2, NormalCdf is used directly,
                                        ' with no complement, on both the observed value and the
                                        ' lower bound.
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(J).Z), Units)
                                    End If
                                End If
                                tVal = .BE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            End If
                            ' The info proportion for stage J comes from the reported look. SProp2
                            ' is empty except on the single-group final row described above.
                            RowBuffer(3) = SProp2 & ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActFormat)
                            ' The decision starts as 1119611 and is replaced only when look J's Z
                            ' crosses the one bound for this side. A Z equal to -1.7E+308 gives an
                            ' empty decision.
                            Decision = StringTable.ReadString(1119611)
                            If _looks(J).Z = -1.7E+308 Then
                                Decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Only the upper bound is tested on side 2, and a strict > is
                                ' used. For example, with BE.HiBndZ(J) = 2.5, Z = 3 gives 1119628,
                                ' while Z = 2.5 keeps 1119611.
                                If _looks(J).Z > .BE.HiBndZ(J) Then Decision = StringTable.ReadString(1119628)
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Decision = StringTable.ReadString(1119628)
                            End If
                            RowBuffer(4) = Decision
                            ' Stages after the reported group keep their bound and proportion
                            ' columns, but the observed value and decision are cleared. For
                            ' example, with GrNum = 2 and _lastIndex = 4, rows 3 and 4 show bounds
                            ' only.
                            If GrNum < J Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                            End If
                            ' Five values, in the order of the design 1 heading titles.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, ReportSheet, "", 0)
                        End With
                    Case 2, 3
                        With _looks(GrNum)
                            RowBuffer(0) = J.ToString
                            ' This repeats the design 2 side-2 setting on every row; the same
                            ' assignment already ran in the heading block.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                Else
                                    ' Math.Abs makes the observed column ignore the sign of Z. For
                                    ' example, Z = -1.96 and Z = 1.96 give the same 1 -
                                    ' NormalCdf(1.96) text.
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                End If
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Two bounds from different sets are shown. On side 2, BE.HiBndZ
                                ' is shown as a complement and BH.LoBndZ as a plain NormalCdf
                                ' value.
                                tVal = .BE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BH.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            Else
                                ' The other side swaps the roles: BE.LoBndZ is shown with plain
                                ' NormalCdf and BH.HiBndZ as a complement.
                                tVal = .BE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BH.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            End If
                            RowBuffer(4) = SProp2 & ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActFormat)
                            ' The BE bound is tested before the BH bound, so when Z is past both,
                            ' the decision is 1119679. Otherwise it stays 1119611.
                            Decision = StringTable.ReadString(1119611)
                            If _looks(J).Z = -1.7E+308 Then
                                Decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' For example, with BE.HiBndZ(J) = 2.8 and BH.LoBndZ(J) = 0.5, Z =
                                ' 3 gives 1119679, Z = 0.2 gives 1119716, and Z = 1 keeps 1119611.
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119679)
                                ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119716)
                                End If
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Decision = StringTable.ReadString(1119679)
                            ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                                Decision = StringTable.ReadString(1119716)
                            End If
                            RowBuffer(5) = Decision
                            ' Columns 1 and 5 are cleared for stages after GrNum, even though the
                            ' decision was already computed.
                            If GrNum < J Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If
                            ' Six values, matching the six column titles of the design 2 and 3
                            ' heading.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)
                        End With
                    Case 4
                        With _looks(GrNum)
                            RowBuffer(0) = J.ToString
                            ' Design 4 keeps the sign of Z, like design 1, but reports a second
                            ' bound from BFE instead of BH.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(J).Z), Units)
                                    End If
                                End If
                                tVal = .BE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                ' On side 2, BFE.LoBndZ is shown as a complement, 1 - NormalCdf,
                                ' like the BE upper bound in the column before it. In designs 2
                                ' and 3, by contrast, the second bound is shown with plain
                                ' NormalCdf.
                                tVal = .BFE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(J).Z), Units)
                                    End If
                                End If
                                tVal = .BE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                ' On the other side, both BE.LoBndZ and BFE.HiBndZ are shown with
                                ' plain NormalCdf.
                                tVal = .BFE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            End If
                            RowBuffer(4) = SProp2 & ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActFormat)
                            Decision = StringTable.ReadString(1119611)
                            If _looks(J).Z = -1.7E+308 Then
                                Decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' BE is tested first, then BFE, using the same pattern as designs
                                ' 2 and 3 but with string IDs 1119753 and 1119786.
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119753)
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Decision = StringTable.ReadString(1119753)
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                Decision = StringTable.ReadString(1119786)
                            End If
                            RowBuffer(5) = Decision
                            If GrNum < J Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)
                        End With
                    Case 5, 6
                        With _looks(GrNum)
                            RowBuffer(0) = J.ToString
                            ' Design 5 forces side 2 per row in the same way as design 2.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        ' Designs 5, 6, 8 and 9 fill two observed-value columns.
                                        ' On side 2, column 1 holds 1 - NormalCdf(|Z|), and column
                                        ' 4 below holds NormalCdf(|Z|).
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                tVal = .BE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                ' Same gate on the reported look's Z as column 1. Columns 1 and 4
                                ' use the same |Z|, so their two values add up to 1, within
                                ' rounding.
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                ' The right-hand group pairs BH.LoBndZ with BFH.HiBndZ; both are
                                ' shown with plain NormalCdf on side 2.
                                tVal = .BH.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                ' BFH.HiBndZ is shown without a complement here, while the BFE
                                ' bound in column 3 is shown with one.
                                tVal = .BFH.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            Else
                                ' On the other side, the two observed columns swap: column 1
                                ' becomes NormalCdf(|Z|) and column 4 becomes its complement.
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                tVal = .BE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                ' Off side 2, the right-hand bounds BH.HiBndZ and BFH.LoBndZ are
                                ' both shown as complements.
                                tVal = .BH.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFH.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            End If
                            ' The proportion moves to column 7 because columns 1 to 6 hold the two
                            ' groups of observed-and-bound values.
                            RowBuffer(7) = SProp2 & ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActFormat)
                            ' The first matching branch wins, and BFH is tested first. This
                            ' decides which of the several outcome strings a Z past more than one
                            ' bound receives.
                            Decision = StringTable.ReadString(1119611)
                            If _looks(J).Z = -1.7E+308 Then
                                Decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' For example, on side 2 with BFH.HiBndZ = 1, BE.HiBndZ = 2.5 and
                                ' BFE.LoBndZ = -1, Z = 3 gives 1119819 and Z = 2 gives 1119913. A
                                ' Z above BFH.HiBndZ is also above -1, so the 1119866 branch needs
                                ' a BFE.LoBndZ above BFH.HiBndZ.
                                If _looks(J).Z > .BFH.HiBndZ(J) Then
                                    If _looks(J).Z > .BE.HiBndZ(J) Then
                                        Decision = StringTable.ReadString(1119819)
                                    ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                        Decision = StringTable.ReadString(1119866)
                                    Else
                                        Decision = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    If _looks(J).Z < .BH.LoBndZ(J) Then
                                        Decision = StringTable.ReadString(1119950)
                                    Else
                                        Decision = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119716)
                                ElseIf _looks(J).Z > .BE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119679)
                                End If
                            ElseIf _looks(J).Z < .BFH.LoBndZ(J) Then
                                If _looks(J).Z < .BE.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119819)
                                ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119866)
                                Else
                                    Decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                If _looks(J).Z > .BH.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119950)
                                Else
                                    Decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                                Decision = StringTable.ReadString(1119716)
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Decision = StringTable.ReadString(1119679)
                            End If
                            RowBuffer(8) = Decision
                            ' Three columns depend on look J: both observed values and the
                            ' decision. All three are cleared for stages after GrNum.
                            If GrNum < J Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                                RowBuffer(8) = ""
                            End If
                            ' Nine values, in the order of the nine titles written by
                            ' InvokeWithArguments in the heading.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, ReportSheet, "", 0)
                        End With
                    Case 7
                        ' Design 7 builds rows exactly as design 4 does.
                        With _looks(GrNum)
                            RowBuffer(0) = J.ToString
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(J).Z), Units)
                                    End If
                                End If
                                tVal = .BE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(J).Z), Units)
                                    End If
                                End If
                                tVal = .BE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            End If
                            RowBuffer(4) = SProp2 & ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActFormat)
                            Decision = StringTable.ReadString(1119611)
                            If _looks(J).Z = -1.7E+308 Then
                                Decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Same two-bound decision and string IDs as design 4.
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119753)
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119786)
                                End If
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Decision = StringTable.ReadString(1119753)
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                Decision = StringTable.ReadString(1119786)
                            End If
                            RowBuffer(5) = Decision
                            If GrNum < J Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)
                        End With
                    Case 8, 9
                        With _looks(GrNum)
                            RowBuffer(0) = J.ToString
                            ' Design 8 forces side 2 per row, then runs the same row logic as
                            ' designs 5 and 6.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            ' From here to the AppendValues call, the code matches the design 5
                            ' and 6 branch, including the Math.Abs use and the swap of complement
                            ' and plain NormalCdf between the two sides.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                tVal = .BE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                tVal = .BH.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFH.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                tVal = .BE.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFE.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(J).Z = -1.7E+308 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(J).Z, Notes)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), Units)
                                    End If
                                End If
                                tVal = .BH.HiBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                                tVal = .BFH.LoBndZ(J)
                                If tVal = MissingValue Or tVal = -MissingValue Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(tVal), Units)
                                End If
                            End If
                            RowBuffer(7) = SProp2 & ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActFormat)
                            ' The nested order here matches designs 5 and 6, so equal inputs give
                            ' equal decision strings.
                            Decision = StringTable.ReadString(1119611)
                            If _looks(J).Z = -1.7E+308 Then
                                Decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' BFH.HiBndZ is tested before BE and BH on side 2; changing this
                                ' order changes which string a Z past several bounds receives.
                                If _looks(J).Z > .BFH.HiBndZ(J) Then
                                    If _looks(J).Z > .BE.HiBndZ(J) Then
                                        Decision = StringTable.ReadString(1119819)
                                    ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                        Decision = StringTable.ReadString(1119866)
                                    Else
                                        Decision = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    If _looks(J).Z < .BH.LoBndZ(J) Then
                                        Decision = StringTable.ReadString(1119950)
                                    Else
                                        Decision = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119716)
                                ElseIf _looks(J).Z > .BE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119679)
                                End If
                            ElseIf _looks(J).Z < .BFH.LoBndZ(J) Then
                                If _looks(J).Z < .BE.LoBndZ(J) Then
                                    Decision = StringTable.ReadString(1119819)
                                ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119866)
                                Else
                                    Decision = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                If _looks(J).Z > .BH.HiBndZ(J) Then
                                    Decision = StringTable.ReadString(1119950)
                                Else
                                    Decision = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                                Decision = StringTable.ReadString(1119716)
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Decision = StringTable.ReadString(1119679)
                            End If
                            RowBuffer(8) = Decision
                            ' For stages after GrNum, the same three columns are cleared as in
                            ' designs 5 and 6.
                            If GrNum < J Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                                RowBuffer(8) = ""
                            End If
                            ' This single nine-value AppendValues call writes the whole row for
                            ' designs 8 and 9.
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, ReportSheet, "", 0)
                        End With
                End Select
            Next J

            ' The footer appears only when the report holds a single group and that group is the
            ' one reported, the same condition used for SProp2 apart from the stage test.
            If GrNum = _lastIndex And _lastIndex = _firstIndex Then
                Dim tStr As String = StringTable.ReadString(1120034)
                ' The ratio divides the last look's InfoVal at _lastIndex by _looks(0).InfoVal at
                ' the same index. For example, 40 / 50 is formatted as 0.8 with _propsActFormat. A
                ' zero denominator gives a Double infinity or NaN rather than an exception.
                AutoReportModule.AddFooterText(tStr & ListSamples.FormatNumberValue(_looks(_lastIndex).InfoVal(_lastIndex) / _looks(0).InfoVal(_lastIndex), _propsActFormat) & StringTable.ReadString(201514), 0, ReportSheet, 0)
            End If
            ' The layout call runs for every group, after all rows and any footer have been
            ' appended, so it covers the whole table just written.
            AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
