' Writes the spending table for one design into the shared Output report. When details are shown,
' it writes a title block and column headers once, then one row for each index from 1 to
' LastIndex. The values in each row depend on Looks(0).GSDesign, Looks(Des).BE.TestDirection and
' the Design argument. Rows after Des get a suffix on their label, and a footer follows when Des
' is below LastIndex. When HideDetails is nonzero, only a title and a message are written. Both
' paths end by applying a keep-together layout to Output, and k returns the number of data rows
' written.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO

Partial Public NotInheritable Class GSOneSurv

    ''' <summary>
    ''' Design picks the title and the name lines. For GSDesign 3, 4, 6, 7 and 9 it also picks which
    ''' block (BE or BH) and which side supplies the row. Des indexes Looks for all row values and
    ''' is the last index printed without a suffix. k is overwritten: it is set to 0 and then
    ''' incremented once per row. On return it equals LastIndex when details are shown and LastIndex
    ''' is at least 1; it is left as passed when HideDetails is nonzero.
    ''' </summary>
    Private Sub WriteSpendingReport(ByVal Design As Integer, ByVal Des As Integer, ByRef k As Integer)

        ' Thus sub populates the tables page for all designs
        ' Des is the design
        ' Design is the graphics or individual GS test
        Dim i, p As Integer
        ' Each header array holds 13 strings, but only the first seven are passed to Invoke. The
        ' six trailing empty strings are never read here.
        Dim TblRowData0(), TblRowData2(), TblRowData3(), TblRowData4() As String
        ' Only HideDetails = 0 produces the table; any other value takes the short message branch
        ' at the end.
        If HideDetails = 0 Then
            p = 0
            ' k serves as both the row counter and the first-pass signal, so it must start at 0
            ' for the header block to be written before the first row.
            k = 0
            ' Sets the index-0 slot of the cumulative lower-spent series for Des to zero before
            ' any row is formatted. The loop starts at 1, so this slot is never printed. This is
            ' the only value this method writes into Looks.
            Looks(Des).BE.LoSpentCum(0) = 0
            ' Every series below is read at position i, so each array indexed in the loop needs an
            ' upper bound of at least LastIndex. If LastIndex is below 1, the body never runs and
            ' neither header nor rows are written.
            For i = 1 To LastIndex
                ' Both flags are 0 only on the first pass: p becomes 1 here and k becomes 1 after
                ' the first row. The title and headers therefore appear exactly once. Or evaluates
                ' both sides, which is harmless since neither side has side effects.
                If k = 0 Or p = 0 Then
                    p = 1
                    ' Design values outside 0 to 3 write no title. The title text is a table
                    ' string followed by the Des number; for example, Des = 3 appends "3".
                    Select Case Design
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & Des.ToString, 0, Output)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & Des.ToString, 0, Output)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & Des.ToString, 0, Output)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & Des.ToString, 0, Output)
                    End Select
                    ' Adds CurrentValue, formatted with StatFormat, under the title for every
                    ' Design.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(CurrentValue, StatFormat), 0, Output, 3)
                    ' The name lines always come from Looks(0), not Looks(Des). Design 0 and 1
                    ' show the BE name under different labels, 2 shows the BH name, and 3 shows
                    ' both, BE first.
                    Select Case Design
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Looks(0).BE.Name, 0, Output, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Output, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Output, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Output, 3)
                    End Select
                    ' The header rows are built fresh on the first pass only, from fixed string
                    ' table entries, and are not reused after the loop.
                    TblRowData0 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), _
                        StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    TblRowData2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), _
                        StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    TblRowData3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), _
                        StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    TblRowData4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), _
                        StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The extra header row TblRowData0 is written only for GSDesign 2, 3, 5, 6, 8
                    ' and 9; for 1, 4 and 7 the table starts with TblRowData2. The other three
                    ' header rows are always written, in the order 2, 3, 4.
                    Select Case Looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(TblRowData0(0), 0, TblRowData0(1), 0, TblRowData0(2), 0, TblRowData0(3), 0, TblRowData0(4), 0, TblRowData0(5), 0, TblRowData0(6), 0, Output)
                    End Select
                    AutoReportModule.Invoke(TblRowData2(0), 0, TblRowData2(1), 0, TblRowData2(2), 0, TblRowData2(3), 0, TblRowData2(4), 0, TblRowData2(5), 0, TblRowData2(6), 0, Output)
                    AutoReportModule.Invoke(TblRowData3(0), 0, TblRowData3(1), 0, TblRowData3(2), 0, TblRowData3(3), 0, TblRowData3(4), 0, TblRowData3(5), 0, TblRowData3(6), 0, Output)
                    AutoReportModule.Invoke(TblRowData4(0), 0, TblRowData4(1), 0, TblRowData4(2), 0, TblRowData4(3), 0, TblRowData4(4), 0, TblRowData4(5), 0, TblRowData4(6), 0, Output)
                End If
                ' ReDim without Preserve gives a fresh array of 11 Nothing entries on every pass,
                ' so no cell carries over from the previous row. Any GSDesign, TestDirection or
                ' Design combination not matched below leaves entries 1 to 6 as Nothing.
                ReDim _row(10)
                _row(0) = i.ToString
                ' Indexes after Des get a suffix on their label. Example: with Des = 3 and
                ' LastIndex = 5, labels 1, 2 and 3 are plain, while 4 and 5 carry the suffix.
                If i > Des Then
                    _row(0) &= StringTable.ReadString(1122314)
                End If
                ' The branch is chosen by Looks(0).GSDesign, but all values come from Looks(Des).
                ' The columns are: index label, InfoPropsAct, incremental spent, cumulative spent,
                ' nominal level, incremental percent and cumulative percent. Each uses its own
                ' format field.
                Select Case Looks(0).GSDesign
                    ' GSDesign 1 prints the BE lower series whatever Design or TestDirection is.
                    Case 1
                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentInc(i), StatFormat)
                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentCum(i), StatFormat)
                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctInc(i), _conclusionText)
                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctCum(i), _conclusionText)
                    ' GSDesign 2 prints the BE total series whatever Design or TestDirection is.
                    Case 2
                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentInc(i), StatFormat)
                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentCum(i), StatFormat)
                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctInc(i), _conclusionText)
                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctCum(i), _conclusionText)
                    Case 3
                        ' For GSDesign 3 the source depends on TestDirection of Looks(Des).BE and
                        ' on Design. Design 0 matches no case, and neither do TestDirection values
                        ' other than 0 and 1, so in those cases the cells stay Nothing.
                        Select Case Looks(Des).BE.TestDirection
                            Case 1
                                ' With TestDirection 1, Design 1 takes the BE upper series and
                                ' Design 2 takes the BH lower series, the opposite side. Under
                                ' TestDirection 0 below, both sides swap.
                                Select Case Design
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentPctCum(i), _conclusionText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BH.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentPctCum(i), _conclusionText)
                                    ' Design 3 prints the BE total series, but the nominal-level
                                    ' column holds a fixed string on row 1 and is empty on every
                                    ' later row. The Case 2 and Case Else branches give the same
                                    ' empty result.
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentCum(i), StatFormat)
                                        Select Case i
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctCum(i), _conclusionText)
                                End Select
                            ' Mirrors the TestDirection 1 block: Design 1 uses BE lower, Design 2
                            ' uses BH upper, and Design 3 is identical to the case above.
                            Case 0
                                Select Case Design
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctCum(i), _conclusionText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BH.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentPctCum(i), _conclusionText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentCum(i), StatFormat)
                                        Select Case i
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctCum(i), _conclusionText)
                                End Select
                        End Select

                    ' GSDesign 4 and 7 fill cells only for Design 0, using BE upper for
                    ' TestDirection 1 and BE lower for TestDirection 0. Designs 1 to 3 leave the
                    ' cells as Nothing.
                    Case 4, 7
                        Select Case Looks(Des).BE.TestDirection
                            Case 1
                                Select Case Design
                                    Case 0
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentPctCum(i), _conclusionText)
                                End Select
                            Case 0
                                Select Case Design
                                    Case 0
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctCum(i), _conclusionText)
                                End Select
                        End Select

                    ' GSDesign 5 and 8 print the BE total series for every Design and
                    ' TestDirection. The nominal level is included on every row, unlike the Design
                    ' 3 branches of GSDesign 3, 6 and 9.
                    Case 5, 8
                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentInc(i), StatFormat)
                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentCum(i), StatFormat)
                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctInc(i), _conclusionText)
                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctCum(i), _conclusionText)

                    ' GSDesign 6 and 9 repeat the GSDesign 3 selection exactly: the same Design
                    ' and TestDirection cases, and the same first-row-only text for Design 3.
                    Case 6, 9
                        Select Case Looks(Des).BE.TestDirection
                            Case 1
                                Select Case Design
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.HiSpentPctCum(i), _conclusionText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BH.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BH.LoSpentPctCum(i), _conclusionText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentCum(i), StatFormat)
                                        Select Case i
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctCum(i), _conclusionText)
                                End Select
                            Case 0
                                Select Case Design
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BE.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.LoSpentPctCum(i), _conclusionText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentCum(i), StatFormat)
                                        _row(4) = ListSamples.FormatNumberValue(Looks(Des).BH.NominalLevel(i), _legendText)
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BH.HiSpentPctCum(i), _conclusionText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(Looks(Des).InfoPropsAct(i), PropsActFormat)
                                        _row(2) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentInc(i), StatFormat)
                                        _row(3) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentCum(i), StatFormat)
                                        Select Case i
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctInc(i), _conclusionText)
                                        _row(6) = ListSamples.FormatNumberValue(Looks(Des).BE.TotSpentPctCum(i), _conclusionText)
                                End Select
                        End Select
                End Select
                ' k is incremented before the row is appended, so after the first pass the header
                ' condition stays false for the rest of the loop. After the last pass k holds the
                ' count of rows written.
                k = k + 1
                ' Only cells 0 to 6 are passed; entries 7 to 10 from the ReDim are never sent.
                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, Output, "", 0)
            Next i

            ' The footer appears only when some rows carry the suffix, that is, when Des is below
            ' LastIndex. With Des = 5 and LastIndex = 5, no row is suffixed and no footer is
            ' added.
            If (Des < LastIndex) Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Output, 0)
            End If
        Else
            ' With details hidden, the table is replaced by a title, an empty line and a message.
            ' This branch does not touch k, the Looks data or LoSpentCum(0).
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Output)
            AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Output, 3)
        End If
        ' Runs on both branches, after all content for this design has been appended, so the
        ' keep-together layout covers the whole block. The trailing numeric arguments are fixed
        ' and do not depend on Design, Des or the row count.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
