' Writes two tables of circular-correlation results into the shared ReportDoc through
' AutoReportModule: one row per pair of groups, and one row per group with its detailed
' statistics. Both methods run the same steps in order: write the title and header rows once, fill
' RowBuffer and append a row for each entry, add footer notes when PlotSettings.ShowNotes is set,
' then apply the keep-together layout. They read class-level state (PlotSettings, GroupRecords,
' Cells, DataValues, NeedHeader, RowBuffer), so that data must be filled in before either method
' runs.
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class CircularCorr

#Region "Private Variables"
#End Region

#Region "Methods - Circular Correlation"

  ''' <summary>
  ''' The nested loops keep ColumnCount below RowCount, so each unordered pair of groups appears
  ''' once and a group is never paired with itself. With NumGroups = 4 this gives 3 + 2 + 1 = 6
  ''' rows: (1,2), (1,3), (1,4), (2,3), (2,4), (3,4).
  ''' </summary>
  Private Sub CircularHorizCorrTable()
    NeedHeader = 1
    ' Counts the appended rows, so after the loops it equals NumGroups*(NumGroups-1)/2, for
    ' example 6 for four groups.
    LeftMargin = 0
    For ColumnCount = 1 To (PlotSettings.NumGroups - 1)
      For RowCount = ColumnCount + 1 To PlotSettings.NumGroups
        LeftMargin = LeftMargin + 1
        ' The header is written inside the loop, so with fewer than two groups no title or header
        ' appears, yet the notes and layout below still run.
        If NeedHeader = 1 Then
          AutoReportModule.SetReportTitleOnly(StringTable.ReadString(967339), 0, ReportDoc)
          ' The two header rows have five cells each, one for each value appended per data row.
          AutoReportModule.Invoke(StringTable.ReadString(488219), 0, StringTable.ReadString(834007), 0, StringTable.ReadString(203780), 0, "", 0, StringTable.ReadString(825929), 0, ReportDoc)
          AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(190554), 0, StringTable.ReadString(825938), 0, ReportDoc)
          NeedHeader = 0
        End If
        ' The buffer is cleared for every row so no value carries over; only slots 1 to 5 are
        ' filled here.
        ReDim RowBuffer(8)
        RowBuffer(1) = GroupRecords(ColumnCount).Items(1)
        RowBuffer(2) = GroupRecords(RowCount).Items(1)
        ' Cells is read only with the smaller group index first, so only that half of the pair
        ' grid is used.
        RowBuffer(3) = ListSamples.FormatNumberValue(Cells(ColumnCount, RowCount).Pooled, DoubleFormat)
        RowBuffer(4) = ListSamples.FormatNumberValue(Cells(ColumnCount, RowCount).Observed, DoubleFormat)
        RowBuffer(5) = ListSamples.FormatNumberValue(Cells(ColumnCount, RowCount).Deviation, DoubleFormat)
        AutoReportModule.AppendValues(RowBuffer(1), NoFlag, RowBuffer(2), NoFlag, RowBuffer(3), NoFlag, RowBuffer(4), NoFlag, RowBuffer(5), NoFlag, ReportDoc, "", 0)
      Next RowCount
    Next ColumnCount
    If PlotSettings.ShowNotes Then
      AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(967396), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(967534), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(967635), 0, ReportDoc, 0)
    End If


    ' Column 2 holds the second group's label and is set to left alignment after all rows exist.
    AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, ReportDoc)
    AutoReportModule.ApplyKeepTogetherLayout(ReportDoc, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
  End Sub
  ''' <summary>
  ''' Appends one row for each group from 1 to NumGroups; when NumGroups is zero, no header or rows
  ''' are written.
  ''' </summary>
  Private Sub WriteDetailedReport()
    NeedHeader = 1
    For GroupIndex = 1 To (PlotSettings.NumGroups)
      If NeedHeader = 1 Then
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(967742) & PlotSettings.HeadingVar, 0, ReportDoc)
        ' The four header rows each have eight cells, matching the eight values per data row; the
        ' last one puts HeadingGrp above the group-name column.
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(207229), 0, "", 0, StringTable.ReadString(966249), 0, "", 0, "", 0, ReportDoc)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(967795), 0, StringTable.ReadString(966249), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(966249), 0, StringTable.ReadString(965798), 0, ReportDoc)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(967814), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(966266), 0, StringTable.ReadString(967827), 0, ReportDoc)
        AutoReportModule.Invoke(PlotSettings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0, StringTable.ReadString(967854), 0, StringTable.ReadString(964961), 0, StringTable.ReadString(966287), 0, StringTable.ReadString(966294), 0, StringTable.ReadString(965828), 0, ReportDoc)
        NeedHeader = 0
      End If
      ReDim RowBuffer(8)
      RowBuffer(1) = GroupRecords(GroupIndex).Items(1)
      ' The observation count uses a format string read from StringTable, unlike the other
      ' numbers, which use NumberFormat.
      RowBuffer(2) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Observations, StringTable.ReadString(5922))
      ' Only Statistic and Lambda4 pass through ConvertAngleUnits with PlotSettings.DataType; the
      ' other values are formatted as stored.
      RowBuffer(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).Statistic, PlotSettings.DataType), NumberFormat)
      RowBuffer(4) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Range2, NumberFormat)
      RowBuffer(5) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Kappa, NumberFormat)
      RowBuffer(6) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, DataValues(GroupIndex).Lambda4, PlotSettings.DataType), NumberFormat)
      RowBuffer(7) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Denominator, NumberFormat)
      RowBuffer(8) = ListSamples.FormatNumberValue(DataValues(GroupIndex).Residual, NumberFormat)
      AutoReportModule.AppendValues(RowBuffer(1), NoFlag, RowBuffer(2), NoFlag, RowBuffer(3), NoFlag, RowBuffer(4), NoFlag, RowBuffer(5), NoFlag, RowBuffer(6), NoFlag, RowBuffer(7), NoFlag, RowBuffer(8), NoFlag, ReportDoc, "", 0)
    Next GroupIndex

    If PlotSettings.ShowNotes Then
      AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(967869), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(967926), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(966481), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(966611), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(966730), 0, ReportDoc, 0)
      AutoReportModule.AddFooterText(StringTable.ReadString(968120), 0, ReportDoc, 0)
    End If
    ' Same layout settings as the pairwise table, but no column alignment is changed first.
    AutoReportModule.ApplyKeepTogetherLayout(ReportDoc, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

  End Sub

#End Region
End Class
End Namespace
