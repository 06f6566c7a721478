' Writes two per-group tables of circular statistics into ReportDoc, an extended one and a summary
' one. Each method runs the same sequence: it sets the title, writes the header rows once, appends
' one formatted row per group from GroupRecords and DataValues, optionally adds footer notes, and
' finally applies the keep-together layout. The two methods share class-level state (NeedHeader,
' GroupIndex, RowBuffer, NumberFormat, ReportDoc) rather than locals, so one must finish before
' the other starts.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CircularCorr

    ''' <summary>
    ''' Builds the eight-column extended table, with four header rows above one row per group.
    ''' </summary>
    Private Sub WriteExtendedReport()

        ' NeedHeader is reset so the header is written on the first group only. If NumGroups is
        ' below 1, the loop is skipped, so no title or header appears, but the notes and the
        ' layout are still applied.
        NeedHeader = 1
        For GroupIndex = 1 To PlotSettings.NumGroups
            If NeedHeader = 1 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(966192) & PlotSettings.HeadingVar, 0, ReportDoc)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(966249), 0, "", 0, "", 0, "", 0, "", 0, ReportDoc)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(966249), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(966249), 0, "", 0, "", 0, "", 0, ReportDoc)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(966266), 0, StringTable.ReadString(423334), 0, StringTable.ReadString(423351), 0, "", 0, ReportDoc)
                AutoReportModule.Invoke(PlotSettings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964961), 0, StringTable.ReadString(966287), 0,
                                        StringTable.ReadString(966294), 0, StringTable.ReadString(966309), 0, StringTable.ReadString(966316), 0, "", 0, ReportDoc)

                ' Clearing the flag here keeps later groups from repeating the title and header
                ' rows.
                NeedHeader = 0
            End If
            ' ReDim without Preserve gives a fresh array for each group, so no value carries over
            ' from the previous row. Slot 0 stays unused, and slot 8 is never assigned, so the
            ' eighth column receives the array's default element value.
            ReDim RowBuffer(8)
            RowBuffer(1) = GroupRecords(GroupIndex).Labels(1)
            ' Observations is formatted with its own string-table format rather than NumberFormat,
            ' so it can display differently from the other columns.
            RowBuffer(2) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Observations, StringTable.ReadString(5922))
            RowBuffer(3) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Kappa, NumberFormat)
            ' Only Lambda4 passes through ConvertAngleUnits (mode 1, using PlotSettings.DataType)
            ' before formatting. The other statistics are formatted as stored.
            RowBuffer(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).Lambda4, PlotSettings.DataType), NumberFormat)
            RowBuffer(5) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Denominator, NumberFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Epsilon, NumberFormat)
            RowBuffer(7) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Lift, NumberFormat)
            ' Each of the eight value/flag pairs lines up with one of the eight cell slots in the
            ' header rows.
            AutoReportModule.AppendValues(RowBuffer(1), NoFlag, RowBuffer(2), NoFlag, RowBuffer(3), NoFlag, RowBuffer(4), NoFlag,
                                          RowBuffer(5), NoFlag, RowBuffer(6), NoFlag, RowBuffer(7), NoFlag, RowBuffer(8), NoFlag, ReportDoc, "", 0)
        Next

        ' Notes are added only when ShowNotes is nonzero. The seven footer lines appear in the
        ' order written here.
        If PlotSettings.ShowNotes <> 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(966323), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(966481), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(966611), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(966730), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(966821), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(966953), 0, ReportDoc, 0)
        End If

        'Fix the report
        AutoReportModule.ApplyKeepTogetherLayout(ReportDoc, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


    ''' <summary>
    ''' Builds the ten-column summary table, with two header rows above one row per group. It uses
    ''' InvokeWithArguments, which takes ten cell slots, instead of the eight-slot Invoke.
    ''' </summary>
    Private Sub WriteSummaryReport()

        ' The same one-time header rule applies as in the extended report. With no groups, only
        ' the notes and the layout reach the document.
        NeedHeader = 1
        For GroupIndex = 1 To PlotSettings.NumGroups
            If NeedHeader = 1 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(967064) & PlotSettings.HeadingVar, 0, ReportDoc)
                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0,
                                                     StringTable.ReadString(207229), 0, "", 0, "", 0, "", 0, "", 0, ReportDoc)
                AutoReportModule.InvokeWithArguments(PlotSettings.HeadingGrp, 0, StringTable.ReadString(193410), 0, StringTable.ReadString(967123), 0, StringTable.ReadString(967136), 0,
                                                     StringTable.ReadString(967149), 0, StringTable.ReadString(967164), 0, StringTable.ReadString(967179), 0,
                                                     StringTable.ReadString(967190), 0, StringTable.ReadString(868626), 0, StringTable.ReadString(967203), 0, ReportDoc)

                NeedHeader = 0
            End If
            ' Indices 1 to 10 match the ten header cells, and every slot from 1 to 10 is filled on
            ' every row.
            ReDim RowBuffer(10)
            RowBuffer(1) = GroupRecords(GroupIndex).Labels(1)
            RowBuffer(2) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Observations, StringTable.ReadString(5922))
            RowBuffer(3) = ListSamples.FormatNumberValue(DataValues(GroupIndex).DfDenominator, NumberFormat)
            RowBuffer(4) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Cutoff, NumberFormat)
            RowBuffer(5) = ListSamples.FormatNumberValue(DataValues(GroupIndex).MeanSquare, NumberFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Delta, NumberFormat)
            RowBuffer(7) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Range2, NumberFormat)
            RowBuffer(8) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Center, NumberFormat)
            ' Both Statistic and CriticalValue go through ConvertAngleUnits with mode 1 and
            ' DataType, so these two columns are expressed in the same units as each other.
            RowBuffer(9) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).Statistic, PlotSettings.DataType), NumberFormat)
            RowBuffer(10) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).CriticalValue, PlotSettings.DataType), NumberFormat)
            ' Ten value/flag pairs, one for each column of the second header row.
            AutoReportModule.AppendValues(RowBuffer(1), NoFlag, RowBuffer(2), NoFlag, RowBuffer(3), NoFlag, RowBuffer(4), NoFlag,
                                          RowBuffer(5), NoFlag, RowBuffer(6), NoFlag, RowBuffer(7), NoFlag, RowBuffer(8), NoFlag,
                                          RowBuffer(9), NoFlag, RowBuffer(10), NoFlag, ReportDoc, "", 0)
        Next

        ' The summary report adds just two footer lines when ShowNotes is nonzero. The first line
        ' uses the same string as the extended report's first note.
        If PlotSettings.ShowNotes <> 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, ReportDoc, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(967216), 0, ReportDoc, 0)
        End If

        'Fix the report
        AutoReportModule.ApplyKeepTogetherLayout(ReportDoc, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
