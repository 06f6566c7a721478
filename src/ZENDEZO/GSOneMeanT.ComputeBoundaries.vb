' Builds the boundary report for one stage: for each look from 1 to ItemCount it turns the stage's
' stored boundary z-values into tail probabilities with NormalCdf. It turns each look's observed
' statistic into a probability with StudentTCdf and that look's DF, and adds a text mark showing
' which boundary the statistic crossed. _outputMode chooses between the full table and a short
' titled notice. _looks(0).GSDesign chooses the column layout and which boundary sets (BE, BH,
' BFE, BFH) appear. Each row is assembled in the shared RowBuffer and appended to Report. The
' order is title, header, tabs, ruler, rows, footer, and then ApplyKeepTogetherLayout.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

    ''' <summary>
    ''' Writes the table for look Stage into Report. The boundary values, DF and InfoPropsAct come
    ''' from _looks(Stage), the observed statistics come from _looks(I1), and the design settings
    ''' come from _looks(0). _looks must therefore hold entries 0 through ItemCount, with Stage in
    ''' that range. On return, index holds the number of rows written: ItemCount in table mode and 0
    ''' in the other branch. The method can overwrite _looks(0).AlternativeHypo, so the change is
    ''' visible to later callers.
    ''' </summary>
    Private Sub ComputeBoundaries(ByVal Stage As Integer, ByRef index As Integer)

        ' Look is handed first to SetTabs or SetNineTabs and then to ApplyRulerJustifications, so
        ' the tab call must come before the justification call in every design branch.
        Dim Look As Reporting2.RulerType
        Dim NowStr As String
        Dim i As Integer
        Dim j() As Integer
        Dim z As Double
        Dim I1 As Integer
        Dim Mark As String
        Dim Started As Integer

        ' _outputMode 0 produces the full table. Any other value takes the Else branch, which
        ' writes only a title and two text lines with no boundary rows.
        If _outputMode = 0 Then
            index = 0
            i = 0

            ' The cumulative spent amount for the current stage's BE boundary is set to 0 at entry
            ' 0 before any rows are produced, so entry 0 of LoSpentCum starts from zero.
            _looks(Stage).BE.LoSpentCum(0) = 0              'Initialize Cumulative Alphas
            j = New Integer() {0}

            ' One row is written per look, from 1 to ItemCount, whatever Stage is. Rows after
            ' Stage still show their planned boundaries but have their observed columns cleared
            ' further down. If ItemCount is below 1, the loop body never runs, so neither the
            ' header nor any rows are written.
            For I1 = 1 To ItemCount        ' Add rows for each stage
                ' Both index and i start at 0, so the header block runs on the first pass only. i
                ' is then set to 1 and index is at least 1, which keeps the condition false for
                ' every later row.
                If index = 0 Or i = 0 Then
                    i = 1
                    Call AutoReportModule.SetReportTitleOnly("Boundaries for Stage " & Stage.ToString(), 0, Report)
                    ' The header's first detail line shows the current stage's InfoMaxVal entry
                    ' for Stage, formatted with MaxValFormat. Its label is read from the string
                    ' table.
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), MaxValFormat), 0, Report, 3)
                    Call AutoReportModule.AppendFormattedNumber("Hypothesis Line", 0, _looks(0).AltHypoStr, 0, Report, 3)
                    Call AutoReportModule.AppendFormattedNumber("Mean Under H0", 0, _looks(0).Mean2Design.ToString(), 0, Report, 3)

                    ' Binding rules and the footer text are taken from _looks(0), the entry that
                    ' holds the design-wide settings, not from the stage being printed.
                    Call PlotFrameLayout.AddBindingRules(_looks(0), Report)
                    Call AutoReportModule.AddFooterText("Error Spending", 0, Report, 0)

                    ' Each GSDesign value sets up its own column headings and tab stops. The row
                    ' Select Case further down uses the same values, so the number of headings
                    ' matches the number of cells appended per row (5 for design 1, 6 for designs
                    ' 2, 3, 4 and 7, and 9 for designs 5, 6, 8 and 9). A design value outside 1 to
                    ' 9 produces neither header nor rows.
                    Select Case _looks(0).GSDesign

                        Case 1
                            ' The seven tab positions (in the same units as the 0.5 start) are
                            ' followed by seven justification flags, one per stop. The count
                            ' argument 7 must match both lists.
                            Call AutoReportModule.SetTabs(Look, 7, 0.5,
                              1.8, 2.8, 3.9, 4.3, 6.35, 6.9,
                              0, 1, 1, 1, 0, 0, 0)

                            Call AutoReportModule.ApplyRulerJustifications(Look, Report)
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                        Case 2, 3
                            ' Design 2 forces AlternativeHypo to 2 on the shared _looks(0) before
                            ' any heading is chosen. The row code repeats this, so the header and
                            ' rows agree on direction. Design 3 keeps whatever direction was
                            ' already set.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' In this layout the heading row comes before the tab call, unlike
                            ' design 1, where the tabs are set first.
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)

                            ' The nine-stop layout is the same for designs 2 to 4 and 7. Only its
                            ' last four justification flags are 0.
                            Call AutoReportModule.SetNineTabs(Look, 9, 0.5,
                              1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7,
                              0, 1, 1, 1, 1, 0, 0, 0, 0)

                            Call AutoReportModule.ApplyRulerJustifications(Look, Report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                        Case 4
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            Call AutoReportModule.SetNineTabs(Look, 9, 0.5,
                              1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7,
                              0, 1, 1, 1, 1, 0, 0, 0, 0)

                            Call AutoReportModule.ApplyRulerJustifications(Look, Report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                        Case 5, 6
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The two group headings swap places depending on direction. With
                            ' AlternativeHypo 2 one string leads and the other trails, and
                            ' otherwise the order is reversed, so the group over the first columns
                            ' follows the tested side.
                            If _looks(0).AlternativeHypo = 2 Then
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                            Else
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                            End If
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            ' These stops are more closely spaced than the designs 2 to 4 layout
                            ' to fit nine data columns. Seven of the nine stops use justification
                            ' flag 1.
                            Call AutoReportModule.SetNineTabs(Look, 9, 0.5,
                              1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4,
                              0, 1, 1, 1, 1, 1, 1, 1, 0)

                            Call AutoReportModule.ApplyRulerJustifications(Look, Report)
                            ' InvokeWithArguments writes the nine-column heading row. Heading
                            ' 828110 appears twice because the layout repeats the observed-value
                            ' column once for each group.
                            Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                        Case 7
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)

                            Call AutoReportModule.SetNineTabs(Look, 9, 0.5,
                              1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7,
                              0, 1, 1, 1, 1, 0, 0, 0, 0)

                            Call AutoReportModule.ApplyRulerJustifications(Look, Report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                        Case 8, 9
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                            Else
                                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                            End If
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            Call AutoReportModule.SetNineTabs(Look, 9, 0.5,
                              1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4,
                              0, 1, 1, 1, 1, 1, 1, 1, 0)

                            Call AutoReportModule.ApplyRulerJustifications(Look, Report)
                            Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)

                    End Select

                End If

                ' index counts the rows written and is returned to the caller through ByRef. It
                ' also keeps the header test above false after the first row.
                index = index + 1

                ' NowStr is non-empty for a single row only: the last row of the last stage, and
                ' only when ItemCount equals MaxStages. It is prefixed to that row's
                ' information-proportion cell.
                If Stage = ItemCount And I1 = ItemCount And ItemCount = MaxStages Then
                    NowStr = StringTable.ReadString(195739)
                Else
                    NowStr = ""
                End If

                ' A fresh array of 21 string slots is created for every row. Any cell this row
                ' does not assign, such as the observed p-value when the current stage's Z is
                ' -1.7E+308, is left as Nothing instead of keeping the previous row's text.
                ReDim RowBuffer(0 To 20)
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside this With block, boundary arrays, DF and InfoPropsAct come from
                        ' _looks(Stage) indexed by I1, while the observed statistic always comes
                        ' from _looks(I1). The table therefore shows one stage's view of every
                        ' look.
                        With _looks(Stage)
                            RowBuffer(0) = I1.ToString()
                            ' AlternativeHypo 2 selects the upper-side computations: upper-tail
                            ' probabilities and HiBndZ bounds. Any other value uses the lower
                            ' side, with plain CDF values and LoBndZ bounds.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' The observed p-value cell is filled only when the current
                                ' stage's own Z is not -1.7E+308. When that look's Z is -1.7E+308,
                                ' the value itself is passed to FormatNumberValue with the
                                ' NoteText format instead of being turned into a probability.
                                If .Z <> -1.7E+308 Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        ' The upper-tail probability of the observed statistic is
                                        ' 1 - StudentTCdf(Z, DF). For example, Z = 2.0 with a
                                        ' large DF gives about 1 - 0.977 = 0.023.
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(I1).Z, .DF(I1)), FooterText)
                                    End If
                                End If

                                z = .BE.HiBndZ(I1)
                                ' A bound equal to _missingValue or its negative is not converted.
                                ' The cell shows -1.7E+308 formatted with TableName, a different
                                ' format from the NoteText used for the observed value.
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    ' The upper bound becomes an upper-tail normal probability.
                                    ' For example, z = 1.96 gives 1 - NormalCdf(1.96), which is
                                    ' about 0.025.
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(I1).Z, .DF(I1)), FooterText)
                                    End If
                                End If
                                ' In the lower direction the lower bound's probability is
                                ' NormalCdf(z) itself. For example, z = -1.96 gives about 0.025,
                                ' matching the upper case above.
                                z = .BE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            End If

                            ' The information proportion for look I1 comes from the current
                            ' stage's InfoPropsAct, formatted with PropsActFormat, after any
                            ' NowStr prefix.
                            RowBuffer(3) = NowStr & ListSamples.FormatNumberValue(.InfoPropsAct(I1), PropsActFormat)

                            ' The mark starts as the default string and is cleared when the look's
                            ' Z is -1.7E+308. It is replaced only when Z lies beyond the bound on
                            ' the tested side. Each bound is passed through ConvertZtoT with
                            ' .DF(I1) before the comparison.
                            Mark = StringTable.ReadString(1119611)
                            If _looks(I1).Z = -1.7E+308 Then
                                Mark = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' The comparison is strict, so a Z exactly equal to the converted
                                ' bound keeps the default mark.
                                If _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119628)
                                End If
                            Else
                                If _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119628)
                                End If
                            End If
                            RowBuffer(4) = Mark

                            ' Looks after the current stage have their observed p-value and mark
                            ' cleared, so only their planned boundary probability and information
                            ' proportion remain visible.
                            If Stage < I1 Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                            End If

                            ' Design 1 appends five cells, matching its five headings.
                            ' RowBuffer(5) onward stays unused for this design.
                            Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)

                        End With
                    ' Designs 2 and 3 show two boundary sets on opposite sides: BE on the tested
                    ' side and BH on the other. This gives six cells per row.
                    Case 2, 3
                        With _looks(Stage)
                            RowBuffer(0) = I1.ToString()
                            ' This repeats the header's override, so _looks(0).AlternativeHypo is
                            ' 2 for design 2 on every row, even if other code changed it between
                            ' rows.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If (.Z <> -1.7E+308) Then
                                If (_looks(I1).Z = -1.7E+308) Then
                                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                Else
                                    ' The observed p-value uses |Z|, so the direction of the
                                    ' statistic does not affect it. For example, Z = -2.1 and Z =
                                    ' 2.1 both give 1 - StudentTCdf(2.1, DF).
                                    RowBuffer(1) = ListSamples.FormatNumberValue(1 - (DistributionFunctions.StudentTCdf(Math.Abs(_looks(I1).Z), .DF(I1))), FooterText)
                                End If
                            End If

                            ' In the upper direction, BE's upper bound gives an upper-tail
                            ' probability and BH's lower bound gives a lower-tail probability. The
                            ' Else branch mirrors this with BE's lower bound and BH's upper bound.
                            If _looks(0).AlternativeHypo = 2 Then
                                z = .BE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                ' The BH bound goes to column 3, and its missing-value check works
                                ' the same way as the BE check for column 2.
                                z = .BH.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            Else


                                ' In the lower direction, BE uses its lower bound with
                                ' NormalCdf(z), and BH uses its upper bound with 1 - NormalCdf(z).
                                z = .BE.LoBndZ(I1)

                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BH.HiBndZ(I1)

                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                            End If

                            ' The information proportion moves to column 4 here because this
                            ' layout has two boundary columns.
                            RowBuffer(4) = NowStr & ListSamples.FormatNumberValue(.InfoPropsAct(I1), PropsActFormat)

                            ' The BE crossing on the tested side is checked first and the BH
                            ' crossing on the opposite side second. If Z somehow passes both
                            ' tests, the BE mark wins because of the ElseIf order.
                            Mark = StringTable.ReadString(1119611)
                            If _looks(I1).Z = -1.7E+308 Then
                                Mark = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119679)
                                ElseIf _looks(I1).Z < ConvertZtoT(.BH.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119679)
                                ElseIf _looks(I1).Z > ConvertZtoT(.BH.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119716)
                                End If
                            End If
                            RowBuffer(5) = Mark
                            ' As in design 1, rows after Stage lose only their observed p-value
                            ' (column 1) and their mark (column 5).
                            If Stage < I1 Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If

                            Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

                        End With
                    ' Design 4 pairs BE with BFE. Unlike designs 2 and 3, it has no
                    ' AlternativeHypo override, and its observed p-value is one-sided and uses the
                    ' signed Z.
                    Case 4
                        With _looks(Stage)
                            RowBuffer(0) = I1.ToString()
                            If _looks(0).AlternativeHypo = 2 Then
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(I1).Z, .DF(I1)), FooterText)
                                    End If
                                End If
                                z = .BE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                ' In the upper direction the BFE lower bound is reported as the
                                ' upper-tail probability 1 - NormalCdf(z), the same tail as the BE
                                ' column.
                                z = .BFE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            Else
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(I1).Z, .DF(I1)), FooterText)
                                    End If
                                End If
                                z = .BE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                ' In the lower direction the BFE upper bound is reported with
                                ' NormalCdf(z), the same tail as the BE lower bound in column 2.
                                z = .BFE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            End If

                            RowBuffer(4) = NowStr & ListSamples.FormatNumberValue(.InfoPropsAct(I1), PropsActFormat)

                            ' A BE crossing on the tested side gets one mark. Otherwise, a BFE
                            ' crossing in the opposite direction gets another mark. The BE test
                            ' comes first.
                            Mark = StringTable.ReadString(1119611)
                            If _looks(I1).Z = -1.7E+308 Then
                                Mark = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119753)
                                ElseIf _looks(I1).Z < ConvertZtoT(.BFE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119753)
                                ElseIf _looks(I1).Z > ConvertZtoT(.BFE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119786)
                                End If
                            End If
                            RowBuffer(5) = Mark

                            ' Rows after the current stage lose their observed p-value and mark.
                            ' The two boundary columns and the information proportion remain.
                            If Stage < I1 Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If

                            Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

                        End With
                    ' Designs 5 and 6 show four boundary sets (BE, BFE, BH and BFH) in two groups.
                    ' Each group has its own observed-value column, so a row has nine cells.
                    Case 5, 6
                        With _looks(Stage)
                            RowBuffer(0) = I1.ToString()
                            ' Design 5 forces the upper direction on the shared _looks(0), as the
                            ' header code did. Design 6 keeps the stored direction.
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        ' The first group's observed value is the two-sided t tail
                                        ' 1 - StudentTCdf(|Z|, DF).
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - (DistributionFunctions.StudentTCdf(Math.Abs(_looks(I1).Z), .DF(I1))), FooterText)
                                    End If
                                End If
                                z = .BE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                ' The second group's observed value uses NormalCdf(|Z|) with no
                                ' DF. For example, Z = 1.5 gives about 0.933.
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(I1).Z)), FooterText)
                                    End If
                                End If

                                ' The second group pairs BH's lower bound (column 5) with BFH's
                                ' upper bound (column 6). Both are reported as NormalCdf(z).
                                z = .BH.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFH.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            Else
                                ' In the lower direction, the first group's observed value is
                                ' StudentTCdf(|Z|, DF) instead of its complement.
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(I1).Z), .DF(I1)), FooterText)
                                    End If
                                End If

                                z = .BE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        ' In the lower direction, the second group's observed
                                        ' value is 1 - NormalCdf(|Z|). For example, Z = 1.5 gives
                                        ' about 0.067.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(I1).Z)), FooterText)
                                    End If
                                End If

                                ' In the lower direction, the second group uses BH's upper bound
                                ' and BFH's lower bound, both as upper-tail probabilities.
                                z = .BH.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFH.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            End If

                            ' With two groups of three columns, the information proportion sits in
                            ' column 7 and the mark in column 8.
                            RowBuffer(7) = NowStr & ListSamples.FormatNumberValue(.InfoPropsAct(I1), PropsActFormat)

                            ' The mark is chosen by nested strict comparisons against bounds
                            ' converted with ConvertZtoT and .DF(I1). BFH on the tested side is
                            ' checked first, then BFE in the opposite direction, and then single
                            ' crossings of BH or BE. When no test holds, the default string stays.
                            Mark = StringTable.ReadString(1119611)
                            If _looks(I1).Z = -1.7E+308 Then
                                Mark = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Worked example, upper direction: suppose the converted bounds
                                ' are BFH 1.0, BE 2.5 and BFE -1.0. Then Z = 3.0 gives mark
                                ' 1119819, and Z = 1.8 passes BFH but not BE or BFE, giving
                                ' 1119913.
                                If _looks(I1).Z > ConvertZtoT(.BFH.HiBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119819)
                                    ElseIf _looks(I1).Z < ConvertZtoT(.BFE.LoBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119866)
                                    Else
                                        Mark = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(I1).Z < ConvertZtoT(.BFE.LoBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z < ConvertZtoT(.BH.LoBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119950)
                                    Else
                                        Mark = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(I1).Z < ConvertZtoT(.BH.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119716)
                                ElseIf _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' The lower direction mirrors the upper chain with the comparisons
                                ' reversed: BFH's lower bound, BE's lower bound, BFE's upper bound
                                ' and BH's upper bound take the places of their counterparts.
                                If _looks(I1).Z < ConvertZtoT(.BFH.LoBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119819)
                                    ElseIf _looks(I1).Z > ConvertZtoT(.BFE.HiBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119866)
                                    Else
                                        Mark = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(I1).Z > ConvertZtoT(.BFE.HiBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z > ConvertZtoT(.BH.HiBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119950)
                                    Else
                                        Mark = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(I1).Z > ConvertZtoT(.BH.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119716)
                                ElseIf _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119679)
                                End If
                            End If
                            RowBuffer(8) = Mark

                            ' Rows after the current stage clear both observed-value columns and
                            ' the mark. The four boundary columns and the information proportion
                            ' stay.
                            If Stage < I1 Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                                RowBuffer(8) = ""
                            End If

                            ' Nine cells are appended, matching the nine-column heading row
                            ' written by InvokeWithArguments for this design.
                            Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Report, "", 0)

                        End With
                    ' Design 7 uses the same headings, columns and marking rules as design 4. BE
                    ' is paired with BFE, there is no direction override, and the observed p-value
                    ' is one-sided on the signed Z.
                    Case 7
                        With _looks(Stage)
                            RowBuffer(0) = I1.ToString()
                            If _looks(0).AlternativeHypo = 2 Then
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(I1).Z, .DF(I1)), FooterText)
                                    End If
                                End If
                                z = .BE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            Else
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(I1).Z, .DF(I1)), FooterText)
                                    End If
                                End If
                                z = .BE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            End If

                            RowBuffer(4) = NowStr & ListSamples.FormatNumberValue(.InfoPropsAct(I1), PropsActFormat)

                            Mark = StringTable.ReadString(1119611)
                            If _looks(I1).Z = -1.7E+308 Then
                                Mark = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119753)
                                ElseIf _looks(I1).Z < ConvertZtoT(.BFE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119753)
                                ElseIf _looks(I1).Z > ConvertZtoT(.BFE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119786)
                                End If
                            End If
                            RowBuffer(5) = Mark

                            If Stage < I1 Then
                                RowBuffer(1) = ""
                                RowBuffer(5) = ""
                            End If

                            Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

                        End With
                    ' Designs 8 and 9 repeat the four-boundary layout of designs 5 and 6. Design 8
                    ' forces the upper direction in the same way design 5 does.
                    Case 8, 9
                        With _looks(Stage)
                            RowBuffer(0) = I1.ToString()

                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(1 - (DistributionFunctions.StudentTCdf(Math.Abs(_looks(I1).Z), .DF(I1))), FooterText)
                                    End If
                                End If

                                z = .BE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If


                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(I1).Z)), FooterText)
                                    End If
                                End If

                                z = .BH.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFH.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            Else
                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(I1).Z), .DF(I1)), FooterText)
                                    End If
                                End If

                                z = .BE.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFE.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(z), FooterText)
                                End If


                                If (.Z <> -1.7E+308) Then
                                    If (_looks(I1).Z = -1.7E+308) Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(I1).Z, NoteText)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(I1).Z)), FooterText)
                                    End If
                                End If

                                z = .BH.HiBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If

                                z = .BFH.LoBndZ(I1)
                                If (z = _missingValue) Or (z = -_missingValue) Then
                                    RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, TableName)
                                Else
                                    RowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(z), FooterText)
                                End If
                            End If

                            RowBuffer(7) = NowStr & ListSamples.FormatNumberValue(.InfoPropsAct(I1), PropsActFormat)

                            ' This uses the same nested mark chain as designs 5 and 6: BFH first,
                            ' then BFE, then single BH or BE crossings, with the default string
                            ' kept when no test holds.
                            Mark = StringTable.ReadString(1119611)
                            If _looks(I1).Z = -1.7E+308 Then
                                Mark = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(I1).Z > ConvertZtoT(.BFH.HiBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119819)
                                    ElseIf _looks(I1).Z < ConvertZtoT(.BFE.LoBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119866)
                                    Else
                                        Mark = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(I1).Z < ConvertZtoT(.BFE.LoBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z < ConvertZtoT(.BH.LoBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119950)
                                    Else
                                        Mark = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(I1).Z < ConvertZtoT(.BH.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119716)
                                ElseIf _looks(I1).Z > ConvertZtoT(.BE.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119679)
                                End If
                            Else
                                If _looks(I1).Z < ConvertZtoT(.BFH.LoBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119819)
                                    ElseIf _looks(I1).Z > ConvertZtoT(.BFE.HiBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119866)
                                    Else
                                        Mark = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(I1).Z > ConvertZtoT(.BFE.HiBndZ(I1), .DF(I1)) Then
                                    If _looks(I1).Z > ConvertZtoT(.BH.HiBndZ(I1), .DF(I1)) Then
                                        Mark = StringTable.ReadString(1119950)
                                    Else
                                        Mark = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(I1).Z > ConvertZtoT(.BH.HiBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119716)
                                ElseIf _looks(I1).Z < ConvertZtoT(.BE.LoBndZ(I1), .DF(I1)) Then
                                    Mark = StringTable.ReadString(1119679)
                                End If
                            End If
                            RowBuffer(8) = Mark

                            ' As in designs 5 and 6, rows after Stage lose both observed-value
                            ' columns and the mark.
                            If Stage < I1 Then
                                RowBuffer(1) = ""
                                RowBuffer(4) = ""
                                RowBuffer(8) = ""
                            End If

                            Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Report, "", 0)

                        End With
                End Select

            Next

            ' The footer ratio is added only for the final stage and only when ItemCount equals
            ' MaxStages. It is the same condition as NowStr, without the per-row test.
            If Stage = ItemCount And ItemCount = MaxStages Then
                Dim CapStr As String = StringTable.ReadString(1120034)
                ' The ratio divides the last look's InfoVal entry by the same entry of _looks(0).
                ' For example, 52 / 50 gives 1.04, formatted with PropsActFormat. Because the
                ' division is in Double, a zero denominator yields Infinity or NaN rather than an
                ' exception.
                z = _looks(ItemCount).InfoVal(ItemCount) / _looks(0).InfoVal(ItemCount)
                Call AutoReportModule.AddFooterText(CapStr & ListSamples.FormatNumberValue(z, PropsActFormat) & StringTable.ReadString(201514), 0, Report, 0)
            End If
        Else
            ' In the Else branch index is reset to 0 and no rows are produced. The branch writes
            ' only the stage title, a blank line and a single string-table line.
            Started = 0
            index = 0
            Started = 1
            Call AutoReportModule.SetReportTitleOnly("Boundaries for Stage " & Stage.ToString(), 0, Report)
            Call AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120835), 0, Report, 3)
        End If

        ' The keep-together layout is applied in both branches, after all rows and footers have
        ' been added, so it covers the whole block written by this call.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
