' Writes one look's group-sequential boundary table to ReportSheet. It writes a heading block
' chosen by _looks(0).GSDesign, then one row for each look index from 1 to _lastIndex, then an
' optional footer, and finally applies a keep-together layout. Boundary columns come from the BE,
' BH, BFE and BFH bound sets of _looks(Incre), while each row's observed Z comes from _looks(c),
' so every row shows the bounds held by look Incre next to look c's statistic. _looks(0) holds the
' shared design settings. Its AlternativeHypo is overwritten to 2 for designs 2, 5 and 8, and
' every later reader of _looks(0) sees that change.
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

    ''' <summary>
    ''' Incre chooses whose bounds are printed, and rows whose look number c is above Incre lose
    ''' their Z and verdict cells. screenSkip is ByRef: it is reset to 0 here and incremented once
    ''' per loop pass, so on return it equals _lastIndex when _lastIndex is at least 1 and 0
    ''' otherwise (for example, _lastIndex 4 returns 4). The heading is written only while
    ''' screenSkip or overallLoopCtr is 0, which here means only on the first pass, so the table
    ''' gets one heading.
    ''' </summary>
    Private Sub WriteBoundaryRows(ByVal Incre As Integer, ByRef screenSkip As Integer)
        ' The ruler is filled by SetTabs or SetNineTabs inside the heading Select Case and applied
        ' to ReportSheet right after. It is not touched again once rows start.
        Dim bdBnd1 As Reporting2.RulerType
        Dim label As String
        screenSkip = 0
        Dim overallLoopCtr As Integer = 0
        Dim j() As Integer = {0}

        ' Sets the first element of the cumulative spent array on the BE bound set of look Incre
        ' to zero before any row is written; this method only writes it.
        _looks(Incre).BE.LoSpentCum(0) = 0

        For c = 1 To _lastIndex
            ' True only on the first pass: overallLoopCtr becomes 1 here, and screenSkip is at
            ' least 1 from the end of the first pass on. Anything that set screenSkip back to 0
            ' inside the loop would write the heading again.
            If screenSkip = 0 Or overallLoopCtr = 0 Then
                overallLoopCtr = 1

                'MAIN HEADER
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) + Incre.ToString, 0, ReportSheet)

                ' Under the title, which carries the look number, this adds the maximum
                ' information of look Incre at index Incre. The two following lines take the
                ' alternative hypothesis text and the binding rules from _looks(0), the shared
                ' design.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Incre).InfoMaxVal(Incre), _maxValFormat), 0, ReportSheet, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportSheet, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), ReportSheet)

                ' Each design builds its own ruler and heading lines. Design 1 rows carry 5 cells,
                ' designs 2, 3, 4 and 7 carry 6, and designs 5, 6, 8 and 9 carry 8, so their
                ' layouts differ. A GSDesign outside 1 to 9 falls to Case Else and writes no
                ' heading at all.
                Select Case _looks(0).GSDesign
                    Case Is = 1
                        'LOP-OBF Haybittle
                        AutoReportModule.SetTabs(bdBnd1, 7, 0.5 _
                                        , 1.8, 2.8, 3.9, 4.3,
                                       6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)

                        ' SetTabs takes a stop count, that many positions and that many per-stop
                        ' flags: here 7, seven positions from 0.5 to 6.9, then seven flags of
                        ' which three are 1.
                        AutoReportModule.ApplyRulerJustifications(bdBnd1, ReportSheet)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, ReportSheet)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)

                    Case Is = 2, 3
                        'LOp-OBF (Linear  Comb), 3-From Selected Parameters 
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                        ' For design 2, AlternativeHypo was just forced to 2, before any row reads
                        ' it. Design 3 keeps whatever value _looks(0) already holds.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        ' SetNineTabs follows the same pattern with nine positions and nine flags.
                        ' Designs 2, 3, 4 and 7 pass identical stops and flags, so their six-cell
                        ' rows share one layout.
                        AutoReportModule.SetNineTabs(bdBnd1, 9, 0.5 _
                                                  , 1.7, 2.7, 3.6, 4.7,
                                                  5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(bdBnd1, ReportSheet)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)

                    Case Is = 4
                        'PSF-OBF(Cum)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        AutoReportModule.SetNineTabs(bdBnd1, 9, 0.5 _
                                                    , 1.7, 2.7, 3.6, 4.7,
                                                    5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(bdBnd1, ReportSheet)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)

                    Case Is = 5, 6
                        'LOS-OBF
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        ' Designs 5 and 6 add an extra heading line above the column labels. For
                        ' design 5, AlternativeHypo was just forced to 2.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, ReportSheet)
                        ' The two calls differ only by swapping the places of two labels. The
                        ' choice depends on the same AlternativeHypo value that later picks the
                        ' bound side in every row.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        End If

                        ' Same nine stop positions as the other nine-stop designs apart from the
                        ' first few, but six flags are 1 here, against four for designs 2 to 4 and
                        ' 7.
                        AutoReportModule.SetNineTabs(bdBnd1, 9, 0.5 _
                                        , 1.55, 2.5, 3.4, 4.3,
                                       5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(bdBnd1, ReportSheet)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, _
                                       StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)

                    Case Is = 7
                        '7-From selected parameters 
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        AutoReportModule.SetNineTabs(bdBnd1, 9, 0.5 _
                                , 1.7, 2.7, 3.6, 4.7,
                               5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(bdBnd1, ReportSheet)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)

                    Case Is = 8, 9
                        ' Pampallona-Tsiatis
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        ' Designs 8 and 9 repeat the heading lines, stops and flags of designs 5
                        ' and 6 exactly, and design 8 forces AlternativeHypo to 2 as design 5
                        ' does.
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, ReportSheet)
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, ReportSheet)
                        End If

                        AutoReportModule.SetNineTabs(bdBnd1, 9, 0.5 _
                            , 1.55, 2.5, 3.4, 4.3,
                               5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)

                        AutoReportModule.ApplyRulerJustifications(bdBnd1, ReportSheet)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, _
                                       StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, ReportSheet)
                    ' Unknown designs get no heading. The row Select Case below also has an empty
                    ' Case Else, so such a design writes neither heading nor rows, while the
                    ' footer and layout after the loop still run.
                    Case Else
                End Select
            End If

            ' Counted on every pass, including designs that write no row, so the returned value is
            ' the number of look indices visited, not the number of rows written.
            screenSkip += 1
            ' The label is used only on the final row, when the table is for the last look and the
            ' first and last index coincide. The same condition, without the c test, adds the
            ' footer after the loop. For example, _firstIndex = _lastIndex = Incre = 3 labels row
            ' 3 only.
            If Incre = _lastIndex And c = _lastIndex And _lastIndex = _firstIndex Then
                label = StringTable.ReadString(195739)
            Else
                label = ""
            End If
            ' Reallocating resets all 21 cells to Nothing on each pass. A cell not set for this
            ' row, such as column 1 when the Z test fails, therefore does not keep the previous
            ' look's text.
            ReDim RowBuffer(20)
            ' Layout of each row: column 0 is the look number and column 1 is look c's Z. Then
            ' come the bound values of look Incre at index c, each passed through TenToMissing
            ' before formatting, then the information proportion, then a text verdict.
            Select Case _looks(0).GSDesign

                Case Is = 1
                    '1-LOP-OBF Haybittle
                    RowBuffer(0) = c.ToString
                    ' The Z cell is filled only when _looks(Incre).Z is not -1.7E+308; otherwise
                    ' it stays Nothing. The formatted value itself is _looks(c).Z.
                    If _looks(Incre).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(c).Z, Notes)
                    ' AlternativeHypo 2 shows the upper BE bound; any other value shows the lower
                    ' one. The verdict below uses the same test, so the column and the verdict
                    ' always refer to the same side.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.HiBndZ(c)), DateText)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.LoBndZ(c)), DateText)

                    End If
                    ' The label, when set, is joined in front of the formatted information
                    ' proportion in this cell rather than given a cell of its own.
                    RowBuffer(3) = label + ListSamples.FormatNumberValue(_looks(Incre).InfoPropsAct(c), _propsActFormat)

                    ' Starts with the default verdict. It is replaced by the crossing string only
                    ' when Z is beyond the displayed bound, and blanked when look c's Z is
                    ' -1.7E+308. The comparisons use the raw bound, not the TenToMissing result.
                    ' For example, with AlternativeHypo 2 and HiBndZ 2.5, Z 2.9 gives 1119628 and
                    ' Z 2.1 keeps the default.
                    Dim estRej As String = StringTable.ReadString(1119611)
                    If _looks(c).Z = -1.7E+308 Then
                        estRej = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119628)
                            End If
                        Else
                            If _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119628)
                            End If
                        End If
                    End If

                    RowBuffer(4) = estRej

                    ' Rows for looks after Incre keep only the look number, the bounds and the
                    ' information proportion. For example, Incre 2 with _lastIndex 4 empties the Z
                    ' and verdict cells of rows 3 and 4.
                    If Incre < c Then
                        RowBuffer(1) = ""
                        RowBuffer(4) = ""
                    End If
                    ' Five value cells for design 1, each followed by a 0 argument, then the sheet
                    ' and trailing empty arguments.
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, ReportSheet, "", 0)

                Case Is = 2, 3
                    '2- LOp-OBF (Linear  Comb)
                    '3-From Selected Parameters 
                    RowBuffer(0) = c.ToString
                    If _looks(Incre).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(c).Z, Notes)

                    ' Design 2 always takes the AlternativeHypo = 2 branch, because the value is
                    ' forced again here before the side test.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                    ' Two bound sets on opposite sides: for AlternativeHypo 2 the columns are the
                    ' BE upper bound then the BH lower bound; otherwise the BE lower bound then
                    ' the BH upper bound.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.HiBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BH.LoBndZ(c)), DateText)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.LoBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BH.HiBndZ(c)), DateText)
                    End If
                    RowBuffer(4) = label + ListSamples.FormatNumberValue(_looks(Incre).InfoPropsAct(c), _propsActFormat)

                    ' The BE crossing is tested first, so the BH string appears only when BE is
                    ' not crossed. For example, with AlternativeHypo 2, BE upper 2.5 and BH lower
                    ' -1.0: Z 3.0 gives 1119679, Z -1.5 gives 1119716, and Z 0.4 keeps the
                    ' default.
                    Dim estRej As String = StringTable.ReadString(1119611)
                    If _looks(c).Z = -1.7E+308 Then
                        estRej = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119679)
                            ElseIf _looks(c).Z < _looks(Incre).BH.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119679)
                            ElseIf _looks(c).Z > _looks(Incre).BH.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119716)
                            End If
                        End If
                    End If

                    RowBuffer(5) = estRej
                    ' The same rule as design 1: later looks keep bounds and proportion but lose
                    ' the Z and the verdict.
                    If Incre < c Then
                        RowBuffer(1) = ""
                        RowBuffer(5) = ""
                    End If
                    ' Six cells: look, Z, two bounds, information proportion and verdict.
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)

                Case Is = 4
                    '4- PSF-OBF(Cum)
                    RowBuffer(0) = c.ToString
                    If _looks(Incre).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(c).Z, Notes)
                    If _looks(0).AlternativeHypo = 2 Then
                        ' Design 4 pairs BE with BFE instead of BH. Each is on the side opposite
                        ' its partner, and AlternativeHypo is not forced for this design.
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.HiBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.LoBndZ(c)), DateText)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.LoBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.HiBndZ(c)), DateText)
                    End If
                    RowBuffer(4) = label + ListSamples.FormatNumberValue(_looks(Incre).InfoPropsAct(c), _propsActFormat)

                    ' The same two-way verdict as designs 2 and 3, with BFE in place of BH and its
                    ' own pair of strings. BE is still checked first.
                    Dim estRej As String = StringTable.ReadString(1119611)
                    If _looks(c).Z = -1.7E+308 Then
                        estRej = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119753)
                            ElseIf _looks(c).Z < _looks(Incre).BFE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119753)
                            ElseIf _looks(c).Z > _looks(Incre).BFE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If

                    RowBuffer(5) = estRej
                    If Incre < c Then
                        RowBuffer(1) = ""
                        RowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)

                Case Is = 5, 6
                    '5 LOS-OBF
                    RowBuffer(0) = c.ToString
                    If _looks(Incre).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(c).Z, Notes)

                    ' Design 5 forces AlternativeHypo to 2 here as well as in its heading; design
                    ' 6 uses the stored value.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                    ' Four bound columns: BE and BFE on opposite sides, and BH and BFH on opposite
                    ' sides. For AlternativeHypo 2 that is BE upper, BFE lower, BH lower and BFH
                    ' upper, and each side flips for any other value.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.HiBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.LoBndZ(c)), DateText)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BH.LoBndZ(c)), DateText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFH.HiBndZ(c)), DateText)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.LoBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.HiBndZ(c)), DateText)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BH.HiBndZ(c)), DateText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFH.LoBndZ(c)), DateText)
                    End If
                    ' With four bound columns, the information proportion moves to column 6 and
                    ' the verdict to column 7.
                    RowBuffer(6) = label + ListSamples.FormatNumberValue(_looks(Incre).InfoPropsAct(c), _propsActFormat)

                    ' A verdict tree for four bounds, shown for AlternativeHypo 2. Above BFH it
                    ' picks by BE, then BFE; else below BFE it picks by BH; else it tests BH
                    ' alone, then BE alone. For example, with BFH 1.0, BE 2.5, BFE -0.5 and BH
                    ' -2.0: Z 3.0 gives 1119819, Z 1.5 gives 1119913, Z -2.4 gives 1119950, Z -1.0
                    ' gives 1119997 and Z 0.0 keeps the default.
                    Dim estRej As String = StringTable.ReadString(1119611)
                    If _looks(c).Z = -1.7E+308 Then
                        estRej = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(c).Z > _looks(Incre).BFH.HiBndZ(c) Then
                                If _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                    estRej = StringTable.ReadString(1119819)
                                ElseIf _looks(c).Z < _looks(Incre).BFE.LoBndZ(c) Then
                                    estRej = StringTable.ReadString(1119866)
                                Else
                                    estRej = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(c).Z < _looks(Incre).BFE.LoBndZ(c) Then
                                If _looks(c).Z < _looks(Incre).BH.LoBndZ(c) Then
                                    estRej = StringTable.ReadString(1119950)
                                Else
                                    estRej = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(c).Z < _looks(Incre).BH.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119716)
                            ElseIf _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119679)
                            End If
                        Else
                            ' Mirrors the branch above, with every comparison reversed and lower
                            ' and upper sides swapped, and returns the same strings for the same
                            ' positions.
                            If _looks(c).Z < _looks(Incre).BFH.LoBndZ(c) Then
                                If _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                    estRej = StringTable.ReadString(1119819)
                                ElseIf _looks(c).Z > _looks(Incre).BFE.HiBndZ(c) Then
                                    estRej = StringTable.ReadString(1119866)
                                Else
                                    estRej = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(c).Z > _looks(Incre).BFE.HiBndZ(c) Then
                                If _looks(c).Z > _looks(Incre).BH.HiBndZ(c) Then
                                    estRej = StringTable.ReadString(1119950)
                                Else
                                    estRej = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(c).Z > _looks(Incre).BH.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119716)
                            ElseIf _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If

                    ' The verdict goes last, after the proportion in column 6.
                    RowBuffer(7) = estRej
                    If Incre < c Then
                        RowBuffer(1) = ""
                        RowBuffer(7) = ""
                    End If
                    ' Eight cells: look, Z, four bounds, information proportion and verdict.
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportSheet, "", 0)

                Case Is = 7

                    '7-From selected parameters 
                    RowBuffer(0) = c.ToString
                    If _looks(Incre).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(c).Z, Notes)

                    ' Design 7 rows match design 4 line for line: BE and BFE bounds, the same two
                    ' verdict strings, and no AlternativeHypo override.
                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.HiBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.LoBndZ(c)), DateText)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.LoBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.HiBndZ(c)), DateText)
                    End If
                    RowBuffer(4) = label + ListSamples.FormatNumberValue(_looks(Incre).InfoPropsAct(c), _propsActFormat)

                    Dim estRej As String = StringTable.ReadString(1119611)
                    If _looks(c).Z = -1.7E+308 Then
                        estRej = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119753)
                            ElseIf _looks(c).Z < _looks(Incre).BFE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                estRej = StringTable.ReadString(1119753)
                            ElseIf _looks(c).Z > _looks(Incre).BFE.HiBndZ(c) Then
                                estRej = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If

                    RowBuffer(5) = estRej
                    ' Later looks again keep only the look number, bounds and proportion.
                    If Incre < c Then
                        RowBuffer(1) = ""
                        RowBuffer(5) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)
                Case Is = 8, 9
                    ' Pampallona-Tsiatis
                    RowBuffer(0) = c.ToString
                    If _looks(Incre).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(c).Z, Notes)
                    ' Design 8 forces AlternativeHypo to 2, as design 5 does. Otherwise the rows
                    ' of designs 8 and 9 repeat those of 5 and 6 exactly, with the verdict held in
                    ' estRej2.
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                    If _looks(0).AlternativeHypo = 2 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.HiBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.LoBndZ(c)), DateText)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BH.LoBndZ(c)), DateText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFH.HiBndZ(c)), DateText)
                    Else
                        RowBuffer(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BE.LoBndZ(c)), DateText)
                        RowBuffer(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFE.HiBndZ(c)), DateText)
                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BH.HiBndZ(c)), DateText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(Incre).BFH.LoBndZ(c)), DateText)
                    End If
                    RowBuffer(6) = label + ListSamples.FormatNumberValue(_looks(Incre).InfoPropsAct(c), _propsActFormat)

                    Dim estRej2 As String = StringTable.ReadString(1119611)
                    If _looks(c).Z = -1.7E+308 Then
                        estRej2 = ""
                    Else
                        ' The same tree and example values as designs 5 and 6 apply. The BH-only
                        ' and BE-only branches are reached only when those bounds are not nested
                        ' inside BFE and BFH.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(c).Z > _looks(Incre).BFH.HiBndZ(c) Then
                                If _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                    estRej2 = StringTable.ReadString(1119819)
                                ElseIf _looks(c).Z < _looks(Incre).BFE.LoBndZ(c) Then
                                    estRej2 = StringTable.ReadString(1119866)
                                Else
                                    estRej2 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(c).Z < _looks(Incre).BFE.LoBndZ(c) Then
                                If _looks(c).Z < _looks(Incre).BH.LoBndZ(c) Then
                                    estRej2 = StringTable.ReadString(1119950)
                                Else
                                    estRej2 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(c).Z < _looks(Incre).BH.LoBndZ(c) Then
                                estRej2 = StringTable.ReadString(1119716)
                            ElseIf _looks(c).Z > _looks(Incre).BE.HiBndZ(c) Then
                                estRej2 = StringTable.ReadString(1119679)
                            End If
                        Else
                            If _looks(c).Z < _looks(Incre).BFH.LoBndZ(c) Then
                                If _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                    estRej2 = StringTable.ReadString(1119819)
                                ElseIf _looks(c).Z > _looks(Incre).BFE.HiBndZ(c) Then
                                    estRej2 = StringTable.ReadString(1119866)
                                Else
                                    estRej2 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(c).Z > _looks(Incre).BFE.HiBndZ(c) Then
                                If _looks(c).Z > _looks(Incre).BH.HiBndZ(c) Then
                                    estRej2 = StringTable.ReadString(1119950)
                                Else
                                    estRej2 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(c).Z > _looks(Incre).BH.HiBndZ(c) Then
                                estRej2 = StringTable.ReadString(1119716)
                            ElseIf _looks(c).Z < _looks(Incre).BE.LoBndZ(c) Then
                                estRej2 = StringTable.ReadString(1119679)
                            End If
                        End If
                    End If

                    RowBuffer(7) = estRej2
                    ' As for the other designs, rows after Incre lose the Z and the verdict.
                    If Incre < c Then
                        RowBuffer(1) = ""
                        RowBuffer(7) = ""
                    End If
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportSheet, "", 0)
                ' A design outside 1 to 9 writes no row, although screenSkip has already been
                ' incremented for this pass.
                Case Else
            End Select
        Next

        ' Same test as the row label minus the look check, so the footer appears only when the
        ' table is for the last look and the first and last index coincide.
        If Incre = _lastIndex And _lastIndex = _firstIndex Then
            Dim v1 As String = StringTable.ReadString(1120034)
            ' Prints the current look's information at _lastIndex divided by _looks(0)'s
            ' information at that index, formatted like the proportion column and placed between
            ' two table strings. For example, 120 over 100 prints 1.2 in _propsActFormat.
            AutoReportModule.AddFooterText(v1 + ListSamples.FormatNumberValue(_looks(_lastIndex).InfoVal(_lastIndex) / _looks(0).InfoVal(_lastIndex), _propsActFormat) + StringTable.ReadString(201514), 0, ReportSheet, 0)
        End If

        ' Applied once after all rows and any footer, for every design, including those that wrote
        ' nothing, with fixed alignment, margin and spacing arguments.
        AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


End Class
End Namespace
