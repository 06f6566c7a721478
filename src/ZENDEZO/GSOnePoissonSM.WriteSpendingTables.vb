' Writes a table of spent amounts, one row per look, into the shared report _heReport. The look
' set is chosen by i_CB and the column family by UB_LB. When _exportMode is 0, WriteSpendingTables
' prints a title, summary lines and header rows once. It then prints one row per look from 1 to
' LookCount, taking the six value cells from the BE or BH arrays of _lookTypes(i_CB); the design
' code of _lookTypes(0), the test direction and UB_LB decide which arrays are used. Any other
' _exportMode writes only a short notice, and both paths end with the same keep-together layout
' call.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' UB_LB selects the title and the name lines, and for designs 3, 4, 6, 7 and 9 it also selects
    ''' the array family that fills the rows; the code handles the values 0 to 3. i_CB indexes
    ''' _lookTypes and is also the last look printed without the marker suffix. Row is passed by
    ''' reference so the caller sees how many look rows were written.
    ''' </summary>
    Private Sub WriteSpendingTables(ByVal UB_LB As Integer, ByVal i_CB As Integer, ByRef Row As Integer)
        ' i acts only as a flag: it is 0 until the header block has run and 1 after that.
        Dim i As Integer
        ' j is the look number, running from 1 to LookCount. It is both the printed label in cell
        ' 0 and the index into every per-look array read below.
        Dim j As Integer
        ' The three label rows and VarLabelRow each hold 13 entries, but only indexes 0 to 6 are
        ' passed to the report, matching the seven cells of each data row.
        Dim LabelRow1() As String
        Dim LabelRow2() As String
        Dim LabelRow3() As String
        Dim VarLabelRow() As String

        ' Only _exportMode 0 produces the table; every other value goes to the Else branch, which
        ' writes a notice instead.
        If _exportMode = 0 Then
            i = 0
            ' Row is assigned here, not added to, so any count the caller passed in is discarded
            ' and the value on return is the number of rows this call wrote. The Else path never
            ' touches Row, so the caller's value survives there.
            Row = 0
            ' Index 0 of BE.LoSpentCum on the selected look set is forced to zero before printing.
            ' The loop below reads only indexes 1 to LookCount, so this slot is not shown here,
            ' but the change stays on the shared _lookTypes entry for any later reader.
            _lookTypes(i_CB).BE.LoSpentCum(0) = 0.0#

            ' When LookCount is below 1 the loop body never runs: no title, no header and no rows
            ' are written, Row stays 0, and only the footer check and the layout call follow.
            For j = 1 To LookCount
                ' The header block runs only on the first pass. After it, i is 1 and Row is 1 once
                ' the first row is written, so both parts of the test are false from then on.
                If Row = 0 Or i = 0 Then
                    i = 1

                    ' The title text is picked by UB_LB and has i_CB appended as text; for
                    ' example, UB_LB 1 with i_CB 3 gives the second title text followed by "3". A
                    ' UB_LB outside 0 to 3 writes no title, but the summary lines, headers and
                    ' rows are still produced.
                    Select Case UB_LB
                        Case 0
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122618) & i_CB.ToString, 0, _heReport)
                        Case 1
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122667) & i_CB.ToString, 0, _heReport)
                        Case 2
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122764) & i_CB.ToString, 0, _heReport)
                        Case 3
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122861) & i_CB.ToString, 0, _heReport)
                    End Select

                    ' Every table carries one summary line with _cumulativeValue formatted through
                    ' _powerFormat, the same format used below for the spent values in cells 2 and
                    ' 3.
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1122968), 0, Reporting.ListSamples.FormatNumberValue(_cumulativeValue, _powerFormat), 0, _heReport, 3)

                    ' The name lines come from _lookTypes(0), not from the i_CB entry. UB_LB 0 and
                    ' 1 show the BE name, 2 shows the BH name, and 3 shows both, reusing the UB_LB
                    ' 1 label for its BE line.
                    Select Case UB_LB
                        Case 0
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123019), 0, _lookTypes(0).BE.Name, 0, _heReport, 3)
                        Case 1
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123056), 0, _lookTypes(0).BE.Name, 0, _heReport, 3)
                        Case 2
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123123), 0, _lookTypes(0).BH.Name, 0, _heReport, 3)
                        Case 3
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123056), 0, _lookTypes(0).BE.Name, 0, _heReport, 3)
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123123), 0, _lookTypes(0).BH.Name, 0, _heReport, 3)
                    End Select

                    ' VarLabelRow is an extra header line placed above the three label rows; the
                    ' design-code check below decides whether it is printed.
                    VarLabelRow = New String() {Reporting.StringTable.ReadString(525666),   '0   
                                                Reporting.StringTable.ReadString(294841),   '1
                                                Reporting.StringTable.ReadString(294841),   '2
                                                Reporting.StringTable.ReadString(294841),   '3
                                                Reporting.StringTable.ReadString(1122165),  '4
                                                Reporting.StringTable.ReadString(294841),   '5
                                                Reporting.StringTable.ReadString(941689),   '6
                                                "",               '7
                                                "",               '8
                                                "",               '9
                                                "",               '10
                                                "",               '11
                                                ""}               '12

                    ' LabelRow1 to LabelRow3 form a three-line column header. Entry k of each
                    ' array labels data cell k of the rows printed in the loop, so changing a
                    ' column means keeping all three arrays, and VarLabelRow, in step.
                    LabelRow1 = New String() {Reporting.StringTable.ReadString(525666),   '0   
                                                Reporting.StringTable.ReadString(294841),   '1
                                                Reporting.StringTable.ReadString(294841),   '2
                                                Reporting.StringTable.ReadString(294841),   '3
                                                Reporting.StringTable.ReadString(1122186),  '4
                                                Reporting.StringTable.ReadString(1123190),  '5
                                                Reporting.StringTable.ReadString(1123213),  '6
                                                "",               '7
                                                "",               '8
                                                "",               '9
                                                "",               '10
                                                "",               '11
                                                ""}               '12

                    LabelRow2 = New String() {Reporting.StringTable.ReadString(525666),   '0   
                                                Reporting.StringTable.ReadString(193437),   '1
                                                Reporting.StringTable.ReadString(193460),   '2
                                                Reporting.StringTable.ReadString(1123213),  '3
                                                Reporting.StringTable.ReadString(1122228),  '4
                                                Reporting.StringTable.ReadString(193460),   '5
                                                Reporting.StringTable.ReadString(1123190),  '6
                                                "",               '7
                                                "",               '8
                                                "",               '9
                                                "",               '10
                                                "",               '11
                                                ""}               '12

                    LabelRow3 = New String() {Reporting.StringTable.ReadString(193426),   '0   
                                                Reporting.StringTable.ReadString(1122249),  '1
                                                Reporting.StringTable.ReadString(1123236),  '2
                                                Reporting.StringTable.ReadString(193460),   '3
                                                Reporting.StringTable.ReadString(1123259),  '4
                                                Reporting.StringTable.ReadString(1123236),  '5
                                                Reporting.StringTable.ReadString(193460),   '6
                                                "",               '7
                                                "",               '8
                                                "",               '9
                                                "",               '10
                                                "",               '11
                                                ""}               '12

                    ' Designs 2, 3, 5, 6, 8 and 9 get the extra VarLabelRow header. Designs 1, 4
                    ' and 7, and any other code, start directly with LabelRow1.
                    Select Case _lookTypes(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            Reporting.AutoReportModule.Invoke(VarLabelRow(0), 0, VarLabelRow(1), 0, VarLabelRow(2), 0, VarLabelRow(3), 0, VarLabelRow(4), 0, VarLabelRow(5), 0, VarLabelRow(6), 0, _heReport)
                        Case Else
                    End Select

                    ' These three header rows are written for every design, always in this order
                    ' and always after the optional VarLabelRow.
                    Reporting.AutoReportModule.Invoke(LabelRow1(0), 0, LabelRow1(1), 0, LabelRow1(2), 0, LabelRow1(3), 0, LabelRow1(4), 0, LabelRow1(5), 0, LabelRow1(6), 0, _heReport)
                    Reporting.AutoReportModule.Invoke(LabelRow2(0), 0, LabelRow2(1), 0, LabelRow2(2), 0, LabelRow2(3), 0, LabelRow2(4), 0, LabelRow2(5), 0, LabelRow2(6), 0, _heReport)
                    Reporting.AutoReportModule.Invoke(LabelRow3(0), 0, LabelRow3(1), 0, LabelRow3(2), 0, LabelRow3(3), 0, LabelRow3(4), 0, LabelRow3(5), 0, LabelRow3(6), 0, _heReport)


                End If
                '------------------------
                ReDim _rowBuffer(10)
                ' _rowBuffer has just been re-created with 11 slots (0 to 10), all Nothing. Any
                ' cell a branch below does not set therefore reaches AppendValues as Nothing
                ' instead of keeping a value from the previous look.
                _rowBuffer(0) = j.ToString

                ' Looks past i_CB get a marker text appended to their number. For example, with
                ' i_CB 3 and LookCount 5, rows 1 to 3 show "1" to "3", and rows 4 and 5 show "4"
                ' and "5" followed by the marker.
                If j > i_CB Then
                    _rowBuffer(0) &= Reporting.StringTable.ReadString(1122314)
                End If

                ' The design code is always read from _lookTypes(0), while the values and the test
                ' direction come from _lookTypes(i_CB). Cells 1 to 6 hold, in order: InfoPropsAct,
                ' incremental spent, cumulative spent, nominal level, incremental percent and
                ' cumulative percent, each with its own format field.
                Select Case _lookTypes(0).GSDesign

                    ' Design 1 always reads the BE Lo arrays, whatever UB_LB and the test
                    ' direction are.
                    Case 1
                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentInc(j), _powerFormat)
                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentCum(j), _powerFormat)
                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctInc(j), _userName)
                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctCum(j), _userName)

                    ' Design 2 reads the BE Tot arrays whatever UB_LB or the direction is, with a
                    ' nominal level in cell 4 on every look.
                    Case 2
                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)

                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentInc(j), _powerFormat)
                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentCum(j), _powerFormat)

                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctInc(j), _userName)
                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctCum(j), _userName)

                    ' Design 3 picks its arrays by test direction and UB_LB. When UB_LB is 0, or
                    ' the direction is neither 0 nor 1, no inner case matches and cells 1 to 6
                    ' stay Nothing, though the row is still written.
                    Case 3
                        ' With direction 1, UB_LB 1 reads the BE Hi arrays and UB_LB 2 reads the
                        ' BH Lo arrays. UB_LB 3 reads BE Tot under either direction.
                        Select Case _lookTypes(i_CB).BE.TestDirection
                            Case 1
                                Select Case UB_LB
                                    Case 1
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentPctCum(j), _userName)
                                    Case 2
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentPctCum(j), _userName)

                                    ' UB_LB 3 shows BE Tot spending, but cell 4 holds a fixed text
                                    ' instead of a nominal level.
                                    Case 3

                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentCum(j), _powerFormat)
                                        ' Only look 1 gets that text. The Case 2 and Case Else
                                        ' arms both give an empty string, so every later look has
                                        ' a blank cell 4.
                                        Select Case j
                                            Case 1
                                                _rowBuffer(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctCum(j), _userName)
                                End Select

                            ' With direction 0 the sides are swapped: UB_LB 1 reads the BE Lo
                            ' arrays and UB_LB 2 reads the BH Hi arrays. UB_LB 3 is identical to
                            ' the direction 1 branch.
                            Case 0
                                Select Case UB_LB
                                    Case 1
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctCum(j), _userName)
                                    Case 2
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentPctCum(j), _userName)
                                    Case 3

                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentCum(j), _powerFormat)
                                        Select Case j
                                            Case 1
                                                _rowBuffer(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctCum(j), _userName)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill value cells only when UB_LB is 0: direction 1 reads BE
                    ' Hi and direction 0 reads BE Lo. For UB_LB 1 to 3, rows are still written,
                    ' with the look number in cell 0 and cells 1 to 6 left Nothing.
                    Case 4, 7

                        Select Case _lookTypes(i_CB).BE.TestDirection
                            Case 1

                                Select Case UB_LB
                                    Case 0
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentPctCum(j), _userName)
                                End Select
                            Case 0
                                Select Case UB_LB
                                    Case 0
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctCum(j), _userName)
                                End Select
                        End Select

                    ' Designs 5 and 8 produce the same cells as design 2: BE Tot spending with a
                    ' nominal level in cell 4 on every look.
                    Case 5, 8
                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)

                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentInc(j), _powerFormat)
                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentCum(j), _powerFormat)

                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctInc(j), _userName)
                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctCum(j), _userName)

                        '-------------------------------------------------------------------------------------------------------------
                    Case 6, 9
                        ' Designs 6 and 9 repeat the design 3 mapping exactly, including the fixed
                        ' text in cell 4 on look 1 when UB_LB is 3. A change to either branch has
                        ' to be copied to the other for the tables to stay consistent.
                        Select Case _lookTypes(i_CB).BE.TestDirection
                            Case 1
                                Select Case UB_LB
                                    Case 1
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.HiSpentPctCum(j), _userName)
                                    Case 2
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.LoSpentPctCum(j), _userName)
                                    Case 3

                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentCum(j), _powerFormat)
                                        Select Case j
                                            Case 1
                                                _rowBuffer(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctCum(j), _userName)
                                    Case Else

                                End Select
                            ' The direction 0 arm mirrors direction 1 with Hi and Lo exchanged on
                            ' the BE and BH sides, exactly as in design 3.
                            Case 0
                                'Now do Decreasing
                                Select Case UB_LB
                                    Case 1
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.LoSpentPctCum(j), _userName)
                                    Case 2
                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentCum(j), _powerFormat)
                                        _rowBuffer(4) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.NominalLevel(j), _errorMessage)
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BH.HiSpentPctCum(j), _userName)
                                    Case 3

                                        _rowBuffer(1) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).InfoPropsAct(j), _propsActText)
                                        _rowBuffer(2) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentInc(j), _powerFormat)
                                        _rowBuffer(3) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentCum(j), _powerFormat)
                                        Select Case j
                                            Case 1
                                                _rowBuffer(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select
                                        _rowBuffer(5) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctInc(j), _userName)
                                        _rowBuffer(6) = Reporting.ListSamples.FormatNumberValue(_lookTypes(i_CB).BE.TotSpentPctCum(j), _userName)


                                End Select
                            ' A test direction other than 0 or 1 fills no value cells here;
                            ' designs 3, 4 and 7 behave the same, since they have no Else arm.
                            Case Else

                        End Select

                End Select
                ' Row is advanced before the row is sent, so from the second pass on the header
                ' test is false. When the loop ends, Row equals LookCount.
                Row += 1

                ' Only cells 0 to 6 are sent to the report; slots 7 to 10 of _rowBuffer are never
                ' filled or passed.
                Reporting.AutoReportModule.AppendValues(_rowBuffer(0), 0,
                                      _rowBuffer(1), 0,
                                      _rowBuffer(2), 0,
                                      _rowBuffer(3), 0,
                                      _rowBuffer(4), 0,
                                      _rowBuffer(5), 0,
                                      _rowBuffer(6), 0, _heReport, "", 0)
            Next

            ' With LookCount of at least 1, the footer is added exactly when some row carried the
            ' marker from cell 0, meaning at least one look lies beyond i_CB. With i_CB equal to
            ' LookCount, no footer appears.
            If i_CB < LookCount Then
                Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1122319), 0, _heReport, 0)
            End If
        Else
            ' Any non-zero _exportMode skips the table entirely: only a title and two lines are
            ' written, and _lookTypes is neither read nor changed.
            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(794564), 0, _heReport)
            ' A blank line separates the title from the notice text; these two calls use the
            ' shorter AppendFormattedNumber form, which takes no separate value argument.
            Reporting.AutoReportModule.AppendFormattedNumber("", 0, _heReport, 3)
            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123280), 0, _heReport, 3)

        End If
        ' Both paths end here, so the keep-together layout is applied to _heReport whether it
        ' holds the full table or only the notice.
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(_heReport, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
