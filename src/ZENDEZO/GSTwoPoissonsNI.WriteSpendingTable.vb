' Writes one stage-by-stage spending table to the shared report output, or a short fixed block
' when _outputMode is nonzero. On the table path it first zeroes the cumulative value at index 0.
' It then writes a title, a running-total line and one or two name lines chosen by Point, writes
' the heading rows once, and writes one row per stage from 1 to MaxStage. Each row's numeric
' columns come from _looks(s), and GSDesign, TestDirection and Point together decide which
' incremental, cumulative, nominal and percentage series of BE or BH fill them. All output goes
' through Reporting.AutoReportModule into _outputState, and both paths end with the same
' keep-together layout call, so _outputState and the format fields it reads must hold the wanted
' values before the call.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI
    ''' <summary>
    ''' Point picks the title, the name lines and, for several designs, the series printed. s
    ''' indexes _looks for the row data, is appended to the title and decides which rows get a
    ''' marker. LinesPerPage is passed by reference: the table path resets it to 0 and adds one per
    ''' row, so on return it equals the number of rows written (MaxStage, or 0 when MaxStage is
    ''' below 1). The Else path leaves the caller's value unchanged.
    ''' </summary>
    Private Sub WriteSpendingTable(ByVal Point As Integer, ByVal s As Integer, ByRef LinesPerPage As Integer)
        Dim i As Integer
        Dim nHeading1() As String
        Dim nHeading2() As String
        Dim nHeading3() As String
        Dim nFinalH() As String
        ' _outputMode 0 selects the full table; any other value takes the Else branch, which
        ' writes no stage data.
        If _outputMode = 0 Then
            ' i and LinesPerPage both start at 0 so the heading block runs on the first stage;
            ' after that i is 1 and LinesPerPage is at least 1, so the title and headings are
            ' written only once per call.
            i = 0
            LinesPerPage = 0
            ' Index 0 of the cumulative series is zeroed before printing; rows read only indexes 1
            ' to MaxStage, so this value is not shown here but stays changed in _looks(s) after
            ' the call returns.
            _looks(s).BE.LoSpentCum(0) = 0
            ' One row per stage; with MaxStage below 1 the body never runs, so no title, headings
            ' or rows are written, though the footer test and layout call still run.
            For j As Integer = 1 To MaxStage
                If LinesPerPage = 0 Or i = 0 Then
                    i = 1
                    ' The title text depends on Point 0 to 3, with s appended as text; any other
                    ' Point writes no title, but the lines after it are still written.
                    Select Case Point
                        Case 0
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122618) & s.ToString, 0, _outputState)
                        Case 1
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122667) & s.ToString, 0, _outputState)
                        Case 2
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122764) & s.ToString, 0, _outputState)
                        Case 3
                            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1122861) & s.ToString, 0, _outputState)
                    End Select
                    ' A label line showing _runningTotal, formatted with _formatState, follows the
                    ' title for every Point; Offset stays 0 so the label is passed unshifted.
                    Dim NomLev As String = Reporting.StringTable.ReadString(1122968)
                    Dim Offset As Integer = 0
                    Dim NomValue As String = Reporting.ListSamples.FormatNumberValue(_runningTotal, _formatState)
                    Reporting.AutoReportModule.AppendFormattedNumber(NomLev, Offset, NomValue, 0, _outputState, 3)
                    ' The name lines read _looks(0), not _looks(s): Points 0 and 1 show BE's name,
                    ' Point 2 shows BH's name, and Point 3 writes two lines, BE's then BH's, each
                    ' with its own label.
                    Select Case Point
                        Case 0
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _outputState, 3)
                        Case 1
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _outputState, 3)
                        Case 2
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _outputState, 3)
                        Case 3
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _outputState, 3)
                            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _outputState, 3)
                    End Select
                    ' Each heading array holds 13 entries, but only indexes 0 to 6 are passed to
                    ' Invoke, matching the seven row columns; entries 7 to 12 stay blank.
                    ReDim nHeading1(12)
                    ' All three upper heading rows share the same column-0 string, and nHeading1
                    ' repeats one string in columns 1, 2, 3 and 5, so those cells line up as
                    ' filler above the labelled columns.
                    nHeading1(0) = Reporting.StringTable.ReadString(525666)
                    nHeading1(1) = Reporting.StringTable.ReadString(294841)
                    nHeading1(2) = Reporting.StringTable.ReadString(294841)
                    nHeading1(3) = Reporting.StringTable.ReadString(294841)
                    nHeading1(4) = Reporting.StringTable.ReadString(1122165)
                    nHeading1(5) = Reporting.StringTable.ReadString(294841)
                    nHeading1(6) = Reporting.StringTable.ReadString(941689)
                    nHeading1(7) = ""
                    nHeading1(8) = ""
                    nHeading1(9) = ""
                    nHeading1(10) = ""
                    nHeading1(11) = ""
                    nHeading1(12) = ""
                    ReDim nHeading2(12)
                    nHeading2(0) = Reporting.StringTable.ReadString(525666)
                    nHeading2(1) = Reporting.StringTable.ReadString(294841)
                    nHeading2(2) = Reporting.StringTable.ReadString(294841)
                    nHeading2(3) = Reporting.StringTable.ReadString(294841)
                    nHeading2(4) = Reporting.StringTable.ReadString(1122186)
                    nHeading2(5) = Reporting.StringTable.ReadString(1123190)
                    nHeading2(6) = Reporting.StringTable.ReadString(1123213)
                    nHeading2(7) = ""
                    nHeading2(8) = ""
                    nHeading2(9) = ""
                    nHeading2(10) = ""
                    nHeading2(11) = ""
                    nHeading2(12) = ""
                    ReDim nHeading3(12)
                    nHeading3(0) = Reporting.StringTable.ReadString(525666)
                    nHeading3(1) = Reporting.StringTable.ReadString(193437)
                    nHeading3(2) = Reporting.StringTable.ReadString(193460)
                    nHeading3(3) = Reporting.StringTable.ReadString(1123213)
                    nHeading3(4) = Reporting.StringTable.ReadString(1122228)
                    nHeading3(5) = Reporting.StringTable.ReadString(193460)
                    nHeading3(6) = Reporting.StringTable.ReadString(1123190)
                    nHeading3(7) = ""
                    nHeading3(8) = ""
                    nHeading3(9) = ""
                    nHeading3(10) = ""
                    nHeading3(11) = ""
                    nHeading3(12) = ""
                    ' The last heading row sits directly above the first data row and uses its own
                    ' column-0 string.
                    ReDim nFinalH(12)
                    nFinalH(0) = Reporting.StringTable.ReadString(193426)
                    nFinalH(1) = Reporting.StringTable.ReadString(1122249)
                    nFinalH(2) = Reporting.StringTable.ReadString(1123236)
                    nFinalH(3) = Reporting.StringTable.ReadString(193460)
                    nFinalH(4) = Reporting.StringTable.ReadString(1123259)
                    nFinalH(5) = Reporting.StringTable.ReadString(1123236)
                    nFinalH(6) = Reporting.StringTable.ReadString(193460)
                    nFinalH(7) = ""
                    nFinalH(8) = ""
                    nFinalH(9) = ""
                    nFinalH(10) = ""
                    nFinalH(11) = ""
                    nFinalH(12) = ""
                    ' The first heading row is written only for designs 2, 3, 5, 6, 8 and 9;
                    ' designs 1, 4 and 7, and any other value, start from the second row.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            Reporting.AutoReportModule.Invoke(nHeading1(0), 0, nHeading1(1), 0, nHeading1(2), 0, nHeading1(3), 0, nHeading1(4), 0, nHeading1(5), 0, nHeading1(6), 0, _outputState)
                    End Select
                    ' The second, third and last heading rows are written for every design, always
                    ' in this order.
                    Reporting.AutoReportModule.Invoke(nHeading2(0), 0, nHeading2(1), 0, nHeading2(2), 0, nHeading2(3), 0, nHeading2(4), 0, nHeading2(5), 0, nHeading2(6), 0, _outputState)
                    Reporting.AutoReportModule.Invoke(nHeading3(0), 0, nHeading3(1), 0, nHeading3(2), 0, nHeading3(3), 0, nHeading3(4), 0, nHeading3(5), 0, nHeading3(6), 0, _outputState)
                    Reporting.AutoReportModule.Invoke(nFinalH(0), 0, nFinalH(1), 0, nFinalH(2), 0, nFinalH(3), 0, nFinalH(4), 0, nFinalH(5), 0, nFinalH(6), 0, _outputState)
                End If
                ' ReDim without Preserve gives each row a fresh 11-slot array, so any column not
                ' assigned below is Nothing rather than a value carried over from the previous
                ' stage.
                ReDim _rowValues(10)
                ' Column 0 is the stage number, and rows after stage s get an extra marker string.
                ' For example, with s = 2 and MaxStage = 4, rows 3 and 4 are marked and rows 1 and
                ' 2 are not.
                _rowValues(0) = j.ToString
                If j > s Then _rowValues(0) &= Reporting.StringTable.ReadString(1122314)
                ' Every branch fills the columns the same way: column 1 is InfoPropsAct in
                ' _ratioFormat, columns 2 and 3 are the incremental and cumulative series in
                ' _formatState, column 4 is NominalLevel in DataSource, and columns 5 and 6 are
                ' the incremental and cumulative percentages in Unit. GSDesign decides which
                ' series these are.
                Select Case _looks(0).GSDesign
                    ' Design 1 always prints BE's Lo series, whatever Point and TestDirection are.
                    Case 1
                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentInc(j), _formatState)
                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentCum(j), _formatState)
                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctInc(j), Unit)
                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctCum(j), Unit)
                    ' Design 2 always prints BE's Tot series, regardless of Point and
                    ' TestDirection.
                    Case 2
                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentInc(j), _formatState)
                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentCum(j), _formatState)
                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctInc(j), Unit)
                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctCum(j), Unit)
                    ' For design 3, Point 0, or a TestDirection other than 0 or 1, matches no
                    ' branch, so columns 1 to 6 stay Nothing and only the stage number has
                    ' content.
                    Case 3
                        ' With TestDirection 1, Point 1 uses BE's Hi series and Point 2 uses BH's
                        ' Lo series; with TestDirection 0, below, these become BE's Lo and BH's
                        ' Hi.
                        Select Case _looks(s).BE.TestDirection
                            Case 1
                                Select Case Point
                                    Case 1
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentPctCum(j), Unit)
                                    Case 2
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentPctCum(j), Unit)
                                    ' Point 3 prints BE's Tot series; column 4 holds a fixed
                                    ' string on stage 1 and is blank on every later stage instead
                                    ' of showing a nominal level.
                                    Case 3
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentCum(j), _formatState)
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctCum(j), Unit)
                                End Select
                            ' TestDirection 0 mirrors the branch above with Lo and Hi exchanged
                            ' for Points 1 and 2; the Point 3 branch is identical to the one
                            ' above.
                            Case 0
                                Select Case Point
                                    Case 1
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctCum(j), Unit)
                                    Case 2
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentPctCum(j), Unit)
                                    Case 3
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentCum(j), _formatState)
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctCum(j), Unit)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill columns only for Point 0: BE's Hi series when
                    ' TestDirection is 1 and BE's Lo series when it is 0. Any other Point leaves
                    ' columns 1 to 6 as Nothing.
                    Case 4, 7
                        Select Case _looks(s).BE.TestDirection
                            Case 1
                                Select Case Point
                                    Case 0
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentPctCum(j), Unit)
                                End Select
                            Case 0
                                Select Case Point
                                    Case 0
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctCum(j), Unit)
                                End Select
                        End Select
                    ' Designs 5 and 8 print BE's Tot series for every Point and direction, as
                    ' design 2 does.
                    Case 5, 8
                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentInc(j), _formatState)
                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentCum(j), _formatState)
                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctInc(j), Unit)
                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctCum(j), Unit)
                    ' Designs 6 and 9 repeat design 3's selection exactly, including the fixed
                    ' stage-1 text in column 4 for Point 3 and the empty columns for Point 0.
                    Case 6, 9
                        Select Case _looks(s).BE.TestDirection
                            Case 1
                                Select Case Point
                                    Case 1
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.HiSpentPctCum(j), Unit)
                                    Case 2
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.LoSpentPctCum(j), Unit)
                                    Case 3
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentCum(j), _formatState)
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctCum(j), Unit)
                                End Select
                            Case 0
                                Select Case Point
                                    Case 1
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.LoSpentPctCum(j), Unit)
                                    Case 2
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentCum(j), _formatState)
                                        _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.NominalLevel(j), DataSource)
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BH.HiSpentPctCum(j), Unit)
                                    Case 3
                                        _rowValues(1) = Reporting.ListSamples.FormatNumberValue(_looks(s).InfoPropsAct(j), _ratioFormat)
                                        _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentInc(j), _formatState)
                                        _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentCum(j), _formatState)
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = Reporting.StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctInc(j), Unit)
                                        _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_looks(s).BE.TotSpentPctCum(j), Unit)
                                End Select
                        End Select
                End Select
                ' The count goes up before the row is appended; it is what the caller gets back
                ' through LinesPerPage, and it keeps the heading test above false after the first
                ' row.
                LinesPerPage += 1
                ' Only the first seven entries of _rowValues are written; the empty string and 0
                ' after _outputState are passed unchanged for every row.
                Reporting.AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _outputState, "", 0)
            Next
            ' The footer note is added only when s is below MaxStage, which is exactly when some
            ' rows carry the column-0 marker; with s at or above MaxStage no row is marked and no
            ' footer is written.
            If s < MaxStage Then Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1122319), 0, _outputState, 0)
        Else
            Dim nRow As Integer = 0
            nRow = 1
            ' The Else path writes a fixed title followed by two lines and no per-stage data.
            Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(794564), 0, _outputState)
            ' This shorter overload is called first with an empty string, then with a fixed text,
            ' both using the same trailing argument 3 as the name lines above.
            Reporting.AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
            Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123280), 0, _outputState, 3)
        End If
        ' Both branches end here, so the same fixed alignment, block kind and spacing values are
        ' applied to whatever this call wrote to _outputState.
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(_outputState, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
