' Builds one report table of per-look values for look ptrT, with column choice ptrC, or a short
' notice instead when _hideDetails is nonzero. With details shown, the first loop pass writes the
' title, a summary number, one or two name lines and the header rows. Every pass then fills _cells
' from the arrays of _looks(ptrT), indexed by the look number j, and appends one row. Which arrays
' fill a row depends on _looks(0).GSDesign, on BE.TestDirection of the selected look and on ptrC.
' Both paths end by applying the same keep-together layout to the shared _report.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    'Generates output
    Private Sub GenerateCriticalValues0(ByVal ptrC As Integer, ByVal ptrT As Integer, ByRef rowsOut As Integer)

        ' rowsOut is ByRef, so the caller gets the number of rows written. On the hidden-details
        ' path it is never assigned and keeps whatever value the caller passed in.
        Dim Cols, j As Integer
        ' Each header array holds thirteen entries, but only indices 0 to 6 are sent, which
        ' matches the seven row cells.
        Dim HTxT(), DTxT(), BHTxT(), BETxT() As String
        Dim Col As Integer

        ' Any nonzero _hideDetails skips the whole table and takes the short path at the Else.
        If _hideDetails = 0 Then 'Create column headers
            Cols = 0
            rowsOut = 0
            ' Index 0 of BE.LoSpentCum on the selected look is set before any row is built. The
            ' loop below reads only indices 1 to LookCount.
            _looks(ptrT).BE.LoSpentCum(0) = 0

            ' Produces exactly one row per look, so with LookCount = 4 the loop appends four rows
            ' and rowsOut ends at 4.
            For j = 1 To LookCount
                ' Both counters are 0 on the first pass, so the block runs once. It sets Cols to 1
                ' and the row counter becomes 1 right after, so later passes skip it. The headers
                ' therefore appear only above the first row.
                If rowsOut = 0 Or Cols = 0 Then
                    Cols = 1
                    ' The title text depends on ptrC and always ends with the selected look
                    ' number. A ptrC outside 0 to 3 writes no title.
                    Select Case ptrC
                        Case 0 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & ptrT.ToString, 0, _report)
                        Case 1 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & ptrT.ToString, 0, _report)
                        Case 2 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & ptrT.ToString, 0, _report)
                        Case 3 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & ptrT.ToString, 0, _report)
                    End Select

                    ' A single summary line holds _lastValue, formatted with _powerFormat, and it
                    ' is written regardless of ptrC.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_lastValue, _powerFormat), 0, _report, 3)

                    ' The name lines always come from _looks(0), not from the selected look. ptrC
                    ' 3 writes two lines, the BE name and then the BH name.
                    Select Case ptrC
                        Case 0 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _report, 3)
                        Case 1 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)
                        Case 2 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)
                        Case 3 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3) : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)
                    End Select

                    ' The four header rows are rebuilt from the string table each time this block
                    ' runs. The block runs only once per call.
                    BETxT = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    BHTxT = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    DTxT = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    HTxT = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The BE header row is added only for designs 2, 3, 5, 6, 8 and 9. The other
                    ' three header rows are always written, in the order BH, D, H.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9 : AutoReportModule.Invoke(BETxT(0), 0, BETxT(1), 0, BETxT(2), 0, BETxT(3), 0, BETxT(4), 0, BETxT(5), 0, BETxT(6), 0, _report)
                    End Select
                    AutoReportModule.Invoke(BHTxT(0), 0, BHTxT(1), 0, BHTxT(2), 0, BHTxT(3), 0, BHTxT(4), 0, BHTxT(5), 0, BHTxT(6), 0, _report)
                    AutoReportModule.Invoke(DTxT(0), 0, DTxT(1), 0, DTxT(2), 0, DTxT(3), 0, DTxT(4), 0, DTxT(5), 0, DTxT(6), 0, _report)
                    AutoReportModule.Invoke(HTxT(0), 0, HTxT(1), 0, HTxT(2), 0, HTxT(3), 0, HTxT(4), 0, HTxT(5), 0, HTxT(6), 0, _report)
                End If

                ' ReDim gives a fresh array of eleven Nothing entries for each row, so no value
                ' carries over from the previous look. Any branch below that assigns nothing
                ' leaves cells 1 to 6 as Nothing.
                ReDim _cells(10)
                ' Cell 0 is the look number, starting at 1.
                _cells(0) = j.ToString
                ' Looks after the selected one get a suffix. For example, with ptrT = 2 and
                ' LookCount = 4, rows 3 and 4 are marked. This matches the footer condition at the
                ' end of the loop.
                If j > ptrT Then _cells(0) &= StringTable.ReadString(1122314)

                ' The design is read from _looks(0), while all row values come from _looks(ptrT).
                ' A design value outside 1 to 9 leaves the row with only its look number.
                Select Case _looks(0).GSDesign

                    ' Design 1 shows BE Lo values for every ptrC. Every branch uses the same cell
                    ' order: information fraction, increment and cumulative with _powerFormat,
                    ' nominal level, then increment and cumulative percentages.
                    Case 1
                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentInc(j), _powerFormat)
                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentCum(j), _powerFormat)
                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctInc(j), _dateText)
                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctCum(j), _dateText)

                    ' Design 2 shows BE Tot values for every ptrC.
                    Case 2
                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentInc(j), _powerFormat)
                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentCum(j), _powerFormat)
                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctInc(j), _dateText)
                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctCum(j), _dateText)

                    ' Design 3 first picks the side from the selected look's BE.TestDirection.
                    ' Only 1 and 0 are handled, so any other value leaves cells 1 to 6 empty. ptrC
                    ' 0 is not handled here either.
                    Case 3

                        Select Case _looks(ptrT).BE.TestDirection
                            ' With direction 1, ptrC 1 reads BE Hi, ptrC 2 reads BH Lo and ptrC 3
                            ' reads BE Tot. BE and BH are thus taken from opposite sides.
                            Case 1
                                Select Case ptrC
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentPctCum(j), _dateText)

                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BH.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentPctCum(j), _dateText)

                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentCum(j), _powerFormat)
                                        ' For the Tot case, cell 4 holds a fixed string on the
                                        ' first row only and is blank on every later row. The Case
                                        ' 2 and Case Else branches give the same result.
                                        Select Case j
                                            Case 1 : _cells(4) = StringTable.ReadString(947823)
                                            Case 2 : _cells(4) = ""
                                            Case Else : _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctCum(j), _dateText)
                                End Select
                            ' With direction 0 the sides swap: ptrC 1 reads BE Lo and ptrC 2 reads
                            ' BH Hi. ptrC 3 still reads BE Tot, whatever the direction.
                            Case 0
                                Select Case ptrC
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctCum(j), _dateText)

                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BH.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentPctCum(j), _dateText)

                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentCum(j), _powerFormat)
                                        ' Same rule as for direction 1: the fixed text appears
                                        ' only on look 1.
                                        Select Case j
                                            Case 1 : _cells(4) = StringTable.ReadString(947823)
                                            Case 2 : _cells(4) = ""
                                            Case Else : _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctCum(j), _dateText)
                                End Select
                        End Select

                    ' Designs 4 and 7 fill cells only when ptrC is 0. Direction 1 reads BE Hi and
                    ' direction 0 reads BE Lo, so every other ptrC gives rows with only the look
                    ' number.
                    Case 4, 7
                        Select Case _looks(ptrT).BE.TestDirection
                            Case 1
                                Select Case ptrC
                                    Case 0
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentPctCum(j), _dateText)
                                End Select

                            Case 0
                                Select Case ptrC
                                    Case 0
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctCum(j), _dateText)
                                End Select
                        End Select

                    ' Designs 5 and 8 read BE Tot for every ptrC and direction, with the nominal
                    ' level filled on every row.
                    Case 5, 8
                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentInc(j), _powerFormat)
                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentCum(j), _powerFormat)
                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctInc(j), _dateText)
                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctCum(j), _dateText)

                    ' Designs 6 and 9 use exactly the same selection as design 3, including the
                    ' unhandled ptrC 0.
                    Case 6, 9
                        Select Case _looks(ptrT).BE.TestDirection
                            Case 1
                                Select Case ptrC
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.HiSpentPctCum(j), _dateText)

                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BH.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BH.LoSpentPctCum(j), _dateText)

                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentCum(j), _powerFormat)
                                        ' The fixed cell 4 text again appears on look 1 only.
                                        Select Case j
                                            Case 1 : _cells(4) = StringTable.ReadString(947823)
                                            Case 2 : _cells(4) = ""
                                            Case Else : _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctCum(j), _dateText)
                                End Select
                            ' With direction 0, BE switches to Lo and BH to Hi, mirroring the
                            ' direction 1 branch above.
                            Case 0
                                Select Case ptrC
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BE.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.LoSpentPctCum(j), _dateText)

                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentCum(j), _powerFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(ptrT).BH.NominalLevel(j), _endpointName)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BH.HiSpentPctCum(j), _dateText)

                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(ptrT).InfoPropsAct(j), _percentFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentInc(j), _powerFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentCum(j), _powerFormat)
                                        ' The same rule as the earlier Tot cases: fixed text on
                                        ' row 1, blank afterwards.
                                        Select Case j
                                            Case 1 : _cells(4) = StringTable.ReadString(947823)
                                            Case 2 : _cells(4) = ""
                                            Case Else : _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctInc(j), _dateText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(ptrT).BE.TotSpentPctCum(j), _dateText)
                                End Select
                        End Select
                End Select

                ' The counter is incremented before the row is appended, so it counts rows rather
                ' than header passes. After the loop it equals LookCount.
                rowsOut += 1
                ' Only cells 0 to 6 are written, even though the array has room for eleven.
                AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)

            Next

            ' The footer is added only when later looks exist, which is exactly when some rows
            ' received the suffix. For example, ptrT = 4 with LookCount = 4 adds no footer.
            If ptrT < LookCount Then AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _report, 0)
        Else
            Col = 0

            Col = 0 + 1

            ' With details hidden, the report gets its own title, an empty line and one message
            ' line. No table is written and rowsOut is left untouched.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _report)
            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)

            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _report, 3)

        End If

        ' Applied on both paths, after all content is in _report, so the layout covers whatever
        ' was written above.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
