' Writes one per-look table of boundary-spending rows into the shared ReportBuffer through
' AutoReportModule, as part of the GSTwoSurv results output. When details are shown, a single
' header block is emitted before the first data row. It holds a title with the look number p, the
' accumulated value, boundary names and up to four heading rows. One row is then written per index
' from 1 to LastIndex, filled from _looks(p).BE or _looks(p).BH according to the design code of
' _looks(0), the BE test direction and the selector W. When details are hidden, a short titled
' notice replaces the table, and both paths end by applying the same keep-together layout to
' ReportBuffer.
#Region "Imports"
Imports Reporting
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

#Region "M Results"

    ''' <summary>
    ''' W picks which boundary view is reported; only 0 to 3 select anything. p is the look whose
    ''' arrays fill the rows. h returns the number of data rows appended when details are shown,
    ''' e.g. LastIndex = 5 gives five rows and h = 5. With details hidden, h keeps whatever value
    ''' the caller passed in.
    ''' </summary>
    Private Sub WriteDesignRows(ByVal W As Integer, ByVal p As Integer, ByRef h As Integer)
        Dim j As Integer
        Dim i As Integer
        Dim k As Integer
        Dim rw2() As String
        Dim rw3() As String
        Dim rw4() As String
        Dim rw5() As String
        ' Only a _hideDetails value of 0 produces the table; any other value takes the short
        ' notice path at the end.
        If _hideDetails = 0 Then
            i = 0
            ' Zeroing h here lets it serve both as the first-row test inside the loop and as the
            ' row count handed back through ByRef.
            h = 0
            ' Slot 0 of the look's BE LoSpentCum array is set to zero before any row is built. The
            ' loop starts at index 1, so this method never reads that slot itself, and the new
            ' value stays on _looks(p) after the call.
            _looks(p).BE.LoSpentCum(0) = 0
            ' Rows cover every index up to LastIndex, not just up to p, so indexes beyond the
            ' current look are listed too. If LastIndex is below 1 the body never runs, no header
            ' is written and h stays 0.
            For j = 1 To LastIndex
                ' i and h are both zero only on the first pass; afterwards i is 1 and h is at
                ' least 1. The header block is therefore written exactly once per call, directly
                ' ahead of the first data row.
                If (h = 0) Or (i = 0) Then
                    i = 1
                    ' The title text depends on W and has the look number appended. A W outside 0
                    ' to 3 writes no title but still continues with the lines that follow.
                    Select Case W
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & p.ToString(), 0, ReportBuffer)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & p.ToString(), 0, ReportBuffer)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & p.ToString(), 0, ReportBuffer)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & p.ToString(), 0, ReportBuffer)
                    End Select
                    ' AccumulatedValue uses AccumulatedFormat, the same format applied to the
                    ' incremental and cumulative columns of every row.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(AccumulatedValue, AccumulatedFormat), 0, ReportBuffer, 3)
                    ' Boundary names are always read from _looks(0), whatever p is. W = 2 names
                    ' only BH and W = 3 names both BE and BH. W = 0 and W = 1 name BE under
                    ' different labels.
                    Select Case W
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, ReportBuffer, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, ReportBuffer, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, ReportBuffer, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, ReportBuffer, 3)
                    End Select
                    ' The four heading rows are rebuilt for the header block. Each array has 13
                    ' slots, but only the first seven are passed on, matching the seven cells
                    ' (index plus six values) of each data row.
                    rw5 = New String(12) {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    rw4 = New String(12) {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    rw3 = New String(12) {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    rw2 = New String(12) {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The extra top heading row rw5 is written only for design codes 2, 3, 5, 6, 8
                    ' and 9. For any other design the headings start at rw4.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(rw5(0), 0, rw5(1), 0, rw5(2), 0, rw5(3), 0, rw5(4), 0, rw5(5), 0, rw5(6), 0, ReportBuffer)
                    End Select
                    ' Heading rows go out in the order rw4, rw3, rw2, so rw2 ends up directly
                    ' above the first data row.
                    AutoReportModule.Invoke(rw4(0), 0, rw4(1), 0, rw4(2), 0, rw4(3), 0, rw4(4), 0, rw4(5), 0, rw4(6), 0, ReportBuffer)
                    AutoReportModule.Invoke(rw3(0), 0, rw3(1), 0, rw3(2), 0, rw3(3), 0, rw3(4), 0, rw3(5), 0, rw3(6), 0, ReportBuffer)
                    AutoReportModule.Invoke(rw2(0), 0, rw2(1), 0, rw2(2), 0, rw2(3), 0, rw2(4), 0, rw2(5), 0, rw2(6), 0, ReportBuffer)
                End If
                ' A fresh array per row stops values from the previous row from showing in cells
                ' that the matching case below leaves unset. Those cells stay Nothing; for
                ' example, design 4 with W = 1 fills none of columns 1 to 6, so that row shows
                ' only its index.
                RowValues = New Object(10) {}
                RowValues(0) = j.ToString()
                ' Indexes past the current look p get a suffix on their number. For example, with
                ' p = 3 and LastIndex = 5, rows 4 and 5 are marked and rows 1 to 3 are not.
                If j > p Then
                    RowValues(0) &= StringTable.ReadString(1122314)
                End If
                ' The design code comes from _looks(0) while the numbers come from _looks(p).
                ' Every filled case uses the same columns: 1 is InfoPropsAct with PropsFormat, 2
                ' and 3 are incremental and cumulative spent values with AccumulatedFormat, 4 is
                ' NominalLevel with UnitText, and 5 and 6 are incremental and cumulative
                ' percentages with ExportPath.
                Select Case _looks(0).GSDesign
                    ' Design 1 reads the BE Lo arrays for every W and every test direction.
                    Case 1
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentInc(j), AccumulatedFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentCum(j), AccumulatedFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctInc(j), ExportPath)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctCum(j), ExportPath)
                    ' Design 2 reads the BE Tot arrays for every W and every test direction.
                    Case 2
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentInc(j), AccumulatedFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentCum(j), AccumulatedFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctInc(j), ExportPath)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctCum(j), ExportPath)
                    ' Design 3 depends on both the BE test direction and W. W = 0, or a direction
                    ' other than 0 or 1, leaves columns 1 to 6 unset.
                    Case 3
                        Select Case _looks(p).BE.TestDirection
                            Case 1
                                ' With direction 1, W = 1 reads the BE Hi arrays and W = 2 reads
                                ' the BH Lo arrays. Direction 0 below swaps these to BE Lo and BH
                                ' Hi.
                                Select Case W
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentPctCum(j), ExportPath)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BH.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentPctCum(j), ExportPath)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentCum(j), AccumulatedFormat)
                                        ' For W = 3 the nominal-level column holds no number: row
                                        ' 1 carries a fixed text and every later row is blank. The
                                        ' other columns come from the BE Tot arrays.
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctCum(j), ExportPath)
                                End Select
                            ' Direction 0 mirrors direction 1 with the Hi and Lo sides exchanged
                            ' between BE and BH. The W = 3 case is the same in both directions.
                            Case 0
                                Select Case W
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctCum(j), ExportPath)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BH.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentPctCum(j), ExportPath)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentCum(j), AccumulatedFormat)
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctCum(j), ExportPath)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill rows only for W = 0. They read BE Hi when the direction
                    ' is 1 and BE Lo when it is 0, and never touch BH.
                    Case 4, 7
                        Select Case _looks(p).BE.TestDirection
                            Case 1
                                ' For any W other than 0 this inner select matches nothing, so
                                ' rows keep only their index cell.
                                Select Case W
                                    Case 0
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentPctCum(j), ExportPath)
                                End Select
                            Case 0
                                Select Case W
                                    Case 0
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctCum(j), ExportPath)
                                End Select
                        End Select
                    ' Designs 5 and 8 read the BE Tot arrays for every W and direction. Unlike the
                    ' W = 3 case of designs 3, 6 and 9, the nominal level here is a formatted
                    ' number.
                    Case 5, 8
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentInc(j), AccumulatedFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentCum(j), AccumulatedFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctInc(j), ExportPath)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctCum(j), ExportPath)
                    ' Designs 6 and 9 use exactly the same direction and W mapping as design 3,
                    ' including the fixed row-1 text for W = 3.
                    Case 6, 9
                        Select Case _looks(p).BE.TestDirection
                            Case 1
                                Select Case W
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.HiSpentPctCum(j), ExportPath)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BH.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BH.LoSpentPctCum(j), ExportPath)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentCum(j), AccumulatedFormat)
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctCum(j), ExportPath)
                                End Select
                            Case 0
                                Select Case W
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BE.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.LoSpentPctCum(j), ExportPath)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentCum(j), AccumulatedFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(p).BH.NominalLevel(j), UnitText)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BH.HiSpentPctCum(j), ExportPath)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(p).InfoPropsAct(j), PropsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentInc(j), AccumulatedFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentCum(j), AccumulatedFormat)
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctInc(j), ExportPath)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(p).BE.TotSpentPctCum(j), ExportPath)
                                End Select
                        End Select
                End Select
                ' h is incremented before the row is appended and counts every row, including rows
                ' whose value cells were left unset.
                h += 1
                ' Only slots 0 to 6 are passed, in column order and each followed by a 0 argument,
                ' into the same ReportBuffer as the headings.
                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, ReportBuffer, "", 0)
            Next
            ' The footer is written exactly when some row carried the past-p suffix, because an
            ' index above p exists only if p is below LastIndex. For example, p = 5 with LastIndex
            ' = 5 adds no footer.
            If p < LastIndex Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, ReportBuffer, 0)
            End If
        Else
            k = 0
            k = 1
            ' With details hidden, a title, a blank line and one text line are written instead of
            ' the table. No look data is read here and h is not touched.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, ReportBuffer)
            AutoReportModule.AppendFormattedNumber("", 0, ReportBuffer, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, ReportBuffer, 3)
        End If

        ' This runs after either branch, so whatever was just written to ReportBuffer, table or
        ' notice, gets the same Center alignment, block kind, precision and fixed spacing
        ' arguments.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region

End Class
End Namespace
