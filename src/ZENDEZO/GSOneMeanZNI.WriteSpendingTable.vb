' Writes the spending table for one analysis of a group sequential design into ReportSink. Each
' look from 1 to LookCount becomes one row holding the look number, the information proportion,
' the incremental and cumulative amounts spent, the nominal level, and the incremental and
' cumulative percentages. The boundary arrays a row reads (BE or BH; Lo, Hi or Tot) are chosen by
' Looks(0).GSDesign, the analysis's TestDirection and TheTest. The title, summary lines and
' headings are written once, before the first row. When SkipSummary is nonzero, only a short title
' and message are written instead. Both paths finish with the same keep-together layout call.
Imports RENLEVO
Imports System.Math
Imports RENLEVO.Statistics
Imports RENLEVO.Matrix
Imports RENLEVO.Random
Imports RENLEVO.Optimization
Imports RENLEVO.Probablity
Imports RENLEVO.DatabaseCalls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI


#Region " Group Sequential One-Mean Z Analysis "
    ''' <summary>
    ''' TheTest picks the title, the summary lines and, for directional designs, which boundary
    ''' fills the columns. MyGroupSeq indexes the analysis in Looks and marks later looks with a
    ''' superscript. Section is passed ByRef: it is reset and then counts the rows written, so the
    ''' caller sees LookCount afterwards. When the summary is skipped, Section keeps the value the
    ''' caller passed in.
    ''' </summary>
    Private Sub WriteSpendingTable(ByVal TheTest As Integer, ByVal MyGroupSeq As Integer, ByRef Section As Integer)
        Dim L, S1, K As Integer
        ' Each heading array holds 13 entries, but only entries 0 through 6 are passed to the
        ' report, which matches the seven data columns in each row.
        Dim ContNames1() As String
        Dim ContNames2() As String
        Dim ContNames3() As String
        Dim ContNames4() As String


        '************************* Results Tables ************************************************
        '*****************************************************************************************

        If SkipSummary = 0 Then

            'Initialize
            S1 = 0
            ' Section starts at zero so that the heading test inside the loop fires on the first
            ' look; it also gives the caller a row count that starts from zero.
            Section = 0

            ' Slot 0 of this analysis's cumulative low-spent array is set to zero before any row
            ' is read. The loop starts at index 1, so slot 0 is never printed here. This write
            ' changes the shared Looks data, so it persists after the method returns.
            Looks(MyGroupSeq).BE.LoSpentCum(0) = 0

            ' One row is written per look. If LookCount is below 1, the body never runs, so no
            ' title, summary lines or headings are written either; only the footer test and the
            ' layout call follow.
            For K = 1 To LookCount

                'Analysis Report
                If Section = 0 Or S1 = 0 Then
                    ' This block runs only on the first pass: S1 becomes 1 here and Section
                    ' becomes 1 at the end of the pass, so the second look fails both halves of
                    ' the Or. The title, summary lines and headings therefore appear once, above
                    ' all rows.
                    S1 = 1
                    ' The title string depends on TheTest (0 to 3) and has the analysis number
                    ' appended, so MyGroupSeq = 2 yields the chosen title text followed by "2".
                    ' Any other TheTest value writes no title.
                    Select Case TheTest
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & MyGroupSeq.ToString, 0, ReportSink)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & MyGroupSeq.ToString, 0, ReportSink)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & MyGroupSeq.ToString, 0, ReportSink)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & MyGroupSeq.ToString, 0, ReportSink)
                    End Select
                    ' The running total is formatted with the same TotalFormat that the
                    ' spent-amount columns use below.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, ReportSink, 3)
                    ' Boundary names come from Looks(0), not Looks(MyGroupSeq). Tests 0 and 1 show
                    ' the BE name, test 2 shows the BH name, and test 3 shows both, one line each.
                    Select Case TheTest
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Looks(0).BE.Name, 0, ReportSink, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, ReportSink, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, ReportSink, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, ReportSink, 3)
                    End Select

                    'Headings 
                    ContNames1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    ' The heading rows are stacked as three or four lines of seven labels, which
                    ' together form multi-line column captions over the same seven columns each
                    ' data row fills.
                    ContNames2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    ContNames3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    ContNames4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    Select Case Looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            ' The extra top heading line is written only for design codes 2, 3, 5,
                            ' 6, 8 and 9, so designs 1, 4 and 7 get three heading lines instead of
                            ' four.
                            AutoReportModule.Invoke(ContNames1(0), 0, ContNames1(1), 0, ContNames1(2), 0, ContNames1(3), 0, ContNames1(4), 0, ContNames1(5), 0, ContNames1(6), 0, ReportSink)
                    End Select
                    AutoReportModule.Invoke(ContNames2(0), 0, ContNames2(1), 0, ContNames2(2), 0, ContNames2(3), 0, ContNames2(4), 0, ContNames2(5), 0, ContNames2(6), 0, ReportSink)
                    AutoReportModule.Invoke(ContNames3(0), 0, ContNames3(1), 0, ContNames3(2), 0, ContNames3(3), 0, ContNames3(4), 0, ContNames3(5), 0, ContNames3(6), 0, ReportSink)
                    AutoReportModule.Invoke(ContNames4(0), 0, ContNames4(1), 0, ContNames4(2), 0, ContNames4(3), 0, ContNames4(4), 0, ContNames4(5), 0, ContNames4(6), 0, ReportSink)

                End If

                ' The row array is reallocated with 11 empty entries for every look, so a column
                ' left unset by the branches below prints empty rather than the previous look's
                ' value. For example, design 4 with TheTest = 1 matches no inner case, and its
                ' rows show only the look number.
                ReDim _rowValues(10)
                _rowValues(0) = K.ToString

                'Explanatory Notes (superscripts)
                If K > MyGroupSeq Then
                    ' Looks after MyGroupSeq get a superscript marker on their number. With
                    ' MyGroupSeq = 2 and LookCount = 4, rows 3 and 4 are marked; the footer
                    ' written after the loop explains the marker.
                    _rowValues(0) &= StringTable.ReadString(1122314)
                End If

                ' The design code decides which arrays fill columns 1 to 6. Design 1 always uses
                ' BE Lo, and designs 2, 5 and 8 always use BE Tot. Designs 3, 6 and 9 depend on
                ' both the test direction and TheTest. Designs 4 and 7 fill the row only when
                ' TheTest is 0. Any code not listed leaves the row with just the look number.
                Select Case Looks(0).GSDesign

                    ' Design 1 ignores TheTest and TestDirection and always reports the BE
                    ' lower-side spending.
                    Case 1

                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentInc(K), TotalFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentCum(K), TotalFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctInc(K), Status)
                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctCum(K), Status)

                    ' Design 2 reports the BE total spending with the nominal level, whatever
                    ' TheTest and TestDirection are.
                    Case 2

                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentInc(K), TotalFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentCum(K), TotalFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctInc(K), Status)
                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctCum(K), Status)

                    Case 3

                        ' In direction 1, TheTest 1 reads the BE upper side and TheTest 2 reads
                        ' the BH lower side. Direction 0 below swaps the sides (BE Lo and BH Hi).
                        ' TheTest 0, or any other direction value, fills nothing past column 0.
                        Select Case Looks(MyGroupSeq).BE.TestDirection
                            Case 1
                                Select Case TheTest
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentPctCum(K), Status)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentPctCum(K), Status)
                                    ' TheTest 3 uses the BE totals, but column 4 holds a
                                    ' superscript string on the first look instead of a nominal
                                    ' level and is blank for every later look. The Case 2 and Case
                                    ' Else branches give the same empty result.
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentCum(K), TotalFormat)
                                        'Superscripts
                                        Select Case K
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctCum(K), Status)

                                End Select


                            ' This is the mirror of direction 1: TheTest 1 takes BE lower-side
                            ' values and TheTest 2 takes BH upper-side values, while TheTest 3 is
                            ' handled identically.
                            Case 0
                                Select Case TheTest
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctCum(K), Status)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentPctCum(K), Status)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentCum(K), TotalFormat)
                                        'Superscripts
                                        Select Case K
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctCum(K), Status)

                                End Select

                        End Select


                    ' Designs 4 and 7 fill a row only for TheTest 0. Direction 1 uses the BE upper
                    ' arrays and direction 0 the BE lower arrays; any other combination prints
                    ' only the look number.
                    Case 4, 7

                        Select Case Looks(MyGroupSeq).BE.TestDirection
                            Case 1
                                Select Case TheTest
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentPctCum(K), Status)
                                End Select

                            Case 0
                                Select Case TheTest
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctCum(K), Status)
                                End Select
                        End Select

                    ' Designs 5 and 8 produce the same columns as design 2 (BE totals plus the
                    ' nominal level), independent of TheTest and TestDirection.
                    Case 5, 8

                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat) 'Information
                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentInc(K), TotalFormat) 'Total Spent in increment
                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentCum(K), TotalFormat) 'Total Spent Cumulative
                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctInc(K), Status) 'Total Spent in Increment Percent
                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctCum(K), Status) 'Total Spent Cumulative

                    ' Designs 6 and 9 use exactly the same direction and TheTest mapping as design
                    ' 3, including the first-look superscript in column 4 for TheTest 3.
                    Case 6, 9
                        Select Case Looks(MyGroupSeq).BE.TestDirection
                            Case 1

                                Select Case TheTest
                                    Case 1

                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.HiSpentPctCum(K), Status)

                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.LoSpentPctCum(K), Status)

                                    ' As in design 3, the nominal-level column is replaced by a
                                    ' marker on look 1 only. Every other look leaves column 4
                                    ' blank, while the BE total columns are still filled.
                                    Case 3

                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentCum(K), TotalFormat)
                                        'Superscripts
                                        Select Case K
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctCum(K), Status)
                                End Select
                            ' Direction 0 swaps the sides used for TheTest 1 and 2 relative to
                            ' direction 1; TheTest 3 stays on the BE totals.
                            Case 0

                                Select Case TheTest
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.LoSpentPctCum(K), Status)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentCum(K), TotalFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.NominalLevel(K), Suffix)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BH.HiSpentPctCum(K), Status)

                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).InfoPropsAct(K), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentInc(K), TotalFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentCum(K), TotalFormat)
                                        'Superscripts
                                        Select Case K
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctInc(K), Status)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(MyGroupSeq).BE.TotSpentPctCum(K), Status)
                                End Select

                        End Select

                End Select


                ' Section is raised before the row is appended. Once it is nonzero, the heading
                ' block is skipped on later looks, and after the loop it equals LookCount.
                Section += 1
                ' Only row entries 0 through 6 are sent to the report, so entries 7 to 10 of the
                ' reallocated array stay unused here.
                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, ReportSink, "", 0)

            Next K

            ' The footer note is added exactly when some row carried the superscript. Given at
            ' least one look, a K greater than MyGroupSeq exists in 1..LookCount only when
            ' MyGroupSeq is less than LookCount. For example, MyGroupSeq = 4 with LookCount = 4
            ' marks no row and adds no footer.
            If MyGroupSeq < LookCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, ReportSink, 0)
            End If

        Else
            L = 0
            L = 1
            ' When the summary is skipped, no table is produced: only a title, a blank line and a
            ' message line are written, and Section is left unchanged.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, ReportSink)
            AutoReportModule.AppendFormattedNumber("", 0, ReportSink, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, ReportSink, 3)
        End If

        ' The layout call runs after either branch, so the table, or the short skipped-summary
        ' block, is kept together and laid out with the same centered settings and fixed numeric
        ' spacing arguments.
        AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub
#End Region

End Class
End Namespace
