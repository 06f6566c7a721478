' Writes one numbered table into Output, with a row for each index from 1 to Size, or a short
' notice instead when details are suppressed. WriteGroupTable takes the design code and the name
' lines from the first entry of _looks. It takes every row value, and the BE.TestDirection that
' steers the choice of series, from the entry at WhichPopLoSpent. Before the first data row it
' writes a title, a threshold line, one or two name lines and three or four header rows, once.
' After the rows it writes an optional footer. A keep-together layout is applied to Output last,
' in both branches.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps
    ''' <summary>
    ''' TestDir picks the title, the name lines and, with the design code, which BE or BH series
    ''' fills the row. WhichPopLoSpent picks the _looks entry, is appended to the title, marks the
    ''' rows above it and decides the footer. NumRows returns through ByRef the number of data rows
    ''' written. That is Size when Size is at least 1 and 0 when it is less. When details are
    ''' suppressed NumRows is not assigned. A TestDir outside 0 to 3 writes no title and no name
    ''' line.
    ''' </summary>
    Private Sub WriteGroupTable(ByVal TestDir As Integer, ByVal WhichPopLoSpent As Integer, ByRef NumRows As Integer)
        ' i starts at 0 and becomes 1 once the header block has been written; j is the row index
        ' and also the index into every series array.
        Dim i, j As Integer
        ' Each header array is built with 13 entries, but only entries 0 to 6 are ever passed on,
        ' matching the seven row cells RowBuffer(0) to RowBuffer(6).
        Dim HeaderRow1(), HeaderRow2(), HeaderRow3(), HeaderRow4() As String
        ' Only a value of exactly 0 writes the table; any other value takes the short notice
        ' branch below.
        If _suppressDetails = 0 Then
            i = 0
            ' Resetting NumRows makes it count only this call's rows, and it also makes the header
            ' test below true on the first pass.
            NumRows = 0
            ' Index 0 of the selected entry's BE cumulative array is set to zero on every
            ' unsuppressed call; the loop reads from index 1 upward, so this slot is not printed
            ' here.
            Me._looks(WhichPopLoSpent).BE.LoSpentCum(0) = 0.0#

            ' When Size is below 1 the loop body never runs: no title, headers or rows are written
            ' and NumRows stays 0, though the footer test after the loop still runs.
            For j = 1 To Size
                ' On the first pass NumRows is 0, so the header block is written. i becomes 1 and
                ' NumRows becomes 1 before the next pass, so the test is false from then on.
                ' Headers therefore appear once, above row 1.
                If ((NumRows = 0) Or (i = 0)) Then
                    i = 1
                    ' The title text is chosen by TestDir and the entry index is appended as text;
                    ' for example, WhichPopLoSpent = 3 adds "3" after the chosen title.
                    Select Case TestDir
                        Case 0
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & WhichPopLoSpent.ToString(), 0, Output)
                        Case 1
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & WhichPopLoSpent.ToString(), 0, Output)
                        Case 2
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & WhichPopLoSpent.ToString(), 0, Output)
                        Case 3
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & WhichPopLoSpent.ToString(), 0, Output)
                    End Select
                    ' The threshold line uses ThresholdFormat, the same format applied to the
                    ' increment and cumulative columns of every row.
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(Threshold, ThresholdFormat), 0, Output, 3)

                    ' The name lines always come from _looks(0), whichever entry supplies the row
                    ' data. TestDir 0 and 1 print the BE name and 2 prints the BH name. TestDir 3
                    ' prints both lines, reusing the labels of cases 1 and 2.
                    Select Case TestDir
                        Case 0
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Me._looks(0).BE.Name, 0, Output, 3)
                        Case 1
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Me._looks(0).BE.Name, 0, Output, 3)
                        Case 2
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Me._looks(0).BH.Name, 0, Output, 3)
                        Case 3
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Me._looks(0).BE.Name, 0, Output, 3)
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Me._looks(0).BH.Name, 0, Output, 3)
                    End Select

                    ' The four arrays form a seven-column header stacked over up to four lines.
                    ' Column 0 heads the row label and columns 1 to 6 head the value, increment,
                    ' cumulative, fourth-column and two percentage cells filled below.
                    HeaderRow1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    HeaderRow2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    HeaderRow3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    HeaderRow4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The top header line is written only for design codes 2, 3, 5, 6, 8 and 9.
                    ' Codes 1, 4 and 7, and any other code, get just the three lines that follow.
                    Select Case Me._looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            Call AutoReportModule.Invoke(HeaderRow1(0), 0, HeaderRow1(1), 0, HeaderRow1(2), 0, HeaderRow1(3), 0, HeaderRow1(4), 0, HeaderRow1(5), 0, HeaderRow1(6), 0, Output)
                    End Select
                    ' These three header lines are written for every design code and keep this
                    ' order, above the first data row.
                    Call AutoReportModule.Invoke(HeaderRow2(0), 0, HeaderRow2(1), 0, HeaderRow2(2), 0, HeaderRow2(3), 0, HeaderRow2(4), 0, HeaderRow2(5), 0, HeaderRow2(6), 0, Output)
                    Call AutoReportModule.Invoke(HeaderRow3(0), 0, HeaderRow3(1), 0, HeaderRow3(2), 0, HeaderRow3(3), 0, HeaderRow3(4), 0, HeaderRow3(5), 0, HeaderRow3(6), 0, Output)
                    Call AutoReportModule.Invoke(HeaderRow4(0), 0, HeaderRow4(1), 0, HeaderRow4(2), 0, HeaderRow4(3), 0, HeaderRow4(4), 0, HeaderRow4(5), 0, HeaderRow4(6), 0, Output)
                End If

                ' RowBuffer is a class member, not a local, and gets a fresh 11-slot array for
                ' each row. Only slots 0 to 6 are filled. If no case below matches, slots 1 to 6
                ' stay Nothing and the row is still appended with only its label.
                RowBuffer = New Object(10) {}
                ' The row label is the index as text; every row whose index exceeds
                ' WhichPopLoSpent gets an extra suffix. With WhichPopLoSpent = 3 and Size = 5,
                ' rows 4 and 5 carry it.
                RowBuffer(0) = j.ToString()
                If j > WhichPopLoSpent Then RowBuffer(0) &= StringTable.ReadString(1122314)

                ' The design code from _looks(0) decides which series fills the row. Cell 1 is
                ' always InfoPropsAct. Cells 2 and 3 are an increment and cumulative pair. Cell 4
                ' is NominalLevel. Cells 5 and 6 are the matching percentage increment and
                ' cumulative pair.
                Select Case Me._looks(0).GSDesign
                    ' Design 1 always shows the BE Lo series, whatever TestDir and TestDirection
                    ' are.
                    Case 1
                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentInc(j), ThresholdFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentCum(j), ThresholdFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctInc(j), _templateName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctCum(j), _templateName)
                    ' Design 2 always shows the BE Tot series, whatever TestDir and TestDirection
                    ' are.
                    Case 2
                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentInc(j), ThresholdFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentCum(j), ThresholdFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctInc(j), _templateName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctCum(j), _templateName)
                    ' Design 3 first branches on the selected entry's BE.TestDirection and then on
                    ' TestDir. Only TestDir 1 to 3 match, so TestDir 0 leaves cells 1 to 6 empty.
                    Case 3
                        Select Case Me._looks(WhichPopLoSpent).BE.TestDirection
                            ' With TestDirection 1, TestDir 1 shows the BE Hi series, TestDir 2
                            ' shows the BH Lo series and TestDir 3 shows the BE Tot series.
                            Case 1
                                Select Case TestDir
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentPctCum(j), _templateName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentPctCum(j), _templateName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentCum(j), ThresholdFormat)
                                        ' For the Tot series the NominalLevel cell is replaced:
                                        ' row 1 gets a fixed text and every later row gets an
                                        ' empty string.
                                        Select Case j
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctCum(j), _templateName)
                                End Select
                            ' With TestDirection 0 the Lo and Hi choices swap: TestDir 1 shows BE
                            ' Lo and TestDir 2 shows BH Hi. TestDir 3 is identical to the
                            ' TestDirection 1 case.
                            Case 0
                                Select Case TestDir
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctCum(j), _templateName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentPctCum(j), _templateName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentCum(j), ThresholdFormat)
                                        Select Case j
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctCum(j), _templateName)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill cells only when TestDir is 0. TestDirection 1 then
                    ' shows BE Hi and 0 shows BE Lo, and any other TestDir leaves the cells empty.
                    Case 4, 7
                        Select Case Me._looks(WhichPopLoSpent).BE.TestDirection
                            Case 1
                                Select Case TestDir
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentPctCum(j), _templateName)
                                End Select
                            Case 0
                                Select Case TestDir
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctCum(j), _templateName)
                                End Select
                        End Select
                    ' Designs 5 and 8 always show the BE Tot series with the real NominalLevel,
                    ' ignoring TestDir and TestDirection.
                    Case 5, 8
                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentInc(j), ThresholdFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentCum(j), ThresholdFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctInc(j), _templateName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctCum(j), _templateName)
                    ' Designs 6 and 9 use exactly the same mapping as design 3, including the
                    ' fixed row-1 text in the fourth cell for TestDir 3.
                    Case 6, 9
                        Select Case Me._looks(WhichPopLoSpent).BE.TestDirection
                            Case 1
                                Select Case TestDir
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.HiSpentPctCum(j), _templateName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.LoSpentPctCum(j), _templateName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentCum(j), ThresholdFormat)
                                        Select Case j
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctCum(j), _templateName)
                                End Select
                            Case 0
                                Select Case TestDir
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.LoSpentPctCum(j), _templateName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentCum(j), ThresholdFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.NominalLevel(j), _formulaText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BH.HiSpentPctCum(j), _templateName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).InfoPropsAct(j), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentInc(j), ThresholdFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentCum(j), ThresholdFormat)
                                        Select Case j
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctInc(j), _templateName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(Me._looks(WhichPopLoSpent).BE.TotSpentPctCum(j), _templateName)
                                End Select
                        End Select
                End Select

                ' Every pass counts a row whether or not its value cells were filled, so after the
                ' loop NumRows equals Size.
                NumRows = NumRows + 1
                ' Seven cells are appended, the label followed by six values; slots 7 to 10 of
                ' RowBuffer are never passed on.
                Call AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Output, "", 0)
            Next

            ' The footer is written exactly when some row carried the suffix, since both depend on
            ' an index above WhichPopLoSpent existing. With Size = 5, WhichPopLoSpent = 3 adds the
            ' footer and WhichPopLoSpent = 5 does not.
            If WhichPopLoSpent < Size Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Output, 0)
            End If
        Else
            Dim kk As Integer
            kk = 0

            kk = 1
            ' The suppressed branch writes only a title, a blank line and a message. It writes no
            ' headers or rows and leaves the caller's NumRows variable as it was.
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Output)

            ' An empty string is written as its own line, separating the title from the message
            ' that follows.
            Call AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Output, 3)
        End If

        ' This layout call runs after either branch, so it applies to whatever was just written to
        ' Output, whether the full table or the short notice.
        Call AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class

End Namespace
