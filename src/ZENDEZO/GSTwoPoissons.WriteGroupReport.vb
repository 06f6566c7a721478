' Builds one report section on ReportSheet for a single look, tabulating per-row spending values
' from the look's BE and BH objects for row indices 1 through _lastIndex. WriteGroupReport first
' writes a title block and a three- or four-line column header, then formats one row per index
' through ListSamples.FormatNumberValue and appends it with AutoReportModule. The design code
' taken from _looks(0).GSDesign, the look's BE.TestDirection and the boundKind argument together
' choose which arrays feed the columns. When SuppressOutput is nonzero, a short fixed notice is
' written instead of the table. Both paths end by applying the same keep-together page layout to
' ReportSheet.
Imports RENLEVO
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPoissons
        ''' <summary>
        ''' Writes the table for look number look, with boundKind (0 to 3) choosing the title, the
        ''' name lines and, for several designs, whether BE or BH and which Lo, Hi or Tot arrays are
        ''' shown; rowCount is ByRef, is reset to zero, and on return holds the number of data rows
        ''' appended, which is _lastIndex when that is at least 1.
        ''' </summary>
        Private Sub WriteGroupReport(ByVal boundKind As Integer, ByVal look As Integer, ByRef rowCount As Integer)
            ' Set to 1 once the title and header block are written, so that block appears at the
            ' top of the table only.
            Dim headerDone As Integer
            Dim j As Integer
            Dim headerRow4() As String
            Dim headerRow3() As String
            Dim headerRow2() As String
            Dim headerRow1() As String
            Dim flag As Integer
            ' Any nonzero SuppressOutput skips the whole table and writes the fixed notice in the
            ' Else branch; in that case rowCount keeps whatever value the caller passed in.
            If SuppressOutput = 0 Then
                headerDone = 0
                ' Reset here so the header test below is true on the first pass and the caller
                ' gets a count for this table alone.
                rowCount = 0
                ' Element 0 of this look's BE.LoSpentCum is forced to zero; the row loop below
                ' only reads elements 1 through _lastIndex, so this value is set for other users
                ' of the array and never printed here.
                _looks(look).BE.LoSpentCum(0) = 0.0#
                ' One report row per index; if _lastIndex is below 1 the body never runs, so no
                ' title, header or rows are written, yet the footer check and layout call below
                ' still run.
                For j = 1 To _lastIndex
                    ' Both counters are zero only on the first pass: after it headerDone is 1 and
                    ' rowCount is at least 1, so the header block is written exactly once, with j
                    ' = 1.
                    If rowCount = 0 Or headerDone = 0 Then
                        headerDone = 1
                        ' The title is a string-table entry picked by boundKind with the look
                        ' number appended; a boundKind outside 0 to 3 gets no title line but the
                        ' rest of the header still follows.
                        Select Case boundKind
                            Case 0
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & look.ToString, 0, ReportSheet)
                            Case 1
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & look.ToString, 0, ReportSheet)
                            Case 2
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & look.ToString, 0, ReportSheet)
                            Case 3
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & look.ToString, 0, ReportSheet)
                        End Select
                        ' Adds the _runningTotal line, formatted with the same _runningTotalFormat
                        ' used for the amount columns of the rows.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_runningTotal, _runningTotalFormat), 0, ReportSheet, 3)
                        ' Name lines are read from _looks(0), not from the current look: boundKind
                        ' 0 and 1 show BE's name, 2 shows BH's name, and 3 shows both on two
                        ' lines.
                        Select Case boundKind
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, ReportSheet, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, ReportSheet, 3)
                            Case 2
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, ReportSheet, 3)
                            Case 3
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, ReportSheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, ReportSheet, 3)
                        End Select
                        ' Each header array holds thirteen cells, but only cells 0 to 6 are passed
                        ' on below, matching the seven columns filled in each data row.
                        headerRow1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                        headerRow2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                        headerRow3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                        headerRow4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                        ' The first header line appears only for designs 2, 3, 5, 6, 8 and 9, so
                        ' designs 1, 4 and 7 open with three header lines instead of four.
                        Select Case _looks(0).GSDesign
                            Case 2, 3, 5, 6, 8, 9
                                AutoReportModule.Invoke(headerRow1(0), 0, headerRow1(1), 0, headerRow1(2), 0, headerRow1(3), 0, headerRow1(4), 0, headerRow1(5), 0, headerRow1(6), 0, ReportSheet)

                        End Select
                        ' The remaining three header lines are written for every design, each as
                        ' seven label cells passed with zero arguments between them.
                        AutoReportModule.Invoke(headerRow2(0), 0, headerRow2(1), 0, headerRow2(2), 0, headerRow2(3), 0, headerRow2(4), 0, headerRow2(5), 0, headerRow2(6), 0, ReportSheet)
                        AutoReportModule.Invoke(headerRow3(0), 0, headerRow3(1), 0, headerRow3(2), 0, headerRow3(3), 0, headerRow3(4), 0, headerRow3(5), 0, headerRow3(6), 0, ReportSheet)
                        AutoReportModule.Invoke(headerRow4(0), 0, headerRow4(1), 0, headerRow4(2), 0, headerRow4(3), 0, headerRow4(4), 0, headerRow4(5), 0, headerRow4(6), 0, ReportSheet)
                    End If
                    ' A fresh eleven-slot buffer per row; only slots 0 to 6 are written out, and
                    ' any slot no branch below fills stays Nothing.
                    RowBuffer = New Object(10) {}
                    RowBuffer(0) = j.ToString
                    ' Rows past the current look get a string-table suffix; for example look = 2
                    ' with _lastIndex = 4 marks rows 3 and 4 and leaves rows 1 and 2 plain.
                    If j > look Then
                        RowBuffer(0) = RowBuffer(0) & StringTable.ReadString(1122314)
                    End If
                    ' The design is taken from _looks(0) while all row data comes from
                    ' _looks(look); column 1 is always InfoPropsAct(j), columns 2 and 3 use
                    ' _runningTotalFormat, column 4 uses FormatString, and columns 5 and 6 use
                    ' SheetName as their format.
                    Select Case _looks(0).GSDesign
                        ' Design 1 shows BE's Lo arrays for every boundKind and test direction.
                        Case 1
                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentInc(j), _runningTotalFormat)
                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentCum(j), _runningTotalFormat)
                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctInc(j), SheetName)
                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctCum(j), SheetName)
                        ' Design 2 shows BE's Tot arrays for every boundKind and test direction.
                        Case 2
                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentInc(j), _runningTotalFormat)
                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentCum(j), _runningTotalFormat)
                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctInc(j), SheetName)
                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctCum(j), SheetName)
                        ' For design 3 the columns depend on BE.TestDirection and boundKind
                        ' together; boundKind 0, or a direction other than 0 or 1, matches no
                        ' branch, leaving only the row number filled.
                        Case 3
                            ' Direction 1 pairs boundKind 1 with BE's Hi arrays and boundKind 2
                            ' with BH's Lo arrays; direction 0 swaps these to BE Lo and BH Hi.
                            Select Case _looks(look).BE.TestDirection
                                Case 1
                                    Select Case boundKind
                                        Case 1
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentPctCum(j), SheetName)
                                        Case 2
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BH.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentPctCum(j), SheetName)
                                        ' boundKind 3 shows BE's Tot arrays in both directions and
                                        ' gives no nominal level per row.
                                        Case 3
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentCum(j), _runningTotalFormat)
                                            ' Column 4 carries a string-table label on row 1 only;
                                            ' row 2 and every later row get an empty cell.
                                            Select Case j
                                                Case 1
                                                    RowBuffer(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    RowBuffer(4) = ""
                                                Case Else
                                                    RowBuffer(4) = ""
                                            End Select
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctCum(j), SheetName)
                                    End Select
                                ' Mirror of the direction 1 branch with Lo and Hi exchanged
                                ' between BE and BH; the boundKind 3 case is identical in both
                                ' directions.
                                Case 0
                                    Select Case boundKind
                                        Case 1
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctCum(j), SheetName)
                                        Case 2
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BH.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentPctCum(j), SheetName)
                                        Case 3
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentCum(j), _runningTotalFormat)
                                            Select Case j
                                                Case 1
                                                    RowBuffer(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    RowBuffer(4) = ""
                                                Case Else
                                                    RowBuffer(4) = ""
                                            End Select
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctCum(j), SheetName)

                                    End Select
                            End Select
                        ' Designs 4 and 7 only fill columns for boundKind 0, from BE's Hi arrays
                        ' when TestDirection is 1 and its Lo arrays when it is 0; any other
                        ' boundKind yields rows holding just the row number.
                        Case 4, 7
                            Select Case _looks(look).BE.TestDirection
                                Case 1
                                    Select Case boundKind
                                        Case 0
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentPctCum(j), SheetName)
                                    End Select
                                Case 0
                                    Select Case boundKind
                                        Case 0
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctCum(j), SheetName)
                                    End Select
                            End Select
                        ' Designs 5 and 8 show BE's Tot arrays whatever the direction or
                        ' boundKind.
                        Case 5, 8
                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentInc(j), _runningTotalFormat)
                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentCum(j), _runningTotalFormat)
                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctInc(j), SheetName)
                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctCum(j), SheetName)
                        ' Designs 6 and 9 follow exactly the same direction and boundKind mapping
                        ' as design 3, including the row-1-only label in column 4 for boundKind 3.
                        Case 6, 9
                            Select Case _looks(look).BE.TestDirection
                                Case 1
                                    Select Case boundKind
                                        Case 1
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.HiSpentPctCum(j), SheetName)
                                        Case 2
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BH.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BH.LoSpentPctCum(j), SheetName)
                                        Case 3
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentCum(j), _runningTotalFormat)
                                            Select Case j
                                                Case 1
                                                    RowBuffer(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    RowBuffer(4) = ""
                                                Case Else
                                                    RowBuffer(4) = ""
                                            End Select
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctCum(j), SheetName)
                                    End Select
                                Case 0
                                    Select Case boundKind
                                        Case 1
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BE.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.LoSpentPctCum(j), SheetName)
                                        Case 2
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentCum(j), _runningTotalFormat)
                                            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(look).BH.NominalLevel(j), FormatString)
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BH.HiSpentPctCum(j), SheetName)
                                        Case 3
                                            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(look).InfoPropsAct(j), _propsActFormat)
                                            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentInc(j), _runningTotalFormat)
                                            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentCum(j), _runningTotalFormat)
                                            Select Case j
                                                Case 1
                                                    RowBuffer(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    RowBuffer(4) = ""
                                                Case Else
                                                    RowBuffer(4) = ""
                                            End Select
                                            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctInc(j), SheetName)
                                            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(look).BE.TotSpentPctCum(j), SheetName)
                                    End Select
                            End Select
                    End Select
                    ' Counted before the append, so after the loop rowCount equals the number of
                    ' rows passed to AppendValues.
                    rowCount = rowCount + 1
                    ' Appends the seven cells with zero arguments between them; cells still
                    ' Nothing are passed as they are.
                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, ReportSheet, "", 0)
                Next
                ' The footer is added exactly when some rows were marked with the suffix above,
                ' since rows after look exist only when look < _lastIndex; when look equals
                ' _lastIndex nothing is added.
                If look < _lastIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, ReportSheet, 0)
                End If
            Else
                flag = 0
                flag = 1
                ' The suppressed path writes a fixed title, a blank line and one string-table
                ' message, with no row data and no change to rowCount.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, ReportSheet)
                AutoReportModule.AppendFormattedNumber("", 0, ReportSheet, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, ReportSheet, 3)
            End If

            ' Runs on both paths, so the suppressed notice gets the same centred keep-together
            ' page setup as the full table.
            AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
