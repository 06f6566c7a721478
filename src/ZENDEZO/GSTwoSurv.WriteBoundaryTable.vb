' Writes the boundary summary table for one analysis look, D, into the shared ReportBuffer, with
' one row for each look J from 1 to LastIndex. On the first pass it writes the title, the
' design-level lines and a column ruler chosen by _looks(0).GSDesign. Each row turns the Z-scale
' boundaries held by _looks(D), and the observed statistic of _looks(J), into one-sided normal
' tail probabilities using DistributionFunctions.NormalCdf, and labels a decision by comparing
' that Z with the boundaries. After the loop it adds a footer ratio when D is both the last and
' the current look, then applies a keep-together layout. It also writes shared state: it zeroes
' _looks(D).BE.LoSpentCum(0) and, for design codes 2, 5 and 8, sets _looks(0).AlternativeHypo to
' 2.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports RENLEVO
Imports Extreme.Numerics
Imports System.Math
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv


    ''' <summary>
    ''' D picks the look whose boundary arrays, information proportions and times fill every row.
    ''' aLine is ByRef: any value passed in is discarded. On return it holds the number of loop
    ''' passes, which is LastIndex when LastIndex is at least 1 and 0 otherwise.
    ''' </summary>
    Private Sub WriteBoundaryTable(ByVal D As Integer, ByRef aLine As Integer)
        '***************************************************************
        'Purpose: This routine prints the Summary Design Table
        '***************************************************************
        Dim Ruler As Reporting2.RulerType
        ' Resetting aLine to 0, together with i = 0 below, is what makes the header block run on
        ' the first pass of the loop.
        aLine = 0
        Dim strtemp As String
        Dim i As Integer = 0
        ' This zeroes the first cumulative lower-spending entry of look D's BE set. The write
        ' stays in _looks after the routine returns, so later readers of that array see it.
        _looks(D).BE.LoSpentCum(0) = 0
        Dim m As Double
        Dim J As Integer
        Dim temp As String
        Dim temp3 As String
        Dim temp4 As String
        Dim temp5 As String
        Dim Temp6 As String
        Dim Temp7 As String

        ' J walks every look, including looks after D. Those later rows still print planned
        ' boundaries, but their observed cells are blanked further down.
        For J = 1 To LastIndex
            ' On the first pass, i becomes 1 and aLine is then incremented, so both counters are
            ' nonzero from pass two on. The header is therefore written exactly once, just before
            ' the row for J = 1.
            If aLine = 0 Or i = 0 Then
                i = 1
                ' The title is a table string with D appended as text, so for look 3 the title
                ' ends in "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & D.ToString(), 0, ReportBuffer)
                ' This line shows look D's InfoMaxVal entry at index D, formatted with the
                ' InfoFormat field.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(D).InfoMaxVal(D), InfoFormat), 0, ReportBuffer, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportBuffer, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), ReportBuffer)
                ' _summaryText is rebuilt on every call from _stageIndex, _alpha and _power before
                ' it is appended, so it always reflects the current values of those fields.
                _summaryText = BuildLabel(_stageIndex, _alpha, _power)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, ReportBuffer, 3)
                ' This footer text is registered with the buffer during the header pass, before
                ' any ruler or row is written.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, ReportBuffer, 0)
                ' The header and the rows branch on the same design code of look 0, so the ruler
                ' and the row cells stay paired. Code 1 uses 7 tab stops; codes 2, 3, 4 and 7 use
                ' 9; codes 5, 6, 8 and 9 use 11. Any other code writes no ruler and no captions.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Tab positions come first, then the justification flags. The design-1
                        ' rows pass six cells: look, observed p, boundary p, time, information and
                        ' decision.
                        AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportBuffer)
                        ' This header line holds the group captions. Its empty cells leave room so
                        ' each caption sits above the matching columns of the second caption line.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0,
                                       StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)

                    Case 2, 3
                        ' For design 2 this overwrites the stored AlternativeHypo of look 0 with
                        ' 2. The rows below, and any later reader of _looks(0), then take the
                        ' upper-tail path.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        ' Nine tab stops are set here, but the rows for designs 2 and 3 pass seven
                        ' cells.
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0,
                                                   StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)

                    ' Design 4 uses the same ruler as designs 2 and 3. Its third and fourth column
                    ' captions use different table strings.
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                                                   StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)

                    ' Designs 5 and 6 add a top line of two captions. Their order swaps with
                    ' AlternativeHypo, so each caption stays above the block of columns that uses
                    ' the matching tail direction in the rows.
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, ReportBuffer)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, ReportBuffer)
                        End If
                        ' InvokeWithArguments is used here because this caption line carries ten
                        ' cells, more than the Invoke calls used elsewhere.
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0,
                               StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        ' Eleven tab stops are set for the ten-cell rows that designs 5, 6, 8 and
                        ' 9 write.
                        AutoReportModule.SetElevenTabs(Ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.0, 6.85, 7.0, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportBuffer)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0,
                            StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)

                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        ' Design 7's header matches design 4's, except that the eighth tab stop is
                        ' at 6.15 instead of 6.35.
                        AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                                           StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)

                    ' Designs 8 and 9 repeat the design 5/6 header exactly, including the forced
                    ' AlternativeHypo for code 8.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, ReportBuffer)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, ReportBuffer)
                        End If
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0,
                                       StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, ReportBuffer)
                        AutoReportModule.SetElevenTabs(Ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.0, 6.85, 7.0, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(Ruler, ReportBuffer)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0,
                                StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportBuffer)
                    ' Other design codes leave the header with only the title and the summary
                    ' lines.
                    Case Else
                End Select
            End If

            ' aLine counts every pass, even for design codes whose row branch writes nothing.
            aLine = aLine + 1
            ' The marker string is prefixed only to the final row's information cell, and only
            ' when the printed look is the last look and also the current one. For example, with
            ' LastIndex = CurrentLook = 4 and D = 4, only row J = 4 gets it; with D = 3, no row
            ' does.
            If D = LastIndex And J = LastIndex And LastIndex = CurrentLook Then
                strtemp = StringTable.ReadString(195739)
            Else
                strtemp = ""
            End If
            ' ReDim without Preserve makes a fresh array on every row. Any cell this pass leaves
            ' unset (for example, the observed p when look D's own Z is -1.7E+308) is therefore
            ' empty rather than left over from the previous row.
            ReDim RowValues(20)
            ' The row layout branches on the same design code as the header.
            Select Case _looks(0).GSDesign
                Case 1
                    ' Inside With, the boundary arrays, InfoPropsAct and TimeVal come from look D
                    ' at index J. The observed statistic always comes from _looks(J).Z. Each row
                    ' therefore sets look D's boundaries against that look's own Z.
                    With _looks(D)
                        RowValues(0) = J.ToString()
                        ' When AlternativeHypo is 2, values are upper-tail probabilities, 1 -
                        ' NormalCdf(z); otherwise they are lower-tail, NormalCdf(z). For example,
                        ' Z = 1.96 gives 1 - 0.975 = 0.025 on the upper path, and Z = -1.96 gives
                        ' 0.025 on the lower path.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' The observed cell is filled only when look D's own Z is not
                            ' -1.7E+308. If look J's Z equals that value, it is printed as-is with
                            ' NoteText instead of being converted.
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(J).Z), FooterText)
                                End If
                            End If
                            ' The efficacy bound is taken on the Z scale and converted with the
                            ' same tail as the observed value. For example, HiBndZ(J) = 2.5 gives
                            ' 1 - NormalCdf(2.5) ≈ 0.0062.
                            m = .BE.HiBndZ(J)
                            ' A bound equal to MissingValue, in either sign, is not converted. The
                            ' cell shows -1.7E+308 formatted with UnitText instead.
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(J).Z), FooterText)
                                End If
                            End If
                            ' The lower-tail path mirrors the upper one, using LoBndZ and
                            ' NormalCdf directly. For example, LoBndZ(J) = -2.5 gives ≈ 0.0062.
                            m = .BE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        End If
                        ' The information proportion comes from look D at index J, formatted with
                        ' PropsFormat, with the last-row marker prefixed when it applies.
                        RowValues(3) = strtemp & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsFormat)
                        ' The decision starts as string 1119611. It becomes 1119628 when look J's
                        ' Z lies beyond the BE bound in the chosen tail direction, and becomes
                        ' empty when that Z is -1.7E+308. The test uses the raw Z-scale bounds,
                        ' not the printed probabilities.
                        temp = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            temp = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                temp = StringTable.ReadString(1119628)
                            End If
                        ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            temp = StringTable.ReadString(1119628)
                        End If
                        RowValues(4) = temp
                        ' For looks after D, the observed p and the decision are cleared, while
                        ' boundary, time and information still print. For example, with D = 2 and
                        ' LastIndex = 5, rows 3 to 5 show only planned values.
                        If D < J Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                        End If
                        ' Time is stored in RowValues(8) but passed before the information cell.
                        ' The columns on the page therefore read: look, observed p, boundary p,
                        ' time, information, decision.
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(J), ReportTitle)
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(8), 0, RowValues(3), 0, RowValues(4), 0, ReportBuffer, "", 0)
                    End With

                Case 2, 3
                    With _looks(D)
                        RowValues(0) = J.ToString()
                        ' This forcing runs again on every row, so design 2 always prints
                        ' upper-tail efficacy columns even if AlternativeHypo changed after the
                        ' header.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If .Z <> -1.7E+308 Then
                            If _looks(J).Z = -1.7E+308 Then
                                RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                            Else
                                ' Math.Abs makes the observed p the tail beyond |Z| whatever its
                                ' sign. For example, Z = -2.0 and Z = 2.0 both give 1 -
                                ' NormalCdf(2.0) ≈ 0.0228.
                                RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                            End If
                        End If
                        ' With AlternativeHypo 2, BE's upper bound is shown as an upper-tail
                        ' probability and BH's lower bound as a lower-tail one. The other path
                        ' mirrors this with BE's lower and BH's upper bounds, so the two boundary
                        ' columns always use opposite tails.
                        If _looks(0).AlternativeHypo = 2 Then
                            m = .BE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BH.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        Else
                            m = .BE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BH.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        End If
                        RowValues(4) = strtemp & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsFormat)
                        ' Three outcomes are possible: beyond BE in the test direction gives
                        ' 1119679, beyond BH on the other side gives 1119716, and anything else
                        ' keeps the default. BE is tested first, so if both tests would hold, the
                        ' BE label wins.
                        temp3 = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            temp3 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                temp3 = StringTable.ReadString(1119679)
                            ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                temp3 = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            temp3 = StringTable.ReadString(1119679)
                        ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                            temp3 = StringTable.ReadString(1119716)
                        End If
                        RowValues(5) = temp3
                        ' Observed p and decision, in RowValues(1) and RowValues(5), are cleared
                        ' for looks after D. The two boundary columns stay.
                        If D < J Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(J), ReportTitle)
                        ' Seven cells are passed: look, observed p, BE p, BH p, time, information,
                        ' decision.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(8), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)
                    End With

                Case 4
                    With _looks(D)
                        RowValues(0) = J.ToString()
                        ' Unlike designs 2 and 3, both boundary columns here use the same tail.
                        ' With AlternativeHypo 2, BFE's lower bound is also shown as 1 -
                        ' NormalCdf. For example, LoBndZ(J) = 0.5 gives ≈ 0.3085.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(J).Z), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(J).Z), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        End If
                        ' Here the information cell is RowValues(4) and the decision goes to
                        ' RowValues(5), the same slots used by designs 2 and 3.
                        RowValues(4) = strtemp & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsFormat)
                        ' Z beyond BE in the test direction gives 1119753. Z on the other side of
                        ' BFE gives 1119786. Otherwise the default is kept, and an empty label is
                        ' used for Z equal to -1.7E+308.
                        temp4 = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            temp4 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                temp4 = StringTable.ReadString(1119753)
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                temp4 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            temp4 = StringTable.ReadString(1119753)
                        ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                            temp4 = StringTable.ReadString(1119786)
                        End If
                        RowValues(5) = temp4
                        If D < J Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(J), ReportTitle)
                        ' The cell order matches designs 2 and 3: look, observed p, BE p, BFE p,
                        ' time, information, decision.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(8), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)
                    End With

                ' Designs 5 and 6 print two observed columns giving both tails of |Z|, which
                ' always sum to 1. With AlternativeHypo 2, RowValues(1) is 1 - NormalCdf(|Z|) and
                ' RowValues(4) is NormalCdf(|Z|); the other path swaps them. For example, Z = 1.5
                ' gives ≈ 0.0668 and ≈ 0.9332.
                Case 5, 6
                    With _looks(D)
                        RowValues(0) = J.ToString()
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            ' The first pair of bound columns follows the design-4 pattern: BE's
                            ' upper and BFE's lower bounds, both as upper-tail probabilities.
                            m = .BE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            ' The second pair uses BH's lower and BFH's upper bounds, both as
                            ' lower-tail NormalCdf values. This mirrors the first pair, just as
                            ' the second observed column mirrors the first.
                            m = .BH.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFH.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            ' On the lower-tail path every pair is mirrored: BE lower and BFE
                            ' upper use NormalCdf, while BH upper and BFH lower use 1 - NormalCdf.
                            m = .BE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            m = .BH.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFH.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        End If
                        ' On the wider rows the information cell moves to RowValues(7), and the
                        ' time cell moves to RowValues(9).
                        RowValues(7) = strtemp & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsFormat)
                        ' With AlternativeHypo 2, the checks run in order. Z > BFH.Hi gives
                        ' 1132169 if Z > BE.Hi, 1132200 if Z < BFE.Lo, and 1132231 otherwise.
                        ' Failing that, Z < BFE.Lo gives 1132258 if Z < BH.Lo, else 1132289. Then
                        ' Z < BH.Lo gives 1132316, and Z > BE.Hi gives 1132343. Otherwise the
                        ' default stays.
                        temp5 = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            temp5 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BFH.HiBndZ(J) Then
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                    temp5 = StringTable.ReadString(1132169)
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    temp5 = StringTable.ReadString(1132200)
                                Else
                                    temp5 = StringTable.ReadString(1132231)
                                End If
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                If _looks(J).Z < .BH.LoBndZ(J) Then
                                    temp5 = StringTable.ReadString(1132258)
                                Else
                                    temp5 = StringTable.ReadString(1132289)
                                End If
                            ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                temp5 = StringTable.ReadString(1132316)
                            ElseIf _looks(J).Z > .BE.HiBndZ(J) Then
                                temp5 = StringTable.ReadString(1132343)
                            End If
                        ElseIf _looks(J).Z < .BFH.LoBndZ(J) Then
                            If _looks(J).Z < .BE.LoBndZ(J) Then
                                temp5 = StringTable.ReadString(1132169)
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                temp5 = StringTable.ReadString(1132200)
                            Else
                                temp5 = StringTable.ReadString(1132231)
                            End If
                        ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                            If _looks(J).Z > .BH.HiBndZ(J) Then
                                temp5 = StringTable.ReadString(1132258)
                            Else
                                temp5 = StringTable.ReadString(1132289)
                            End If
                        ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                            temp5 = StringTable.ReadString(1132316)
                        ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            temp5 = StringTable.ReadString(1132343)
                        End If
                        RowValues(8) = temp5
                        ' Both observed columns and the decision are cleared for looks after D.
                        ' The four boundary columns stay.
                        If D < J Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                            RowValues(8) = ""
                        End If
                        RowValues(9) = ListSamples.FormatNumberValue(.TimeVal(J), ReportTitle)
                        ' Ten cells are passed, in this order: look, first observed p, BE p, BFE
                        ' p, second observed p, BH p, BFH p, time, information, decision.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(9), 0, RowValues(7), 0, RowValues(8), 0, ReportBuffer, "", 0)
                    End With

                ' Design 7's row code is the same as design 4's. The only difference between them
                ' is in the header ruler.
                Case 7
                    With _looks(D)
                        RowValues(0) = J.ToString()
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(J).Z), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(J).Z), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        End If
                        RowValues(4) = strtemp & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsFormat)
                        Temp6 = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Temp6 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                Temp6 = StringTable.ReadString(1119753)
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                Temp6 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            Temp6 = StringTable.ReadString(1119753)
                        ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                            Temp6 = StringTable.ReadString(1119786)
                        End If
                        RowValues(5) = Temp6
                        If D < J Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        RowValues(8) = ListSamples.FormatNumberValue(.TimeVal(J), ReportTitle)
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(8), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)
                    End With

                ' Designs 8 and 9 repeat the design 5/6 row logic line for line, including forcing
                ' AlternativeHypo to 2 for code 8.
                Case 8, 9
                    With _looks(D)
                        RowValues(0) = J.ToString()
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            m = .BE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            m = .BH.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFH.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            m = .BE.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFE.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(J).Z = -1.7E+308 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(J).Z)), FooterText)
                                End If
                            End If
                            m = .BH.HiBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                            m = .BFH.LoBndZ(J)
                            If m = MissingValue Or m = -MissingValue Then
                                RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitText)
                            Else
                                RowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(m), FooterText)
                            End If
                        End If
                        ' As in designs 5 and 6, the information cell is RowValues(7) and the
                        ' decision ladder below writes to RowValues(8).
                        RowValues(7) = strtemp & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsFormat)
                        ' This is the same ladder as designs 5 and 6, so the label rules are
                        ' identical.
                        Temp7 = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Temp7 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BFH.HiBndZ(J) Then
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                    Temp7 = StringTable.ReadString(1132169)
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    Temp7 = StringTable.ReadString(1132200)
                                Else
                                    Temp7 = StringTable.ReadString(1132231)
                                End If
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                If _looks(J).Z < .BH.LoBndZ(J) Then
                                    Temp7 = StringTable.ReadString(1132258)
                                Else
                                    Temp7 = StringTable.ReadString(1132289)
                                End If
                            ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                Temp7 = StringTable.ReadString(1132316)
                            ElseIf _looks(J).Z > .BE.HiBndZ(J) Then
                                Temp7 = StringTable.ReadString(1132343)
                            End If
                        ElseIf _looks(J).Z < .BFH.LoBndZ(J) Then
                            If _looks(J).Z < .BE.LoBndZ(J) Then
                                Temp7 = StringTable.ReadString(1132169)
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                Temp7 = StringTable.ReadString(1132200)
                            Else
                                Temp7 = StringTable.ReadString(1132231)
                            End If
                        ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                            If _looks(J).Z > .BH.HiBndZ(J) Then
                                Temp7 = StringTable.ReadString(1132258)
                            Else
                                Temp7 = StringTable.ReadString(1132289)
                            End If
                        ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                            Temp7 = StringTable.ReadString(1132316)
                        ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            Temp7 = StringTable.ReadString(1132343)
                        End If
                        RowValues(8) = Temp7
                        ' Blanking covers the same three cells as designs 5 and 6.
                        If D < J Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                            RowValues(8) = ""
                        End If
                        RowValues(9) = ListSamples.FormatNumberValue(.TimeVal(J), ReportTitle)
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(9), 0, RowValues(7), 0, RowValues(8), 0, ReportBuffer, "", 0)
                    End With
                ' Other design codes append no row, though the pass is still counted in aLine.
                Case Else
            End Select
        Next

        ' The footer is written only when the printed look is the last and the current look. It
        ' shows look LastIndex's InfoVal at LastIndex divided by look 0's value at the same index,
        ' placed between two table strings. For example, 180 / 200 prints 0.9 in PropsFormat.
        If D = LastIndex And LastIndex = CurrentLook Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(LastIndex).InfoVal(LastIndex) / _looks(0).InfoVal(LastIndex), PropsFormat) & StringTable.ReadString(201514), 0, ReportBuffer, 0)
        End If
        ' This runs last, after all rows and the optional footer, so the keep-together layout
        ' covers the whole table written into ReportBuffer.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
