' Builds one printed boundary table for a single analysis group, with one row per look from 1 to
' MaxStage. Design-wide settings are read from `_looks(0)`: `GSDesign` chooses the column layout,
' and `AlternativeHypo` chooses which normal tail is printed. The bounds come from `_looks(gnum)`,
' while each row's observed statistic comes from `_looks(K).Z`. Every row is gathered into the
' shared `_rowValues` field and passed to `AutoReportModule.AppendValues`. The report title and
' column headers are emitted once, before the first row. A closing footer and a keep-together
' layout call end the table.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI


    ''' <summary>
    ''' Writes the table for group gnum and returns through ReportNumPtr the number of rows written,
    ''' which equals MaxStage when MaxStage is at least 1. Running it for designs 2, 5 and 8 also
    ''' sets `_looks(0).AlternativeHypo` to 2, so callers that read that field later see the change.
    ''' </summary>
    Private Sub WriteStageReport(ByVal gnum As Integer, ByRef ReportNumPtr As Integer)
        ' This prints the boundary table for one look group

        Dim ThisRulerType As Reporting2.RulerType
        ' Set to 1 as soon as the caption block runs. Together with ReportNumPtr it makes the
        ' title and headers print once, on the first pass of the loop.
        Dim PrintedCaption As Integer
        Dim SectionInfo As String
        Dim TermNote As String
        Dim Z1 As Double
        Dim K As Integer

        ' ReportNumPtr is ByRef and is counted up from zero here. Whatever value the caller passed
        ' in is discarded.
        ReportNumPtr = 0
        PrintedCaption = 0
        ' Clears element 0 of the BE `LoSpentCum` array on the group's look entry before any row
        ' is written.
        _looks(gnum).BE.LoSpentCum(0) = 0.0

        ' One row per look. When MaxStage is below 1 the body never runs, so no title or rows are
        ' printed, but the closing layout call below still executes.
        For K = 1 To MaxStage
            'Print caption to output table
            If (ReportNumPtr = 0) Or (PrintedCaption = 0) Then
                ' Both ReportNumPtr and PrintedCaption are nonzero after the first pass, so this
                ' block runs only when K = 1.
                PrintedCaption = 1

                ' The title is a string-table caption followed by the group number, for example
                ' the caption with "3" appended when gnum = 3.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & gnum.ToString(), 0, _outputState)
                ' Prints `InfoMaxVal(gnum)` from the group's own look entry using
                ' `_maxValueFormat`. The next two header lines take `AltHypoStr` and `NIM` from
                ' `_looks(0)`, which holds the design-wide settings.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(gnum).InfoMaxVal(gnum), _maxValueFormat), 0, _outputState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _outputState, 3)
                ' Binding-rule lines are added from `_looks(0)` before the footer text is
                ' registered and before the column headers are written.
                PlotFrameLayout.AddBindingRules(_looks(0), _outputState)
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _outputState, 0)

                ' Header layout depends on `GSDesign`. There is no Case Else, so for any value
                ' from outside 1 to 9 only the title lines above are written, and the row Select
                ' below writes nothing either.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Design 1 uses a seven-stop ruler. The trailing 0/1 flags give each
                        ' stop's justification and are applied by the next call before the two
                        ' header rows are printed.
                        AutoReportModule.SetTabs(ThisRulerType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ThisRulerType, _outputState)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _outputState)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _outputState)

                    Case 2, 3
                        ' Design 2 sets `AlternativeHypo` to 2 regardless of what it held, while
                        ' design 3 keeps the stored value. The row code repeats this assignment on
                        ' every pass.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' For designs 2, 3, 4 and 7 the first header row is printed before the
                        ' nine-stop ruler is set. Only the second header row is laid out with the
                        ' new tab stops.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _outputState)
                        AutoReportModule.SetNineTabs(ThisRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ThisRulerType, _outputState)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _outputState)

                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _outputState)
                        AutoReportModule.SetNineTabs(ThisRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ThisRulerType, _outputState)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _outputState)

                    Case 5, 6
                        ' Design 5 sets `AlternativeHypo` to 2 here, the same way design 2 does.
                        ' Design 6 keeps the stored value and can therefore take either branch
                        ' below.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                        ' The two group captions swap places depending on `AlternativeHypo`. This
                        ' keeps each caption above the pair of columns whose tail direction
                        ' matches it in the rows.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _outputState)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _outputState)
                        End If

                        ' Third header row for the two-sided layouts. The same pair of captions
                        ' appears twice, once over columns 1 to 3 and once over columns 4 to 6.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _outputState)
                        ' These nine stops are tighter than the four-column designs and
                        ' right-justify seven of them. That fits the nine cells (indexes 0 to 8)
                        ' that designs 5, 6, 8 and 9 write per row.
                        AutoReportModule.SetNineTabs(ThisRulerType, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ThisRulerType, _outputState)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _outputState)

                    ' Design 7 prints exactly the same headers and ruler as design 4, and its row
                    ' code matches design 4 as well.
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _outputState)
                        AutoReportModule.SetNineTabs(ThisRulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ThisRulerType, _outputState)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _outputState)

                    ' Designs 8 and 9 repeat the header logic of designs 5 and 6, with design 8
                    ' setting `AlternativeHypo` to 2.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _outputState)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _outputState)
                        End If

                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _outputState)
                        AutoReportModule.SetNineTabs(ThisRulerType, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ThisRulerType, _outputState)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _outputState)

                End Select

            End If

            ' Counts rows written. Because it is ByRef, the caller reads the final count after the
            ' loop.
            ReportNumPtr = ReportNumPtr + 1   ' Increment row number

            ' The extra note is attached only to the last row (K = MaxStage) of the table for the
            ' last group, and only when MaxStage also equals MaxIterations. Every other row gets
            ' an empty prefix.
            If gnum = MaxStage And K = MaxStage And MaxStage = MaxIterations Then
                TermNote = StringTable.ReadString(195739)
            Else
                TermNote = ""
            End If

            ' A fresh 21-slot array is created per row, so cells a design does not fill stay
            ' Nothing. Values from the previous row cannot leak into this one.
            _rowValues = New Object(20) {}

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Fill cells for each design and information increment
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            Select Case _looks(0).GSDesign
                Case 1
                    ' Fill in row information
                    With _looks(gnum)
                        ' Inside each With block, `.Z` and the bound arrays belong to look gnum,
                        ' while `_looks(K).Z` is the statistic of the row's own look K.
                        _rowValues(0) = K.ToString()
                        ' When `AlternativeHypo` is 2, values are turned into upper-tail
                        ' probabilities 1 − Φ(z). Otherwise they are lower-tail Φ(z).
                        If _looks(0).AlternativeHypo = 2 Then
                            ' The observed cell is filled only when the group's own Z differs from
                            ' -1.7E+308. If it equals that value, cell 1 stays Nothing.
                            If .Z <> -1.7E+308 Then
                                ' When the row's Z equals -1.7E+308, that raw value is formatted
                                ' with XAxisLabel instead of being converted to a probability.
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    ' Worked example: if `_looks(K).Z` is 1.96, then Φ(1.96) ≈
                                    ' 0.975, so the cell shows about 0.025 formatted with
                                    ' SubtitleText2.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(K).Z), SubtitleText2)
                                End If
                            End If
                            ' The bound is read into Z1. A value equal to plus or minus
                            ' MissingMarker is printed as -1.7E+308 in the DataSource format
                            ' rather than converted to a tail probability.
                            Z1 = .BE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(K).Z), SubtitleText2)
                                End If
                            End If
                            ' The lower-tail branch uses the BE low bound and Φ(Z1). For example,
                            ' Z1 = -2.33 gives about 0.0099.
                            Z1 = .BE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        End If
                        ' Cell 3 holds the actual information proportion of look K in
                        ' `_ratioFormat`. On the final row of the final group, TermNote is
                        ' prefixed to it.
                        _rowValues(3) = TermNote & ListSamples.FormatNumberValue(.InfoPropsAct(K), _ratioFormat)

                        ' The status text starts as the default string. It is cleared when the
                        ' row's Z equals -1.7E+308, and replaced only when Z is strictly beyond
                        ' the bound.
                        SectionInfo = StringTable.ReadString(1119611)
                        If _looks(K).Z = -1.7E+308 Then
                            SectionInfo = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The comparison is strict. With `HiBndZ(K)` = 2.4, a Z of 2.5
                            ' switches the text, but a Z of exactly 2.4 keeps the default.
                            If _looks(K).Z > .BE.HiBndZ(K) Then SectionInfo = StringTable.ReadString(1119628)
                        ElseIf _looks(K).Z < .BE.LoBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119628)
                        End If
                    End With
                    _rowValues(4) = SectionInfo
                    ' Looks after the group's own look (K > gnum) show their bound and information
                    ' cells, but the observed value and status are blanked.
                    If gnum < K Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                    End If

                    ' Write a row to the table
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputState, "", 0)

                ' Designs 2 and 3 print two bound columns per row: one from BE and one from BH,
                ' each on its own side.
                Case 2, 3
                    ' Fill in row information
                    With _looks(gnum)
                        _rowValues(0) = K.ToString()
                        ' This repeats the header's forcing of `AlternativeHypo` to 2 for design
                        ' 2. It matters on rows after the first, where the header block does not
                        ' run.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                        If .Z <> -1.7E+308 Then
                            If _looks(K).Z = -1.7E+308 Then
                                _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                            Else
                                ' The observed cell uses |Z| for both directions. For example, Z =
                                ' -2.0 gives 1 − Φ(2.0) ≈ 0.0228, the same as Z = 2.0.
                                _rowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                            End If
                        End If

                        ' With `AlternativeHypo` = 2, the BE high bound is shown as an upper tail
                        ' and the BH low bound as a lower tail. In the other branch, the sides
                        ' swap.
                        If _looks(0).AlternativeHypo = 2 Then
                            Z1 = .BE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            ' For example, a BH `LoBndZ` of -0.5 gives Φ(-0.5) ≈ 0.3085 in cell 3.
                            Z1 = .BH.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        Else
                            Z1 = .BE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            ' In the lower-direction branch, the BH high bound becomes 1 − Φ(Z1).
                            ' A value of 0.5 likewise gives about 0.3085.
                            Z1 = .BH.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        End If
                        ' The information column moves to cell 4 here because these designs have
                        ' one more bound column than design 1.
                        _rowValues(4) = TermNote & ListSamples.FormatNumberValue(.InfoPropsAct(K), _ratioFormat)

                        ' Each side has its own text. Crossing the BE bound sets one string, and
                        ' crossing the BH bound on the opposite side sets another.
                        SectionInfo = StringTable.ReadString(1119611)
                        If _looks(K).Z = -1.7E+308 Then
                            SectionInfo = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The BE test comes first. If Z passes both the BE high bound and the
                            ' BH low bound, which can only happen if the bounds overlap, the BE
                            ' text wins.
                            If _looks(K).Z > .BE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119679)
                            ElseIf _looks(K).Z < .BH.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(K).Z < .BE.LoBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119679)
                        ElseIf _looks(K).Z > .BH.HiBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119716)
                        End If
                    End With
                    _rowValues(5) = SectionInfo
                    ' Cells 1 and 5 hold the observed value and status for these designs, so these
                    ' two are blanked for looks beyond gnum.
                    If gnum < K Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    ' Write a row to the table
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)

                ' Design 4 prints a BE bound and a BFE bound. Both are expressed in the same tail
                ' direction, which the `AlternativeHypo` branch selects.
                Case 4
                    ' Fill in row information
                    With _looks(gnum)
                        _rowValues(0) = K.ToString()
                        ' Unlike designs 2 and 3, the observed value here uses the signed Z. A Z
                        ' of -1.0 with `AlternativeHypo` = 2 shows 1 − Φ(-1.0) ≈ 0.841.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(K).Z), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            ' The BFE low bound is turned into an upper tail 1 − Φ(Z1), the same
                            ' direction as the BE column beside it, even though it is a low bound.
                            Z1 = .BFE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(K).Z), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            ' In the lower-direction branch, both BE low and BFE high bounds are
                            ' printed as Φ(Z1).
                            Z1 = .BFE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        End If
                        _rowValues(4) = TermNote & ListSamples.FormatNumberValue(.InfoPropsAct(K), _ratioFormat)

                        ' Status for design 4: Z strictly past the BE bound sets one string.
                        ' Otherwise, Z strictly past the BFE bound on the other side sets a second
                        ' string, and anything in between keeps the default.
                        SectionInfo = StringTable.ReadString(1119611)
                        If _looks(K).Z = -1.7E+308 Then
                            SectionInfo = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' For example, with `AlternativeHypo` = 2, BE high = 2.5 and BFE low =
                            ' 0.3: Z = 2.7 sets the first string, Z = 0.1 the second, and Z = 1.0
                            ' keeps the default.
                            If _looks(K).Z > .BE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119753)
                            ElseIf _looks(K).Z < .BFE.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(K).Z < .BE.LoBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119753)
                        ElseIf _looks(K).Z > .BFE.HiBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119786)
                        End If
                    End With
                    _rowValues(5) = SectionInfo
                    ' As in the other four-bound-column layouts, the observed cell 1 and status
                    ' cell 5 are blanked for looks beyond gnum.
                    If gnum < K Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    ' Write a row to the table
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)

                ' Designs 5 and 6 print two groups of three columns: observed value, BE bound and
                ' BFE bound, then observed value, BH bound and BFH bound. The last two columns are
                ' information and status.
                Case 5, 6
                    ' Fill in row information
                    With _looks(gnum)
                        _rowValues(0) = K.ToString()
                        ' This repeats the design 5 forcing of `AlternativeHypo` for rows where
                        ' the header block did not run.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    ' Cells 1 and 4 both come from |Z| and always sum to 1. For
                                    ' example, Z = -1.5 gives 1 − Φ(1.5) ≈ 0.0668 in cell 1 and
                                    ' Φ(1.5) ≈ 0.9332 in cell 4.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            ' In this branch, the BE and BFE bounds of the first group are both
                            ' shown as upper tails. The BH and BFH bounds of the second group are
                            ' both shown as lower tails Φ(Z1).
                            Z1 = .BFE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BH.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFH.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        Else
                            ' The lower-direction branch mirrors the one above: cell 1 becomes
                            ' Φ(|Z|), cell 4 becomes 1 − Φ(|Z|), and each group's bounds switch
                            ' tails to match.
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BH.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFH.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        End If
                        ' The information proportion sits in cell 7 for these nine-cell rows.
                        _rowValues(7) = TermNote & ListSamples.FormatNumberValue(.InfoPropsAct(K), _ratioFormat)

                        ' Status is chosen in nested order. The BFH bound is tested first, then
                        ' the BE and BFE bounds inside that branch. Only if neither outer test
                        ' holds are BH and BE checked on their own.
                        SectionInfo = StringTable.ReadString(1119611)
                        If _looks(K).Z = -1.7E+308 Then
                            SectionInfo = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Example with `AlternativeHypo` = 2, BFH high = 0.5, BE high = 2.8,
                            ' BFE low = 1.2 and BH low = -1.0: Z = 3.0 gives 1119819, Z = 0.9
                            ' gives 1119866, and Z = 2.0 gives 1119913.
                            If _looks(K).Z > .BFH.HiBndZ(K) Then
                                If _looks(K).Z > .BE.HiBndZ(K) Then
                                    SectionInfo = StringTable.ReadString(1119819)
                                ElseIf _looks(K).Z < .BFE.LoBndZ(K) Then
                                    SectionInfo = StringTable.ReadString(1119866)
                                Else
                                    SectionInfo = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(K).Z < .BFE.LoBndZ(K) Then
                                If _looks(K).Z < .BH.LoBndZ(K) Then
                                    SectionInfo = StringTable.ReadString(1119950)
                                Else
                                    SectionInfo = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(K).Z < .BH.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119716)
                            ElseIf _looks(K).Z > .BE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(K).Z < .BFH.LoBndZ(K) Then
                            If _looks(K).Z < .BE.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119819)
                            ElseIf _looks(K).Z > .BFE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119866)
                            Else
                                SectionInfo = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(K).Z > .BFE.HiBndZ(K) Then
                            If _looks(K).Z > .BH.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119950)
                            Else
                                SectionInfo = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(K).Z > .BH.HiBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119716)
                        ElseIf _looks(K).Z < .BE.LoBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119679)
                        End If
                    End With
                    _rowValues(8) = SectionInfo
                    ' The two observed cells 1 and 4 and the status cell 8 are blanked for looks
                    ' after gnum. The bound and information cells are still printed.
                    If gnum < K Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                        _rowValues(8) = ""
                    End If

                    ' Write a row to the table
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _outputState, "", 0)

                ' Design 7 fills rows exactly as design 4 does: signed Z, BE and BFE bounds, and
                ' the same two-sided status test.
                Case 7
                    ' Fill in row information
                    With _looks(gnum)
                        _rowValues(0) = K.ToString()
                        ' With `AlternativeHypo` = 2, the observed cell is 1 − Φ(Z) from the
                        ' signed Z, so a negative Z gives a value above 0.5.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(_looks(K).Z), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            ' The BFE low bound is printed as 1 − Φ(Z1), in line with the BE high
                            ' bound in cell 2.
                            Z1 = .BFE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(K).Z), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        End If
                        _rowValues(4) = TermNote & ListSamples.FormatNumberValue(.InfoPropsAct(K), _ratioFormat)

                        ' BE is tested before BFE, so if a Z crosses both because the bounds
                        ' overlap, the BE text is shown.
                        SectionInfo = StringTable.ReadString(1119611)
                        If _looks(K).Z = -1.7E+308 Then
                            SectionInfo = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(K).Z > .BE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119753)
                            ElseIf _looks(K).Z < .BFE.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(K).Z < .BE.LoBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119753)
                        ElseIf _looks(K).Z > .BFE.HiBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119786)
                        End If
                    End With
                    _rowValues(5) = SectionInfo
                    ' Cells 1 and 5 are blanked for looks that come after the group's own look.
                    If gnum < K Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    ' Write a row to the table
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)

                ' Designs 8 and 9 repeat the cell and status logic of designs 5 and 6, with design
                ' 8 setting `AlternativeHypo` to 2.
                Case 8, 9
                    ' Fill in row information
                    With _looks(gnum)
                        _rowValues(0) = K.ToString()
                        ' The forced value matters here for rows after the first, because the
                        ' caption block above runs only on the first pass.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    ' Cell 1 is the upper tail of |Z|, and cell 4 below is its
                                    ' complement. For example, Z = 2.2 gives about 0.0139 and
                                    ' 0.9861.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BH.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFH.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        Else
                            ' The lower-direction branch swaps the tails of both observed cells
                            ' and of every bound column relative to the branch above.
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BE.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFE.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(K).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(K).Z, XAxisLabel)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(K).Z)), SubtitleText2)
                                End If
                            End If
                            Z1 = .BH.HiBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                            Z1 = .BFH.LoBndZ(K)
                            If Z1 = MissingMarker Or Z1 = -MissingMarker Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, DataSource)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Z1), SubtitleText2)
                            End If
                        End If
                        ' Information proportion goes in cell 7, with the terminal note prefixed
                        ' on the final row of the final group.
                        _rowValues(7) = TermNote & ListSamples.FormatNumberValue(.InfoPropsAct(K), _ratioFormat)

                        ' The same nested status rules as designs 5 and 6 apply. The BFH bound is
                        ' the first test in both directions.
                        SectionInfo = StringTable.ReadString(1119611)
                        If _looks(K).Z = -1.7E+308 Then
                            SectionInfo = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' For example, with BFH high = 0.5, BE high = 2.8 and BFE low = 1.2, a
                            ' Z of exactly 0.5 fails the strict test. It then falls to the later
                            ' checks and keeps the default unless one of them applies.
                            If _looks(K).Z > .BFH.HiBndZ(K) Then
                                If _looks(K).Z > .BE.HiBndZ(K) Then
                                    SectionInfo = StringTable.ReadString(1119819)
                                ElseIf _looks(K).Z < .BFE.LoBndZ(K) Then
                                    SectionInfo = StringTable.ReadString(1119866)
                                Else
                                    SectionInfo = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(K).Z < .BFE.LoBndZ(K) Then
                                If _looks(K).Z < .BH.LoBndZ(K) Then
                                    SectionInfo = StringTable.ReadString(1119950)
                                Else
                                    SectionInfo = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(K).Z < .BH.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119716)
                            ElseIf _looks(K).Z > .BE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(K).Z < .BFH.LoBndZ(K) Then
                            If _looks(K).Z < .BE.LoBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119819)
                            ElseIf _looks(K).Z > .BFE.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119866)
                            Else
                                SectionInfo = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(K).Z > .BFE.HiBndZ(K) Then
                            If _looks(K).Z > .BH.HiBndZ(K) Then
                                SectionInfo = StringTable.ReadString(1119950)
                            Else
                                SectionInfo = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(K).Z > .BH.HiBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119716)
                        ElseIf _looks(K).Z < .BE.LoBndZ(K) Then
                            SectionInfo = StringTable.ReadString(1119679)
                        End If
                    End With
                    _rowValues(8) = SectionInfo
                    ' For looks after gnum, only the bounds and information are printed. The
                    ' observed and status cells are cleared.
                    If gnum < K Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                        _rowValues(8) = ""
                    End If

                    ' Write a row to the table
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _outputState, "", 0)

            End Select

        Next K

        ' The closing footer line appears only in the table for the last group, and only when
        ' MaxStage equals MaxIterations. The keep-together layout that follows is applied to every
        ' group's table.
        If gnum = MaxStage And MaxStage = MaxIterations Then
            ' The footer shows the final look's information over the reference information from
            ' `_looks(0)`. For example, 1.15 / 1.00 is printed as 1.15 in `_ratioFormat`, between
            ' two string-table fragments.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(MaxStage).InfoVal(MaxStage) / _looks(0).InfoVal(MaxStage), _ratioFormat) & StringTable.ReadString(201514), 0, _outputState, 0)
        End If

        ' Write the end of the table
        AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
