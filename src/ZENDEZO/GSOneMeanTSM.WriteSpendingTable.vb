' Writes one report table that lists, look by look, the spent amounts and percentages held in the
' per-look boundary objects of _looks, ending with a fixed layout block in the shared report
' output _output. A single method does the work: it writes the header once, fills the shared
' _rowBuffer for each look f from 1 to _lookCount, and hands each row to AutoReportModule. The
' boundary series used for the columns (the BE or BH object, and its Lo, Hi or Tot series) is
' picked from the design code of look 0, the TestDirection of look i and the caller's dir
' argument. The ByRef row counter returns the number of data rows written, and
' _looks(i).BE.LoSpentCum(0) is changed as a side effect.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM
    ''' <summary>
    ''' Preconditions: i must be a valid index into _looks, and every per-look array read below must
    ''' have entries 1 to _lookCount. dir takes values 0 to 3 and picks both the table title and,
    ''' for some designs, which boundary series fills the columns.
    ''' </summary>
    Private Sub WriteSpendingTable(ByVal dir As Integer, ByVal i As Integer, ByRef row As Integer)
        ' Header flag for this call: it stays 0 until the title and header rows have been written,
        ' then it is set to 1.
        Dim ZrowT_RefLevel As Integer
        ' Only output mode 0 builds the full table; any other mode writes a short
        ' title-and-message block instead. Both paths end with the same layout call.
        If _outputMode = 0 Then
            ZrowT_RefLevel = 0
            ' The incoming value of row is discarded, so counting restarts at 0 on every call.
            row = 0
            ' Sets entry 0 of look i's cumulative lower series to zero before printing. The loop
            ' starts at 1, so this entry is never shown here, but the change stays in _looks for
            ' any later reader.
            _looks(i).BE.LoSpentCum(0) = 0
            ' One row per look from 1 to _lookCount. If _lookCount is below 1 the body never runs:
            ' no title, no header and no rows are written, row stays 0, and the footer test still
            ' runs.
            For f = 1 To _lookCount
                ' This is true only on the first pass, because row is 0 and the flag is 0. After
                ' that the flag is 1 and row is at least 1, so the header block is written exactly
                ' once per call.
                If row = 0 Or ZrowT_RefLevel = 0 Then
                    ZrowT_RefLevel = 1
                    ' The title text is chosen by dir and suffixed with the look index i. A dir
                    ' outside 0 to 3 writes no title, but the rest of the table is still produced.
                    Select Case dir
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & i.ToString, 0, _output)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & i.ToString, 0, _output)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & i.ToString, 0, _output)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & i.ToString, 0, _output)
                    End Select 'dir
                    ' The formatted _lastResult is printed under the title using the same
                    ' _outputFormat that the spent-amount columns use.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_lastResult, _outputFormat), 0, _output, 3)
                    ' The boundary names come from look 0, not look i. Direction 3 prints two
                    ' lines, naming both the BE and the BH object; directions 0 and 1 name only
                    ' BE, and direction 2 names only BH.
                    Select Case dir
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _output, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _output, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _output, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _output, 3)
                    End Select 'dir
                    ' Four candidate header rows of 13 entries each. Only entries 0 to 6 are
                    ' passed on below, which matches the seven columns of the data rows, so the
                    ' trailing empty strings are never read.
                    Dim ctO3() As String = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    Dim ctTitle1() As String = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    Dim ctTitle2() As String = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    Dim ctTitle3() As String = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The extra top header row is written only for design codes 2, 3, 5, 6, 8 and
                    ' 9. Designs 1, 4 and 7 start directly with the three title rows.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(ctO3(0), 0, ctO3(1), 0, ctO3(2), 0, ctO3(3), 0, ctO3(4), 0, ctO3(5), 0, ctO3(6), 0, _output)
                    End Select '_looks(0).GSDesign
                    ' The three title rows are always written, whatever the design.
                    AutoReportModule.Invoke(ctTitle1(0), 0, ctTitle1(1), 0, ctTitle1(2), 0, ctTitle1(3), 0, ctTitle1(4), 0, ctTitle1(5), 0, ctTitle1(6), 0, _output)
                    AutoReportModule.Invoke(ctTitle2(0), 0, ctTitle2(1), 0, ctTitle2(2), 0, ctTitle2(3), 0, ctTitle2(4), 0, ctTitle2(5), 0, ctTitle2(6), 0, _output)
                    AutoReportModule.Invoke(ctTitle3(0), 0, ctTitle3(1), 0, ctTitle3(2), 0, ctTitle3(3), 0, ctTitle3(4), 0, ctTitle3(5), 0, ctTitle3(6), 0, _output)
                End If
                ' ReDim without Preserve resets all 11 slots to Nothing on every look. Any design,
                ' direction and dir combination not matched below therefore leaves columns 1 to 6
                ' empty instead of repeating the previous look's values.
                ReDim _rowBuffer(10)
                ' Column 0 is the look number. Looks after i get a suffix string; for example,
                ' with i = 2 and _lookCount = 4 the rows read "1", "2", then "3" and "4" each with
                ' the suffix.
                _rowBuffer(0) = f.ToString
                If f > i Then _rowBuffer(0) &= StringTable.ReadString(1122314)
                ' The column source depends on the design code of look 0 only. A code outside 1 to
                ' 9 fills nothing, so those rows show only the look number.
                Select Case _looks(0).GSDesign
                    ' Design 1 always uses BE's lower series, whatever dir and TestDirection are.
                    ' Columns are info value, incremental, cumulative, nominal level, incremental
                    ' percent and cumulative percent, each with its own format.
                    Case 1
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(f), _outputFormat)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(f), _outputFormat)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(f), NoteLabel)
                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(f), NoteLabel)
                    ' Design 2 uses BE's total series in the same six-column order, also ignoring
                    ' dir and TestDirection.
                    Case 2
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(f), _outputFormat)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(f), _outputFormat)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(f), NoteLabel)
                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(f), NoteLabel)
                    Case 3
                        ' For design 3 the series also depends on look i's TestDirection and on
                        ' dir. With dir 0, or with a TestDirection other than 0 or 1, the row is
                        ' left with only its look number.
                        Select Case _looks(i).BE.TestDirection
                            ' When TestDirection is 1, dir 1 takes BE's upper series, dir 2 takes
                            ' BH's lower series, and dir 3 takes BE's total series.
                            Case 1
                                Select Case dir
                                    Case 1
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctCum(f), NoteLabel)
                                    Case 2
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctCum(f), NoteLabel)
                                    Case 3
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(f), _outputFormat)
                                        ' For the total series the nominal-level column does not
                                        ' hold a number. Look 1 shows a fixed string table entry
                                        ' and every later look shows an empty string.
                                        Select Case f
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select 'f
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(f), NoteLabel)
                                End Select 'dir
                            ' When TestDirection is 0 the sides are swapped relative to direction
                            ' 1. Dir 1 takes BE's lower series and dir 2 takes BH's upper series,
                            ' while dir 3 is identical to the branch above.
                            Case 0
                                Select Case dir
                                    Case 1
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(f), NoteLabel)
                                    Case 2
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctCum(f), NoteLabel)
                                    Case 3
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(f), _outputFormat)
                                        Select Case f
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select 'f
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(f), NoteLabel)
                                End Select 'dir
                        End Select '_looks(i).BE.TestDirection
                    ' Designs 4 and 7 fill columns only when dir is 0. The series is BE's upper
                    ' one when TestDirection is 1 and its lower one when TestDirection is 0, and
                    ' any other dir leaves the row with only the look number.
                    Case 4, 7
                        Select Case _looks(i).BE.TestDirection
                            Case 1
                                Select Case dir
                                    Case 0
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctCum(f), NoteLabel)
                                End Select 'dir
                            Case 0
                                Select Case dir
                                    Case 0
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(f), NoteLabel)
                                End Select 'dir
                        End Select '_looks(i).BE.TestDirection
                    ' Designs 5 and 8 always take BE's total series with a numeric nominal level.
                    ' Unlike the dir-3 branches, column 4 is formatted here rather than replaced
                    ' by text.
                    Case 5, 8
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(f), _outputFormat)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(f), _outputFormat)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(f), NoteLabel)
                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(f), NoteLabel)
                    ' Designs 6 and 9 repeat the design-3 branching exactly: TestDirection 1 or 0
                    ' combined with dir 1, 2 or 3. Dir 0 again leaves the data columns empty.
                    Case 6, 9
                        Select Case _looks(i).BE.TestDirection
                            Case 1
                                Select Case dir
                                    Case 1
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctCum(f), NoteLabel)
                                    Case 2
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctCum(f), NoteLabel)
                                    Case 3
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(f), _outputFormat)
                                        Select Case f
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select 'f
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(f), NoteLabel)
                                End Select 'dir
                            Case 0
                                Select Case dir
                                    Case 1
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(f), NoteLabel)
                                    Case 2
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentCum(f), _outputFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(f), AxisYLabel)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctCum(f), NoteLabel)
                                    Case 3
                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(f), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(f), _outputFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(f), _outputFormat)
                                        Select Case f
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowBuffer(4) = ""
                                            Case Else
                                                _rowBuffer(4) = ""
                                        End Select 'f
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(f), NoteLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(f), NoteLabel)
                                End Select 'dir
                        End Select '_looks(i).BE.TestDirection
                End Select '_looks(0).GSDesign
                ' The counter rises once per look, after the header check. On return, row
                ' therefore equals _lookCount, which lets the caller know how many data rows were
                ' written.
                row = row + 1
                ' Only slots 0 to 6 of the 11-slot buffer are written out. Slots left as Nothing
                ' by an unmatched branch are passed through unchanged.
                AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _output, "", 0)
            Next f
            ' The footer is written only when later looks exist, that is, exactly when some rows
            ' carry the suffix added to column 0.
            If i < _lookCount Then AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _output, 0)
        Else
            ' For other output modes there is no table: just a fixed title, one line with an empty
            ' label, and one message line, written through the shorter AppendFormattedNumber
            ' overload.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _output)
            AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _output, 3)

        End If '_outputMode
        ' The same keep-together layout is applied to _output in both branches, centred and at
        ' double precision. The trailing fractions are fixed per-column layout values that do not
        ' change with the design, dir or number of looks.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 1 / 4, 1 / 2, 1, 1 / 2, 1 / 2, 1 / 2, 1 / 2, 1 / 4, 1 / 4, 1 / 4, 1 / 2, 1 / 2)
    End Sub 'WriteSpendingTable



End Class
End Namespace
