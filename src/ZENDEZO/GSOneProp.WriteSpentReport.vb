' Writes one design's group sequential spending summary into the shared report Buffer as a titled
' table with one row per stage, or, when _mode is not 0, a short titled notice with no table. Row
' values come from the per-design entry _looks(i), through its BE or BH object. The choice of
' spent series (Lo, Hi or Tot) depends on _looks(0).GSDesign, BE.TestDirection and the whichtest
' code. The title and the header rows are emitted only before the first stage row. A footer is
' added when the design index is below Count. The same keep-together layout is applied to Buffer
' on both paths.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp
    ''' <summary>
    ''' writing group sequential output to reports - summary only
    ''' </summary>
    ''' <param name="whichtest">0=exact,1=approx,2=simon,3=exactsimon</param>
    ''' <param name="i">which design is being analyzed (always 0 if single analysis)</param>
    ''' <param name="uscounter">running count of the stage rows written</param>
    Private Sub WriteSpentReport(ByVal whichtest As Integer, ByVal i As Integer, ByRef uscounter As Integer)
        ' j is a first-pass flag: 0 until the title and headers have been written, then 1 for the
        ' rest of the loop.
        Dim j As Integer
        ' Any _mode other than 0 skips the whole table and writes only the short notice in the
        ' Else branch. In that case uscounter keeps whatever value the caller passed in.
        If _mode = 0 Then
            j = 0
            ' The counter is restarted for every call, so on return it holds the number of rows
            ' this call wrote. That is Count when Count is at least 1, and 0 otherwise.
            uscounter = 0
            ' Index 0 of the cumulative lower-spent array of this design is set to zero before any
            ' row is built. The loop below only reads indices 1 to Count, so this entry is never
            ' printed here.
            _looks(i).BE.LoSpentCum(0) = 0

            ' Stages are 1-based and run up to Count. If Count is below 1 the body never runs, and
            ' neither the title nor any table row is written.
            For stage As Integer = 1 To Count
                ' Both uscounter and j are 0 only on the first pass, and both change before the
                ' next one (j here, uscounter at the end of the row). So this block runs exactly
                ' once, before the stage 1 row. Because Or is used, both tests are evaluated,
                ' which is harmless here.
                If uscounter = 0 Or j = 0 Then
                    'this prevents the table from being written if there are no detailed analysis numbers available for the current list
                    j = 1
                    ' The title text is picked by whichtest and has the design index i appended,
                    ' so design 2 gets a title ending in "2". Any whichtest outside 0 to 3 writes
                    ' no title line.
                    Select Case whichtest
                        Case 0 'exact
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) + i.ToString, 0, Buffer)
                        Case 1 'approx 
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) + i.ToString, 0, Buffer)
                        Case 2 'simon
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) + i.ToString, 0, Buffer)
                        Case 3 'exact simon
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) + i.ToString, 0, Buffer)
                    End Select
                    ' The running total is printed with TotalFormat, the same format later used
                    ' for the incremental and cumulative spent columns.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Buffer, 3)
                    ' The name lines always come from _looks(0), whichever design i is being
                    ' written. Exact and approx use the BE name, simon uses the BH name, and exact
                    ' simon prints both.
                    Select Case whichtest
                        Case 0 'exact
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, Buffer, 3)
                        Case 1 'approx 
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Buffer, 3)
                        Case 2 'simon
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Buffer, 3)
                        Case 3 'exact simon
                            ' Exact simon reuses the approx label for its BE line, so whichtest 1
                            ' and 3 show the same label text before the BE name.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Buffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Buffer, 3)
                    End Select
                    ' Each header array holds 13 entries, but only indices 0 to 6 are passed on
                    ' below. The six trailing empty strings are never printed, and the seven used
                    ' columns line up with Cells(0) to Cells(6).
                    Dim groupHeader() As String = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    Dim columnHeader1() As String = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    Dim columnHeader2() As String = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    Dim columnHeader3() As String = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The extra group header row appears only for designs 2, 3, 5, 6, 8 and 9.
                    ' Designs 1, 4 and 7 get just the three column header rows.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(groupHeader(0), 0, groupHeader(1), 0, groupHeader(2), 0, groupHeader(3), 0, groupHeader(4), 0, groupHeader(5), 0, groupHeader(6), 0, Buffer)
                    End Select
                    ' The three column header rows are written in this order for every design, so
                    ' together with the optional group row the table has three or four header
                    ' lines.
                    AutoReportModule.Invoke(columnHeader1(0), 0, columnHeader1(1), 0, columnHeader1(2), 0, columnHeader1(3), 0, columnHeader1(4), 0, columnHeader1(5), 0, columnHeader1(6), 0, Buffer)
                    AutoReportModule.Invoke(columnHeader2(0), 0, columnHeader2(1), 0, columnHeader2(2), 0, columnHeader2(3), 0, columnHeader2(4), 0, columnHeader2(5), 0, columnHeader2(6), 0, Buffer)
                    AutoReportModule.Invoke(columnHeader3(0), 0, columnHeader3(1), 0, columnHeader3(2), 0, columnHeader3(3), 0, columnHeader3(4), 0, columnHeader3(5), 0, columnHeader3(6), 0, Buffer)


                End If
                ' A fresh 11-slot array (indices 0 to 10) is made for every row, so no value
                ' carries over from the previous stage. Any slot that no branch below fills stays
                ' Nothing.
                Cells = New Object(10) {}
                Cells(0) = stage.ToString
                ' A stage past the design index gets a marker suffix. For example, with i = 2 and
                ' Count = 4, the rows for stages 3 and 4 are marked and stages 1 and 2 are not.
                ' With i = 0, every row is marked.
                If stage > i Then Cells(0) &= StringTable.ReadString(1122314)

                ' The branch is chosen by the design of _looks(0), but the numbers are read from
                ' _looks(i). Every filled row has the same layout: the actual information
                ' proportion, the incremental and cumulative spent amounts, the nominal level,
                ' then the incremental and cumulative percentages. A GSDesign outside 1 to 9 fills
                ' none of Cells(1) to Cells(6).
                Select Case _looks(0).GSDesign
                    ' Design 1 always reports the lower-bound spending of BE, whatever whichtest
                    ' or TestDirection is.
                    Case 1
                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)


                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(stage), TotalFormat)
                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(stage), TotalFormat)
                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(stage), ConclusionText)
                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(stage), ConclusionText)
                    ' Design 2 always reports the total spending of BE, whatever whichtest or
                    ' TestDirection is.
                    Case 2

                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)

                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(stage), TotalFormat)
                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(stage), TotalFormat)
                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(stage), ConclusionText)
                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(stage), ConclusionText)

                    ' Design 3 fills cells only for TestDirection 1 or 0. Within each direction it
                    ' fills them only for whichtest 1, 2 or 3. So exact (whichtest 0), or any
                    ' other direction, leaves Cells(1) to Cells(6) as Nothing.
                    Case 3
                        Select Case _looks(i).BE.TestDirection
                            Case 1 'two sided
                                ' With direction 1, approx shows the BE upper series and simon
                                ' shows the BH lower series. Exact simon shows the BE totals.
                                Select Case whichtest
                                    Case 1
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctCum(stage), ConclusionText)
                                    Case 2
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctCum(stage), ConclusionText)
                                    ' Exact simon takes its amounts and percentages from the BE
                                    ' totals, but it has no nominal level column of its own. That
                                    ' column gets a fixed label on stage 1 only.
                                    Case 3
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(stage), TotalFormat)
                                        ' Stage 2 and every later stage both produce a blank, so
                                        ' the label text appears once, on the first row.
                                        Select Case stage
                                            Case 1
                                                Cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                Cells(4) = ""
                                            Case Else
                                                Cells(4) = ""
                                        End Select

                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(stage), ConclusionText)
                                End Select
                            ' With direction 0, the pairing of sides is the reverse of direction
                            ' 1: approx shows the BE lower series and simon shows the BH upper
                            ' series. Exact simon is unchanged.
                            Case 0 'ineq - upper
                                Select Case whichtest
                                    Case 1
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(stage), ConclusionText)
                                    Case 2
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctCum(stage), ConclusionText)
                                    Case 3
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(stage), TotalFormat)
                                        Select Case stage
                                            Case 1
                                                Cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                Cells(4) = ""
                                            Case Else
                                                Cells(4) = ""
                                        End Select

                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(stage), ConclusionText)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill cells only for exact (whichtest 0). Direction 1 uses
                    ' the BE upper series and direction 0 uses the BE lower series. Every other
                    ' whichtest leaves the row with just its stage cell.
                    Case 4, 7
                        Select Case _looks(i).BE.TestDirection
                            Case 1 'aux1a
                                Select Case whichtest
                                    Case 0
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctCum(stage), ConclusionText)
                                End Select
                            Case 0 'aux1b
                                Select Case whichtest
                                    Case 0
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(stage), ConclusionText)
                                End Select
                        End Select
                    ' Designs 5 and 8, like design 2, always show the BE totals, for any whichtest
                    ' and TestDirection.
                    Case 5, 8

                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)

                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(stage), TotalFormat)
                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(stage), TotalFormat)
                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(stage), ConclusionText)
                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(stage), ConclusionText)
                    ' Designs 6 and 9 use exactly the same direction and whichtest mapping as
                    ' design 3, including the once-only label in the nominal level column for
                    ' exact simon.
                    Case 6, 9
                        Select Case _looks(i).BE.TestDirection
                            Case 1 'two sided
                                Select Case whichtest
                                    Case 1
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.HiSpentPctCum(stage), ConclusionText)
                                    Case 2
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BH.LoSpentPctCum(stage), ConclusionText)
                                    Case 3
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(stage), TotalFormat)
                                        Select Case stage
                                            Case 1
                                                Cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                Cells(4) = ""
                                            Case Else
                                                Cells(4) = ""
                                        End Select

                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(stage), ConclusionText)
                                End Select
                            Case 0 'ineq - upper
                                Select Case whichtest
                                    Case 1
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BE.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.LoSpentPctCum(stage), ConclusionText)

                                    Case 2
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentCum(stage), TotalFormat)
                                        Cells(4) = ListSamples.FormatNumberValue(_looks(i).BH.NominalLevel(stage), HypothesisText)
                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BH.HiSpentPctCum(stage), ConclusionText)
                                    Case 3
                                        Cells(1) = ListSamples.FormatNumberValue(_looks(i).InfoPropsAct(stage), PropsFormat)
                                        Cells(2) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentInc(stage), TotalFormat)
                                        Cells(3) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentCum(stage), TotalFormat)
                                        Select Case stage
                                            Case 1
                                                Cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                Cells(4) = ""
                                            Case Else
                                                Cells(4) = ""
                                        End Select

                                        Cells(5) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctInc(stage), ConclusionText)
                                        Cells(6) = ListSamples.FormatNumberValue(_looks(i).BE.TotSpentPctCum(stage), ConclusionText)
                                End Select
                        End Select
                End Select
                ' The counter is advanced before the row is appended, and it counts rows whether
                ' or not any value cells were filled.
                uscounter += 1
                ' Only Cells(0) to Cells(6) are sent, matching the seven header columns. Slots
                ' left as Nothing by the branches above are passed as they are.
                AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Buffer, "", 0)
            Next stage
            ' Stages run up to Count, so some row carries the stage marker exactly when Count is
            ' greater than i. This condition therefore adds the footer precisely when marked rows
            ' exist. With i = 2 and Count = 4 it is added; with i = 4 and Count = 4 it is not.
            If i < Count Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Buffer, 0)
            End If
        Else
            ' In this branch the title has no design index, and no name lines, headers or rows are
            ' written. The empty line separates the title from the notice text.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Buffer)
            AutoReportModule.AppendFormattedNumber("", 0, Buffer, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Buffer, 3)
        End If

        ' Both branches end here, so the keep-together layout is applied to Buffer whether a full
        ' table or only the short notice was written.
        AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
