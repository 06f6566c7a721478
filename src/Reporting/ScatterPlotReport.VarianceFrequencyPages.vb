' Three routines each write one page into the shared ReportBuffer. The first lists the active
' series' values row by row. The second is built from series sums and the gaps between successive
' Lowest values. The third is a four-column table of RowWeights with percentages, cumulative
' percentages and ratios. They share class fields such as RowCursor, PassCount, RowValues,
' SampleSize, PrintMode and ReportBuffer, so each one resets the counters it relies on before
' looping. The first two print their headers on the first pass, append rows, then call
' FormatOutput and apply a keep-together layout, while the third configures MatrixPrinter and
' hands a filled StatTable to FillMatrixTable.
Namespace Reporting
    Partial Friend NotInheritable Class ScatterPlotReport

        ''' <summary>
        ''' Rows run from 0 to SampleSize inclusive, giving SampleSize+1 rows. Row 0 carries only a
        ''' Quartiles value. With ShowStatistics set, ValueText gathers an expression built from
        ''' each row's Quartiles value and label, and it is printed under the table.
        ''' </summary>
        Private Sub PrintDataValues()
            PassCount = 0
            ValueText = ""
            For RowCursor = 0 To SampleSize
                ' PassCount is only incremented inside the loop and never reset there, so the
                ' title, ruler and header rows are emitted once, before the first data row.
                If PassCount = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(TextTable(3) & TitlePrefix, 0, ReportBuffer)
                    AutoReportModule.ApplyRulerJustifications(Rulers(7), ReportBuffer)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, TextTable(36), 0, ReportBuffer)
                    AutoReportModule.Invoke(TextTable(11), 0, TextTable(42), 0, TextTable(45), 0, TextTable(42), 0, ReportBuffer)
                    AutoReportModule.Invoke(TextTable(7), 0, TextTable(43), 0, TextTable(46), 0, TextTable(43), 0, StringTable.ReadString(1289853), 0, ReportBuffer)
                End If
                PassCount = PassCount + 1

                ' Re-dimensioning without Preserve resets every slot each pass, so row 0 prints
                ' default values in columns 2 to 4 instead of the previous row's values.
                ReDim RowValues(6)
                RowValues(1) = Series(ActiveSeriesIndex).Quartiles(RowCursor)
                If RowCursor > 0 Then
                    RowValues(2) = Series(ActiveSeriesIndex).Percentiles(RowCursor)
                    RowValues(3) = ListSamples.FormatNumberValue(Series(ActiveSeriesIndex).Observations(RowCursor), FormatStrings(1))
                    RowValues(4) = ListSamples.FormatNumberValue(Series(ActiveSeriesIndex).Medians(RowCursor), FormatStrings(5))
                End If
                If ShowStatistics <> 0 Then
                    If RowCursor = 0 Then
                        ' When PrintMode is 2 the value passes through CSng first, so the text
                        ' shows single precision; otherwise the full Double text is used.
                        If PrintMode = 2 Then
                            ValueText = CStr(CSng(Series(ActiveSeriesIndex).Quartiles(RowCursor)))
                        Else
                            ValueText = CStr(Series(ActiveSeriesIndex).Quartiles(RowCursor))
                        End If
                    ElseIf Len(ValueText) = 0 Then
                        If PrintMode = 2 Then
                            ValueText = CStr(CSng(Series(ActiveSeriesIndex).Quartiles(RowCursor))) & StringTable.ReadString(195739) & RowLabels(RowCursor)
                        Else
                            ValueText = CStr(Series(ActiveSeriesIndex).Quartiles(RowCursor)) & StringTable.ReadString(195739) & RowLabels(RowCursor)
                        End If
                    Else
                        ' The joiner is inserted only before non-negative values, because CStr
                        ' already puts a minus sign in front of negative ones. For example, 2.5
                        ' gets the joiner and -1.5 does not.
                        If Series(ActiveSeriesIndex).Quartiles(RowCursor) >= 0.0# Then ValueText = ValueText & StringTable.ReadString(293499)
                        If PrintMode = 2 Then
                            ValueText = ValueText & CStr(CSng(Series(ActiveSeriesIndex).Quartiles(RowCursor))) & StringTable.ReadString(195739) & RowLabels(RowCursor)
                        Else
                            ValueText = ValueText & CStr(Series(ActiveSeriesIndex).Quartiles(RowCursor)) & StringTable.ReadString(195739) & RowLabels(RowCursor)
                        End If
                    End If
                End If
                AutoReportModule.AppendValues(RowLabels(RowCursor), 0, RowValues(1), PrintMode, RowValues(2), PrintMode, RowValues(3), PrintMode, RowValues(4), PrintMode, ReportBuffer, "", 0)
            Next

            ' The gathered text is printed between two copies of the same string, then cleared so
            ' the next call starts from empty.
            If ShowStatistics <> 0 Then
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1289860), 0, ReportBuffer, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ReportBuffer, 0)
                AutoReportModule.AddBottomInfo1Parts(ValueText, 0, ReportBuffer, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ReportBuffer, 0)
                ValueText = ""
            End If

            Call FormatOutput()


            ' RenderVariancePage uses the same layout call and numeric arguments, so both pages
            ' share spacing.
            Call AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
                             1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, _
                             0.25, 0.25, 0.5, 0.5)
        End Sub
        ''' <summary>
        ''' Rows 1 to SampleSize are labelled with a fixed prefix string followed by the row number.
        ''' </summary>
        Private Sub RenderVariancePage()

            PassCount = 0
            For RowCursor = 1 To SampleSize
                If PassCount = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(TextTable(50), 0, ReportBuffer)
                    AutoReportModule.ApplyRulerJustifications(Rulers(2), ReportBuffer)
                    AutoReportModule.Invoke(TextTable(60), 0, StringTable.ReadString(565938), 0, TextTable(62), 0, ReportBuffer)
                    AutoReportModule.Invoke(TextTable(41), 0, TextTable(43), 0, TextTable(30), 0, TextTable(77), 0, ReportBuffer)
                End If
                PassCount = PassCount + 1

                ReDim RowValues(3)
                ' Column 1 scales Series(SampleSize).Sums by the square root of
                ' abs(ColumnSums(FirstIndex)) / (TotalCount - 1). For example, with a column sum
                ' of 8 and a TotalCount of 3 the factor is sqrt(4) = 2, so a sum of 1.5 prints as
                ' 3. Abs keeps the root's argument non-negative.
                RowValues(1) = ListSamples.FormatNumberValue(Series(SampleSize).Sums(RowCursor) * Math.Sqrt(Math.Abs(ColumnSums(FirstIndex)) / (TotalCount - 1)), FormatStrings(1))
                ' Column 2 is the first series' Lowest, then each series' difference from the
                ' previous one. For example, Lowest values 2, 5 and 9 print as 2, 3 and 4.
                If RowCursor = 1 Then
                    ScaleFactor = Series(RowCursor).Lowest
                Else
                    ScaleFactor = Series(RowCursor).Lowest - Series(RowCursor - 1).Lowest
                End If
                RowValues(2) = ListSamples.FormatNumberValue(ScaleFactor, FormatStrings(3))
                RowValues(3) = ListSamples.FormatNumberValue(RowWeights(RowCursor), FormatStrings(6))
                Call AutoReportModule.AppendValues(StringTable.ReadString(565938) & CStr(RowCursor), 0, RowValues(1), PrintMode, RowValues(2), PrintMode, RowValues(3), PrintMode, ReportBuffer, "", 0)
            Next

            Call FormatOutput()


            Call AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
                             1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, _
                             0.25, 0.25, 0.5, 0.5)
        End Sub
        Private Sub PrintFrequencyTable()
            ' Extra sheet rows grow with FirstIndex, on top of a base of 4.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + FirstIndex
            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
            MatrixPrinter.Page = ReportBuffer.Ptt
            RowTotal = SampleSize
            MatrixPrinter.SectionTitle = TextTable(73)
            AutoReportModule.WriteSectionList(86, 73, TableNumber, SectionList)
            MatrixPrinter.NumRows = RowTotal
            MatrixPrinter.Dbl = PrintMode
            MatrixPrinter.NumColumns = 4
            MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            MatrixPrinter.MaxColumns = 4
            MatrixPrinter.ColFormat(1) = StringTable.ReadString(917582)
            MatrixPrinter.ColFormat(2) = StringTable.ReadString(1289347)
            MatrixPrinter.ColFormat(3) = StringTable.ReadString(1289347)
            MatrixPrinter.ColFormat(4) = StringTable.ReadString(933700)
            ' The two header rows come from GroupLabels and ColumnStubs; GroupLabels(1) is left
            ' empty over the first column.
            MatrixPrinter.NumHeaders = 2
            MatrixPrinter.BoldHeaders = -1
            MatrixPrinter.UnderlineHeaders = -1
            MatrixPrinter.MatFormat = 1
            MatrixPrinter.LabelRuler = Rulers(3)
            MatrixPrinter.DataRuler = Rulers(3)
            MatrixPrinter.CornerText2 = TextTable(74)
            ReDim GroupLabels(4)
            ReDim ColumnStubs(4)
            GroupLabels(2) = TextTable(49)
            GroupLabels(3) = TextTable(51)
            GroupLabels(4) = TextTable(75)
            ColumnStubs(1) = TextTable(77)
            ColumnStubs(2) = TextTable(78)
            ColumnStubs(3) = TextTable(78)
            ColumnStubs(4) = TextTable(76)
            ' Both arrays are indexed from 1, matching the loops, so index 0 stays unused.
            ReDim RowStubs(RowTotal)
            ReDim StatTable(RowTotal, 4)

            ' A first pass totals the weights so that the second pass can turn each weight into a
            ' percentage.
            TotalFrequency = 0.0
            For RowCursor = 1 To RowTotal
                TotalFrequency = TotalFrequency + RowWeights(RowCursor)
            Next
            CumulativePercent = 0.0
            ' MaxRatio starts at 1, so the note chosen below never reflects a maximum under 1.
            MaxRatio = 1.0
            For RowCursor = 1 To RowTotal
                RowStubs(RowCursor) = Format(RowCursor, "")
                StatTable(RowCursor, 1) = RowWeights(RowCursor)
                ' When the total is zero, columns 2 and 3 keep their ReDim defaults. Example:
                ' weights 2, 6 and 2 total 10, giving percents 20, 60 and 20 and cumulative values
                ' 20, 80 and 100.
                If TotalFrequency > 0 Then
                    StatTable(RowCursor, 2) = (StatTable(RowCursor, 1) / TotalFrequency) * 100.0
                    CumulativePercent = CumulativePercent + StatTable(RowCursor, 2)
                    StatTable(RowCursor, 3) = CumulativePercent
                End If
                ' Column 4 is the first row's weight divided by this row's weight, so the weights
                ' 2, 6 and 2 give 1, about 0.333 and 1. A zero weight gets 9999.9999 instead of a
                ' division.
                If StatTable(RowCursor, 1) > 0 Then
                    StatTable(RowCursor, 4) = StatTable(1, 1) / StatTable(RowCursor, 1)
                Else
                    StatTable(RowCursor, 4) = 9999.9999
                End If
                If (StatTable(RowCursor, 4) > MaxRatio) Then MaxRatio = StatTable(RowCursor, 4)
            Next
            ' The largest ratio picks one of three bottom notes using thresholds of 1000 and 100.
            ' A single zero-weight row, valued at 9999.9999, always selects the first note.
            If MaxRatio >= 1000.0 Then
                MatrixPrinter.BottomInfo1_1 = TextTable(83)
            ElseIf MaxRatio >= 100.0 Then
                MatrixPrinter.BottomInfo1_1 = TextTable(82)
            Else
                MatrixPrinter.BottomInfo1_1 = TextTable(81)
            End If
            ' The table is rendered from StatTable with row stubs and both header rows, using
            ' centred alignment.
            Call AutoReportModule.FillMatrixTable(0, MatrixPrinter, StatTable, RowStubs, GroupLabels, ColumnStubs, _
               ReportBuffer, MatrixPrintHelpers.Defaults.Center)
        End Sub
    End Class
End Namespace
