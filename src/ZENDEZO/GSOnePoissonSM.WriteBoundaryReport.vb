' Builds one table in the report _heReport for the _lookTypes entry chosen by rowIdx, with one row
' for each look from 1 to LookCount. On the first pass of the loop it writes the title, the header
' fields, and the caption rows and ruler for the GSDesign value of entry 0. On each pass whose
' design matches a case, it fills _rowBuffer and appends it. Bound cells are read from the arrays
' of the rowIdx entry, indexed by row, and observed values from each row's own entry; rows after
' rowIdx show bounds only. The method also changes shared state: it can set AlternativeHypo on
' entry 0, and it resets one element of a BE array.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM
    ''' <summary>
    ''' Appends the table for entry rowIdx and returns in rowCount the number of loop passes:
    ''' LookCount when that is at least 1, otherwise 0. rowIdx has two roles: it indexes _lookTypes,
    ''' and it is the last row whose Z-derived cells are kept.
    ''' </summary>
    Private Sub WriteBoundaryReport(rowIdx As Integer, ByRef rowCount As Integer)

        ' Passed to SetTabs or SetNineTabs together with the tab positions, then passed to
        ' ApplyRulerJustifications. Within each design branch those two calls must stay in that
        ' order.
        Dim RulerType As Reporting2.RulerType
        ' Zeroing the caller-visible count here also makes sure the header block runs on the first
        ' pass.
        rowCount = 0
        Dim finalMark As String
        ' Stays 0 only until the header has been written once; together with rowCount it limits
        ' the header to a single pass.
        Dim startgs As Integer = 0
        ' Changes shared state: element 0 of BE's LoSpentCum array on entry rowIdx is set to 0 on
        ' every call, before any row is written.
        _lookTypes(rowIdx).BE.LoSpentCum(0) = 0
        ' Despite its name, this variable holds whichever bound is being shown at the moment:
        ' upper or lower, from BE, BH, BFE or BFH. Each value is checked and formatted before the
        ' next assignment overwrites it.
        Dim UpperEfficacyBound As Double
        Dim penn_str_2 As String
        Dim cumspent_str As String

        ' One pass per look, 1 through LookCount. If LookCount is below 1 the body never runs, so
        ' no header or row is written, but the footer test and the layout call below still run.
        For row As Integer = 1 To LookCount

            ' rowCount is 0 only before its first increment, and startgs is set to 1 inside, so
            ' this block runs once, on the pass with row = 1. Or evaluates both sides, which does
            ' no harm because both are plain comparisons.
            If rowCount = 0 Or startgs = 0 Then
                startgs = 1

                ' The title is a table string with rowIdx appended in decimal; for example, rowIdx
                ' = 3 gives that string followed by 3.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & rowIdx.ToString(), 0, _heReport)

                ' This value comes from the rowIdx entry at position rowIdx and is formatted with
                ' _deltaFormat. The header fields below read entry 0 instead.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0,
                                          ListSamples.FormatNumberValue(_lookTypes(rowIdx).InfoMaxVal(rowIdx), _deltaFormat), 0, _heReport, 3)

                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _lookTypes(0).AltHypoStr, 0, _heReport, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _lookTypes(0).NIM, 0, _heReport, 3)

                ' Entry 0 is passed whole, so its state at this point, including any
                ' AlternativeHypo change made by an earlier call, is what AddBindingRules
                ' receives.
                Call PlotFrameLayout.AddBindingRules(_lookTypes(0), _heReport)

                ' This footer text is added while the header is built, before any table row. The
                ' closing footer near the end is separate and conditional.
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _heReport, 0)

                ' Caption rows and ruler are chosen per design group: 1; 2 and 3; 4; 5 and 6; 7; 8
                ' and 9. Any other GSDesign value writes no caption or ruler here, and the row
                ' Select below then writes no cells either.
                Select Case _lookTypes(0).GSDesign
                Case 1
                    ' Seven tab stops, each followed by a matching value in the second group; rows
                    ' of design 1 append five cells.
                    Call AutoReportModule.SetTabs(RulerType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                    Call AutoReportModule.ApplyRulerJustifications(RulerType, _heReport)
                    ' In design 1 the ruler is set before both caption rows. In the other designs
                    ' it is set between the first and second caption rows.
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0,
                                                 StringTable.ReadString(193437), 0, _heReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                 StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0,
                                                 StringTable.ReadString(831137), 0, _heReport)
                Case 2, 3
                    ' Design 2 overwrites AlternativeHypo on entry 0 with 2. The change outlasts
                    ' this call, and every later read of AlternativeHypo in this method sees it,
                    ' including the caption order and tail choice below.
                    If _lookTypes(0).GSDesign = 2 Then
                        _lookTypes(0).AlternativeHypo = 2
                    End If
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0,
                                                 StringTable.ReadString(193437), 0, _heReport)
                    ' Designs 2, 3, 4 and 7 use this same nine-stop ruler, while their rows append
                    ' six cells each.
                    Call AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                    Call AutoReportModule.ApplyRulerJustifications(RulerType, _heReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                 StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0,
                                                 StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)
                ' Design 4 has the same first caption row and ruler as designs 2 and 3, but a
                ' different third and fourth caption in the last row. It does not touch
                ' AlternativeHypo.
                Case 4
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0,
                                                 StringTable.ReadString(193437), 0, _heReport)
                    Call AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                    Call AutoReportModule.ApplyRulerJustifications(RulerType, _heReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                 StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                                                 StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)
                Case 5, 6
                    If _lookTypes(0).GSDesign = 5 Then
                        _lookTypes(0).AlternativeHypo = 2
                    End If
                    ' The two captions trade places with the direction: one order when
                    ' AlternativeHypo is 2, and the same two strings swapped otherwise.
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0,
                                                     StringTable.ReadString(1120747), 0, _heReport)
                    Else
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0,
                                                     StringTable.ReadString(1120710), 0, _heReport)
                    End If
                    ' The same caption pair is written twice, once above cells 1 to 3 and once
                    ' above cells 4 to 6, the two groups of three that rows of these designs
                    ' carry.
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0,
                                                 StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0,
                                                 StringTable.ReadString(193437), 0, _heReport)
                    ' Nine stops for the nine cells that rows of designs 5, 6, 8 and 9 append. The
                    ' nine-caption row goes through InvokeWithArguments rather than Invoke.
                    Call AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                    Call AutoReportModule.ApplyRulerJustifications(RulerType, _heReport)
                    Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                 StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0,
                                                 StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0,
                                                 StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0,
                                                 StringTable.ReadString(831137), 0, _heReport)
                Case 7
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0,
                                                 StringTable.ReadString(193437), 0, _heReport)
                    Call AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                    Call AutoReportModule.ApplyRulerJustifications(RulerType, _heReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                 StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                                                 StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heReport)
                ' Designs 8 and 9 repeat the header steps of 5 and 6 exactly, including design 8
                ' setting AlternativeHypo on entry 0 to 2.
                Case 8, 9
                    If _lookTypes(0).GSDesign = 8 Then
                        _lookTypes(0).AlternativeHypo = 2
                    End If
                    If _lookTypes(0).AlternativeHypo = 2 Then
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0,
                                                     StringTable.ReadString(1120747), 0, _heReport)
                    Else
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0,
                                                     StringTable.ReadString(1120710), 0, _heReport)
                    End If
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0,
                                                 StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0,
                                                 StringTable.ReadString(193437), 0, _heReport)
                    Call AutoReportModule.SetNineTabs(RulerType, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                    Call AutoReportModule.ApplyRulerJustifications(RulerType, _heReport)
                    Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                 StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0,
                                                 StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0,
                                                 StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0,
                                                 StringTable.ReadString(831137), 0, _heReport)
                End Select
            End If

            ' Incremented on every pass, including passes whose GSDesign matches no case and
            ' appends nothing. The returned count is therefore the number of looks visited.
            rowCount = rowCount + 1

            ' The marker goes only on the last row of the table for the last look, and only when
            ' LookCount equals _currentStage. For example, with LookCount = 4, _currentStage = 4
            ' and rowIdx = 4, row 4 is marked; with rowIdx = 3 or _currentStage = 3, nothing is
            ' marked.
            If rowIdx = LookCount And row = LookCount And LookCount = _currentStage Then
                finalMark = StringTable.ReadString(195739)
            Else
                finalMark = ""
            End If

            ' A fresh 21-slot buffer on each pass. ReDim without Preserve resets every element, so
            ' a cell this pass skips is left empty rather than keeping the previous row's text.
            ' Column 1 is skipped, for example, when the rowIdx entry's Z is -1.7E+308.
            ReDim _rowBuffer(20)

            ' Same design split as the header. Inside each With, an unqualified .Z or .BE refers
            ' to the rowIdx entry, while _lookTypes(row) reads the entry for the current look.
            Select Case _lookTypes(0).GSDesign
                Case 1
                    With _lookTypes(rowIdx)
                        _rowBuffer(0) = row.ToString()
                        ' AlternativeHypo = 2 selects upper-tail values, 1 - NormalCdf(x), against
                        ' HiBndZ; any other value selects NormalCdf(x) against LoBndZ. For Z =
                        ' 1.96 the upper tail gives about 0.025, and for Z = -1.96 the lower tail
                        ' gives the same.
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            ' Column 1 is filled only when the rowIdx entry's own Z is not
                            ' -1.7E+308. When a row's Z equals that value it is never passed to
                            ' NormalCdf; it is formatted as it stands, with _colorScheme instead
                            ' of _languageCode.
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_lookTypes(row).Z), _languageCode)
                                End If
                            End If
                            ' A bound equal to _missingValue or its negation is not converted; the
                            ' cell gets -1.7E+308 formatted with _errorMessage. The test is exact
                            ' equality, so any other value, however close, goes through NormalCdf.
                            UpperEfficacyBound = .BE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                ' For example, HiBndZ(row) = 2.0 is shown as 1 - NormalCdf(2.0),
                                ' about 0.0228.
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_lookTypes(row).Z), _languageCode)
                                End If
                            End If
                            ' The lower-tail branch follows the same steps as above, using LoBndZ
                            ' and plain NormalCdf without the complement.
                            UpperEfficacyBound = .BE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        End If
                        ' Column 3 joins the final-look marker, which is empty on every other row,
                        ' with this look's InfoPropsAct formatted with _propsActText.
                        _rowBuffer(3) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(row), _propsActText)
                        ' The outcome text starts as the default string. It is cleared when the
                        ' row's Z is -1.7E+308, and replaced only when Z strictly passes a bound.
                        penn_str_2 = StringTable.ReadString(1119611)
                        If _lookTypes(row).Z = -1.7E+308 Then
                            penn_str_2 = ""
                        Else
                            If _lookTypes(0).AlternativeHypo = 2 Then
                                ' The comparison is strict: with HiBndZ(row) = 2.3, Z = 2.5
                                ' selects the crossing text, while Z = 2.3 exactly keeps the
                                ' default. The bound is compared as stored, without the
                                ' _missingValue test used for display.
                                If _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119628)
                                End If
                            Else
                                If _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119628)
                                End If
                            End If
                        End If
                        _rowBuffer(4) = penn_str_2

                        ' For looks after rowIdx, the Z-derived cells are blanked after being
                        ' computed, so those rows show only the look number, bounds and
                        ' InfoPropsAct cell.
                        If rowIdx < row Then
                            _rowBuffer(1) = ""
                            _rowBuffer(4) = ""
                        End If

                        ' Design 1 sends five cells, columns 0 to 4, each paired with 0.
                        Call AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0,
                                                           _rowBuffer(4), 0, _heReport, "", 0)
                    End With

                ' Design 2 sets AlternativeHypo on entry 0 to 2 again on every row pass; the
                ' header block already did so on the first pass.
                Case 2, 3
                    With _lookTypes(rowIdx)
                        _rowBuffer(0) = row.ToString()
                        If _lookTypes(0).GSDesign = 2 Then
                            _lookTypes(0).AlternativeHypo = 2
                        End If

                        If .Z <> -1.7E+308 Then
                            If _lookTypes(row).Z = -1.7E+308 Then
                                _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                            Else
                                ' Column 1 uses the absolute value and the upper tail in both
                                ' directions, so Z = -2.0 and Z = 2.0 both give 1 -
                                ' NormalCdf(2.0), about 0.0228.
                                _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                            End If
                        End If

                        ' Each row shows two bounds, BE in column 2 and BH in column 3, taken from
                        ' opposite sides. With AlternativeHypo = 2 these are BE's HiBndZ and BH's
                        ' LoBndZ; otherwise BE's LoBndZ and BH's HiBndZ. Each bound has its own
                        ' tail transform.
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            UpperEfficacyBound = .BE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            UpperEfficacyBound = .BH.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        Else
                            UpperEfficacyBound = .BE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            UpperEfficacyBound = .BH.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        End If

                        _rowBuffer(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(row), _propsActText)
                        penn_str_2 = StringTable.ReadString(1119611)
                        If _lookTypes(row).Z = -1.7E+308 Then
                            penn_str_2 = ""
                        Else
                            ' BE is tested first, so when Z passes both the BE and BH bounds the
                            ' BE text wins. A Z between the two bounds keeps the default.
                            If _lookTypes(0).AlternativeHypo = 2 Then
                                If _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119679)
                                ElseIf _lookTypes(row).Z < .BH.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119716)
                                End If
                            Else
                                If _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119679)
                                ElseIf _lookTypes(row).Z > .BH.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        _rowBuffer(5) = penn_str_2
                        ' In this design, column 5 holds the outcome and column 4 the InfoPropsAct
                        ' cell. Columns 1 and 5 are blanked for looks after rowIdx.
                        If rowIdx < row Then
                            _rowBuffer(1) = ""
                            _rowBuffer(5) = ""
                        End If

                        Call AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0,
                                                           _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)
                    End With

                ' Design 4 leaves AlternativeHypo as entry 0 already holds it.
                Case 4
                    With _lookTypes(rowIdx)
                        _rowBuffer(0) = row.ToString()
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_lookTypes(row).Z), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            ' In this branch BFE's LoBndZ, on the side opposite BE, also goes
                            ' through 1 - NormalCdf. The lower branch below uses plain NormalCdf
                            ' for both bounds.
                            UpperEfficacyBound = .BFE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_lookTypes(row).Z), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        End If

                        _rowBuffer(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(row), _propsActText)
                        penn_str_2 = StringTable.ReadString(1119611)
                        If _lookTypes(row).Z = -1.7E+308 Then
                            penn_str_2 = ""
                        Else
                            ' BE is checked first, then BFE on the opposite side, each with a
                            ' strict comparison and its own text. Z passing neither keeps the
                            ' default.
                            If _lookTypes(0).AlternativeHypo = 2 Then
                                If _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119753)
                                ElseIf _lookTypes(row).Z < .BFE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119753)
                                ElseIf _lookTypes(row).Z > .BFE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowBuffer(5) = penn_str_2

                        If rowIdx < row Then
                            _rowBuffer(1) = ""
                            _rowBuffer(5) = ""
                        End If

                        Call AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0,
                                                           _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)
                    End With

                ' Nine cells per row: the look number; a Z value with the BE and BFE bounds in
                ' columns 1 to 3; a second Z value with the BH and BFH bounds in columns 4 to 6;
                ' InfoPropsAct in 7; and the outcome in 8.
                Case 5, 6
                    With _lookTypes(rowIdx)
                        _rowBuffer(0) = row.ToString()
                        If _lookTypes(0).GSDesign = 5 Then
                            _lookTypes(0).AlternativeHypo = 2
                        End If

                        If _lookTypes(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    ' Both Z cells use |Z|, so the sign of Z does not change
                                    ' columns 1 and 4 in designs 5, 6, 8 and 9.
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            ' Column 4 uses the other tail of the same |Z| as column 1, so the two
                            ' add up to 1. For Z = 1.5 with AlternativeHypo = 2, column 1 is about
                            ' 0.0668 and column 4 about 0.9332.
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If

                            ' In this branch the BH and BFH cells use plain NormalCdf, the reverse
                            ' of the BE and BFE cells above.
                            UpperEfficacyBound = .BH.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFH.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        Else
                            ' This branch mirrors the one above: BE and BFE use LoBndZ and HiBndZ
                            ' with NormalCdf, while |Z| in column 4 and the BH and BFH bounds use
                            ' 1 - NormalCdf.
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BH.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFH.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        End If

                        ' Column 7 and the default outcome follow the same rules as in the simpler
                        ' designs, placed further right.
                        _rowBuffer(7) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(row), _propsActText)
                        penn_str_2 = StringTable.ReadString(1119611)
                        If _lookTypes(row).Z = -1.7E+308 Then
                            penn_str_2 = ""
                        Else
                            ' A nested tree with strict comparisons. For example, with
                            ' AlternativeHypo = 2, BE Hi 2.5, BFE Lo 0.5, BH Lo -2.5 and BFH Hi
                            ' -0.5: Z = 3.0 passes BFH and BE and takes the first text. Z = 0.0
                            ' passes BFH and is under BFE, taking the second. Z = 1.0 passes BFH
                            ' only, taking the third. Z = -3.0 fails BFH and is under BFE and BH,
                            ' taking the fourth.
                            If _lookTypes(0).AlternativeHypo = 2 Then
                                If _lookTypes(row).Z > .BFH.HiBndZ(row) Then
                                    If _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119819)
                                    ElseIf _lookTypes(row).Z < .BFE.LoBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119866)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _lookTypes(row).Z < .BFE.LoBndZ(row) Then
                                    If _lookTypes(row).Z < .BH.LoBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119950)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _lookTypes(row).Z < .BH.LoBndZ(row) Then
                                    ' This text and the BE text below are reached only when Z
                                    ' neither exceeds BFH's HiBndZ nor falls below BFE's LoBndZ.
                                    ' BH is checked before BE.
                                    penn_str_2 = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' Mirror of the tree above for the other direction: each
                                ' comparison flips and Lo and Hi bounds swap, with the same texts
                                ' for the matching outcomes.
                                If _lookTypes(row).Z < .BFH.LoBndZ(row) Then
                                    If _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119819)
                                    ElseIf _lookTypes(row).Z > .BFE.HiBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119866)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _lookTypes(row).Z > .BFE.HiBndZ(row) Then
                                    If _lookTypes(row).Z > .BH.HiBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119950)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _lookTypes(row).Z > .BH.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowBuffer(8) = penn_str_2

                        ' Both Z-derived cells, columns 1 and 4, and the outcome in column 8 are
                        ' blanked for looks after rowIdx.
                        If rowIdx < row Then
                            _rowBuffer(1) = ""
                            _rowBuffer(4) = ""
                            _rowBuffer(8) = ""
                        End If

                        ' Nine cells, columns 0 to 8, each paired with 0.
                        Call AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0,
                                                           _rowBuffer(4), 0, _rowBuffer(5), 0,
                                                           _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _heReport, "", 0)
                    End With

                ' Design 7 repeats design 4 step for step, including leaving AlternativeHypo
                ' untouched.
                Case 7
                    With _lookTypes(rowIdx)
                        _rowBuffer(0) = row.ToString()
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_lookTypes(row).Z), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_lookTypes(row).Z), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If

                            UpperEfficacyBound = .BFE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        End If

                        _rowBuffer(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(row), _propsActText)
                        penn_str_2 = StringTable.ReadString(1119611)
                        If _lookTypes(row).Z = -1.7E+308 Then
                            penn_str_2 = ""
                        Else
                            If _lookTypes(0).AlternativeHypo = 2 Then
                                If _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119753)
                                ElseIf _lookTypes(row).Z < .BFE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119753)
                                ElseIf _lookTypes(row).Z > .BFE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowBuffer(5) = penn_str_2

                        If rowIdx < row Then
                            _rowBuffer(1) = ""
                            _rowBuffer(5) = ""
                        End If

                        Call AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0,
                                                           _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)
                    End With

                ' Designs 8 and 9 repeat the row steps of 5 and 6 exactly, with design 8 setting
                ' AlternativeHypo to 2 on each pass.
                Case 8, 9
                    With _lookTypes(rowIdx)
                        _rowBuffer(0) = row.ToString()
                        If _lookTypes(0).GSDesign = 8 Then
                            _lookTypes(0).AlternativeHypo = 2
                        End If
                        If _lookTypes(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If

                            UpperEfficacyBound = .BE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            UpperEfficacyBound = .BFE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            ' As in designs 5 and 6, the second Z cell takes the other tail of
                            ' |Z|, so columns 1 and 4 add up to 1.
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If
                            UpperEfficacyBound = .BH.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            UpperEfficacyBound = .BFH.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If
                            UpperEfficacyBound = .BE.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            UpperEfficacyBound = .BFE.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _lookTypes(row).Z = -1.7E+308 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(_lookTypes(row).Z, _colorScheme)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_lookTypes(row).Z)), _languageCode)
                                End If
                            End If
                            UpperEfficacyBound = .BH.HiBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                            UpperEfficacyBound = .BFH.LoBndZ(row)
                            If (UpperEfficacyBound = _missingValue) Or (UpperEfficacyBound = -_missingValue) Then
                                _rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _errorMessage)
                            Else
                                _rowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(UpperEfficacyBound), _languageCode)
                            End If
                        End If

                        _rowBuffer(7) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(row), _propsActText)
                        penn_str_2 = StringTable.ReadString(1119611)
                        If _lookTypes(row).Z = -1.7E+308 Then
                            penn_str_2 = ""
                        Else
                            If _lookTypes(0).AlternativeHypo = 2 Then
                                If _lookTypes(row).Z > .BFH.HiBndZ(row) Then
                                    If _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119819)
                                    ElseIf _lookTypes(row).Z < .BFE.LoBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119866)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _lookTypes(row).Z < .BFE.LoBndZ(row) Then
                                    If _lookTypes(row).Z < .BH.LoBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119950)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _lookTypes(row).Z < .BH.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(row).Z > .BE.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119679)
                                End If
                            Else
                                If _lookTypes(row).Z < .BFH.LoBndZ(row) Then
                                    If _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119819)
                                    ElseIf _lookTypes(row).Z > .BFE.HiBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119866)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _lookTypes(row).Z > .BFE.HiBndZ(row) Then
                                    If _lookTypes(row).Z > .BH.HiBndZ(row) Then
                                        penn_str_2 = StringTable.ReadString(1119950)
                                    Else
                                        penn_str_2 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _lookTypes(row).Z > .BH.HiBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119716)
                                ElseIf _lookTypes(row).Z < .BE.LoBndZ(row) Then
                                    penn_str_2 = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                        _rowBuffer(8) = penn_str_2
                        If rowIdx < row Then
                            _rowBuffer(1) = ""
                            _rowBuffer(4) = ""
                            _rowBuffer(8) = ""
                        End If

                        Call AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0,
                                                           _rowBuffer(4), 0, _rowBuffer(5), 0,
                                                           _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _heReport, "", 0)
                    End With
            End Select
        Next

        ' The closing footer appears only for the table of the last look at the final stage. This
        ' matches the marker condition above, without the row test.
        If rowIdx = LookCount And LookCount = _currentStage Then
            cumspent_str = StringTable.ReadString(1120034)
            ' The ratio divides InfoVal of entry LookCount at position LookCount by InfoVal of
            ' entry 0 at the same position. For example, 80 over 100 is formatted as 0.8 with
            ' _propsActText and placed between two table strings.
            Call AutoReportModule.AddFooterText(cumspent_str &
                ListSamples.FormatNumberValue(_lookTypes(LookCount).InfoVal(LookCount) / _lookTypes(0).InfoVal(LookCount), _propsActText) &
                StringTable.ReadString(201514), 0, _heReport, 0)
        End If

        ' Called on every run, even when the loop wrote nothing, so the block built above is
        ' passed to the keep-together layout with these fixed numeric settings.
        Call AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Left, True, "", "",
                                                      AutoReportModule.BlockKind.Default2, Enums._Precision.[Double],
                                                      1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
