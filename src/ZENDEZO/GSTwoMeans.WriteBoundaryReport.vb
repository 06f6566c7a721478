' Writes one boundary table to Report for the look numbered temp1, with one row for each look from
' 1 to _groupCount and columns chosen by _looks(0).GSDesign. On the first pass of the loop it
' writes the title, summary lines, footer, the design's column titles and its tab ruler. On every
' pass it fills _rowValues from the observed statistic in _looks(n).Z and from the boundaries
' stored in _looks(temp1), turns each Z value into a tail value through NormalCdf, and appends the
' row. _looks(0) is shared state: it is read for the design and sidedness, and for designs 2, 5
' and 8 it is written by forcing AlternativeHypo to 2. After the loop a closing footer is added
' only for the last look, and then a keep-together layout is applied to the whole block.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans
    ''' <summary>
    ''' temp1 picks whose boundaries are printed, and jjj returns the row count. jjj is reset to 0
    ''' here and raised once per pass, so it ends equal to _groupCount. When _groupCount is below 1
    ''' the loop never runs: jjj stays 0 and no header or rows are written, though the layout call
    ''' at the end still runs.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal temp1 As Integer, ByRef jjj As Integer)
        '-------------------------------------------------------------------------
        Dim RT As Reporting2.RulerType
        ' Resetting jjj discards the caller's value, and that reset is what lets the header
        ' condition below be true on the first pass.
        jjj = 0
        ' tempstring is reassigned on every pass before use, so its value never carries over from
        ' one row to the next.
        Dim tempstring As String
        ' counter goes from 0 to 1 on the first pass and never returns to 0, so together with jjj
        ' it lets the header block run only once, at n = 1.
        Dim counter As Integer = 0
        ' Element 0 of the cumulative array in _looks(temp1).BE is set to 0 before any row is
        ' built.
        _looks(temp1).BE.LoSpentCum(0) = 0.0#
        Dim k As Integer() = {0}
        ' SS holds one boundary Z at a time. Each column reloads it before the missing-value test,
        ' so a value read for one column cannot reach another.
        Dim SS As Double
        ' Each pass writes the row for look n. The observed Z comes from _looks(n), but every
        ' boundary comes from _looks(temp1), so all rows show the boundary set stored with look
        ' temp1.
        For n As Integer = 1 To _groupCount
            'we need an actual stage counter instead of jjj because two things may happen on stage 0
            If jjj = 0 Or counter = 0 Then
                ' counter is set at the top of the block, so on the next pass the condition is
                ' already false, whatever jjj holds.
                counter = 1
                ' The title is a fixed string with temp1 appended as text, so look 3 gets that
                ' string followed by "3".
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) + temp1.ToString(), 0, Report)
                ' The first summary line prints InfoMaxVal(temp1) of the chosen look in
                ' _decimalFormatA. The next line and the binding rules are taken from _looks(0),
                ' the same record that holds GSDesign and AlternativeHypo, rather than from look
                ' temp1.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(temp1).InfoMaxVal(temp1), _decimalFormatA), 0, Report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                Call PlotFrameLayout.AddBindingRules(_looks(0), Report)
                ' This footer is added during the header pass, before any row exists, so it is
                ' present however many rows follow.
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Report, 0)

                ' Each case writes its column titles and sets a tab ruler. Its final title line
                ' has as many entries as the matching row branch below has cells: five for design
                ' 1, six for designs 2, 3, 4 and 7, and nine for designs 5, 6, 8 and 9. A column
                ' added or removed in one place must be matched in the other.
                Select Case _looks(0).GSDesign
                    Case 1 ' GST Design 1
                        With k
                            ' The first numeric argument is a stop count, followed by that many
                            ' ascending positions and that many flags (here 7 of each), all
                            ' written into RT. The two counts must agree with the stop count.
                            Call AutoReportModule.SetTabs(RT, 7, 0.5#, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            ' RT only takes effect on Report through this call, which is why it
                            ' follows the ruler set-up in every case.
                            Call AutoReportModule.ApplyRulerJustifications(RT, Report)
                            '------------------------------------------
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
                            ' For design 1 the ruler is set before both title lines are written.
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End With
                    ' Designs 2 and 3 share this code. The one difference is that design 2
                    ' overwrites _looks(0).AlternativeHypo with 2 before any title or row is
                    ' built, so it always takes the branch for that value. Design 3 follows
                    ' whatever the caller stored. The overwrite stays on _looks(0) after this
                    ' method returns.
                    Case 2, 3 ' GST Design 2 or 3
                        'matching uses alpha always on top
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        With k
                            ' In designs 2, 3, 4 and 7 this grouping line is written before the
                            ' ruler is set, and the full title line comes after it.
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            ' SetNineTabs takes nine positions, from 0.5 to 7.0, and nine flags.
                            ' These must stay in step with the stop count of 9.
                            Call AutoReportModule.SetNineTabs(RT, 9, 0.5#, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(RT, Report)
                            '------------------------------------------
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End With
                    ' Designs 4 and 7 build identical titles and rows. Neither forces
                    ' AlternativeHypo, so both sidedness branches below can be reached for either
                    ' design.
                    Case 4 ' GST Design 4
                        With k
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            Call AutoReportModule.SetNineTabs(RT, 9, 0.5#, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(RT, Report)
                            '------------------------------------------
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End With
                    ' Designs 5 and 6 use four boundary sets (BE, BFE, BH, BFH) and nine columns.
                    ' Design 5 is forced to AlternativeHypo 2, while design 6 keeps the caller's
                    ' value.
                    Case 5, 6 ' GST Design 5 OR 6
                        'matching uses power always on top
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' The pair of group titles is written in one order when AlternativeHypo is
                        ' 2 and in the reverse order otherwise. This mirrors how the row branch
                        ' swaps which tail each half of the columns uses.
                        If _looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                        End If
                        ' The same pair of subtitles is placed over each of the two column blocks,
                        ' and a final title closes the line.
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        With k
                            ' These stops run from 0.5 to 6.4, packed more tightly than in the
                            ' other designs, to hold the nine row cells.
                            Call AutoReportModule.SetNineTabs(RT, 9, 0.5#, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            Call AutoReportModule.ApplyRulerJustifications(RT, Report)
                            '------------------------------------------
                            Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End With
                    Case 7 ' GST Design 7
                        With k
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                            Call AutoReportModule.SetNineTabs(RT, 9, 0.5#, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0#, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            Call AutoReportModule.ApplyRulerJustifications(RT, Report)
                            '------------------------------------------
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End With

                    ' Designs 8 and 9 repeat designs 5 and 6 line for line, and design 8 is forced
                    ' to AlternativeHypo 2 in the same way. A change to either pair must be copied
                    ' to the other for their tables to match.
                    Case 8, 9
                        ' SEQUENTAL
                        'matching uses power always on top
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Report)
                        Else
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Report)
                        End If
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Report)
                        With k
                            Call AutoReportModule.SetNineTabs(RT, 9, 0.5#, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            Call AutoReportModule.ApplyRulerJustifications(RT, Report)
                            '------------------------------------------
                            Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
                        End With
                End Select
            End If
            ' The increment comes after the header test and before the row is built. It makes the
            ' header condition false from the second pass on, and jjj already counts the row being
            ' written.
            jjj = jjj + 1
            ' The prefix appears only on the very last row of the last table: when temp1, n and
            ' _groupCount are all equal and _groupCount equals _lastIndex. With 4 looks and
            ' _lastIndex 4, only row 4 of the table for temp1 = 4 gets it.
            If temp1 = _groupCount And n = _groupCount And _groupCount = _lastIndex Then
                tempstring = StringTable.ReadString(195739)
            Else
                ' On every other row the prefix is empty, so the information cell holds just the
                ' formatted number.
                tempstring = ""
            End If
            ' ReDim without Preserve gives each row a fresh array of 21 empty entries. A cell the
            ' branch does not fill, such as column 1 when _looks(temp1).Z is the sentinel, stays
            ' empty instead of showing the previous row's text.
            ReDim _rowValues(20)
            ' Each case fills _rowValues for its layout and then calls AppendValues once. A
            ' GSDesign outside 1 to 9 matches neither this Select nor the header Select, so only
            ' the shared title lines are written and no rows are appended.
            Select Case _looks(0).GSDesign
                Case 1 ' GST Design 1
                    ' Inside this With, bare members such as .Z, .BE and .InfoPropsAct belong to
                    ' look temp1, while the row's own look is always written out as _looks(n).
                    With _looks(temp1)
                        _rowValues(0) = n.ToString
                        ' When AlternativeHypo is 2, design 1 uses the upper tail: the observed Z
                        ' and BE.HiBndZ both become 1 − NormalCdf(z). Otherwise both use
                        ' NormalCdf(z) directly, with BE.LoBndZ.
                        If _looks(0).AlternativeHypo = 2 Then '                                            POWER
                            ' The observed cell is filled only when look temp1 itself has a Z. If
                            ' _looks(temp1).Z equals the -1.7E+308 sentinel, column 1 stays empty
                            ' on every row of this table.
                            If .Z <> -1.7E+308 Then
                                ' If look temp1 has a Z but look n does not, the sentinel itself
                                ' is passed to the formatter in FileName format instead of a
                                ' computed tail value.
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    ' If NormalCdf returns 0.975 for the row's Z, the cell shows
                                    ' 0.025, formatted with TertiaryLabel.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(n).Z), TertiaryLabel)
                                End If
                            End If
                            ' A boundary equal to _missingValue or to its negation is never passed
                            ' to NormalCdf. The -1.7E+308 sentinel is formatted with UnitsLabel
                            ' instead, so a missing boundary looks the same whatever its sign.
                            SS = .BE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                ' Upper tail of the boundary: if NormalCdf(SS) is 0.99, the cell
                                ' shows 0.01.
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        Else '                                                                             ALTERNATIVE
                            If .Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    ' Lower tail: the cell shows NormalCdf of Z itself, so a
                                    ' NormalCdf result of 0.02 appears as 0.02.
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(n).Z), TertiaryLabel)
                                End If
                            End If
                            ' The lower side reads BE.LoBndZ(n) of look temp1 and applies the same
                            ' missing-value test as the upper side.
                            SS = .BE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        End If
                        ' The information cell is the prefix plus InfoPropsAct(n) of look temp1 in
                        ' _decimalFormatB. It is filled on every row, including rows for later
                        ' looks.
                        _rowValues(3) = tempstring + ListSamples.FormatNumberValue(.InfoPropsAct(n), _decimalFormatB)
                        ' The decision cell starts with a default string. It is cleared when look
                        ' n has no Z, and replaced only when Z crosses the boundary on the side
                        ' tested.
                        _rowValues(4) = StringTable.ReadString(1119611)
                        If _looks(n).Z = -1.7E+308 Then
                            _rowValues(4) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then ' power
                                ' The comparisons are strict, so a Z exactly equal to HiBndZ(n)
                                ' keeps the default string. Only the upper boundary is tested when
                                ' AlternativeHypo is 2, and only the lower one otherwise.
                                If _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                    _rowValues(4) = StringTable.ReadString(1119628)
                                End If
                            Else 'ALT
                                If _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                    _rowValues(4) = StringTable.ReadString(1119628)
                                End If
                            End If
                        End If
                    End With
                    ' Rows for looks later than temp1 keep their boundary and information cells
                    ' but lose the observed and decision cells. For temp1 = 2 with 4 looks, rows 3
                    ' and 4 show boundaries only.
                    If temp1 < n Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                    End If
                    ' Each of the five cells is followed by a 0 argument, then come Report, an
                    ' empty string and 0. The other designs follow the same pattern with more
                    ' cells.
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, Report, "", 0)
                Case 2, 3 ' GST Design 2 or 3
                    With _looks(temp1)
                        ' This branch forces design 2 to AlternativeHypo 2 again on every row,
                        ' which keeps the rows in step with the titles written in the header pass.
                        _rowValues(0) = n.ToString
                        'matching uses alpha always on top
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' Designs 2 and 3 pass Z through Abs, so the sign is ignored: Z = −1.96
                        ' and Z = 1.96 both produce 1 − NormalCdf(1.96). The cell is at most 0.5
                        ' when NormalCdf(0) is 0.5.
                        If _looks(temp1).Z <> -1.7E+308 Then
                            If _looks(n).Z = -1.7E+308 Then
                                _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                            Else
                                _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                            End If
                        End If
                        ' When AlternativeHypo is 2, column 2 is the upper tail of BE.HiBndZ and
                        ' column 3 the lower tail of BH.LoBndZ. The other branch swaps this:
                        ' BE.LoBndZ takes the lower tail and BH.HiBndZ the upper. So BE and BH
                        ' always sit on opposite sides.
                        If _looks(0).AlternativeHypo = 2 Then
                            '                                                                             TWO SIDED
                            SS = _looks(temp1).BE.HiBndZ(n)
                            ' This missing-value test repeats for every boundary cell in the
                            ' method. It must be kept beside each NormalCdf call, because a
                            ' missing boundary would otherwise be converted as if it were a real
                            ' Z.
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BH.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        Else
                            '                                                                             ONE-SIDED
                            SS = _looks(temp1).BE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BH.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If

                        End If
                        '-----------------------------------------------------------
                        _rowValues(4) = tempstring + ListSamples.FormatNumberValue(.InfoPropsAct(n), _decimalFormatB)
                        ' The decision cell starts with the same default as in design 1 but uses a
                        ' different pair of crossing strings.
                        _rowValues(5) = StringTable.ReadString(1119611)
                        If _looks(n).Z = -1.7E+308 Then
                            _rowValues(5) = ""
                        Else
                            ' With AlternativeHypo 2, a Z above BE.HiBndZ gives 1119679 and a Z
                            ' below BH.LoBndZ gives 1119716. The one-sided branch tests BE.LoBndZ
                            ' from below and BH.HiBndZ from above. Because of the ElseIf, the BE
                            ' test wins when both would hold.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED
                                If _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119679)
                                ElseIf _looks(n).Z < _looks(temp1).BH.LoBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119716)
                                End If
                            Else '  ONE SIDED
                                ' Mirror of the branch above. A Z of −3.0 against BE.LoBndZ −2.5
                                ' gives 1119679, and a Z between the two boundaries keeps the
                                ' default.
                                If _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119679)
                                ElseIf _looks(n).Z > _looks(temp1).BH.HiBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                    End With
                    ' Blanking clears columns 1 and 5 here, which in this six-cell layout are the
                    ' observed and decision cells.
                    If temp1 < n Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Report, "", 0)
                ' Design 4 does not pass Z through Abs. In the AlternativeHypo 2 branch a negative
                ' Z such as −1.0 becomes 1 − NormalCdf(−1.0), which is above 0.5 whenever
                ' NormalCdf(−1.0) is below 0.5.
                Case 4 ' GST Design 4
                    With _looks(temp1)
                        _rowValues(0) = n.ToString
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(n).Z), TertiaryLabel)
                                End If
                            End If
                            'matching uses power always on top
                            '                                                                             TWO SIDED
                            SS = _looks(temp1).BE.HiBndZ(n)
                            ' Unlike designs 2 and 3, BE and BFE here take the same tail. Both use
                            ' 1 − NormalCdf when AlternativeHypo is 2, and both use NormalCdf
                            ' otherwise.
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            ' BFE.LoBndZ is converted through the upper tail, so a NormalCdf(SS)
                            ' of 0.16 shows as 0.84.
                            SS = _looks(temp1).BFE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        Else
                            '                                                                             ONE-SIDED
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(n).Z), TertiaryLabel)
                                End If
                            End If
                            ' In the one-sided branch BE.LoBndZ and BFE.HiBndZ are both shown as
                            ' NormalCdf of the boundary itself.
                            SS = _looks(temp1).BE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        End If
                        '---------------------------------------------------------------------------
                        _rowValues(4) = tempstring + ListSamples.FormatNumberValue(.InfoPropsAct(n), _decimalFormatB)
                        ' The default decision string is replaced only when BE or BFE is crossed.
                        _rowValues(5) = StringTable.ReadString(1119611)
                        If _looks(n).Z = -1.7E+308 Then
                            _rowValues(5) = ""
                        Else
                            ' The BE crossing is tested first, and BFE only when BE is not
                            ' crossed. A Z of 3.0 with BE.HiBndZ 2.5 gives 1119753 whatever BFE
                            ' holds.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED
                                If _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z < _looks(temp1).BFE.LoBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119786)
                                End If
                            Else '  ONE SIDED
                                ' The one-sided branch reverses the inequalities: below BE.LoBndZ
                                ' gives 1119753, and above BFE.HiBndZ gives 1119786.
                                If _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z > _looks(temp1).BFE.HiBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                    End With
                    ' Columns 1 and 5 are blanked for later looks, as in designs 2 and 3.
                    If temp1 < n Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Report, "", 0)
                ' Designs 5 and 6 show two observed cells and four boundary cells per row. They
                ' repeat the forcing of design 5 to AlternativeHypo 2 on every row.
                Case 5, 6 ' GST Design 5 OR 6
                    With _looks(temp1)
                        _rowValues(0) = n.ToString
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        'matching uses power always on top
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Columns 1 and 4 come from the same |Z| with complementary tails.
                            ' With AlternativeHypo 2, column 1 is 1 − NormalCdf(|Z|) and column 4
                            ' is NormalCdf(|Z|), so before formatting they always sum to 1. If
                            ' NormalCdf gives 0.84, they show 0.16 and 0.84.
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            '                                                                             TWO SIDED
                            SS = _looks(temp1).BE.HiBndZ(n)
                            ' The first block (columns 2 and 3) takes BE.HiBndZ and BFE.LoBndZ
                            ' through the upper tail. The second block (columns 5 and 6) takes
                            ' BH.LoBndZ and BFH.HiBndZ through NormalCdf directly.
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            ' The second observed cell repeats the sentinel test on
                            ' _looks(temp1).Z, so both observed cells are empty together or filled
                            ' together.
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            SS = _looks(temp1).BH.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFH.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        Else
                            '                                                                                 ONE SIDED
                            If _looks(temp1).Z <> -1.7E+308 Then
                                ' The one-sided branch mirrors the other. Column 1 becomes
                                ' NormalCdf(|Z|) and column 4 becomes 1 − NormalCdf(|Z|), the
                                ' reverse of the AlternativeHypo 2 branch.
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            ' Here BE.LoBndZ and BFE.HiBndZ take NormalCdf directly, while
                            ' BH.HiBndZ and BFH.LoBndZ take the upper tail.
                            SS = _looks(temp1).BE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            SS = _looks(temp1).BH.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFH.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        End If
                        '--------------------------------------------------------------------------
                        _rowValues(7) = tempstring + ListSamples.FormatNumberValue(.InfoPropsAct(n), _decimalFormatB)
                        ' Columns 0 to 7 are already filled at this point. Column 8, the decision,
                        ' starts from the shared default string.
                        _rowValues(8) = StringTable.ReadString(1119611)
                        If _looks(n).Z = -1.7E+308 Then
                            _rowValues(8) = ""
                        Else
                            ' With AlternativeHypo 2 the first split is on BFH.HiBndZ. Above it,
                            ' the result is 1119819 if Z is also above BE.HiBndZ, 1119866 if Z is
                            ' below BFE.LoBndZ, and 1119913 otherwise. For Z = 1.5 with BFH.HiBndZ
                            ' 1.0, BE.HiBndZ 2.5 and BFE.LoBndZ −1.0, the result is 1119913.
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED
                                If _looks(n).Z > _looks(temp1).BFH.HiBndZ(n) Then
                                    If _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z < _looks(temp1).BFE.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119866)
                                    Else
                                        _rowValues(8) = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(n).Z < _looks(temp1).BFE.LoBndZ(n) Then
                                    If _looks(n).Z < _looks(temp1).BH.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119950)
                                    Else
                                        _rowValues(8) = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    ' Between BFE.LoBndZ and BFH.HiBndZ the design 2/3 strings are
                                    ' reused: 1119716 below BH.LoBndZ, 1119679 above BE.HiBndZ,
                                    ' and otherwise the default stays.
                                    If _looks(n).Z < _looks(temp1).BH.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119716)
                                    ElseIf _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119679)
                                    End If
                                End If
                            Else '  ONE SIDED
                                ' The one-sided branch mirrors the split with reversed
                                ' inequalities, starting from below BFH.LoBndZ. For Z = −3.0 with
                                ' BFH.LoBndZ −1.0 and BE.LoBndZ −2.5, the result is 1119819.
                                If _looks(n).Z < _looks(temp1).BFH.LoBndZ(n) Then
                                    If _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z > _looks(temp1).BFE.HiBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119866)
                                    Else
                                        _rowValues(8) = StringTable.ReadString(1119913)
                                    End If
                                Else
                                    ' This branch nests the BFE test inside an Else instead of
                                    ' using ElseIf, but the order of tests is the same as in the
                                    ' AlternativeHypo 2 branch.
                                    If _looks(n).Z > _looks(temp1).BFE.HiBndZ(n) Then
                                        If _looks(n).Z > _looks(temp1).BH.HiBndZ(n) Then
                                            _rowValues(8) = StringTable.ReadString(1119950)
                                        Else
                                            _rowValues(8) = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(n).Z > _looks(temp1).BH.HiBndZ(n) Then
                                            _rowValues(8) = StringTable.ReadString(1119716)
                                        ElseIf _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                            _rowValues(8) = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With

                    ' In the nine-cell layout, blanking clears both observed cells (1 and 4) and
                    ' the decision cell (8) for looks after temp1.
                    If temp1 < n Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                        _rowValues(8) = ""
                    End If
                    ' All nine cells are passed in column order. The information cell is at index
                    ' 7 here, not 3 or 4 as in the smaller layouts.
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, Report, "", 0)
                ' Design 7's row code matches design 4 exactly, including the same crossing
                ' strings 1119753 and 1119786.
                Case 7 ' GST Design 7
                    With _looks(temp1)
                        _rowValues(0) = n.ToString
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(n).Z), TertiaryLabel)
                                End If
                            End If
                            'matching uses power always on top
                            '                                                                             TWO SIDED
                            SS = _looks(temp1).BE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        Else
                            '                                                                             ONE-SIDED
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(n).Z), TertiaryLabel)
                                End If
                            End If
                            SS = _looks(temp1).BE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        End If
                        '---------------------------------------
                        _rowValues(4) = tempstring + ListSamples.FormatNumberValue(.InfoPropsAct(n), _decimalFormatB)
                        _rowValues(5) = StringTable.ReadString(1119611)
                        If _looks(n).Z = -1.7E+308 Then
                            _rowValues(5) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then '                                   TWO SIDED
                                If _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z < _looks(temp1).BFE.LoBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119786)
                                End If
                            Else 'ONE - SIDED
                                If _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z > _looks(temp1).BFE.HiBndZ(n) Then
                                    _rowValues(5) = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                    End With
                    ' Columns 1 and 5 are blanked for later looks, as in design 4.
                    If temp1 < n Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Report, "", 0)
                ' These rows repeat designs 5 and 6. Design 8 is forced to AlternativeHypo 2 on
                ' every row, as design 5 is.
                Case 8, 9
                    ' SEQUENTAL
                    With _looks(temp1)
                        _rowValues(0) = n.ToString
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            'matching uses power always on top
                            '                                                                             TWO SIDED
                            SS = _looks(temp1).BE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            ' As in design 5, column 4 is the complement of column 1 for the same
                            ' |Z|.
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            SS = _looks(temp1).BH.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFH.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        Else
                            '                                                                                 ONE SIDED
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            SS = _looks(temp1).BE.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFE.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            If _looks(temp1).Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, FileName)
                                Else
                                    ' In the one-sided branch column 4 takes the upper tail, the
                                    ' reverse of the branch above.
                                    _rowValues(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Abs(_looks(n).Z)), TertiaryLabel)
                                End If
                            End If
                            SS = _looks(temp1).BH.HiBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                            SS = _looks(temp1).BFH.LoBndZ(n)
                            If SS = _missingValue Or SS = -_missingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, UnitsLabel)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(SS), TertiaryLabel)
                            End If
                        End If
                        '----------------------------------------------
                        _rowValues(7) = tempstring + ListSamples.FormatNumberValue(.InfoPropsAct(n), _decimalFormatB)
                        ' The decision tree below is the same as the one for designs 5 and 6, with
                        ' the same strings.
                        _rowValues(8) = StringTable.ReadString(1119611)
                        If _looks(n).Z = -1.7E+308 Then
                            _rowValues(8) = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then 'TWO SIDED
                                If _looks(n).Z > _looks(temp1).BFH.HiBndZ(n) Then
                                    If _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z < _looks(temp1).BFE.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119866)
                                    Else
                                        _rowValues(8) = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(n).Z < _looks(temp1).BFE.LoBndZ(n) Then
                                    If _looks(n).Z < _looks(temp1).BH.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119950)
                                    Else
                                        _rowValues(8) = StringTable.ReadString(1119997)
                                    End If
                                Else
                                    If _looks(n).Z < _looks(temp1).BH.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119716)
                                    ElseIf _looks(n).Z > _looks(temp1).BE.HiBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119679)
                                    End If
                                End If
                            Else '  ONE SIDED
                                If _looks(n).Z < _looks(temp1).BFH.LoBndZ(n) Then
                                    If _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z > _looks(temp1).BFE.HiBndZ(n) Then
                                        _rowValues(8) = StringTable.ReadString(1119866)
                                    Else
                                        _rowValues(8) = StringTable.ReadString(1119913)
                                    End If
                                Else
                                    If _looks(n).Z > _looks(temp1).BFE.HiBndZ(n) Then
                                        If _looks(n).Z > _looks(temp1).BH.HiBndZ(n) Then
                                            _rowValues(8) = StringTable.ReadString(1119950)
                                        Else
                                            _rowValues(8) = StringTable.ReadString(1119997)
                                        End If
                                    Else
                                        If _looks(n).Z > _looks(temp1).BH.HiBndZ(n) Then
                                            _rowValues(8) = StringTable.ReadString(1119716)
                                        ElseIf _looks(n).Z < _looks(temp1).BE.LoBndZ(n) Then
                                            _rowValues(8) = StringTable.ReadString(1119679)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With
                    ' The same three cells are cleared as in designs 5 and 6.
                    If temp1 < n Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                        _rowValues(8) = ""
                    End If
                    ' Designs 8 and 9 write their nine cells in the same order as designs 5 and 6.
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, Report, "", 0)
            End Select
        Next n

        ' The closing footer appears only when temp1 is the last look and _groupCount equals
        ' _lastIndex. It shows InfoVal(_groupCount) of the last look divided by
        ' _looks(0).InfoVal(_groupCount), in _decimalFormatB, between two fixed strings; 1.05 over
        ' 1.00 prints as 1.05. This is Double division, so a zero denominator gives Infinity or
        ' NaN rather than an exception.
        If (temp1 = _groupCount And _groupCount = _lastIndex) Then _
        Call AutoReportModule.AddFooterText(StringTable.ReadString(1120034) + ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _decimalFormatB) + StringTable.ReadString(201514), 0, Report, 2)
        ' The keep-together layout is applied once, after every row and footer is in place. It
        ' takes fixed margin and spacing values and is called even when no rows were written.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub

End Class
End Namespace
