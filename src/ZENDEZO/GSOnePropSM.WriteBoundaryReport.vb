' Writes one boundary table for the look given by currentLook into _outputBuffer: a title and
' header block, one row per look from 1 to _lookCount, an optional closing note, and a final
' keep-together layout. _looks(0) holds the design-wide settings, chiefly GSDesign and
' AlternativeHypo. GSDesign picks the column layout twice, once for the header and once for every
' row, so the two Select blocks must stay in step. Each row turns Z statistics and boundary Z
' values into NormalCdf or 1 - NormalCdf figures and picks a decision text from how Z compares
' with the bounds. The method also writes shared state: BE.LoSpentCum(0) of the current look, and
' for designs 2, 5 and 8 _looks(0).AlternativeHypo.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM
    ''' <summary>
    ''' currentLook selects the _looks element whose bound arrays (BE, BH, BFE, BFH), Z and
    ''' InfoPropsAct are read for every row; the loop index look selects a position in those arrays
    ''' and the element whose own Z is shown. rowCount is ByRef: it is reset here and ends equal to
    ''' the number of loop passes, which is _lookCount when that is at least 1, and 0 otherwise.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal currentLook As Integer, ByRef rowCount As Integer)

        ' Filled by SetTabs or SetNineTabs and then applied to the buffer; only one of those calls
        ' runs per report, chosen by GSDesign, and none runs if GSDesign is outside 1 to 9.
        Dim ruler As Reporting.Reporting2.RulerType
        ' zBound is scratch reused for every bound read in a row; marker is the prefix placed
        ' before the info column of the current row.
        Dim marker As String, headerDone As Integer, zBound As Double, look As Integer
        ' Reset so the caller gets the count for this call only, not a running total across calls.
        rowCount = 0

        ' Together with rowCount this decides when the header block is written; see the test at
        ' the top of the loop.
        headerDone = 0
        ' Sets the first entry of the current look's BE.LoSpentCum to zero before any output is
        ' written. This changes shared state that outlives the call, although nothing else in this
        ' method reads it.
        With _looks(currentLook).BE
            .LoSpentCum(0) = 0.0#
        End With
        ' Every look gets a row, including looks after currentLook, so the table always has
        ' _lookCount rows. With _lookCount below 1 the body never runs, no header is written, and
        ' only the closing steps after the loop execute.
        For look = 1 To _lookCount
            ' True only on the first pass: both variables start at 0, headerDone becomes 1 here
            ' and rowCount is incremented further down in the same pass. The header is therefore
            ' written once, above the first row.
            If rowCount = 0 Or headerDone = 0 Then
                headerDone = 1
                ' The title is a table string with the current look number appended, for example
                ' the string followed by 3 when currentLook is 3.
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1120536) + currentLook.ToString, 0, _outputBuffer)
                ' The maximum info value is read from the current look's element at index
                ' currentLook and formatted with _infoFormat, unlike the row info cells, which use
                ' _propsActFormat.
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(currentLook).InfoMaxVal(currentLook), _infoFormat), 0, _outputBuffer, 3)
                ' This line and the next read from _looks(0), the element that carries design-wide
                ' values, rather than from the current look.
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputBuffer, 3)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _outputBuffer, 3)
                ' Receives the whole _looks(0) element along with the buffer and adds its own
                ' lines to the header block.
                Reporting.PlotFrameLayout.AddBindingRules(_looks(0), _outputBuffer)
                ' This text goes into the buffer during the header pass, so it is written before
                ' any data row.
                Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1120603), 0, _outputBuffer, 0)
                ' The layout chosen here must match the row Select further down. Design 1 uses
                ' five data columns; designs 2, 3, 4 and 7 use six; designs 5, 6, 8 and 9 use
                ' nine. Any other value writes no column headings and no rows.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' The first argument is the stop count, followed by that many increasing
                        ' positions and then that many 0/1 flags. A change to the number of
                        ' columns has to keep all three in step.
                        Reporting.AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(ruler, _outputBuffer)
                        ' The first heading line leaves its first cell empty; the second line,
                        ' after the ruler is applied, carries the labels that sit over the five
                        ' data columns.
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(184868), 0, Reporting.StringTable.ReadString(193437), 0, _outputBuffer)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(905604), 0, Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, _outputBuffer)
                    Case 2, 3
                        ' Design 2 always sets AlternativeHypo to 2 in the shared _looks(0), so
                        ' the change persists after this method returns and also steers every row
                        ' branch below. Design 3 keeps whatever value is already there.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        ' The heading line is written before the ruler is set here, whereas in
                        ' design 1 the ruler comes first. Changing this order changes which tab
                        ' stops the first line uses.
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119351), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, _outputBuffer)
                        ' Nine stops with four middle flags set to 1; designs 4 and 7 repeat this
                        ' exact ruler.
                        Reporting.AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(ruler, _outputBuffer)
                        ' The six labels here match the six cells appended per row for designs 2
                        ' and 3: look, Z figure, two bound columns, info and decision.
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(1119388), 0, Reporting.StringTable.ReadString(1119409), 0, Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, _outputBuffer)
                    Case 4
                        ' Design 4 shares the ruler of designs 2 and 3 but uses different third
                        ' and fourth labels, and it never changes AlternativeHypo.
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119351), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, _outputBuffer)
                        Reporting.AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(ruler, _outputBuffer)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(184868), 0, Reporting.StringTable.ReadString(184912), 0, Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, _outputBuffer)
                    Case 5, 6
                        ' Design 5 always sets AlternativeHypo to 2; design 6 keeps the stored
                        ' value, and the choice affects both the group heading order and the row
                        ' formulas.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        ' The two group labels swap places with AlternativeHypo, following the
                        ' same test that later decides whether columns 1 to 3 use 1 - NormalCdf
                        ' and columns 4 to 6 use NormalCdf, or the reverse.
                        If _looks(0).AlternativeHypo = 2 Then
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(1120710), 0, "", 0, "", 0, Reporting.StringTable.ReadString(1120747), 0, _outputBuffer)
                        Else
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(1120747), 0, "", 0, "", 0, Reporting.StringTable.ReadString(1120710), 0, _outputBuffer)
                        End If
                        ' A second heading line repeats the same pair of labels for each group
                        ' before the final label.
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1120784), 0, "", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1120784), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, _outputBuffer)
                        ' Nine stops with seven flags set to 1, one for each middle column of the
                        ' nine-column row.
                        Reporting.AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(ruler, _outputBuffer)
                        ' InvokeWithArguments takes the nine labels; the five-label and six-label
                        ' heading rows above use Invoke.
                        Reporting.AutoReportModule.InvokeWithArguments(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(1119388), 0, Reporting.StringTable.ReadString(1119569), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(1119409), 0, Reporting.StringTable.ReadString(1119590), 0, Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, _outputBuffer)
                    Case 7
                        ' Design 7 builds exactly the same header as design 4, and its row code
                        ' further down is also the same as design 4's.
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1119351), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, _outputBuffer)
                        Reporting.AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(ruler, _outputBuffer)
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(184868), 0, Reporting.StringTable.ReadString(184912), 0, Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, _outputBuffer)
                    Case 8, 9
                        ' Designs 8 and 9 repeat designs 5 and 6 line for line, including the
                        ' forced AlternativeHypo for design 8.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(1120710), 0, "", 0, "", 0, Reporting.StringTable.ReadString(1120747), 0, _outputBuffer)
                        Else
                            Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(1120747), 0, "", 0, "", 0, Reporting.StringTable.ReadString(1120710), 0, _outputBuffer)
                        End If
                        Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1120784), 0, "", 0, Reporting.StringTable.ReadString(585205), 0, Reporting.StringTable.ReadString(1120784), 0, "", 0, Reporting.StringTable.ReadString(193437), 0, _outputBuffer)
                        Reporting.AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                        Reporting.AutoReportModule.ApplyRulerJustifications(ruler, _outputBuffer)
                        Reporting.AutoReportModule.InvokeWithArguments(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(1119388), 0, Reporting.StringTable.ReadString(1119569), 0, Reporting.StringTable.ReadString(828110), 0, Reporting.StringTable.ReadString(1119409), 0, Reporting.StringTable.ReadString(1119590), 0, Reporting.StringTable.ReadString(230634), 0, Reporting.StringTable.ReadString(831137), 0, _outputBuffer)
                End Select
            End If
            ' Counted on every pass, even when GSDesign matches no case and nothing is appended,
            ' so rowCount can exceed the number of rows written.
            rowCount = rowCount + 1
            ' The marker is set only on the last row, only when the report is for the last look,
            ' and only when _lookCount equals InterimLook. In every other case it is empty, so the
            ' info column shows the bare number.
            If currentLook = _lookCount And look = _lookCount And _lookCount = InterimLook Then
                marker = Reporting.StringTable.ReadString(195739)
            Else
                marker = ""
            End If
            ' A new 21-slot array (indexes 0 to 20) for each row, so cells a branch skips stay
            ' Nothing rather than carrying over from the previous row. Because _rowValues is a
            ' field, it still holds the last row after the method returns.
            _rowValues = New Object(20) {}
            ' Must choose the same case as the header Select above, or the cells will not line up
            ' with the headings.
            Select Case _looks(0).GSDesign
                Case 1
                    ' Inside With, the bare .Z, .BE and .InfoPropsAct refer to the current look.
                    ' The row's own statistic is read explicitly as _looks(look).Z.
                    With _looks(currentLook)
                        _rowValues(0) = look.ToString
                        ' With AlternativeHypo 2 the upper side is reported: 1 - NormalCdf of Z
                        ' and of BE.HiBndZ. Otherwise the lower side is reported: NormalCdf of Z
                        ' and of BE.LoBndZ.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Column 1 is filled only when the current look's Z differs from the
                            ' constant. Otherwise it stays Nothing on every row of this report,
                            ' not just on the current one.
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    ' A row whose own Z equals the constant shows that constant
                                    ' formatted with NoteText instead of a NormalCdf figure.
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    ' For example, if NormalCdf(2.33) returns 0.990, the cell
                                    ' shows 0.010 formatted with FooterText. Unlike designs 2 and
                                    ' 3, the sign of Z is kept here.
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(_looks(look).Z), FooterText)
                                End If
                            End If
                            ' A bound equal to +_missingValue or -_missingValue is never passed to
                            ' NormalCdf. The cell shows the constant formatted with SubtitleText
                            ' instead.
                            zBound = .BE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                ' For example, if HiBndZ is 2.2 and NormalCdf(2.2) returns 0.986,
                                ' the cell shows 0.014.
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        Else
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    ' On the lower side the figure is NormalCdf(Z) itself. For Z =
                                    ' -2.0, if NormalCdf returns 0.023, the cell shows 0.023.
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(_looks(look).Z), FooterText)
                                End If
                            End If
                            ' The lower bound of the same BE set goes through the same check
                            ' against ±_missingValue before NormalCdf is applied.
                            zBound = .BE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        End If
                        ' The info cell takes the current look's InfoPropsAct at this row's index
                        ' and is prefixed by marker, which is empty except on the last row of the
                        ' final report.
                        _rowValues(3) = marker & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        ' This default decision text is overwritten below when Z is the constant
                        ' or crosses the bound.
                        _rowValues(4) = Reporting.StringTable.ReadString(1119611)
                        ' When the row's Z equals the constant, the decision cell is emptied.
                        If _looks(look).Z = -1.7000000000000001E+308 Then
                            _rowValues(4) = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The comparison is strict, so a Z exactly on the bound keeps the
                            ' default text. For example, Z = 2.5 against HiBndZ = 2.2 selects the
                            ' crossing text.
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                _rowValues(4) = Reporting.StringTable.ReadString(1119628)
                            End If
                        Else
                            ' The mirror of the upper test: Z must lie strictly below BE.LoBndZ.
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                _rowValues(4) = Reporting.StringTable.ReadString(1119628)
                            End If
                        End If
                    End With
                    ' Rows for looks after currentLook keep their bound and info cells but lose
                    ' the Z figure and the decision. For example, with currentLook = 2 and
                    ' _lookCount = 4, rows 3 and 4 show only bounds.
                    If currentLook < look Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                    End If
                    ' Five cells in the same order as the five headings; the trailing empty string
                    ' and 0 are the same on every AppendValues call in this method.
                    Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputBuffer, "", 0)
                Case 2, 3
                    With _looks(currentLook)
                        _rowValues(0) = look.ToString
                        ' Repeats the header's assignment, so for design 2 this row branch always
                        ' runs as AlternativeHypo 2.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                        ' The .Z test again reads the current look, so a constant Z there leaves
                        ' column 1 empty on all rows.
                        If .Z <> -1.7000000000000001E+308 Then
                            If _looks(look).Z = -1.7000000000000001E+308 Then
                                _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                            Else
                                ' Designs 2 and 3 use the absolute value, so Z = -2.0 and Z = 2.0
                                ' give the same cell, 1 - NormalCdf(2.0). Column 1 is computed
                                ' this way whatever AlternativeHypo is.
                                _rowValues(1) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                            End If
                        End If
                        ' Column 2 comes from the BE set and column 3 from the BH set, on opposite
                        ' sides: BE upper with BH lower for AlternativeHypo 2, and BE lower with
                        ' BH upper otherwise.
                        If _looks(0).AlternativeHypo = 2 Then
                            zBound = .BE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            ' The BH lower bound uses NormalCdf directly, so each bound is
                            ' reported on its own side: BE.HiBndZ = 2.2 gives 1 - NormalCdf(2.2),
                            ' and BH.LoBndZ = -2.2 gives NormalCdf(-2.2).
                            zBound = .BH.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        Else
                            ' The mirrored arrangement: BE on the lower side and BH on the upper
                            ' side.
                            zBound = .BE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BH.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        End If
                        ' Column 4 is the info cell with the marker prefix; the decision moves to
                        ' column 5 in this six-column layout.
                        _rowValues(4) = marker & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        _rowValues(5) = Reporting.StringTable.ReadString(1119611)

                        If _looks(look).Z = -1.7000000000000001E+308 Then
                            _rowValues(5) = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119679)
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119716)
                            End If
                        Else
                            ' The same ladder with the sides swapped: below BE's lower bound
                            ' first, then above BH's upper bound.
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119679)
                            ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119716)
                            End If
                        End If
                    End With
                    ' Later looks lose their Z figure and decision; columns 5 and 1 match the
                    ' six-column layout.
                    If currentLook < look Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If
                    ' Six cells, matching the six headings of designs 2 and 3.
                    Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
                Case 4
                    With _looks(currentLook)
                        _rowValues(0) = look.ToString
                        ' Design 4 pairs BE with BFE rather than BH and, unlike designs 2 and 3,
                        ' keeps the sign of Z.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(_looks(look).Z), FooterText)
                                End If
                            End If
                            ' In this branch columns 2 and 3 both use 1 - NormalCdf, applied to
                            ' BE's upper bound and BFE's lower bound.
                            zBound = .BE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            ' Each BFE bound gets its own check against ±_missingValue before
                            ' NormalCdf is applied.
                            zBound = .BFE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If

                        Else
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(_looks(look).Z), FooterText)
                                End If
                            End If
                            ' In the other branch both columns use NormalCdf, on BE's lower bound
                            ' and BFE's upper bound.
                            zBound = .BE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        End If
                        ' The info cell goes into column 4 with the marker prefix, as in designs 2
                        ' and 3.
                        _rowValues(4) = marker & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        _rowValues(5) = Reporting.StringTable.ReadString(1119611)

                        If _looks(look).Z = -1.7000000000000001E+308 Then
                            _rowValues(5) = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119753)

                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119786)

                            End If
                        Else
                            ' The mirror ladder: below BE.LoBndZ first, then above BFE.HiBndZ.
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119753)

                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119786)

                            End If
                        End If
                    End With
                    ' Later looks keep bounds and info but not the Z figure or decision text.
                    If currentLook < look Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If
                    ' Six cells, matching the design 4 heading row.
                    Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
                ' Designs 5 and 6 fill two groups of three columns from four bound sets: Z, BE and
                ' BFE in columns 1 to 3, then Z, BH and BFH in columns 4 to 6.
                Case 5, 6
                    With _looks(currentLook)
                        _rowValues(0) = look.ToString
                        ' Setting AlternativeHypo here, before the test below, means design 5
                        ' always takes the first branch.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    ' Columns 1 and 4 are complementary figures from the same |Z|.
                                    ' If 1 - NormalCdf(|Z|) is 0.03, column 4 shows 0.97.
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            ' The first group reports BE's upper and BFE's lower bound, both as 1
                            ' - NormalCdf.
                            zBound = .BE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            ' The second group repeats the check against the current look's Z, so
                            ' both Z cells are empty when that Z is the constant.
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            ' The second group reports BH's lower and BFH's upper bound, both as
                            ' NormalCdf, the opposite form to the first group.
                            zBound = .BH.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFH.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        Else
                            ' With any other AlternativeHypo the two groups swap forms: column 1
                            ' is NormalCdf(|Z|) and column 4 is 1 - NormalCdf(|Z|).
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            ' The first group now reads BE's lower and BFE's upper bound, both
                            ' through NormalCdf.
                            zBound = .BE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            ' The second group reads BH's upper and BFH's lower bound, both as 1 -
                            ' NormalCdf.
                            zBound = .BH.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFH.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        End If
                        ' In the nine-column layout the info cell is column 7 and the decision is
                        ' column 8.
                        _rowValues(7) = marker & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        _rowValues(8) = Reporting.StringTable.ReadString(1119611)

                        If _looks(look).Z = -1.7000000000000001E+308 Then
                            _rowValues(8) = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BFH.HiBndZ(look) Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119866)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                If _looks(look).Z < .BH.LoBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119950)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119679)
                            End If
                        Else
                            ' The mirror ladder for the other AlternativeHypo, with every Lo and
                            ' Hi bound swapped and every comparison reversed.
                            If _looks(look).Z < .BFH.LoBndZ(look) Then
                                If _looks(look).Z < .BE.LoBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119866)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                If _looks(look).Z > .BH.HiBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119950)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119679)
                            End If
                        End If
                    End With
                    ' Later looks lose both Z cells and the decision; all four bound cells and the
                    ' info cell remain.
                    If currentLook < look Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                        _rowValues(8) = ""
                    End If
                    ' Nine cells, matching the nine headings of designs 5, 6, 8 and 9.
                    Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _outputBuffer, "", 0)
                ' The row logic for design 7 matches design 4 exactly, so a change to either
                ' should be made to both.
                Case 7
                    With _looks(currentLook)
                        _rowValues(0) = look.ToString
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(_looks(look).Z), FooterText)
                                End If
                            End If
                            zBound = .BE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            ' As in design 4, BFE's lower bound is shown as 1 - NormalCdf in this
                            ' branch.
                            zBound = .BFE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        Else
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(_looks(look).Z), FooterText)
                                End If
                            End If
                            zBound = .BE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        End If
                        _rowValues(4) = marker & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        _rowValues(5) = Reporting.StringTable.ReadString(1119611)

                        ' The decision ladder is the same as design 4's: BE first, then BFE, with
                        ' the default text kept between them.
                        If _looks(look).Z = -1.7000000000000001E+308 Then
                            _rowValues(5) = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119753)

                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119786)

                            End If
                        Else
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119753)

                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                _rowValues(5) = Reporting.StringTable.ReadString(1119786)

                            End If
                        End If
                    End With
                    ' Blanking uses the same columns as design 4, 1 and 5.
                    If currentLook < look Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If
                    Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
                ' Designs 8 and 9 repeat designs 5 and 6 throughout, including the forced
                ' AlternativeHypo for design 8.
                Case 8, 9
                    With _looks(currentLook)
                        _rowValues(0) = look.ToString
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Column 1 takes the upper form and column 4 the lower form of the
                            ' same |Z|, as in design 5.
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            zBound = .BE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If

                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            zBound = .BH.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFH.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        Else
                            ' The swapped forms for any other AlternativeHypo.
                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(1) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            zBound = .BE.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFE.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If

                            If .Z <> -1.7000000000000001E+308 Then
                                If _looks(look).Z = -1.7000000000000001E+308 Then
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(look).Z, NoteText)
                                Else
                                    _rowValues(4) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), FooterText)
                                End If
                            End If
                            zBound = .BH.HiBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                            zBound = .BFH.LoBndZ(look)
                            If zBound = _missingValue Or zBound = -_missingValue Then
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(-1.7000000000000001E+308, SubtitleText)
                            Else
                                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(1 - Reporting.DistributionFunctions.NormalCdf(zBound), FooterText)
                            End If
                        End If
                        _rowValues(7) = marker & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        _rowValues(8) = Reporting.StringTable.ReadString(1119611)

                        ' Same ladder as designs 5 and 6; the order of the tests decides which
                        ' text wins when Z is beyond several bounds.
                        If _looks(look).Z = -1.7000000000000001E+308 Then
                            _rowValues(8) = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BFH.HiBndZ(look) Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119866)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                If _looks(look).Z < .BH.LoBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119950)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119679)
                            End If
                        Else
                            ' The mirror ladder for the other AlternativeHypo.
                            If _looks(look).Z < .BFH.LoBndZ(look) Then
                                If _looks(look).Z < .BE.LoBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119866)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                If _looks(look).Z > .BH.HiBndZ(look) Then
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119950)
                                Else
                                    _rowValues(8) = Reporting.StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                                _rowValues(8) = Reporting.StringTable.ReadString(1119679)
                            End If
                        End If
                    End With
                    ' Blanking of columns 1, 4 and 8 matches designs 5 and 6.
                    If currentLook < look Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                        _rowValues(8) = ""
                    End If
                    ' Nine cells; the AppendValues argument list must grow or shrink together with
                    ' the headings.
                    Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _outputBuffer, "", 0)
            End Select
        Next
        ' The same condition as the marker test, without the look index, so this note is added
        ' exactly when the report is for the last look and _lookCount equals InterimLook.
        If currentLook = _lookCount And _lookCount = InterimLook Then
            ' The ratio divides the last look's InfoVal by the _looks(0) value at the same index;
            ' for example, 90 / 100 prints as 0.9 with _propsActFormat. The VB / operator yields a
            ' Double, so a zero denominator gives infinity or NaN rather than an exception.
            Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1120034) & _
                Reporting.ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat) & Reporting.StringTable.ReadString(201514), 0, _outputBuffer, 0)
        End If
        ' Runs once, after every row and note has been added, and also when the loop ran zero
        ' times. The layout arguments are fixed and do not depend on the design.
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
