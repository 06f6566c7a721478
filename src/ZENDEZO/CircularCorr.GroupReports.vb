' Writes per-group summary tables for circular statistics into ReportDoc, in two layouts that
' share one pattern. A report title and four header rows are emitted once, before the first group.
' Then one row of eight cells is appended for each group from GroupRecords and DataValues.
' Optional footer notes follow, and a keep-together layout is applied last. Both methods rely on
' class-level state: NeedHeader, GroupIndex, RowBuffer, PlotSettings and ReportDoc.
Imports RENLEVO.General
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CircularCorr
    '----------------------------------------------------------
    Private Sub WriteStandardGroupReport()

        ' NeedHeader makes the title and header rows print only on the first pass of the loop. If
        ' PlotSettings.NumGroups is below 1, the loop body never runs, so no header is written,
        ' but the footer notes and layout are still applied.
        NeedHeader = 1
        For GroupIndex = 1 To PlotSettings.NumGroups

            If NeedHeader = 1 Then
                'Heading
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(964544) & PlotSettings.HeadingVar, 0, ReportDoc)

                'Table Description
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(370220) & PlotSettings.CAlphaStr, 0, StringTable.ReadString(370291) & PlotSettings.CAlphaStr, 0, StringTable.ReadString(130270), 0, "", 0, "", 0, ReportDoc)
                ' These Invoke calls stack header rows, each with eight label/flag pairs so they
                ' line up with the eight data cells. The last header row puts
                ' PlotSettings.HeadingGrp over the group-name column.
                AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(931403), 0, "", 0, "", 0, ReportDoc)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, ReportDoc)
                AutoReportModule.Invoke(PlotSettings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0, StringTable.ReadString(964611), 0, StringTable.ReadString(964611), 0, StringTable.ReadString(185055), 0, "", 0, "", 0, ReportDoc)

                ' Clearing the flag here keeps later groups from repeating the header block in the
                ' middle of the table.
                NeedHeader = 0

            End If

            ' The buffer is re-created for each group, so no group inherits cells from the
            ' previous one. Only indices 1 to 8 are used. In this layout cells 7 and 8 are never
            ' set, so the last two columns stay at their default values.
            ReDim RowBuffer(8)

            RowBuffer(1) = GroupRecords(GroupIndex).Data(1)
            ' The observation count uses its own format string from StringTable, not NumberFormat.
            RowBuffer(2) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Observations, StringTable.ReadString(5922))
            ' The value, lower, upper and SE fields are each passed through ConvertAngleUnits with
            ' mode 1 and PlotSettings.DataType before being formatted with NumberFormat.
            RowBuffer(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).StatisticLimit.Value, PlotSettings.DataType), NumberFormat)
            RowBuffer(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).StatisticLimit.Lower, PlotSettings.DataType), NumberFormat)
            RowBuffer(5) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).StatisticLimit.Upper, PlotSettings.DataType), NumberFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).StatisticLimit.SE, PlotSettings.DataType), NumberFormat)

            ' Every cell is passed with NoFlag, so no cell in a data row is marked.
            AutoReportModule.AppendValues(RowBuffer(1), NoFlag, RowBuffer(2), NoFlag, RowBuffer(3), NoFlag, RowBuffer(4), NoFlag, RowBuffer(5), NoFlag, RowBuffer(6), NoFlag, RowBuffer(7), NoFlag, RowBuffer(8), NoFlag, ReportDoc, "", 0)

        Next

        ' Notes are added as footer text only when PlotSettings.ShowNotes is set, after all group
        ' rows are written.
        If PlotSettings.ShowNotes Then
            AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(964628), 0, ReportDoc, 0)
        End If

        ' The layout runs after the rows and footer, so it covers the whole table. It uses the
        ' same arguments as the two-value report.
        AutoReportModule.ApplyKeepTogetherLayout(ReportDoc, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    '----------------------------------------------------------
    Private Sub WriteTwoValueGroupReport()

        ' This uses the same once-only header scheme as WriteStandardGroupReport, but all eight
        ' columns carry data.
        NeedHeader = 1
        For GroupIndex = 1 To PlotSettings.NumGroups

            If NeedHeader = 1 Then
                'Heading
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(964812) & PlotSettings.HeadingVar, 0, ReportDoc)

                'Table Description
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(964897), 0, StringTable.ReadString(964897), 0, StringTable.ReadString(964918), 0, StringTable.ReadString(964918), 0, StringTable.ReadString(964935), 0, StringTable.ReadString(964935), 0, ReportDoc)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, ReportDoc)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, ReportDoc)
                ' The fourth header row again places HeadingGrp over the first column, above the
                ' group names.
                AutoReportModule.Invoke(PlotSettings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964952), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(964961), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(964968), 0, StringTable.ReadString(825938), 0, ReportDoc)

                NeedHeader = 0

            End If

            ReDim RowBuffer(8)

            ' Column 1 takes the first Data entry of the group record, and column 2 the
            ' observation count.
            RowBuffer(1) = GroupRecords(GroupIndex).Data(1)
            RowBuffer(2) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Observations, StringTable.ReadString(5922))
            ' All six statistics here are formatted with DoubleFormat and no angle conversion,
            ' unlike the standard report.
            RowBuffer(3) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Quartile1, DoubleFormat)
            RowBuffer(4) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Quartile3, DoubleFormat)
            RowBuffer(5) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Margin, DoubleFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Bias, DoubleFormat)
            RowBuffer(7) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Theta, DoubleFormat)
            RowBuffer(8) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Phi, DoubleFormat)

            AutoReportModule.AppendValues(RowBuffer(1), NoFlag, RowBuffer(2), NoFlag, RowBuffer(3), NoFlag, RowBuffer(4), NoFlag, RowBuffer(5), NoFlag, RowBuffer(6), NoFlag, RowBuffer(7), NoFlag, RowBuffer(8), NoFlag, ReportDoc, "", 0)

        Next

        If PlotSettings.ShowNotes Then
            AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, ReportDoc, 0)
            ' This report adds three note lines after the shared first note, versus one in the
            ' standard report.
            AutoReportModule.AddFooterText(StringTable.ReadString(964977), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(965139), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(965240), 0, ReportDoc, 0)
        End If

        ' The layout call is the same as in the standard report, so both tables print with
        ' matching settings.
        AutoReportModule.ApplyKeepTogetherLayout(ReportDoc, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    '----------------------------------------------------------

End Class
End Namespace
