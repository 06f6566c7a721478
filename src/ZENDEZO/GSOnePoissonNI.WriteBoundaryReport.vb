' Writes one table into the shared _report for look N. The table has a title block, column
' headings chosen by _looks(0).GSDesign, one row per look from 1 to _lookCount, an optional ratio
' footer, and a final layout call. Each row takes the Z value of look iC and the bound arrays held
' by _looks(N), and turns them into DistributionFunctions.NormalCdf values whose tail is chosen by
' _looks(0).AlternativeHypo. It then picks a decision label from which bounds Z lies beyond. Rows
' for looks after N keep the bound columns but blank the Z-derived ones. _looks(0).AlternativeHypo
' is read here and, for design codes 2, 5 and 8, overwritten with 2, so later callers see that
' value.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI
    ''' <summary>
    ''' N selects the _looks entry whose bound arrays and information values fill every row, and it
    ''' also decides which rows keep their Z-derived cells (iC &lt;= N). MarginError is zeroed on
    ''' entry and increased once per loop pass, so the caller gets back _lookCount when that is at
    ''' least 1 and 0 otherwise. Inside the method it doubles as the first-pass test for the header.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal N As Integer, ByRef MarginError As Integer)
        ' RL is passed to SetTabs or SetNineTabs and then to ApplyRulerJustifications. Each design
        ' branch fills it before applying it, and no value carries over between branches.
        Dim RL As Reporting2.RulerType
        MarginError = 0
        Dim Star As String
        ' CC and MarginError together gate the header. Both start at 0, CC becomes 1 inside the
        ' header block and MarginError grows after every pass, so only the pass with iC = 1 writes
        ' the title and headings.
        Dim CC As Integer = 0
        ' Sets the index-0 entry of look N's BE.LoSpentCum to zero before any row is written.
        ' Nothing else in this method reads that array.
        _looks(N).BE.LoSpentCum(0) = 0
        Dim bound As Double
        Dim DRL As String
        Dim Dim0() As Integer = {0}
        Dim iC As Integer
        ' Rows use look indices 1 to _lookCount. Index 0 of _looks is read throughout for
        ' design-level values (GSDesign, AlternativeHypo, AltHypoStr, NIM and the InfoVal used in
        ' the footer ratio) and never produces a row. With _lookCount below 1 the body never runs,
        ' so no title, headings or rows reach _report.
        For iC = 1 To _lookCount
            ' VB's Or evaluates both operands. Both are plain integer comparisons, so nothing here
            ' depends on short-circuiting.
            If MarginError = 0 Or CC = 0 Then
                CC = 1
                ' The title is the looked-up prefix followed directly by N, with no separator
                ' added here; for N = 3 the title ends in "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & N.ToString, 0, _report)
                ' Three labelled values follow the title: InfoMaxVal(N) of look N formatted with
                ' NumberFormat, then AltHypoStr and NIM of _looks(0) passed through as they are.
                ' All three use the same trailing argument 3.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(N).InfoMaxVal(N), NumberFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                ' Binding rules come from _looks(0) and are added after the labelled values and
                ' before the footer text, which keeps that order within the title block.
                PlotFrameLayout.AddBindingRules(_looks(0), _report)
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _report, 0)

                ' The design code picks the column set. Code 1 has one bound column, codes 2, 3, 4
                ' and 7 have two, and codes 5, 6, 8 and 9 have four bound columns plus a second
                ' Z-derived column. A code outside 1 to 9 matches no Case, so the title block is
                ' still written but no headings, and the row Select further down adds no rows
                ' either.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Arguments after RL are a count of 7, then seven ascending positions,
                        ' then seven 0/1 values. The ruler is applied before either heading line,
                        ' so both lines and the five-cell rows share it.
                        AutoReportModule.SetTabs(RL, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RL, _report)
                        ' The first heading line leaves the look-number cell empty and puts three
                        ' labels over the next cells. The second line names all five row columns,
                        ' with 828110 over the Z-derived column as in every other design.
                        AutoReportModule.Invoke("", 0,
                                   StringTable.ReadString(585205), 0,
                                   StringTable.ReadString(184868), 0,
                                   StringTable.ReadString(193437), 0, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0,
                                   StringTable.ReadString(828110), 0,
                                   StringTable.ReadString(905604), 0,
                                   StringTable.ReadString(230634), 0,
                                   StringTable.ReadString(831137), 0, _report)
                    ' Design 2 forces the AlternativeHypo = 2 branch by writing into _looks(0), so
                    ' the change outlasts this call. Design 3 keeps whatever value was already
                    ' there, and the row code reads the same field.
                    Case 2, 3
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' This line is emitted before the nine-tab ruler is built and applied;
                        ' cases 4 and 7 use the same order. The empty fourth cell keeps 193437 in
                        ' the fifth position.
                        AutoReportModule.Invoke("", 0,
                                   StringTable.ReadString(585205), 0,
                                   StringTable.ReadString(1119351), 0,
                                   "", 0,
                                   StringTable.ReadString(193437), 0, _report)

                        ' Arguments are a count of 9, then nine ascending positions, then nine 0/1
                        ' values. The same layout is repeated in cases 4 and 7.
                        AutoReportModule.SetNineTabs(RL, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RL, _report)
                        ' The second heading line names the six cells that rows in designs 2 and 3
                        ' append: look number, Z-derived column, two bound columns, information
                        ' and decision.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0,
                                   StringTable.ReadString(828110), 0,
                                   StringTable.ReadString(1119388), 0,
                                   StringTable.ReadString(1119409), 0,
                                   StringTable.ReadString(230634), 0,
                                   StringTable.ReadString(831137), 0, _report)

                    ' Design 4's header differs from designs 2 and 3 only in the two bound-column
                    ' labels of the second line (184868 and 184912). It does not touch
                    ' AlternativeHypo.
                    Case 4
                        AutoReportModule.Invoke("", 0,
                                   StringTable.ReadString(585205), 0,
                                   StringTable.ReadString(1119351), 0,
                                   "", 0,
                                   StringTable.ReadString(193437), 0, _report)

                        AutoReportModule.SetNineTabs(RL, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RL, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0,
                                   StringTable.ReadString(828110), 0,
                                   StringTable.ReadString(184868), 0,
                                   StringTable.ReadString(184912), 0,
                                   StringTable.ReadString(230634), 0,
                                   StringTable.ReadString(831137), 0, _report)
                    ' Design 5 forces AlternativeHypo = 2 as designs 2 and 8 do, while design 6
                    ' keeps the stored value.
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' An extra top line places two group labels over cells 2 and 5, which sit
                        ' above row columns 1 and 4. The row code gives column 1 the 1 -
                        ' NormalCdf(|Z|) form under AlternativeHypo = 2 and the NormalCdf(|Z|)
                        ' form otherwise, with column 4 taking the other form. Swapping the labels
                        ' therefore keeps 1120710 over whichever block starts with 1 -
                        ' NormalCdf(|Z|).
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0,
                                StringTable.ReadString(1120710), 0,
                                "", 0,
                                "", 0,
                                StringTable.ReadString(1120747), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0,
                                StringTable.ReadString(1120747), 0,
                                "", 0,
                                "", 0,
                                StringTable.ReadString(1120710), 0, _report)
                        End If

                        ' The second line repeats the 585205 and 1120784 pair once per block, so
                        ' each four-column block carries its own sub-headings.
                        AutoReportModule.Invoke("", 0,
                                  StringTable.ReadString(585205), 0,
                                  StringTable.ReadString(1120784), 0,
                                  "", 0,
                                  StringTable.ReadString(585205), 0,
                                  StringTable.ReadString(1120784), 0,
                                  "", 0,
                                  StringTable.ReadString(193437), 0, _report)

                        ' This ruler uses nine narrower positions than the two-bound designs
                        ' because the rows here append nine cells.
                        AutoReportModule.SetNineTabs(RL, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(RL, _report)
                        ' Nine labels match the nine row cells: look number, then per block a
                        ' Z-derived column (828110 both times) and two bound columns, then
                        ' information and decision.
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0,
                          StringTable.ReadString(828110), 0,
                          StringTable.ReadString(1119388), 0,
                          StringTable.ReadString(1119569), 0,
                          StringTable.ReadString(828110), 0,
                          StringTable.ReadString(1119409), 0,
                          StringTable.ReadString(1119590), 0,
                          StringTable.ReadString(230634), 0,
                          StringTable.ReadString(831137), 0, _report)
                    ' Design 7's header is identical to design 4's, and the row branch below
                    ' matches design 4's as well.
                    Case 7
                        AutoReportModule.Invoke("", 0,
                                   StringTable.ReadString(585205), 0,
                                   StringTable.ReadString(1119351), 0,
                                   "", 0,
                                   StringTable.ReadString(193437), 0, _report)

                        AutoReportModule.SetNineTabs(RL, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RL, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0,
                                   StringTable.ReadString(828110), 0,
                                   StringTable.ReadString(184868), 0,
                                   StringTable.ReadString(184912), 0,
                                   StringTable.ReadString(230634), 0,
                                   StringTable.ReadString(831137), 0, _report)
                    ' Designs 8 and 9 repeat the header of 5 and 6 line for line, with design 8
                    ' forcing AlternativeHypo = 2.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0,
                                   StringTable.ReadString(1120710), 0,
                                   "", 0,
                                   "", 0,
                                   StringTable.ReadString(1120747), 0, _report)
                        Else
                            AutoReportModule.Invoke("", 0,
                                   StringTable.ReadString(1120747), 0,
                                   "", 0,
                                   "", 0,
                                   StringTable.ReadString(1120710), 0, _report)
                        End If

                        AutoReportModule.Invoke("", 0,
                                  StringTable.ReadString(585205), 0,
                                  StringTable.ReadString(1120784), 0,
                                  "", 0,
                                  StringTable.ReadString(585205), 0,
                                  StringTable.ReadString(1120784), 0,
                                  "", 0,
                                  StringTable.ReadString(193437), 0, _report)

                        AutoReportModule.SetNineTabs(RL, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(RL, _report)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0,
                          StringTable.ReadString(828110), 0,
                          StringTable.ReadString(1119388), 0,
                          StringTable.ReadString(1119569), 0,
                          StringTable.ReadString(828110), 0,
                          StringTable.ReadString(1119409), 0,
                          StringTable.ReadString(1119590), 0,
                          StringTable.ReadString(230634), 0,
                          StringTable.ReadString(831137), 0, _report)
                End Select
            End If

            ' The count rises on every pass, including passes where GSDesign matches no row Case,
            ' so MarginError counts passes rather than appended rows.
            MarginError += 1
            ' All three equalities must hold, so the marker string is attached to at most one row
            ' per call: the last row of the table written for the last look when that look is also
            ' _lastIndex. The footer at the end tests the same condition without the iC part.
            If N = _lookCount And iC = _lookCount And _lookCount = _lastIndex Then
                Star = StringTable.ReadString(195739)
            Else
                Star = ""
            End If
            ' A fresh 21-slot buffer per row means any cell a branch skips is Nothing rather than
            ' the previous row's text. That is what leaves the Z-derived cells unset when
            ' _looks(N).Z equals -1.7E+308.
            _rowBuffer = New Object(20) {}
            ' These Case labels must mirror the header Select. Each branch appends as many cells
            ' as its heading line names: 5 for code 1, 6 for codes 2, 3, 4 and 7, and 9 for codes
            ' 5, 6, 8 and 9.
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(N)
                        _rowBuffer(0) = iC.ToString
                        ' Under AlternativeHypo = 2 both the Z cell and the bound cell use 1 -
                        ' NormalCdf with HiBndZ. Otherwise both use NormalCdf with LoBndZ, so the
                        ' two cells are always on the same tail.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' In this single-line form the Else pairs with the inner If. Nothing
                            ' is written when _looks(N).Z is -1.7E+308. When only _looks(iC).Z is
                            ' -1.7E+308, that value itself is formatted with YAxisLabel. Otherwise
                            ' 1 - NormalCdf(Z) is formatted with Legend.
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(iC).Z), Legend)
                            bound = .BE.HiBndZ(iC)
                            ' A bound equal to _missingValue or its negation is not transformed.
                            ' The cell instead shows -1.7E+308 formatted with FormatString, and
                            ' every bound column in every design follows this pattern.
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        Else
                            ' Same nested form as the upper branch, but the cell takes
                            ' NormalCdf(Z) itself rather than 1 - NormalCdf(Z).
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(iC).Z), Legend)
                            bound = .BE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        End If
                        ' The information column comes from look N's InfoPropsAct at index iC and
                        ' is formatted with _propsActFormat. The Star prefix is empty except on
                        ' the single row chosen above.
                        _rowBuffer(3) = Star & ListSamples.FormatNumberValue(.InfoPropsAct(iC), _propsActFormat)

                        ' DRL starts as the default label, is emptied when _looks(iC).Z is
                        ' -1.7E+308, and is replaced only when Z is strictly beyond the bound. A Z
                        ' exactly equal to HiBndZ or LoBndZ keeps the default.
                        DRL = StringTable.ReadString(1119611)
                        If _looks(iC).Z = -1.7E+308 Then
                            DRL = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                ' The test compares raw Z values, not the formatted probabilities.
                                ' With AlternativeHypo = 2 and HiBndZ(iC) = 2.2, a Z of 2.5 gives
                                ' 1119628, while 2.2 or 1.0 keep 1119611.
                                If _looks(iC).Z > .BE.HiBndZ(iC) Then DRL = StringTable.ReadString(1119628)
                            Else
                                If _looks(iC).Z < .BE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119628)
                                End If
                            End If
                        End If
                        _rowBuffer(4) = DRL

                        ' Rows for looks after N keep their bound and information cells but lose
                        ' the Z-derived and decision cells. The colon-joined statements both
                        ' belong to the single-line If, so neither is cleared when N >= iC.
                        If N < iC Then _rowBuffer(1) = "" : _rowBuffer(4) = ""

                        AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _report, "", 0)
                    End With
                Case 2, 3
                    With _looks(N)
                        _rowBuffer(0) = iC.ToString
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' The Z cell uses |Z| and always the 1 - NormalCdf form, whichever tail is
                        ' selected. Z = 2 and Z = -2 therefore print the same value, and only the
                        ' bound columns and the decision depend on AlternativeHypo.
                        If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                        ' Under AlternativeHypo = 2 the cells pair BE's upper bound, shown as 1 -
                        ' NormalCdf, with BH's lower bound, shown as NormalCdf. The other branch
                        ' uses BE's lower and BH's upper bound with the functions swapped, so each
                        ' bound is shown through the tail lying beyond it.
                        If _looks(0).AlternativeHypo = 2 Then
                            bound = .BE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BH.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        Else
                            bound = .BE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BH.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        End If

                        _rowBuffer(4) = Star & ListSamples.FormatNumberValue(.InfoPropsAct(iC), _propsActFormat)

                        DRL = StringTable.ReadString(1119611)
                        If _looks(iC).Z = -1.7E+308 Then
                            DRL = ""
                        Else
                            ' BE is tested before BH, so a Z beyond both gets the BE label.
                            ' Example with AlternativeHypo = 2, BE.HiBndZ = 2.2 and BH.LoBndZ =
                            ' -1.0: Z = 2.5 gives 1119679, Z = -1.3 gives 1119716, and Z = 0.4
                            ' keeps 1119611.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(iC).Z > .BE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119679)
                                ElseIf _looks(iC).Z < .BH.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _looks(iC).Z < .BE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119679)
                                ElseIf _looks(iC).Z > .BH.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        _rowBuffer(5) = DRL

                        ' Clears the Z-derived cell and the decision cell (columns 1 and 5) for
                        ' looks after N, as in design 1.
                        If N < iC Then _rowBuffer(1) = "" : _rowBuffer(5) = ""

                        AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)
                    End With

                Case 4
                    With _looks(N)
                        _rowBuffer(0) = iC.ToString
                        ' Unlike designs 2 and 3, the Z cell keeps the sign of Z, and both bound
                        ' cells use the same function. Under AlternativeHypo = 2 that is 1 -
                        ' NormalCdf for BE's upper and BFE's lower bound; otherwise it is
                        ' NormalCdf for BE's lower and BFE's upper bound.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(iC).Z), Legend)
                            bound = .BE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(iC).Z), Legend)
                            bound = .BE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        End If

                        _rowBuffer(4) = Star & ListSamples.FormatNumberValue(.InfoPropsAct(iC), _propsActFormat)

                        DRL = StringTable.ReadString(1119611)
                        If _looks(iC).Z = -1.7E+308 Then
                            DRL = ""
                        Else
                            ' Labels are 1119753 for Z beyond BE and 1119786 for Z beyond BFE on
                            ' the other side, with BE tested first. Under AlternativeHypo = 2 with
                            ' BE.HiBndZ = 2.0 and BFE.LoBndZ = 0.3, Z = 0.1 gives 1119786 and Z =
                            ' 1.0 keeps the default.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(iC).Z > .BE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119753)
                                ElseIf _looks(iC).Z < .BFE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(iC).Z < .BE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119753)
                                ElseIf _looks(iC).Z > .BFE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowBuffer(5) = DRL

                        If N < iC Then _rowBuffer(1) = "" : _rowBuffer(5) = ""

                        AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)
                    End With
                Case 5, 6
                    With _looks(N)
                        _rowBuffer(0) = iC.ToString

                        ' Assigned again on every row with the same value the header already
                        ' wrote, so the branch choice below stays fixed for the whole table.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            ' The two Z cells, column 1 here and column 4 below, both use |Z| with
                            ' opposite functions. Under AlternativeHypo = 2 column 1 is 1 -
                            ' NormalCdf(|Z|) and column 4 is NormalCdf(|Z|), so the two always sum
                            ' to 1 when both are written.
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            bound = .BE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            ' The second block pairs BH's lower bound with BFH's upper bound, both
                            ' shown as NormalCdf under AlternativeHypo = 2. The lower-tail branch
                            ' uses BH's upper and BFH's lower bound with 1 - NormalCdf.
                            bound = .BH.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFH.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        Else
                            ' The lower-tail branch swaps the two Z cells, giving NormalCdf(|Z|)
                            ' in column 1 and 1 - NormalCdf(|Z|) in column 4. This matches the
                            ' swapped group labels in the header.
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)

                            bound = .BE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If

                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            bound = .BH.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If

                            bound = .BFH.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        End If

                        ' The information cell moves to index 7 because this design appends nine
                        ' cells.
                        _rowBuffer(7) = Star & ListSamples.FormatNumberValue(.InfoPropsAct(iC), _propsActFormat)
                        DRL = StringTable.ReadString(1119611)
                        If _looks(iC).Z = -1.7E+308 Then
                            DRL = ""
                        Else
                            ' The tree tests BFH first, then BFE, then BH alone, then BE alone,
                            ' and Z between all bounds keeps 1119611. Example with AlternativeHypo
                            ' = 2, BFH.HiBndZ = 1.0, BE.HiBndZ = 2.2 and BFE.LoBndZ = 0.5: Z = 2.5
                            ' gives 1119819, Z = 1.5 gives 1119913, and Z = 0.2 with BH.LoBndZ =
                            ' -1.0 gives 1119997.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(iC).Z > .BFH.HiBndZ(iC) Then
                                    If _looks(iC).Z > .BE.HiBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119819)
                                    ElseIf _looks(iC).Z < .BFE.LoBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119866)
                                    Else
                                        DRL = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(iC).Z < .BFE.LoBndZ(iC) Then
                                    If _looks(iC).Z < .BH.LoBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119950)
                                    Else
                                        DRL = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(iC).Z < .BH.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119716)
                                ElseIf _looks(iC).Z > .BE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' Mirror of the upper-tail tree, with every comparison flipped and
                                ' Lo and Hi bounds exchanged: BFH.LoBndZ is tested first, then
                                ' BFE.HiBndZ, then BH.HiBndZ alone, then BE.LoBndZ alone.
                                If _looks(iC).Z < .BFH.LoBndZ(iC) Then
                                    If _looks(iC).Z < .BE.LoBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119819)
                                    ElseIf _looks(iC).Z > .BFE.HiBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119866)
                                    Else
                                        DRL = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(iC).Z > .BFE.HiBndZ(iC) Then
                                    If _looks(iC).Z > .BH.HiBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119950)
                                    Else
                                        DRL = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(iC).Z > .BH.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119716)
                                ElseIf _looks(iC).Z < .BE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowBuffer(8) = DRL

                        ' Clears both Z cells and the decision cell for looks after N. The bound
                        ' and information cells in columns 2, 3, 5, 6 and 7 stay visible.
                        If N < iC Then _rowBuffer(1) = "" : _rowBuffer(4) = "" : _rowBuffer(8) = ""

                        ' All nine cells are passed in column order, which must match the nine
                        ' labels and the nine-position ruler set in the header.
                        AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _report, "", 0)
                    End With
                Case 7
                    With _looks(N)
                        _rowBuffer(0) = iC.ToString
                        ' Design 7's row code repeats design 4's exactly, including the BFE bound
                        ' and the 1119753 and 1119786 labels.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(iC).Z), Legend)
                            bound = .BE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(iC).Z), Legend)
                            bound = .BE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        End If

                        _rowBuffer(4) = Star & ListSamples.FormatNumberValue(.InfoPropsAct(iC), _propsActFormat)

                        DRL = StringTable.ReadString(1119611)
                        If _looks(iC).Z = -1.7E+308 Then
                            DRL = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(iC).Z > .BE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119753)
                                ElseIf _looks(iC).Z < .BFE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(iC).Z < .BE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119753)
                                ElseIf _looks(iC).Z > .BFE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowBuffer(5) = DRL

                        If N < iC Then _rowBuffer(1) = "" : _rowBuffer(5) = ""

                        AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)
                    End With
                Case 8, 9
                    With _looks(N)
                        _rowBuffer(0) = iC.ToString
                        ' Designs 8 and 9 repeat the row code of designs 5 and 6 line for line.
                        ' Design 8 forces AlternativeHypo = 2 on each row, as design 5 does.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            bound = .BE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            bound = .BH.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFH.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            bound = .BE.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFE.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            If .Z <> -1.7E+308 Then If _looks(iC).Z = -1.7E+308 Then _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(iC).Z, YAxisLabel) Else _rowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(iC).Z)), Legend)
                            bound = .BH.HiBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                            bound = .BFH.LoBndZ(iC)
                            If bound = _missingValue Or bound = -_missingValue Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, FormatString)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), Legend)
                            End If
                        End If
                        _rowBuffer(7) = Star & ListSamples.FormatNumberValue(.InfoPropsAct(iC), _propsActFormat)
                        DRL = StringTable.ReadString(1119611)
                        If _looks(iC).Z = -1.7E+308 Then
                            DRL = ""
                        Else
                            ' Same decision tree as designs 5 and 6. Because the branches test the
                            ' same arrays in the same order, one table's labels can be compared
                            ' directly with the other's.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(iC).Z > .BFH.HiBndZ(iC) Then
                                    If _looks(iC).Z > .BE.HiBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119819)
                                    ElseIf _looks(iC).Z < .BFE.LoBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119866)
                                    Else
                                        DRL = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(iC).Z < .BFE.LoBndZ(iC) Then
                                    If _looks(iC).Z < .BH.LoBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119950)
                                    Else
                                        DRL = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(iC).Z < .BH.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119716)
                                ElseIf _looks(iC).Z > .BE.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119679)
                                End If
                            Else
                                If _looks(iC).Z < .BFH.LoBndZ(iC) Then
                                    If _looks(iC).Z < .BE.LoBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119819)
                                    ElseIf _looks(iC).Z > .BFE.HiBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119866)
                                    Else
                                        DRL = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(iC).Z > .BFE.HiBndZ(iC) Then
                                    If _looks(iC).Z > .BH.HiBndZ(iC) Then
                                        DRL = StringTable.ReadString(1119950)
                                    Else
                                        DRL = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(iC).Z > .BH.HiBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119716)
                                ElseIf _looks(iC).Z < .BE.LoBndZ(iC) Then
                                    DRL = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowBuffer(8) = DRL

                        ' Clears columns 1, 4 and 8 for looks after N, as in designs 5 and 6.
                        If N < iC Then _rowBuffer(1) = "" : _rowBuffer(4) = "" : _rowBuffer(8) = ""

                        AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _report, "", 0)
                    End With
            End Select
        Next iC

        ' The footer is written only in the call for the last look when that look is also
        ' _lastIndex. This is the same call that may have starred the last row's information cell.
        If N = _lookCount And _lookCount = _lastIndex Then
            Dim Note As String = StringTable.ReadString(1120034)
            ' The ratio divides look _lookCount's InfoVal at its own index by _looks(0)'s InfoVal
            ' at the same index; for example, 120 over 100 gives 1.2.
            Dim rat As Double = _looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount)

            ' The footer text is the looked-up note, the ratio formatted with _propsActFormat, and
            ' a trailing looked-up string, joined with no separators.
            AutoReportModule.AddFooterText(Note & ListSamples.FormatNumberValue(rat, _propsActFormat) & StringTable.ReadString(201514), 0, _report, 0)
        End If

        ' Runs once, after every row and the optional footer have been appended, so the layout
        ' call receives the finished table. It also runs when the loop wrote nothing.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
