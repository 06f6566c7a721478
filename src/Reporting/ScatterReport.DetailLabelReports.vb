' Prints two paged tables for the scatter report, each with one row per index from 0 to
' SampleTotal. PrintDetailReport sets values for CurrentFactor beside those of Records(0), then
' adds lowest and highest rows. PrintLabelReport lists CurrentFactor alone and, when ShowValues is
' nonzero, builds SummaryText across the rows and prints it below the table. Both share class
' state: ErrorFlag, LoopIndex, RowValues and PrintState. Both end with WriteFooterNotes and then
' the same ApplyKeepTogetherLayout call.
Namespace Reporting
    Partial Friend NotInheritable Class ScatterReport

        Private Sub PrintDetailReport()

            ' ErrorFlag is zero only before the first row, so the title, ruler and three header
            ' lines print once per report.
            ErrorFlag = 0
            ' The bounds are inclusive, so SampleTotal 3 gives four rows (0 to 3).
            For LoopIndex = 0 To SampleTotal
                If ErrorFlag = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(Messages(13) & ReportPrefix, 0, PrintState)
                    AutoReportModule.ApplyRulerJustifications(Rulers(7), PrintState)
                    ' Each header call takes text and 0 pairs and ends with PrintState.
                    AutoReportModule.Invoke("", 0, Messages(35), 0, Messages(35), 0, Messages(36), 0, Messages(36), 0, Messages(41), 0, StringTable.ReadString(1289805), 0, PrintState)
                    AutoReportModule.Invoke(Messages(11), 0, Messages(41), 0, StringTable.ReadString(1289805), 0, Messages(41), 0, StringTable.ReadString(1289805), 0, Messages(45), 0, Messages(45), 0, PrintState)
                    AutoReportModule.Invoke(Messages(7), 0, Messages(44), 0, Messages(44), 0, Messages(44), 0, Messages(44), 0, Messages(46), 0, Messages(46), 0, PrintState)
                End If
                ErrorFlag += 1
                ' ReDim without Preserve resets every slot on each pass, so row 0 leaves columns 3
                ' to 6 at their defaults instead of keeping the previous row's values.
                ReDim RowValues(6)
                ' Odd columns hold CurrentFactor and even columns hold Records(0), so the two sit
                ' side by side for each measure.
                RowValues(1) = Records(CurrentFactor).Quartiles(LoopIndex)
                RowValues(2) = Records(0).Quartiles(LoopIndex)
                If LoopIndex > 0 Then
                    RowValues(3) = ListSamples.FormatNumberValue(Records(CurrentFactor).Observations(LoopIndex), FormatCodes(1))
                    RowValues(4) = ListSamples.FormatNumberValue(Records(0).Observations(LoopIndex), FormatCodes(1))
                    RowValues(5) = Records(CurrentFactor).Percentiles(LoopIndex)
                    RowValues(6) = Records(0).Percentiles(LoopIndex)
                End If
                AutoReportModule.AppendValues(VariableNames(LoopIndex), 0, RowValues(1), NoValue, RowValues(2), NoValue, RowValues(3), NoValue, RowValues(4), NoValue, RowValues(5), NoValue, RowValues(6), NoValue, PrintState, "", 0)
            Next
            ' The extra row separates the table from the lowest and highest rows.
            AutoReportModule.AppendRow(PrintState)

            'Lowest and highest values
            AutoReportModule.AppendValues(Messages(30), 0, ListSamples.FormatNumberValue(Records(CurrentFactor).Lowest, FormatCodes(3)), NoValue, ListSamples.FormatNumberValue(Records(0).Lowest, FormatCodes(3)), NoValue, PrintState, "", 0)
            ' Highest uses FormatCodes(4), while lowest uses FormatCodes(3).
            AutoReportModule.AppendValues(StringTable.ReadString(868656), 0, ListSamples.FormatNumberValue(Records(CurrentFactor).Highest, FormatCodes(4)), NoValue, ListSamples.FormatNumberValue(Records(0).Highest, FormatCodes(4)), NoValue, PrintState, "", 0)

            WriteFooterNotes()
            AutoReportModule.ApplyKeepTogetherLayout(PrintState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub PrintLabelReport()

            ErrorFlag = 0
            ' SummaryText builds up across loop passes, so it must start empty.
            SummaryText = ""
            For LoopIndex = 0 To SampleTotal
                If ErrorFlag = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(Messages(3) & ReportPrefix, 0, PrintState)
                    AutoReportModule.ApplyRulerJustifications(Rulers(7), PrintState)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, Messages(36), 0, PrintState)
                    AutoReportModule.Invoke(Messages(11), 0, Messages(42), 0, Messages(45), 0, Messages(42), 0, PrintState)
                    AutoReportModule.Invoke(Messages(7), 0, Messages(43), 0, Messages(46), 0, Messages(43), 0, StringTable.ReadString(1289853), 0, PrintState)
                End If
                ErrorFlag += 1
                ReDim RowValues(6)
                ' Only CurrentFactor is read here, filling four columns instead of six.
                RowValues(1) = Records(CurrentFactor).Quartiles(LoopIndex)
                If LoopIndex > 0 Then
                    RowValues(2) = Records(CurrentFactor).Percentiles(LoopIndex)
                    RowValues(3) = ListSamples.FormatNumberValue(Records(CurrentFactor).Observations(LoopIndex), FormatCodes(1))
                    RowValues(4) = ListSamples.FormatNumberValue(Records(CurrentFactor).Medians(LoopIndex), FormatCodes(5))
                End If

                'Build the equation text
                If ShowValues <> 0 Then
                    ' Example: quartiles 2, -3 and 4 give "2", then "2-3" plus joiner plus
                    ' VariableNames(1), then a separator, "4", the joiner and VariableNames(2).
                    If LoopIndex = 0 Then
                        ' When NoValue is 2, the value goes through CSng before CStr, so the text
                        ' shows Single formatting.
                        If NoValue = 2 Then
                            SummaryText = CStr(CSng(Records(CurrentFactor).Quartiles(LoopIndex)))
                        Else
                            SummaryText = CStr(Records(CurrentFactor).Quartiles(LoopIndex))
                        End If
                    ElseIf Len(SummaryText) = 0 Then
                        If NoValue = 2 Then
                            SummaryText = CStr(CSng(Records(CurrentFactor).Quartiles(LoopIndex))) & StringTable.ReadString(195739) & VariableNames(LoopIndex)
                        Else
                            SummaryText = CStr(Records(CurrentFactor).Quartiles(LoopIndex)) & StringTable.ReadString(195739) & VariableNames(LoopIndex)
                        End If
                    Else
                        ' The separator is added only before non-negative terms, because CStr
                        ' already puts a minus sign on negative ones.
                        If Records(CurrentFactor).Quartiles(LoopIndex) >= 0 Then
                            SummaryText &= StringTable.ReadString(293499)
                        End If
                        If NoValue = 2 Then
                            SummaryText = SummaryText & CStr(CSng(Records(CurrentFactor).Quartiles(LoopIndex))) & StringTable.ReadString(195739) & VariableNames(LoopIndex)
                        Else
                            SummaryText = SummaryText & CStr(Records(CurrentFactor).Quartiles(LoopIndex)) & StringTable.ReadString(195739) & VariableNames(LoopIndex)
                        End If
                    End If
                End If

                AutoReportModule.AppendValues(VariableNames(LoopIndex), 0, RowValues(1), NoValue, RowValues(2), NoValue, RowValues(3), NoValue, RowValues(4), NoValue, PrintState, "", 0)
            Next

            If ShowValues <> 0 Then
                ' The summary text is framed by the same string, 295317, before and after.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1289860), 0, PrintState, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, PrintState, 0)
                AutoReportModule.AddBottomInfo1Parts(SummaryText, 0, PrintState, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, PrintState, 0)
                ' Clearing it here keeps the next report from starting with this run's text.
                SummaryText = ""
            End If

            ' The footer notes go into PrintState before the layout call that follows.
            WriteFooterNotes()
            ' The arguments match the detail report, so both tables get the same layout.
            AutoReportModule.ApplyKeepTogetherLayout(PrintState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
