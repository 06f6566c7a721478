' Writes one report section for the group at index gr of the shared _looks array into the shared
' _reportContext. When OutputMode is 0, it writes a title and header lines, then one data row per
' look from 1 to _lookCount. Each row's cells come from the BE or BH series of _looks(gr). Which
' series is used depends on the design code of _looks(0), the test direction of _looks(gr) and the
' TB argument. Any other OutputMode writes only a title and a fixed message. Both paths end with
' the same keep-together layout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI
    ''' <summary>
    ''' TB chooses the title, the name lines and, in most designs, which boundary series fills the
    ''' columns. gr chooses the group whose data is printed and which rows get a suffix. Row is
    ''' ByRef: in OutputMode 0 it is reset and ends holding the number of data rows appended, which
    ''' equals _lookCount. In the other mode Row keeps the caller's value.
    ''' </summary>
    Private Sub WriteReport(ByVal TB As Integer, ByVal gr As Integer, ByRef Row As Integer)
        Dim i, j As Integer, PlanString As String,
            Heading3(), Heading4(), Heading5(), Heading6() As String
        Dim x As Integer
        ' Only OutputMode 0 produces the table. Every other value takes the short message branch
        ' below.
        If OutputMode = 0 Then
            ' i and Row both start at 0 so the header block runs on the first pass of the loop.
            ' After that pass i is 1 and Row is at least 1, so the headers are written once per
            ' call, not once per row.
            i = 0
            Row = 0
            ' This is the only write to _looks in this method. Rows read indexes 1 to _lookCount,
            ' so element 0 set here is never printed by this loop.
            _looks(gr).BE.LoSpentCum(0) = 0.0#
            ' The loop is one-based and inclusive. If _lookCount is 0 or less, no rows and no
            ' headers are written, but the footer check and layout call below still run.
            For j = 1 To _lookCount
                If Row = 0 Or i = 0 Then
                    i = 1
                    ' Each TB value from 0 to 3 has its own title string, with the group number
                    ' appended. A TB outside that range writes no title but still writes the plan
                    ' line and headings.
                    Select Case TB
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & gr.ToString, 0, _reportContext)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & gr.ToString, 0, _reportContext)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & gr.ToString, 0, _reportContext)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & gr.ToString, 0, _reportContext)
                    End Select
                    ' The plan line pairs a fixed label with LastValue formatted by
                    ' LastValueFormat. The trailing 3 is the same style argument used for every
                    ' header line here.
                    PlanString = StringTable.ReadString(1122968)
                    AutoReportModule.AppendFormattedNumber(PlanString, 0, ListSamples.FormatNumberValue(LastValue, LastValueFormat), 0, _reportContext, 3)
                    ' The name lines always read from _looks(0), not from the printed group. TB 0
                    ' and 1 show the BE name under different labels, and TB 2 shows the BH name.
                    ' TB 3 shows both, reusing the TB 1 and TB 2 labels.
                    Select Case TB
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _reportContext, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _reportContext, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _reportContext, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _reportContext, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _reportContext, 3)
                    End Select
                    ' Each heading array holds 13 strings, but only indexes 0 to 6 are passed on.
                    ' This matches the seven cells written per data row. Together the four arrays
                    ' form stacked header rows, one string per column.
                    Heading3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    Heading4 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    Heading5 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    Heading6 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The extra top heading row is written only for designs 2, 3, 5, 6, 8 and 9.
                    ' Designs 1, 4 and 7 get three heading rows.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(Heading3(0), 0,
                                                 Heading3(1), 0,
                                                 Heading3(2), 0,
                                                 Heading3(3), 0,
                                                 Heading3(4), 0,
                                                 Heading3(5), 0,
                                                 Heading3(6), 0, _reportContext)
                    End Select
                    ' The next three heading rows are written for every design, after the optional
                    ' one, so their order on the page is fixed.
                    AutoReportModule.Invoke(Heading4(0), 0,
                                                 Heading4(1), 0,
                                                 Heading4(2), 0,
                                                 Heading4(3), 0,
                                                 Heading4(4), 0,
                                                 Heading4(5), 0,
                                                 Heading4(6), 0, _reportContext)
                    AutoReportModule.Invoke(Heading5(0), 0,
                                                 Heading5(1), 0,
                                                 Heading5(2), 0,
                                                 Heading5(3), 0,
                                                 Heading5(4), 0,
                                                 Heading5(5), 0,
                                                 Heading5(6), 0, _reportContext)
                    AutoReportModule.Invoke(Heading6(0), 0,
                                                 Heading6(1), 0,
                                                 Heading6(2), 0,
                                                 Heading6(3), 0,
                                                 Heading6(4), 0,
                                                 Heading6(5), 0,
                                                 Heading6(6), 0, _reportContext)
                End If
                ' ReDim without Preserve replaces RowValues with a fresh 11-slot array on every
                ' row, so no value carries over from the previous row. Cells the design switch
                ' below does not assign stay Nothing, and the row is still appended. For example,
                ' design 4 with TB 1 yields a row with only the index column filled.
                ReDim RowValues(10)
                ' Column 0 is the one-based look number j.
                RowValues(0) = j.ToString
                ' Rows past the printed group get a suffix string. For example, with gr = 2 and
                ' _lookCount = 4, rows 3 and 4 carry the suffix and rows 1 and 2 do not.
                If j > gr Then RowValues(0) &= StringTable.ReadString(1122314)
                ' The design code is read from _looks(0) while the data comes from _looks(gr). The
                ' column layout is the same in every branch: column 1 is InfoPropsAct with
                ' PropsActFormat, and columns 2 and 3 are the incremental and cumulative spent
                ' values with LastValueFormat. Column 4 is NominalLevel with _warningMessage as
                ' its format, and columns 5 and 6 are the incremental and cumulative percentages
                ' with _templateName as their format.
                Select Case _looks(0).GSDesign
                    ' Design 1 always prints the BE Lo series, whatever TB and the test direction
                    ' are.
                    Case 1
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentInc(j), LastValueFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentCum(j), LastValueFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctInc(j), _templateName)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctCum(j), _templateName)
                    ' Design 2 always prints the BE Tot series, whatever TB and the test direction
                    ' are.
                    Case 2
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentInc(j), LastValueFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentCum(j), LastValueFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctInc(j), _templateName)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctCum(j), _templateName)
                    ' Design 3 switches on the test direction of the printed group. A direction
                    ' other than 0 or 1 leaves columns 1 to 6 unset.
                    Case 3
                        Select Case _looks(gr).BE.TestDirection
                            Case 1
                                ' With direction 1, TB 1 prints BE Hi and TB 2 prints BH Lo. TB 3
                                ' prints BE Tot, and TB 0 leaves the data columns unset.
                                Select Case TB
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentPctCum(j), _templateName)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BH.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentPctCum(j), _templateName)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentCum(j), LastValueFormat)
                                        ' In the TB 3 layout, the nominal column shows a fixed
                                        ' string only on row 1. The Case 2 and Case Else arms both
                                        ' blank it, so every later row is empty there.
                                        Select Case j
                                            Case 1 : RowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : RowValues(4) = ""
                                            Case Else : RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctCum(j), _templateName)
                                End Select
                            Case 0
                                ' Direction 0 mirrors direction 1: TB 1 prints BE Lo instead of BE
                                ' Hi, and TB 2 prints BH Hi instead of BH Lo. TB 3 still prints BE
                                ' Tot.
                                Select Case TB
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctCum(j), _templateName)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BH.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentPctCum(j), _templateName)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentCum(j), LastValueFormat)
                                        Select Case j
                                            Case 1 : RowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : RowValues(4) = ""
                                            Case Else : RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctCum(j), _templateName)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill data only when TB is 0. Direction 1 prints BE Hi and
                    ' direction 0 prints BE Lo. Every other TB or direction leaves columns 1 to 6
                    ' unset.
                    Case 4, 7
                        Select Case _looks(gr).BE.TestDirection
                            Case 1
                                Select Case TB
                                    Case 0
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentPctCum(j), _templateName)
                                End Select
                            Case 0
                                Select Case TB
                                    Case 0
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctCum(j), _templateName)
                                End Select
                        End Select
                    ' Designs 5 and 8 always print the BE Tot series, with no dependence on TB or
                    ' the test direction.
                    Case 5, 8
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentInc(j), LastValueFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentCum(j), LastValueFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctInc(j), _templateName)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctCum(j), _templateName)
                    ' Designs 6 and 9 use exactly the same direction and TB mapping as design 3.
                    ' This includes the fixed first-row string in the TB 3 nominal column.
                    Case 6, 9
                        Select Case _looks(gr).BE.TestDirection
                            ' Direction 1 again maps TB 1 to BE Hi, TB 2 to BH Lo and TB 3 to BE
                            ' Tot.
                            Case 1
                                Select Case TB
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.HiSpentPctCum(j), _templateName)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BH.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BH.LoSpentPctCum(j), _templateName)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentCum(j), LastValueFormat)
                                        Select Case j
                                            Case 1 : RowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : RowValues(4) = ""
                                            Case Else : RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctCum(j), _templateName)
                                End Select
                            ' Direction 0 maps TB 1 to BE Lo, TB 2 to BH Hi and TB 3 to BE Tot.
                            Case 0
                                Select Case TB
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BE.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.LoSpentPctCum(j), _templateName)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentCum(j), LastValueFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(gr).BH.NominalLevel(j), _warningMessage)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BH.HiSpentPctCum(j), _templateName)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(gr).InfoPropsAct(j), PropsActFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentInc(j), LastValueFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentCum(j), LastValueFormat)
                                        Select Case j
                                            Case 1 : RowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : RowValues(4) = ""
                                            Case Else : RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctInc(j), _templateName)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(gr).BE.TotSpentPctCum(j), _templateName)
                                End Select
                        End Select
                End Select
                ' Row is counted for every loop pass, including rows whose data cells were left
                ' unset. It also feeds the header test at the top of the loop.
                Row = Row + 1
                ' Only cells 0 to 6 are appended, each followed by a 0 argument. This keeps the
                ' row aligned with the seven heading columns; slots 7 to 10 of RowValues are not
                ' passed.
                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, _reportContext, "", 0)
            Next j
            ' The footer is added exactly when some rows carry the suffix from the top of the
            ' loop. Since j runs up to _lookCount, a row with j greater than gr exists only when
            ' gr is less than _lookCount.
            If gr < _lookCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _reportContext, 0)
            End If
        Else
            x = 0
            x = 1
            ' The non-table mode writes a title, a blank line and then a fixed message line. It
            ' appends no data rows and does not touch Row or RowValues.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _reportContext)
            AutoReportModule.AppendFormattedNumber("", 0, _reportContext, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _reportContext, 3)
        End If
        ' This runs in both modes after all content has been appended to _reportContext, so it
        ' must stay last. It passes centered alignment, keep-together enabled, the Default2 block
        ' kind and a fixed set of spacing values to the shared layout routine.
        AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
