' Writes the sequential-boundary table for look i of a group-sequential design onto _sheet. When
' DetailLevel is 0, it writes one header block and then one row per look k from 1 to _groupCount.
' The column layout and the boundary fields read depend on the design code in _looks(0).GSDesign.
' The header tabs and the row columns must stay in step. Design-wide settings are read from
' _looks(0), boundaries from _looks(i), and observed values from _looks(k). The method can
' overwrite _looks(0).AlternativeHypo, and that change outlives the call. For any other
' DetailLevel it writes only a title and a message. Both paths end by applying the keep-together
' layout.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

    ''' <summary>
    ''' Row is ByRef, so the caller gets back the number of rows this call counted. On the detailed
    ''' path that is _groupCount, because Row goes up on every loop pass, including for unknown
    ''' design codes. If _groupCount is below 1, no header or rows are written and Row comes back as
    ''' 0. On the short path Row comes back as 0.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal i As Integer, ByRef Row As Integer)
        Dim o As Reporting2.RulerType
        Dim tempS As String
        Dim GSDesign As Boolean
        Dim tempstart() As Integer
        Dim tempHi As Double
        Dim k As Integer
        Dim Z As String
        Dim ctr As Integer

        '-----------------------------------------------------------------------------


        '   TABLE OF VALUES (SEQUENTIAL BOUNDARIES)

        '-----------------------------------------------------------------------------

        If DetailLevel = 0 Then

            ' Row starts at 0 so that the header block fires on the first pass of the loop.
            ' Because Row is ByRef, this also discards any count the caller passed in.
            Row = 0
            ' This local flag works with Row to gate the header block. It starts False and becomes
            ' True once the header has been written, so the header appears only once per call.
            GSDesign = False
            ' The entry at index 0 of _looks(i).BE.LoSpentCum is cleared before any rows are
            ' built. Index 0 sits before the first look, since the loop starts at k = 1.
            _looks(i).BE.LoSpentCum(0) = 0
            tempstart = New Integer() {0}

            ' Each pass writes one table row for look k, running through every planned look, not
            ' only the completed ones. Rows for looks after i keep their boundary columns, and
            ' their observed columns are blanked further down.
            For k = 1 To _groupCount
                ' Row is only 0 before the first increment, so in practice this branch runs only
                ' when k = 1. The header rows, tab stops and column headings are therefore set up
                ' exactly once, before any data row is appended.
                If Row = 0 Or GSDesign = False Then
                    GSDesign = True
                    ' The title is a fixed string with the current look number appended. For
                    ' example, i = 2 gives the fixed text followed by "2".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & i.ToString, 0, _sheet)
                    ' The value shown is InfoMaxVal at index i of look i's own record, formatted
                    ' with _maxValueFormat. It is not taken from _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), _maxValueFormat), 0, _sheet, 3)
                    ' The text of AltHypoStr and the value of SM are taken from _looks(0), so they
                    ' are the same whatever look is being reported.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, 3)
                    ' PlotFrameLayout receives the whole _looks(0) record and writes its rows to
                    ' the same sheet, between the design values and the footer text.
                    PlotFrameLayout.AddBindingRules(_looks(0), _sheet)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _sheet, 0)

                    ' The column headings chosen here must match the number and order of the
                    ' values appended per row in the second Select below. Changing a layout in one
                    ' place without the other misaligns the table.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Case 1 uses 7 tab stops with their justification flags. The row code
                            ' for this case appends five values: look, probability, boundary,
                            ' information and decision.
                            AutoReportModule.SetTabs(o, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(o, _sheet)
                            ' Two heading lines are written: a partial upper line with empty
                            ' cells, then the full column captions.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)

                        Case 2, 3
                            ' Design 2 forces AlternativeHypo to 2 on the shared _looks(0) record.
                            ' This happens before the row code reads it, so design 2 always takes
                            ' the upper-boundary branches. The change stays on _looks(0) after
                            ' this method returns.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            ' Nine tab stops are used here, matching the six values appended per
                            ' row for designs 2 and 3.
                            AutoReportModule.SetNineTabs(o, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(o, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)

                        Case 4
                            ' Design 4 shares the nine-tab layout with designs 2 and 3 but uses
                            ' different captions for the third and fourth columns. Its rows read
                            ' BE and BFE rather than BE and BH.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.SetNineTabs(o, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(o, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)

                        Case 5, 6
                            ' Design 5 is forced to AlternativeHypo 2, just as design 2 is. Design
                            ' 6 keeps whatever value _looks(0) already holds.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            ' The two captions in the top heading line swap places depending on
                            ' AlternativeHypo. This matches the row code, which fills the boundary
                            ' columns from the upper or lower boundary sets depending on the same
                            ' flag.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _sheet)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _sheet)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            ' Nine tab stops are used, with seven of the flags set, to fit the
                            ' nine values appended per row for designs 5, 6, 8 and 9.
                            AutoReportModule.SetNineTabs(o, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(o, _sheet)
                            ' This is the nine-caption heading line. Caption 828110 appears twice
                            ' because two columns carry an observed probability: one from
                            ' StudentTCdf and one from NormalCdf.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)

                        Case 7
                            ' Design 7 writes exactly the same headings and tabs as design 4. Its
                            ' row code is also identical to design 4's.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.SetNineTabs(o, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(o, _sheet)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)

                        Case 8, 9
                            ' Designs 8 and 9 repeat the layout of designs 5 and 6, including
                            ' forcing AlternativeHypo to 2 when the code is 8.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _sheet)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _sheet)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _sheet)
                            AutoReportModule.SetNineTabs(o, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(o, _sheet)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _sheet)

                    End Select
                End If

                ' Row is incremented on every pass, even when the design code matches no case and
                ' nothing is appended. This keeps the header gate closed for later passes.
                Row += 1

                ' The prefix is non-empty only on the last row of the last look, and only when
                ' every planned look has been completed. For example, with _groupCount = 4 and
                ' _completedLooks = 4, only i = 4 and k = 4 get it. With _completedLooks = 3 no
                ' row does. The prefix is glued in front of the information value.
                If i = _groupCount And k = _groupCount And _groupCount = _completedLooks Then
                    tempS = StringTable.ReadString(195739)
                Else
                    tempS = ""
                End If

                ' A fresh array of 21 entries is created on every row, so no cell carries over
                ' from the previous look. Cells the code skips are Nothing when passed to
                ' AppendValues, for example the probability cell when _looks(i).Z equals
                ' -1.7E+308.
                ReDim _rowValues(20)
                ' This Select must use the same design code as the header Select above. If a value
                ' is added to one, the other needs it too.
                Select Case _looks(0).GSDesign
                    Case 1
                        _rowValues(0) = k.ToString
                        ' When AlternativeHypo is 2, the upper boundary and upper-tail
                        ' probabilities are used. Any other value selects the lower boundary and
                        ' lower-tail probabilities.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' The probability cell is filled only when look i's own value is not
                            ' -1.7E+308. Otherwise column 1 stays Nothing for every row of this
                            ' table.
                            If _looks(i).Z <> -1.7E+308 Then
                                ' If look k's value equals -1.7E+308, that number is formatted
                                ' with _unitLabel instead of being passed to StudentTCdf.
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    ' This is the upper-tail probability of _looks(k).Z under
                                    ' StudentTCdf with _looks(i).df(k). For example, a value of
                                    ' 2.1 with 20 gives about 1 - 0.976 = 0.024.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(k).Z, _looks(i).df(k)), _headerText)
                                End If
                            End If
                            ' The boundary is read from look i's record at index k. Boundaries
                            ' therefore come from the plan as it stood at look i, not from look
                            ' k's own record.
                            tempHi = _looks(i).BE.HiBndZ(k)
                            ' A boundary equal to plus or minus SentinelValue is not converted to
                            ' a probability. The number -1.7E+308 is formatted with _formatString
                            ' in its place.
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                ' This is the upper-tail normal probability at the boundary. For
                                ' example, a HiBndZ of 1.96 gives 1 - 0.975 = 0.025.
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        Else
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    ' The lower-tail version uses StudentTCdf directly. For
                                    ' example, -2.1 with 20 gives about 0.024.
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(k).Z, _looks(i).df(k)), _headerText)
                                End If
                            End If
                            ' tempHi also holds the lower boundary here; the name does not limit
                            ' it to upper bounds.
                            tempHi = _looks(i).BE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                ' This is the lower-tail normal probability at the boundary. For
                                ' example, a LoBndZ of -1.96 gives 0.025.
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        End If
                        ' The information proportion for look k, as stored on look i, is formatted
                        ' with _infoValueFormat. It is prefixed by tempS, which is non-empty only
                        ' on the final completed row.
                        _rowValues(3) = tempS & ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _infoValueFormat)

                        ' The decision cell starts with a default text and is only replaced when
                        ' the value crosses a boundary or equals -1.7E+308.
                        Z = StringTable.ReadString(1119611)
                        ' When look k's value equals -1.7E+308, no decision text is shown.
                        If _looks(k).Z = -1.7E+308 Then
                            Z = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The boundary is stored on the scale used by NormalCdf, while the
                            ' observed value is compared after ConvertZtoT with _looks(i).df(k).
                            ' The comparison is strict, so a value exactly on the boundary keeps
                            ' the default text.
                            If _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119628)
                            End If
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                            ' On the lower side, the crossing test is strictly below the converted
                            ' LoBndZ.
                            Z = StringTable.ReadString(1119628)
                        End If
                        _rowValues(4) = Z

                        ' Looks after the one being reported (k greater than i) show only planned
                        ' values: look number, boundary and information. The observed probability
                        ' and the decision are cleared.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                        End If

                        ' Five values are appended for design 1, matching its seven-tab,
                        ' five-column heading.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _sheet, "", 0)

                    ' Designs 2 and 3 report two boundaries per look, BE and BH, on opposite
                    ' sides. Six values are appended per row.
                    Case 2, 3
                        _rowValues(0) = k.ToString
                        ' This repeats the forcing already done in the header block. It has no
                        ' further effect after the first row, but it ensures the flag is set even
                        ' when the header branch did not set it.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If _looks(i).Z <> -1.7E+308 Then
                            If _looks(k).Z = -1.7E+308 Then
                                _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                            Else
                                ' Math.Abs makes the probability the same for either sign. For
                                ' example, -2.1 and 2.1 with 20 both give about 0.024. Unlike
                                ' designs 1, 4 and 7, it is always the upper tail here, whatever
                                ' AlternativeHypo holds.
                                _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(k).Z), _looks(i).df(k)), _headerText)
                            End If
                        End If
                        ' When AlternativeHypo is 2, BE supplies the upper boundary and BH the
                        ' lower one. Otherwise the two sets swap sides: BE lower and BH upper.
                        If _looks(0).AlternativeHypo = 2 Then
                            tempHi = _looks(i).BE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            ' The BH boundary on the lower side uses the lower-tail probability
                            ' NormalCdf. For example, a LoBndZ of -1.5 gives about 0.067.
                            tempHi = _looks(i).BH.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        Else
                            ' With AlternativeHypo other than 2, BE's lower boundary goes in
                            ' column 2 as a lower-tail probability.
                            tempHi = _looks(i).BE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            ' BH's upper boundary goes in column 3 as an upper-tail probability,
                            ' the mirror image of the branch above.
                            tempHi = _looks(i).BH.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        End If
                        ' In this layout the information value moves to column 4 because there are
                        ' two boundary columns.
                        _rowValues(4) = tempS & ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _infoValueFormat)

                        Z = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            Z = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                ' Crossing BE's upper boundary is checked first, so if both tests
                                ' could hold, the BE label wins.
                                Z = StringTable.ReadString(1119679)
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BH.LoBndZ(k), _looks(i).df(k)) Then
                                ' The BH crossing label is used only when the BE test failed. A
                                ' value between the two converted boundaries keeps the default
                                ' text.
                                Z = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                            ' On the lower-alternative side, a value below BE's converted lower
                            ' boundary gets the BE label.
                            Z = StringTable.ReadString(1119679)
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BH.HiBndZ(k), _looks(i).df(k)) Then
                            ' A value above BH's converted upper boundary gets the BH label,
                            ' mirroring the alternative-2 branch.
                            Z = StringTable.ReadString(1119716)
                        End If
                        _rowValues(5) = Z

                        ' Rows for looks after i keep their boundaries and information, but
                        ' columns 1 and 5 are cleared.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If

                        ' Six values are appended, matching the nine-tab layout of designs 2 and
                        ' 3.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)

                    ' Design 4 reports BE and BFE. Unlike designs 2 and 3, it never forces
                    ' AlternativeHypo, and its probability uses the signed value rather than
                    ' Math.Abs.
                    Case 4
                        _rowValues(0) = k.ToString
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(k).Z, _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            ' Column 3 is 1 - NormalCdf of BFE's lower boundary. For example, a
                            ' LoBndZ of -0.5 gives 1 - 0.309 = 0.691.
                            tempHi = _looks(i).BFE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        Else
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(k).Z, _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            ' With AlternativeHypo other than 2, BFE's upper boundary is shown
                            ' through NormalCdf. For example, a HiBndZ of 0.5 gives 0.691.
                            tempHi = _looks(i).BFE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        End If
                        ' The information value is in column 4, with the same tempS prefix rule as
                        ' the other designs.
                        _rowValues(4) = tempS & ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _infoValueFormat)

                        ' The decision texts for this design (1119753 and 1119786) differ from
                        ' those of designs 2 and 3. The order of tests is the same: BE first, then
                        ' BFE.
                        Z = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            Z = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFE.LoBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119753)
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BFE.HiBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119786)
                        End If
                        _rowValues(5) = Z

                        ' As for other designs, later looks keep only planned columns. Here
                        ' columns 1 and 5 are cleared.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If

                        ' Six values are appended, matching the design 4 heading.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)

                    ' Designs 5 and 6 combine four boundary sets (BE, BFE, BH, BFH) and two
                    ' observed probabilities. Nine values are appended per row.
                    Case 5, 6
                        _rowValues(0) = k.ToString
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(k).Z), _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            ' A second probability for look k is computed in column 4, this time
                            ' with NormalCdf instead of StudentTCdf. It uses the same -1.7E+308
                            ' checks as column 1.
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    ' With AlternativeHypo 2 this is NormalCdf(|value|). For
                                    ' example, 2.0 gives 0.977, while column 1 gives an upper
                                    ' tail.
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _headerText)
                                End If
                            End If
                            ' BH's lower boundary goes in column 5 as a lower-tail probability.
                            tempHi = _looks(i).BH.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            ' BFH's upper boundary is shown as NormalCdf without subtracting from
                            ' 1. For example, a HiBndZ of 1.0 gives 0.841.
                            tempHi = _looks(i).BFH.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        Else
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(k).Z), _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    ' In the other branch, column 4 becomes 1 -
                                    ' NormalCdf(|value|). For example, 2.0 gives 0.023.
                                    _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BH.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFH.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        End If
                        ' The information value moves to column 7 and the decision to column 8
                        ' because this layout has four boundary columns.
                        _rowValues(7) = tempS & ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _infoValueFormat)

                        ' The decision is a ladder whose order matters: the first matching test
                        ' sets the text. Nested tests give combined labels when a value passes two
                        ' boundaries. A value that passes no test keeps the default.
                        Z = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            Z = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The first test is against BFH's converted upper boundary. Inside it,
                            ' the BE upper and BFE lower tests choose between three labels, with
                            ' 1119913 as the fallback.
                            If _looks(k).Z > ConvertZtoT(_looks(i).BFH.HiBndZ(k), _looks(i).df(k)) Then
                                If _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                    Z = StringTable.ReadString(1119819)
                                ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFE.LoBndZ(k), _looks(i).df(k)) Then
                                    Z = StringTable.ReadString(1119866)
                                Else
                                    Z = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFE.LoBndZ(k), _looks(i).df(k)) Then
                                ' Below BFE's converted lower boundary, the value is also checked
                                ' against BH's lower boundary. A value below both gets 1119950;
                                ' one below BFE only gets 1119997.
                                If _looks(k).Z < ConvertZtoT(_looks(i).BH.LoBndZ(k), _looks(i).df(k)) Then
                                    Z = StringTable.ReadString(1119950)
                                Else
                                    Z = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BH.LoBndZ(k), _looks(i).df(k)) Then
                                ' These single-boundary labels are reached only when neither BFH
                                ' nor BFE was crossed. The BH test comes before the BE test.
                                Z = StringTable.ReadString(1119716)
                            ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFH.LoBndZ(k), _looks(i).df(k)) Then
                            ' On the lower-alternative side, the ladder mirrors the one above. It
                            ' opens with BFH's lower boundary, then checks BE lower and BFE upper
                            ' inside it.
                            If _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119819)
                            ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BFE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119866)
                            Else
                                Z = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BFE.HiBndZ(k), _looks(i).df(k)) Then
                            ' Above BFE's converted upper boundary, a value above BH's upper
                            ' boundary gets 1119950, otherwise 1119997, mirroring the other side.
                            If _looks(k).Z > ConvertZtoT(_looks(i).BH.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119950)
                            Else
                                Z = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BH.HiBndZ(k), _looks(i).df(k)) Then
                            ' The last two tests give the single BH or BE labels when no
                            ' BF-prefixed boundary was crossed.
                            Z = StringTable.ReadString(1119716)
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119679)
                        End If
                        _rowValues(8) = Z

                        ' For looks after i, both observed probabilities (columns 1 and 4) and the
                        ' decision (column 8) are cleared.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                            _rowValues(8) = ""
                        End If

                        ' Nine values are appended, matching the nine captions written for designs
                        ' 5 and 6.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _sheet, "", 0)

                    ' Design 7's row code is the same as design 4's, column for column, including
                    ' decision texts 1119753 and 1119786.
                    Case 7
                        _rowValues(0) = k.ToString
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(k).Z, _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        Else
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(k).Z, _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        End If
                        _rowValues(4) = tempS & ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _infoValueFormat)

                        Z = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            Z = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119753)
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFE.LoBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119753)
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BFE.HiBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119786)
                        End If
                        _rowValues(5) = Z

                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If

                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)

                    ' Designs 8 and 9 repeat the code of designs 5 and 6. Design 8 forces
                    ' AlternativeHypo to 2, as design 5 does.
                    Case 8, 9
                        _rowValues(0) = k.ToString
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(k).Z), _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BH.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFH.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        Else
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(k).Z), _looks(i).df(k)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BE.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFE.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            If _looks(i).Z <> -1.7E+308 Then
                                If _looks(k).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(k).Z, _unitLabel)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(k).Z)), _headerText)
                                End If
                            End If
                            tempHi = _looks(i).BH.HiBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                            tempHi = _looks(i).BFH.LoBndZ(k)
                            If tempHi = SentinelValue Or tempHi = -SentinelValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _formatString)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(tempHi), _headerText)
                            End If
                        End If
                        _rowValues(7) = tempS & ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(k), _infoValueFormat)

                        ' This is the same nine-column decision ladder as for designs 5 and 6. A
                        ' change to one should be mirrored in the other.
                        Z = StringTable.ReadString(1119611)
                        If _looks(k).Z = -1.7E+308 Then
                            Z = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(k).Z > ConvertZtoT(_looks(i).BFH.HiBndZ(k), _looks(i).df(k)) Then
                                If _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                    Z = StringTable.ReadString(1119819)
                                ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFE.LoBndZ(k), _looks(i).df(k)) Then
                                    Z = StringTable.ReadString(1119866)
                                Else
                                    Z = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFE.LoBndZ(k), _looks(i).df(k)) Then
                                If _looks(k).Z < ConvertZtoT(_looks(i).BH.LoBndZ(k), _looks(i).df(k)) Then
                                    Z = StringTable.ReadString(1119950)
                                Else
                                    Z = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BH.LoBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119716)
                            ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BFH.LoBndZ(k), _looks(i).df(k)) Then
                            If _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119819)
                            ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BFE.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119866)
                            Else
                                Z = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BFE.HiBndZ(k), _looks(i).df(k)) Then
                            If _looks(k).Z > ConvertZtoT(_looks(i).BH.HiBndZ(k), _looks(i).df(k)) Then
                                Z = StringTable.ReadString(1119950)
                            Else
                                Z = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(k).Z > ConvertZtoT(_looks(i).BH.HiBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119716)
                        ElseIf _looks(k).Z < ConvertZtoT(_looks(i).BE.LoBndZ(k), _looks(i).df(k)) Then
                            Z = StringTable.ReadString(1119679)
                        End If
                        _rowValues(8) = Z

                        ' Later looks have columns 1, 4 and 8 cleared, as in designs 5 and 6.
                        If i < k Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                            _rowValues(8) = ""
                        End If

                        ' Nine values are appended, matching the nine-caption heading of designs 8
                        ' and 9.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _sheet, "", 0)

                    ' Unknown design codes append no row, yet Row was already incremented and the
                    ' header Select wrote no captions.
                    Case Else
                End Select

            Next k

            ' The footer is added only when reporting the final look and every planned look is
            ' completed. This is the same condition that enabled the tempS prefix.
            If i = _groupCount And _groupCount = _completedLooks Then
                ' The ratio is the final look's InfoVal at _groupCount divided by
                ' _looks(0).InfoVal at the same index. For example, 110 over 100 prints as 1.1 in
                ' _infoValueFormat, between two fixed strings. A zero denominator gives a
                ' non-finite Double, not an exception.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _infoValueFormat) & StringTable.ReadString(201514), 0, _sheet, 0)
            End If

        Else
            ' On the short path, Row is reset so the caller gets 0, and no table rows are built.
            ctr = 0
            Row = 0
            ctr = 1

            ' The short path reuses the same title as the detailed path, built from the fixed
            ' string plus the look number.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & i.ToString, 0, _sheet)
            AutoReportModule.AppendFormattedNumber("", 0, _sheet, 3)
            ' A blank line is followed by one fixed message string. These use a shorter
            ' AppendFormattedNumber overload than the header, with no formatted value.
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120835), 0, _sheet, 3)
        End If

        ' Both paths end here, so the keep-together layout and its spacing settings apply to
        ' whatever this call wrote to _sheet.
        AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
