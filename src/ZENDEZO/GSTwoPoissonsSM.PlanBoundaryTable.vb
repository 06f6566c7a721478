' Writes a per-look boundary table into the shared _output report for analysis D, with one row for
' each look from 1 to _lookCount. A header and column ruler are written once, chosen by
' _looks(0).GSDesign. Each row then turns the observed Z of look I, and the boundary Z values
' stored on look D (BE, BH, BFE, BFH), into normal tail probabilities through
' DistributionFunctions.NormalCdf. Each row also picks a decision text by comparing that Z with
' the same boundaries. Designs 2, 5 and 8 write 2 into _looks(0).AlternativeHypo, and that change
' persists after the call. A footer is added only when D is both the last look and _interimStage,
' and then the whole block is laid out to stay together.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    ''' <summary>
    ''' Reads boundaries only from _looks(D) and observed statistics from _looks(I), so the table
    ''' shows the plan as it stood at analysis D. On return Cnt equals the number of rows written,
    ''' which is _lookCount, or 0 if _lookCount is below 1 (in that case no header is written
    ''' either).
    ''' </summary>
    Private Sub WriteBoundaryReport2(ByVal D As Integer, ByRef Cnt As Integer)
        Dim Ctr As Integer
        Dim I As Integer
        Dim Tc, Temp, SS As String
        Dim Rl As Reporting2.RulerType
        Dim Z As Double

        ' Cnt counts the rows written and Ctr marks that the header is done. Both start at zero so
        ' the header block is emitted on the first pass only.
        Cnt = 0
        Ctr = 0

        ' Resets element 0 of BE.LoSpentCum for look D before any row is built; the loop below
        ' starts at index 1 and never reads it.
        _looks(D).BE.LoSpentCum(0) = 0.0#

        For I = 1 To _lookCount
            ' Ctr is set to 1 here and Cnt is incremented right after, so this block runs only
            ' when I = 1.
            If Cnt = 0 Or Ctr = 0 Then
                Ctr = 1
                ' The title is the header text followed by the analysis number D, and is followed
                ' by the max information value, the hypothesis text, NIM and the binding rules.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & D.ToString, 0, _output)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(D).InfoMaxVal(D), ValueFormat), 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), _output)
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _output, 0)

                ' Picks the column ruler and heading rows to match the row layout chosen by the
                ' same GSDesign value further down. The tab counts and positions must stay in step
                ' with the number of _row entries passed to AppendValues.
                Select Case _looks(0).GSDesign
                    ' Design 1 has a single boundary, with columns for look, observed p-value,
                    ' boundary p-value, information proportion and decision.
                    Case 1
                        AutoReportModule.SetTabs(Rl, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, _
                            1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Rl, _output)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    ' Designs 2 and 3 have an efficacy boundary and a second boundary on the
                    ' opposite side, so the heading gains one more p-value column.
                    Case 2, 3
                        ' Design 2 is always reported as upper-tailed. Writing 2 into
                        ' _looks(0).AlternativeHypo changes shared state that the row code and
                        ' later callers read.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(Rl, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Rl, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    ' Design 4 uses the same ruler as designs 2, 3 and 7 but different column
                    ' headings.
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(Rl, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Rl, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    ' Designs 5 and 6 use a nine-column layout with two side-by-side groups of
                    ' observed and boundary p-values, topped by an extra heading row.
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' In the upper-tailed case the two group titles are placed in one order,
                        ' and in the lower-tailed case they are swapped. This matches the row
                        ' code, which puts the upper-tail group first when AlternativeHypo is 2.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _output)
                        End If
                        ' The second heading row repeats the same pair of labels over each group
                        ' of columns.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(Rl, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(Rl, _output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    ' Design 7 has the same layout and headings as design 4.
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(Rl, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Rl, _output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                    ' Designs 8 and 9 use the same headings as 5 and 6. Design 8 is forced to
                    ' upper-tailed in the same way as design 5.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _output)
                        End If
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _output)
                        AutoReportModule.SetNineTabs(Rl, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(Rl, _output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
                End Select
            End If
            ' Incremented on every pass so the header test above fails after the first row and Cnt
            ' ends as the row count.
            Cnt = Cnt + 1

            ' The marker is prefixed to the information proportion only on the final row, and only
            ' when D is the last look and that look is the interim stage.
            If D = _lookCount And I = _lookCount And _lookCount = _interimStage Then
                Temp = StringTable.ReadString(195739)
            Else
                Temp = ""
            End If

            ' ReDim without Preserve gives a fresh array of 21 empty entries on each pass, so no
            ' value carries over from the previous row when a branch leaves a column unset.
            ReDim _row(20)
            ' Fills _row for designs 1 to 7. Designs 8 and 9 fall through to empty cases and are
            ' handled by the second Select below.
            Select Case _looks(0).GSDesign
                ' Design 1 uses one boundary set, BE. Its high side is used when upper-tailed
                ' (AlternativeHypo = 2) and its low side otherwise.
                Case 1
                    _row(0) = I.ToString
                    If _looks(0).AlternativeHypo = 2 Then
                        ' The observed column is filled only when look D has an observed Z. If
                        ' look D's Z is the -1.7E+308 sentinel, column 1 stays empty for every
                        ' row.
                        If _looks(D).Z <> -1.7E+308 Then
                            ' A look with no observed Z gets the sentinel formatted with
                            ' _xAxisLabel instead of a computed probability.
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                ' Upper-tail p-value of the observed Z, for example Z = 2.5 gives
                                ' 1 - 0.9938 = 0.0062.
                                _row(1) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(_looks(I).Z)), _noteText)
                            End If
                        End If
                        ' The boundary is shown as a nominal upper-tail probability, for example
                        ' HiBndZ = 2.0 gives 1 - 0.9772 = 0.0228.
                        Z = _looks(D).BE.HiBndZ(I)
                        ' A boundary equal to plus or minus MissingMarker is not converted. The
                        ' sentinel -1.7E+308 is formatted with _commentText in its place.
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                    Else
                        ' Lower-tailed case: the same checks apply, but the probabilities are
                        ' lower-tail values Φ(Z). For example Z = -1.5 gives 0.0668.
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(I).Z), _noteText)
                            End If
                        End If
                        ' Uses the low side of BE because the test is lower-tailed.
                        Z = _looks(D).BE.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                    End If

                    _row(3) = Temp & ListSamples.FormatNumberValue(_looks(D).InfoPropsAct(I), RatioFormat)

                    ' Starts from the default decision text. It is cleared when there is no
                    ' observed Z and replaced when Z lies beyond the boundary in the tested
                    ' direction.
                    Tc = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        Tc = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Strictly greater, so a Z exactly on the boundary keeps the default text.
                        ' For example Z = 2.5 against HiBndZ = 2.0 selects the crossing text.
                        If _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119628)
                        End If
                    Else
                        If _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119628)
                        End If
                    End If
                    _row(4) = Tc

                    ' Looks after analysis D have no observed data yet, so their observed p-value
                    ' and decision are blanked, while their boundaries and information proportions
                    ' stay.
                    If D < I Then
                        _row(1) = ""
                        _row(4) = ""
                    End If

                    ' Each _row element is wrapped in parentheses, which passes a copy, so a ByRef
                    ' parameter of AppendValues cannot write back into _row.
                    AutoReportModule.AppendValues((_row(0)), 0, (_row(1)), 0, (_row(2)), 0, (_row(3)), 0, (_row(4)), 0, _output, "", 0)

                ' Designs 2 and 3 show one observed p-value and two boundaries: BE in the tested
                ' direction and BH on the opposite side.
                Case 2, 3
                    _row(0) = I.ToString
                    ' Repeats the design-2 override because the header block that also sets it
                    ' runs only on the first row.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                    If _looks(D).Z <> -1.7E+308 Then
                        If _looks(I).Z = -1.7E+308 Then
                            _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                        Else
                            ' Uses |Z|, so the column shows the same one-tail value whatever the
                            ' sign. For example Z = -2.0 and Z = 2.0 both give 0.0228.
                            _row(1) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z))), _noteText)
                        End If
                    End If
                    ' Upper-tailed case: BE high side as an upper-tail p and BH low side as a
                    ' lower-tail p. The lower-tailed case mirrors this.
                    If _looks(0).AlternativeHypo = 2 Then
                        Z = _looks(D).BE.HiBndZ(I) 'Hi in upper
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        ' BH is the opposite-side boundary, so its probability is taken from the
                        ' lower tail, Φ(Z).
                        Z = _looks(D).BH.LoBndZ(I) 'Lo in lower
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                    Else
                        ' Lower-tailed case: BE low side becomes Φ(Z) and BH high side becomes 1 -
                        ' Φ(Z), so each boundary is expressed in the tail beyond it.
                        Z = _looks(D).BE.LoBndZ(I) 'Lo in lower
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        Z = _looks(D).BH.HiBndZ(I) 'Hi in upper
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                    End If

                    ' Column 4 here because this layout has one more boundary column than design
                    ' 1.
                    _row(4) = Temp & ListSamples.FormatNumberValue(_looks(D).InfoPropsAct(I), RatioFormat)

                    ' Two possible replacements for the default text: one for crossing the BE
                    ' boundary and one for crossing the opposite BH boundary.
                    Tc = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        Tc = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then 'Upper tail test
                        ' BE is tested first, so if boundaries overlap and Z passes both, the BE
                        ' text wins.
                        If _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119679)
                        ElseIf _looks(I).Z < _looks(D).BH.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119716)
                        End If
                    Else ' Lower tail test
                        If _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119679)
                        ElseIf _looks(I).Z > _looks(D).BH.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119716)
                        End If
                    End If
                    _row(5) = Tc

                    ' Blanks the observed p-value and decision columns for looks after D, as in
                    ' design 1.
                    If D < I Then
                        _row(1) = ""
                        _row(5) = ""
                    End If

                    AutoReportModule.AppendValues((_row(0)), 0, (_row(1)), 0, (_row(2)), 0, (_row(3)), 0, (_row(4)), 0, (_row(5)), 0, _output, "", 0)

                ' Design 4 pairs BE with a BFE boundary on the other side. Unlike design 2, both
                ' boundary columns use the same tail as the test.
                Case 4
                    _row(0) = I.ToString
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(_looks(I).Z)), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        ' In the upper-tailed case the BFE low side is also shown as 1 - Φ(Z). A
                        ' BFE.LoBndZ of 0.5 gives 1 - 0.6915 = 0.3085, not 0.6915.
                        Z = _looks(D).BFE.LoBndZ(I) ' LoLo
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                    Else
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(I).Z), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        ' Lower-tailed case: both BE low and BFE high are shown as lower-tail Φ(Z)
                        ' values.
                        Z = _looks(D).BFE.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                    End If

                    _row(4) = Temp & ListSamples.FormatNumberValue(_looks(D).InfoPropsAct(I), RatioFormat)

                    ' The default text is replaced when Z passes BE in the tested direction, or
                    ' passes BFE on the other side. The BE check runs first.
                    Tc = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        Tc = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then 'Upper tail test
                        ' With HiBndZ 2.2 and BFE.LoBndZ 0.3, Z = 2.5 selects the first text, Z =
                        ' 0.1 the second, and Z = 1.0 keeps the default.
                        If _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z < _looks(D).BFE.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119786)
                        End If
                    Else ' Lower tail test
                        If _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z > _looks(D).BFE.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119786)
                        End If
                    End If
                    _row(5) = Tc

                    ' Looks beyond D lose their observed p-value and decision.
                    If D < I Then
                        _row(1) = ""
                        _row(5) = ""
                    End If

                    AutoReportModule.AppendValues((_row(0)), 0, (_row(1)), 0, (_row(2)), 0, (_row(3)), 0, (_row(4)), 0, (_row(5)), 0, _output, "", 0)

                ' Designs 5 and 6 use all four boundary sets. BE and BFE fill the first group of
                ' columns and BH and BFH the second, each group headed by its own observed
                ' p-value.
                Case 5, 6
                    _row(0) = I.ToString
                    ' Repeated here because the header block runs only for I = 1 and later rows
                    ' must see the same direction.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                    If _looks(0).AlternativeHypo = 2 Then 'Upper tail test
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                ' Column 1 holds 1 - Φ(|Z|) and column 4 holds Φ(|Z|). The two
                                ' always add to 1, for example 0.0062 and 0.9938 for |Z| = 2.5.
                                _row(1) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z))), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.HiBndZ(I) ' HiIn
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        ' BFE low side shown as an upper-tail probability, in the same tail as BE
                        ' in this group.
                        Z = _looks(D).BFE.LoBndZ(I) ' LoIn
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If

                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(4) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                ' The complement of column 1, matching the tail in which the BH
                                ' and BFH columns of this group are expressed.
                                _row(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z)), _noteText)
                            End If
                        End If

                        ' BH low side and BFH high side are both shown as Φ(Z), lower-tail values.
                        Z = _looks(D).BH.LoBndZ(I) ' LoOut
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        ' The BFH high side is used later as the first test when classifying Z.
                        Z = _looks(D).BFH.HiBndZ(I) ' HiOut
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                    Else
                        ' Lower-tailed mirror: column 1 becomes Φ(|Z|) and column 4 becomes 1 -
                        ' Φ(|Z|).
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z)), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        Z = _looks(D).BFE.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If

                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(4) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                ' The complement of column 1 heads the second group, whose
                                ' boundaries are given as upper-tail values.
                                _row(4) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z))), _noteText)
                            End If
                        End If

                        Z = _looks(D).BH.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(5) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        Z = _looks(D).BFH.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(6) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If

                    End If

                    ' Column 7 here because this layout has two groups of three columns before the
                    ' information proportion.
                    _row(7) = Temp & ListSamples.FormatNumberValue(_looks(D).InfoPropsAct(I), RatioFormat)

                    ' The decision is built in two stages. The first stage places Z against the
                    ' outer boundaries (BFH high side, then BFE low side). The second stage places
                    ' it against BE or BH inside each region.
                    SS = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        SS = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then 'Upper tailed test
                        ' Z above the BFH high side chooses among three texts: beyond BE high
                        ' side, below BFE low side, or neither.
                        If _looks(I).Z > _looks(D).BFH.HiBndZ(I) Then 'Out upper
                            If _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z < _looks(D).BFE.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119866)
                            Else
                                SS = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z < _looks(D).BFE.LoBndZ(I) Then
                            ' Z below the BFE low side, but not above BFH, is further split by
                            ' whether it is also below the BH low side.
                            If _looks(I).Z < _looks(D).BH.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119950)
                            Else
                                SS = StringTable.ReadString(1119997)
                            End If
                        Else
                            ' Z between the outer boundaries keeps the default text unless it
                            ' passes BH low side (checked first) or BE high side. For example,
                            ' with BH.Lo = -1.0 and BE.Hi = 2.2, Z = -1.5 selects the BH text.
                            If _looks(I).Z < _looks(D).BH.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else
                        ' Lower-tailed mirror: the BFH low side is the first test and the other
                        ' comparisons flip direction.
                        If _looks(I).Z < _looks(D).BFH.LoBndZ(I) Then 'Out lower
                            If _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z > _looks(D).BFE.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119866)
                            Else
                                SS = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z > _looks(D).BFE.HiBndZ(I) Then
                            ' Z above the BFE high side is split by whether it also exceeds the BH
                            ' high side.
                            If _looks(I).Z > _looks(D).BH.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119950)
                            Else
                                SS = StringTable.ReadString(1119997)
                            End If
                        Else
                            ' Z between the outer boundaries checks the BH high side before the BE
                            ' low side.
                            If _looks(I).Z > _looks(D).BH.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If
                    _row(8) = SS

                    ' For looks after D, both observed p-value columns (1 and 4) and the decision
                    ' are blanked.
                    If D < I Then
                        _row(1) = ""
                        _row(4) = ""
                        _row(8) = ""
                    End If

                    ' Nine values, matching the nine-stop ruler set for these designs.
                    AutoReportModule.AppendValues((_row(0)), 0, (_row(1)), 0, (_row(2)), 0, (_row(3)), 0, (_row(4)), 0, (_row(5)), 0, (_row(6)), 0, (_row(7)), 0, (_row(8)), 0, _output, "", 0)

                ' Design 7 fills its row exactly as design 4 does: BE in the tested direction, BFE
                ' on the other side, and the same decision texts.
                Case 7
                    _row(0) = I.ToString
                    If _looks(0).AlternativeHypo = 2 Then 'Upper tailed test
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(_looks(I).Z)), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.HiBndZ(I) 'In upper
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        Z = _looks(D).BFE.LoBndZ(I) 'In Lower
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                    Else
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(I).Z), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.LoBndZ(I) 'In Lower
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        Z = _looks(D).BFE.HiBndZ(I) ' In Upper
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                    End If

                    _row(4) = Temp & ListSamples.FormatNumberValue(_looks(D).InfoPropsAct(I), RatioFormat)

                    ' Same two-boundary decision as design 4, with the BE test first.
                    Tc = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        Tc = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then 'Upper tailed test
                        If _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z < _looks(D).BFE.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119786)
                        End If
                    Else ' Lower tail test
                        If _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                            Tc = StringTable.ReadString(1119753)
                        ElseIf _looks(I).Z > _looks(D).BFE.HiBndZ(I) Then
                            Tc = StringTable.ReadString(1119786)
                        End If
                    End If
                    _row(5) = Tc

                    ' Blanks the observed p-value and decision for looks after D.
                    If D < I Then
                        _row(1) = ""
                        _row(5) = ""
                    End If

                    AutoReportModule.AppendValues((_row(0)), 0, (_row(1)), 0, (_row(2)), 0, (_row(3)), 0, (_row(4)), 0, (_row(5)), 0, _output, "", 0)

                ' Empty so designs 8 and 9 write nothing here. Their row is built by the next
                ' Select, and the rows of other designs are not appended twice.
                Case 8
                Case 9
            End Select

            ' Only designs 8 and 9 match here. Their row code is identical to that of designs 5
            ' and 6, including column order and decision logic.
            Select Case _looks(0).GSDesign
                Case 8, 9
                    _row(0) = I.ToString
                    ' Design 8 is forced to upper-tailed in the same way as design 5.
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                    If _looks(0).AlternativeHypo = 2 Then 'Upper tailed test
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                ' Column 1 is 1 - Φ(|Z|) and column 4 below is its complement
                                ' Φ(|Z|).
                                _row(1) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z))), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        Z = _looks(D).BFE.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If

                        ' Second group: observed complement, then BH low side and BFH high side as
                        ' lower-tail probabilities.
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(4) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z)), _noteText)
                            End If
                        End If

                        Z = _looks(D).BH.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        Z = _looks(D).BFH.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                    Else
                        ' Lower-tailed mirror, with Φ(|Z|) first and BE low and BFE high side as
                        ' lower-tail values.
                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z)), _noteText)
                            End If
                        End If
                        Z = _looks(D).BE.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If
                        Z = _looks(D).BFE.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z), _noteText)
                        End If

                        If _looks(D).Z <> -1.7E+308 Then
                            If _looks(I).Z = -1.7E+308 Then
                                _row(4) = ListSamples.FormatNumberValue(_looks(I).Z, _xAxisLabel)
                            Else
                                _row(4) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Math.Abs(_looks(I).Z))), _noteText)
                            End If
                        End If
                        Z = _looks(D).BH.HiBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(5) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                        Z = _looks(D).BFH.LoBndZ(I)
                        If Z = MissingMarker Or Z = -MissingMarker Then
                            _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _commentText)
                        Else
                            _row(6) = ListSamples.FormatNumberValue(1.0# - (DistributionFunctions.NormalCdf(Z)), _noteText)
                        End If
                    End If

                    _row(7) = Temp & ListSamples.FormatNumberValue(_looks(D).InfoPropsAct(I), RatioFormat)

                    ' Same two-stage classification as designs 5 and 6. Outer boundaries are
                    ' tested first, then BE or BH within each region.
                    SS = StringTable.ReadString(1119611)
                    If _looks(I).Z = -1.7E+308 Then
                        SS = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then 'Upper tail test
                        ' For example, upper-tailed with BFH.Hi = 1.0, BE.Hi = 2.2 and BFE.Lo =
                        ' 0.8: Z = 2.5 selects the first text, Z = 1.5 the third (neither inner
                        ' test holds), and Z = 0.5 drops to the BFE branch.
                        If _looks(I).Z > _looks(D).BFH.HiBndZ(I) Then 'Out upper
                            If _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z < _looks(D).BFE.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119866)
                            Else
                                SS = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z < _looks(D).BFE.LoBndZ(I) Then
                            If _looks(I).Z < _looks(D).BH.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119950)
                            Else
                                SS = StringTable.ReadString(1119997)
                            End If
                        Else
                            If _looks(I).Z < _looks(D).BH.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z > _looks(D).BE.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119679)
                            End If
                        End If
                    Else ' Lower tail test
                        ' Lower-tailed mirror of the classification above.
                        If _looks(I).Z < _looks(D).BFH.LoBndZ(I) Then 'Out lower
                            If _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119819)
                            ElseIf _looks(I).Z > _looks(D).BFE.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119866)
                            Else
                                SS = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(I).Z > _looks(D).BFE.HiBndZ(I) Then
                            If _looks(I).Z > _looks(D).BH.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119950)
                            Else
                                SS = StringTable.ReadString(1119997)
                            End If
                        Else
                            If _looks(I).Z > _looks(D).BH.HiBndZ(I) Then
                                SS = StringTable.ReadString(1119716)
                            ElseIf _looks(I).Z < _looks(D).BE.LoBndZ(I) Then
                                SS = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If
                    _row(8) = SS

                    ' Looks after D lose both observed p-value columns and the decision.
                    If D < I Then
                        _row(1) = ""
                        _row(4) = ""
                        _row(8) = ""
                    End If

                    ' Nine values for the nine-stop ruler set in the header.
                    AutoReportModule.AppendValues((_row(0)), 0, (_row(1)), 0, (_row(2)), 0, (_row(3)), 0, (_row(4)), 0, (_row(5)), 0, (_row(6)), 0, (_row(7)), 0, (_row(8)), 0, _output, "", 0)
            End Select
        Next I

        ' Same condition as the row marker, minus the check on I. The footer explains the marker
        ' placed on the last row.
        If D = _lookCount And _lookCount = _interimStage Then
            Temp = StringTable.ReadString(1120034)
            ' The ratio divides look _lookCount's information at that look by look 0's information
            ' at the same index. For example 80 / 100 is shown as 0.8 in RatioFormat.
            AutoReportModule.AddFooterText(Temp & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), RatioFormat) & StringTable.ReadString(201514), 0, _output, 0)
        End If

        ' Applied after all rows so the header, rows and footer of this table are laid out as one
        ' block.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
