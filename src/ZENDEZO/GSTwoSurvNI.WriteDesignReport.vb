' Builds one boundary table of a group sequential report for a single look. It writes a title and
' design summary, then column headers chosen by the design code in _looks(0).GSDesign, then one
' row per planned look from 1 to LookCount. Each row turns the row look's observed Z and the
' reported look's stored Z boundaries into p-value style numbers with the normal CDF, and adds the
' information proportion, timing and a decision label, passing them to AutoReportModule in a fixed
' column order. Rows for looks after lookIndex keep their boundaries but blank the observed values
' and the decision. The method also writes shared state: it can set _looks(0).AlternativeHypo to
' 2, overwrites BoundaryLabel and element 0 of one LoSpentCum array, and returns the row count
' through lineCount.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoSurvNI

        ''' <summary>
        ''' Writes the table for the look at lookIndex into _report. _looks must hold indexes 0
        ''' through LookCount: element 0 carries the design settings and elements 1..LookCount carry
        ''' each look's observed Z. lineCount comes back equal to the number of rows written. That
        ''' is LookCount when LookCount is at least 1, and 0 otherwise. In the second case no header
        ''' or row is produced, but the footer check and the final layout still run.
        ''' </summary>
        Private Sub WriteDesignReport(ByVal lookIndex As Integer, ByRef lineCount As Integer)
            ' Filled by the tab helper of whichever design branch runs, then applied to _report by
            ' ApplyRulerJustifications.
            Dim ruler As Reporting2.RulerType
            ' Reset before the loop so the header test on the first pass sees zero; the caller
            ' reads the final count through ByRef.
            lineCount = 0
            Dim finalMark As String
            ' Together with lineCount this gates the header block, so the header is written once
            ' per call.
            Dim headerWritten As Integer = 0
            ' Clears element 0 of the cumulative spent array in the reported look's BE set before
            ' any row is written; nothing in this method reads it afterwards, so the effect is
            ' only for later readers of _looks(lookIndex).
            _looks(lookIndex).BE.LoSpentCum(0) = 0
            ' One pass per planned look. look indexes both _looks, for the observed Z, and the
            ' boundary arrays of _looks(lookIndex), so every boundary array used below needs
            ' entries 1..LookCount.
            For look As Integer = 1 To LookCount
                ' The block runs on the first pass only: afterwards headerWritten is 1 and
                ' lineCount has become 1, so neither side of the Or is true again.
                If lineCount = 0 Or headerWritten = 0 Then
                    headerWritten = 1
                    ' The title string gets the look number appended with string +, e.g. lookIndex
                    ' 2 gives the title text followed by "2".
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) + lookIndex.ToString, 0, _report)
                    ' Summary lines: the maximum information stored for this look, formatted with
                    ' NumberFormat, then the alternative-hypothesis text and the NIM value taken
                    ' from the design entry _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), NumberFormat), 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                    PlotFrameLayout.AddBindingRules(_looks(0), _report)
                    ' BoundaryLabel is a member, not a local, so the text built from Decimals,
                    ' Alpha and Beta stays set after this call and is replaced on each call.
                    BoundaryLabel = BuildDescription(Decimals, Alpha, Beta)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, BoundaryLabel, 0, _report, 3)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _report, 0)
                    ' The header layout depends only on the design code. In each branch the last
                    ' header row has as many captions as the matching data rows below have values:
                    ' 6 for design 1, 7 for designs 2, 3, 4 and 7, and 10 for designs 5, 6, 8 and
                    ' 9. Adding or removing a column means changing the header captions, the ruler
                    ' and the AppendValues call together.
                    Select Case _looks(0).GSDesign

                        ' Design 1 has a single boundary set, so the table has one boundary
                        ' column. The ruler gets the count 7, then 7 tab positions, then 7 flags,
                        ' and the count must match both lists.
                        Case 1
                            'NDZ1  NMaxZ1 NMinZ1 EZ1   PastZ   NCutZ
                            AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                            ' The ruler is applied before both header rows, so in this design the
                            ' captions use the same tabs as the data rows.
                            AutoReportModule.ApplyRulerJustifications(ruler, _report)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                        Case 2, 3
                            ' Design 2 forces AlternativeHypo to 2 in the shared design entry. The
                            ' change persists after this method and steers every later branch here
                            ' that reads it.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            ' Here the first header row is written before the nine-tab ruler is
                            ' applied, while design 1 applies its ruler first.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            'NDZ2  NMaxZ2 NMinZ2 EZ2   EZ2H  PastZ  PBTZ  NCutZ
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                            ' The helper gets the count 9, nine tab positions and nine flags; the
                            ' next row carries the 7 captions that match the 7 values of each
                            ' design 2 or 3 row.
                            AutoReportModule.ApplyRulerJustifications(ruler, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                        ' Design 4 uses the same nine-tab ruler as designs 2 and 3, but its third
                        ' and fourth captions differ, matching its BE and BFE columns.
                        Case 4
                            'TWOSIDED DESIGN WITH NONBINDING FUTILITY BOUNDARY
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            'NDZ2  NMaxZ2 NMinZ2 EZ2   EZ2H  PastZ  PBTZ  NCutZ
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                        Case 5, 6
                            ' As with design 2, design 5 forces the upper-side setting; the test
                            ' right after it then picks the order of the two group captions.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                ' With AlternativeHypo 2, caption 1120710 comes first and 1120747
                                ' last; any other setting swaps the two.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                            End If
                            'LOWER RANGE MADE TO BE THE SAME DIMENSION AS ZFE(K) SO THAT VALUES HAVE AN OBS.
                            'UPPER RANGE MADE TO BE THE SAME DIMENSION AS STR(NDZ) SO IT HAS AN OBSERVATION.
                            AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            'NDZ      NMAXZ     NMINZ     EZ       EPZ      EZH      EPZH      PA       PBT      PC      PD     NCUTZ
                            AutoReportModule.SetElevenTabs(ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                            ' The helper gets the count 11, eleven positions and eleven flags. The
                            ' next row's 10 captions line up with the 10 values each design 5, 6,
                            ' 8 or 9 row appends, and caption 828110 appears twice, once per half
                            ' of the table.
                            AutoReportModule.ApplyRulerJustifications(ruler, _report)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                        ' Design 7 writes the same captions as design 4; the only ruler difference
                        ' is the eighth tab position, 6.15 here against 6.35 there.
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            'NDZ2  NMaxZ2 NMinZ2 EZ2   EZ2H  PastZ  PBTZ  NCutZ
                            AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _report)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

                        Case 8, 9
                            ' Designs 8 and 9 produce the same header as designs 5 and 6, and
                            ' design 8 forces AlternativeHypo to 2 in the same way.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
                            End If
                            'LOWER RANGE MADE TO BE THE SAME DIMENSION AS ZFE(K) SO THAT VALUES HAVE AN OBS.
                            'UPPER RANGE MADE TO BE THE SAME DIMENSION AS STR(NDZ) SO IT HAS AN OBSERVATION.
                            AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _report)
                            'NDZ      NMAXZ     NMINZ     EZ       EPZ      EZH      EPZH      PA       PBT      PC      PD     NCUTZ
                            AutoReportModule.SetElevenTabs(ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(ruler, _report)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
                    End Select
                End If

                ' Counted before the row is built. After the first pass this count alone keeps the
                ' header from repeating, and on return it equals the number of rows.
                lineCount += 1

                ' The mark goes only on the last row of the table for the final look, and only
                ' when LookCount also equals _groupIndex. E.g. LookCount 3, _groupIndex 3 and
                ' lookIndex 3 mark row 3, while lookIndex 2 marks no row.
                If lookIndex = LookCount And look = LookCount And LookCount = _groupIndex Then
                    finalMark = StringTable.ReadString(195739)
                Else
                    finalMark = ""
                End If
                ' A fresh 21-slot array per row, so a slot this row skips is Nothing rather than
                ' the previous row's value. An example is column 1 when the reported look's Z
                ' equals -1.7E+308. Slots 0 to 9 are the ones used.
                _rowValues = New Object(20) {}
                ' Row branch for the same design code as the header; each branch must fill every
                ' slot its AppendValues call passes.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside With, .Z, .BE and the other dotted members belong to the reported
                        ' look lookIndex, while _looks(look).Z is the observed Z of the row's
                        ' look. Every row's boundaries therefore come from the reported look's
                        ' arrays, indexed by look.
                        With _looks(lookIndex)
                            ' Slot 0 is the row's look number as text, starting at 1.
                            _rowValues(0) = look.ToString()
                            ' For AlternativeHypo 2 the p-values are upper tail, 1 - NormalCdf(x);
                            ' for any other value they are lower tail, NormalCdf(x).
                            If _looks(0).AlternativeHypo = 2 Then
                                ' If the reported look's own Z equals -1.7E+308, the observed
                                ' column stays empty for every row. Otherwise a row Z equal to
                                ' that value is formatted as it is with _fileName, and any other Z
                                ' becomes a p-value.
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        ' Example: Z 1.96 gives 1 - NormalCdf(1.96), about 0.025,
                                        ' formatted with _legendText.
                                        _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(look).Z), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.HiBndZ(look)
                                ' A bound equal to _missingValue or its negative is not converted;
                                ' the value -1.7E+308 is formatted with _fontName instead, so the
                                ' column shows that format's rendering.
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    ' Example: HiBndZ 2.0 gives 1 - NormalCdf(2.0), about 0.0228;
                                    ' a larger bound gives a smaller p-value.
                                    _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        ' Lower-tail version for other AlternativeHypo values: Z
                                        ' -1.96 gives NormalCdf(-1.96), about 0.025.
                                        _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(look).Z), _legendText)
                                    End If
                                End If
                                ' Lower-side mirror: the LoBndZ array is read and its p-value is
                                ' NormalCdf(bound), e.g. -2.0 gives about 0.0228.
                                Dim bound As Double = .BE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            End If
                            ' finalMark is prefixed to the formatted actual information
                            ' proportion, so only the marked row differs in this column.
                            _rowValues(3) = finalMark + ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsFormat)
                            ' The decision starts as caption 1119611. It is replaced only when the
                            ' row's Z crosses the boundary, and cleared when that Z equals
                            ' -1.7E+308.
                            Dim decision As String = StringTable.ReadString(1119611)

                            If _looks(look).Z = -1.7E+308 Then
                                decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' The comparison is strict, so a Z exactly on the bound keeps the
                                ' default label. Example: Z 2.5 against HiBndZ 2.0 lies beyond the
                                ' bound, so 1119628 is used.
                                If _looks(look).Z > .BE.HiBndZ(look) Then decision = StringTable.ReadString(1119628)
                            Else
                                ' Lower side: the label changes only when Z is strictly below
                                ' LoBndZ.
                                If _looks(look).Z < .BE.LoBndZ(look) Then decision = StringTable.ReadString(1119628)
                            End If
                            _rowValues(4) = decision
                            ' For looks after the reported one, the observed p-value and the
                            ' decision are blanked while the boundary column stays. Example:
                            ' lookIndex 2 with LookCount 4 blanks those cells in rows 3 and 4.
                            If (lookIndex < look) Then
                                _rowValues(1) = ""
                                _rowValues(4) = ""
                            End If
                            ' Timing is kept in slot 8, although only six values are passed; the
                            ' call below places it fourth, between the boundary and the
                            ' information columns.
                            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(look), _authorName)
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(8), 0, _rowValues(3), 0, _rowValues(4), 0, _report, "", 0)
                        End With

                    Case 2, 3
                        With _looks(lookIndex)
                            _rowValues(0) = look.ToString()
                            ' Designs 2 and 3 report two boundary sets, BE and BH, on opposite
                            ' sides. Design 2 sets the shared design entry again on every row,
                            ' with the same persistent effect as in the header.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                Else
                                    ' The observed p-value uses Abs(Z), so the sign does not
                                    ' matter: Z -2.2 and Z 2.2 both give 1 - NormalCdf(2.2), about
                                    ' 0.0139.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                End If
                            End If
                            ' With AlternativeHypo 2, slot 2 is the upper-tail value of BE.HiBndZ
                            ' and slot 3 the lower-tail value of BH.LoBndZ. Otherwise BE.LoBndZ is
                            ' taken in the lower tail and BH.HiBndZ in the upper tail, so each
                            ' bound's p-value is taken in its own direction.
                            If _looks(0).AlternativeHypo = 2 Then
                                Dim bound As Double = .BE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                ' bound is reused for the second set; the missing-value test is
                                ' repeated because each array can hold the marker independently of
                                ' the other.
                                bound = .BH.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    ' Example: a BH lower bound of -2.5 gives NormalCdf(-2.5),
                                    ' about 0.0062.
                                    _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            Else
                                ' Mirror of the branch above, with the sides of both boundary sets
                                ' exchanged.
                                Dim bound As Double = .BE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BH.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            End If

                            ' Slots shift by one compared with design 1 because there are two
                            ' boundary columns: information goes to slot 4 and the decision to
                            ' slot 5.
                            _rowValues(4) = finalMark + ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsFormat)
                            Dim decision As String = StringTable.ReadString(1119611)

                            If _looks(look).Z = -1.7E+308 Then
                                decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' BE is tested first, so a Z beyond both bounds gets 1119679. That
                                ' case is possible only if BH.LoBndZ lies above BE.HiBndZ. A Z
                                ' between the two bounds keeps the default 1119611.
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119679)
                                ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119716)
                                End If
                            Else
                                ' Lower-side order: BE.LoBndZ is tested first, then BH.HiBndZ,
                                ' with the same two labels.
                                If _looks(look).Z < .BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119679)
                                ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119716)
                                End If
                            End If

                            _rowValues(5) = decision
                            ' Future looks blank slot 1 and the decision slot 5; both boundary
                            ' slots remain.
                            If (lookIndex < look) Then
                                _rowValues(1) = ""
                                _rowValues(5) = ""
                            End If
                            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(look), _authorName)
                            ' Column order: look, observed p, the two boundaries, timing from slot
                            ' 8, information, decision.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)
                        End With

                    Case 4
                        With _looks(lookIndex)
                            _rowValues(0) = look.ToString()
                            ' Design 4 pairs BE with BFE on the same tail: for AlternativeHypo 2
                            ' both use 1 - NormalCdf, and for other values both use NormalCdf. In
                            ' designs 2 and 3 the two sets sit on opposite tails. The observed
                            ' p-value here keeps the sign of Z.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(look).Z), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                ' BFE takes the lower array when BE takes the upper one, yet its
                                ' value still uses the upper tail; e.g. LoBndZ 0.5 gives 1 -
                                ' NormalCdf(0.5), about 0.31.
                                bound = .BFE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(look).Z), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                ' Mirror: BFE.HiBndZ with NormalCdf, e.g. -0.5 gives about 0.31.
                                bound = .BFE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            End If

                            ' Same slot layout as designs 2 and 3: information in slot 4, decision
                            ' in slot 5, timing in slot 8.
                            _rowValues(4) = finalMark + ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsFormat)
                            Dim decision As String = StringTable.ReadString(1119611)

                            If _looks(look).Z = -1.7E+308 Then
                                decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Crossing the BE bound is tested first and gives 1119753.
                                ' Otherwise a Z short of the BFE bound gives 1119786, and a Z
                                ' between the two keeps 1119611. Example with HiBndZ 2.5 and
                                ' BFE.LoBndZ 0.5: Z 3.0 gives 1119753, Z 0.2 gives 1119786, and Z
                                ' 1.0 keeps the default.
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            Else
                                ' Lower-side version: beyond means below BE.LoBndZ, and short of
                                ' BFE means above BFE.HiBndZ.
                                If _looks(look).Z < .BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            End If

                            _rowValues(5) = decision
                            If (lookIndex < look) Then
                                _rowValues(1) = ""
                                _rowValues(5) = ""
                            End If
                            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(look), _authorName)
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)
                        End With

                    Case 5, 6
                        With _looks(lookIndex)
                            _rowValues(0) = look.ToString()
                            ' Designs 5 and 6 show four boundary sets, BE, BFE, BH and BFH, in two
                            ' halves of three columns each; design 5 forces AlternativeHypo 2 in
                            ' the shared design entry.
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        ' First half: the observed p-value 1 - NormalCdf(|Z|) next
                                        ' to the BE and BFE bounds, both given as upper-tail
                                        ' values.
                                        _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                ' The second half repeats the observed value as its complement
                                ' NormalCdf(|Z|), so for a converted Z slots 1 and 4 add to 1;
                                ' e.g. |Z| 2.2 gives about 0.0139 and 0.9861.
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                ' BH and BFH are shown as lower-tail values, NormalCdf(bound), the
                                ' opposite tail to BE and BFE in the first half.
                                bound = .BH.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFH.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            Else
                                ' Other AlternativeHypo values swap the tails. The first half
                                ' becomes NormalCdf(|Z|) with BE.LoBndZ and BFE.HiBndZ, and the
                                ' second half becomes 1 - NormalCdf(|Z|) with BH.HiBndZ and
                                ' BFH.LoBndZ.
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                bound = .BH.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                ' BFH.LoBndZ in the upper tail, paired with BH.HiBndZ in the
                                ' second half.
                                bound = .BFH.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            End If

                            ' With six value slots before it, information moves to slot 7, the
                            ' decision to slot 8 and timing to slot 9.
                            _rowValues(7) = finalMark + ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsFormat)
                            Dim decision As String = StringTable.ReadString(1119611)

                            ' Default 1119611, cleared for a Z of -1.7E+308. The order of the
                            ' tests below decides which label a Z gets when it crosses several
                            ' bounds.
                            If _looks(look).Z = -1.7E+308 Then
                                decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Upper-side chain. A Z above BFH.HiBndZ is checked against BE,
                                ' then BFE: above BE.HiBndZ gives 1132169, below BFE.LoBndZ gives
                                ' 1132200, otherwise 1132231. Example bounds: BE.Hi 2.5, BFE.Lo
                                ' 0.5, BH.Lo -2.5, BFH.Hi -0.5. With these, Z 3.0 gives 1132169, Z
                                ' 1.0 gives 1132231 and Z 0.2 gives 1132200.
                                If _looks(look).Z > .BFH.HiBndZ(look) Then
                                    If _looks(look).Z > .BE.HiBndZ(look) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    If _looks(look).Z < .BH.LoBndZ(look) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1132316)
                                ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1132343)
                                End If
                            Else
                                ' Lower-side chain with every comparison mirrored. BFH.LoBndZ,
                                ' BE.LoBndZ, BFE.HiBndZ and BH.HiBndZ take the places of their
                                ' upper counterparts, and the same labels come in the same order.
                                If _looks(look).Z < .BFH.LoBndZ(look) Then
                                    If _looks(look).Z < .BE.LoBndZ(look) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                    If _looks(look).Z > .BH.HiBndZ(look) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1132316)
                                ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1132343)
                                End If
                            End If

                            _rowValues(8) = decision
                            ' Future looks blank both observed columns, slots 1 and 4, and the
                            ' decision in slot 8.
                            If (lookIndex < look) Then
                                _rowValues(1) = ""
                                _rowValues(4) = ""
                                _rowValues(8) = ""
                            End If
                            _rowValues(9) = ListSamples.FormatNumberValue(.TimeVal(look), _authorName)
                            ' Column order: look, the three first-half values, the three
                            ' second-half values, timing from slot 9, information from slot 7,
                            ' decision from slot 8.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(9), 0, _rowValues(7), 0, _rowValues(8), 0, _report, "", 0)
                        End With

                    'WITHOUT INTERIM BETA BOUNDARY
                    Case 7
                        ' Row code matches design 4 step for step; of the two designs, only the
                        ' header ruler differs.
                        With _looks(lookIndex)
                            _rowValues(0) = look.ToString()
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(look).Z), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(look).Z), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            End If

                            _rowValues(4) = finalMark + ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsFormat)
                            Dim decision As String = StringTable.ReadString(1119611)

                            If _looks(look).Z = -1.7E+308 Then
                                decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(look).Z < .BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1119753)
                                ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1119786)
                                End If
                            End If
                            _rowValues(5) = decision
                            If (lookIndex < look) Then
                                _rowValues(1) = ""
                                _rowValues(5) = ""
                            End If
                            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(look), _authorName)
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)
                        End With

                    Case 8, 9
                        With _looks(lookIndex)
                            _rowValues(0) = look.ToString
                            ' Designs 8 and 9 repeat the row code of designs 5 and 6 step for
                            ' step, with design 8 forcing AlternativeHypo 2. A change to one
                            ' pair's columns or decision chain needs the same change in the other
                            ' pair.
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                bound = .BH.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFH.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                Dim bound As Double = .BE.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFE.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                If .Z <> -1.7E+308 Then
                                    If _looks(look).Z = -1.7E+308 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(look).Z, _fileName)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Abs(_looks(look).Z)), _legendText)
                                    End If
                                End If
                                bound = .BH.HiBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                                bound = .BFH.LoBndZ(look)
                                If bound = _missingValue Or bound = -_missingValue Then
                                    _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _fontName)
                                Else
                                    _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(bound), _legendText)
                                End If
                            End If

                            _rowValues(7) = finalMark + ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsFormat)
                            Dim decision As String = StringTable.ReadString(1119611)

                            ' Same decision chain as designs 5 and 6, with the same dependence on
                            ' the order of the tests.
                            If _looks(look).Z = -1.7E+308 Then
                                decision = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(look).Z > .BFH.HiBndZ(look) Then
                                    If _looks(look).Z > .BE.HiBndZ(look) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    If _looks(look).Z < .BH.LoBndZ(look) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1132316)
                                ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1132343)
                                End If
                            Else
                                If _looks(look).Z < .BFH.LoBndZ(look) Then
                                    If _looks(look).Z < .BE.LoBndZ(look) Then
                                        decision = StringTable.ReadString(1132169)
                                    ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                        decision = StringTable.ReadString(1132200)
                                    Else
                                        decision = StringTable.ReadString(1132231)
                                    End If
                                ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                    If _looks(look).Z > .BH.HiBndZ(look) Then
                                        decision = StringTable.ReadString(1132258)
                                    Else
                                        decision = StringTable.ReadString(1132289)
                                    End If
                                ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                                    decision = StringTable.ReadString(1132316)
                                ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                                    decision = StringTable.ReadString(1132343)
                                End If
                            End If

                            _rowValues(8) = decision
                            If (lookIndex < look) Then
                                _rowValues(1) = ""
                                _rowValues(4) = ""
                                _rowValues(8) = ""
                            End If
                            ' Timing again goes in slot 9 and is passed before information and
                            ' decision, as in designs 5 and 6.
                            _rowValues(9) = ListSamples.FormatNumberValue(.TimeVal(look), _authorName)
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(9), 0, _rowValues(7), 0, _rowValues(8), 0, _report, "", 0)
                        End With
                End Select
            Next

            ' Footer only for the final look when LookCount equals _groupIndex, the same condition
            ' that put finalMark on the last row.
            If lookIndex = LookCount And LookCount = _groupIndex Then
                Dim ratioLabel As String = StringTable.ReadString(1120034)
                ' Ratio of the last look's information at index LookCount to the design entry's
                ' value at the same index; e.g. 110 over 100 gives 1.1. The division is on Double,
                ' so a zero denominator yields infinity or NaN instead of an exception.
                Dim infoRatio As Double = _looks(LookCount).InfoVal(LookCount) / _looks(0).InfoVal(LookCount)
                ' The ratio is formatted with _propsFormat, the same format as the information
                ' column, and placed between two table strings.
                AutoReportModule.AddFooterText(ratioLabel + ListSamples.FormatNumberValue(infoRatio, _propsFormat) + StringTable.ReadString(201514), 0, _report, 0)
            End If
            ' Runs on every call, including when LookCount is below 1 and no rows were written,
            ' applying the keep-together layout to everything added to _report above.
            AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

    End Class
End Namespace
