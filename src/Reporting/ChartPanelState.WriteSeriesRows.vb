' Builds report pages through AutoReportModule, with every call addressed by ReportHandle.
' WriteData writes a two-column list from _compNodeListB, then bottom-info lines with optional
' dates and counts. WriteSeriesRows writes six-column rows from Records, calling WriteHeader2
' before the first row. WriteSummary writes a title, a header row and one value row whose cells
' are chosen through RowMap. The routines share state: IsInitialized controls header writing,
' TitleVariant records whether WriteData appended a row, and RowBuffer is reallocated for each
' row.
Namespace Reporting

  Partial Friend NotInheritable Class ChartPanelState

    Private Sub WriteData()
      ' Both flags are reset so the first row triggers the header, and TitleVariant stays 0 until
      ' a row is actually appended.
      IsInitialized = 0
      TitleVariant = 0
      ' With no entries, one placeholder row is written with the same string in both columns, so
      ' the list always has a row.
      If _tickCount = 0 Then
        If IsInitialized = 0 Then
          WriteReportHeader()
        End If
        AutoReportModule.AppendValues(StringTable.ReadString(511877), 0, StringTable.ReadString(511877), 0, ReportHandle, "", 0)
        TitleVariant = 1
      Else
        ' _lineSpacing doubles as the loop counter, so entries are read from index 1 to _tickCount
        ' and slot 0 is skipped.
        For _lineSpacing = 1 To _tickCount
          If IsInitialized = 0 Then
            WriteReportHeader()
          End If
          ' ReDim without Preserve empties all ten slots, so no value from the previous row
          ' carries over.
          ReDim RowBuffer(9)
          With _compNodeListB(_lineSpacing)
            RowBuffer(1) = .Footer
            RowBuffer(2) = .Title
          End With
          AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, ReportHandle, "", 0)
          TitleVariant = 1
        Next
      End If
      ' _leftOffset and _topOffset are OLE Automation dates, counted in days from 30 Dec 1899. For
      ' example, 1.5 is noon on 31 Dec 1899.
      If _minGroupSize <> 0 Then
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1372281) & Date.FromOADate(_leftOffset).ToString(DateFormat) & StringTable.ReadString(1372340), 0, ReportHandle, 0)
      End If
      If _maxGroupSize <> 0 Then
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1372451) & Date.FromOADate(_topOffset).ToString(DateFormat) & StringTable.ReadString(1372340), 0, ReportHandle, 0)
      End If
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1372508), 0, ReportHandle, 0)
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, ReportHandle, 0)
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1372557), 0, _stackDepth, 0, ReportHandle, 0)
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1372612), 0, LabelCount, 0, ReportHandle, 0)
      ' This count is derived rather than stored: with _stackDepth 20, LabelCount 3 and
      ' _maxComparables 5 it prints 12.
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1372671), 0, _stackDepth - LabelCount - _maxComparables, 0, ReportHandle, 0)
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1372730), 0, _maxComparables, 0, ReportHandle, 0)
      AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, ReportHandle, 0)
      ' The layout is applied only after all rows and bottom lines are added. Here it uses left
      ' alignment, while WriteSeriesRows uses center.
      AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteHeader2()
      ' WriteSeriesRows resets TitleVariant to 0 and never sets it, so the title is always written
      ' when called from there.
      If TitleVariant = 0 Then
        ' With more than one label, the title includes label 0 of the current sheet's component.
        ' Otherwise a fixed string is used.
        If LabelCount > 1 Then
          TitleText = StringTable.ReadString(1372793) & Components(SheetIndex).Label(0)
        Else
          TitleText = StringTable.ReadString(755374)
        End If
        AutoReportModule.SetReportTitleOnly(TitleText, 0, ReportHandle)
      End If
      AutoReportModule.Invoke(StringTable.ReadString(1372876), 0, "", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(940122), 0, ReportHandle)
      AutoReportModule.Invoke(StringTable.ReadString(375589), 0, StringTable.ReadString(835205), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(367712), 0, StringTable.ReadString(1372897), 0, ReportHandle)
      ' Setting the flag stops WriteSeriesRows from writing the header again for later rows.
      IsInitialized = 1
    End Sub

    Private Sub WriteSeriesRows()
      IsInitialized = 0
      TitleVariant = 0
      ' CurrentRow indexes both Records and Components(SheetIndex).XSim, so both must cover 1 to
      ' LastRowIndex.
      For CurrentRow = 1 To LastRowIndex
        If IsInitialized = 0 Then
          WriteHeader2()
        End If
        ReDim RowBuffer(9)
        With Records(CurrentRow)
          RowBuffer(1) = .Footer
          RowBuffer(2) = .Spacing
          ' With dates on, only the last row differs: column 3 shows .Ratio as a date, column 5 is
          ' blank and column 6 shows EndDate plus an optional suffix.
          If HasDates <> 0 Then
            If CurrentRow = LastRowIndex Then
              RowBuffer(3) = Date.FromOADate(.Ratio).ToString(DateFormat)
              RowBuffer(5) = ""
              If ShowHeader <> 0 Then
                TimeSuffix = StringTable.ReadString(195739)
              Else
                TimeSuffix = ""
              End If
              RowBuffer(6) = Date.FromOADate(EndDate).ToString(DateFormat) & TimeSuffix
            Else
              RowBuffer(3) = ListSamples.FormatNumberValue(.Ratio, GlobalSettings.ColumnHeaders(FirstFormatIndex))
              RowBuffer(5) = ListSamples.FormatNumberValue(.Margin, GlobalSettings.ColumnHeaders(SecondFormatIndex))
              RowBuffer(6) = Components(SheetIndex).XSim(CurrentRow)
            End If
          Else
            RowBuffer(3) = ListSamples.FormatNumberValue(.Ratio, GlobalSettings.ColumnHeaders(FirstFormatIndex))
            RowBuffer(5) = ListSamples.FormatNumberValue(.Margin, GlobalSettings.ColumnHeaders(SecondFormatIndex))
            RowBuffer(6) = Components(SheetIndex).XSim(CurrentRow)
          End If
          ' Column 4 uses the time format in every branch.
          RowBuffer(4) = ListSamples.FormatNumberValue(.Offset, GlobalSettings.ColumnHeaders(TimeFormatIndex))
        End With
        AutoReportModule.AppendValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2, RowBuffer(6), 2, ReportHandle, "", 0)
      Next
      ' The footer line appears only when both HasDates and ShowHeader are nonzero.
      If HasDates <> 0 AndAlso ShowHeader <> 0 Then
        AutoReportModule.AddFooterText(StringTable.ReadString(1372914) & FooterSuffix & StringTable.ReadString(529692), 0, ReportHandle, 0)
      End If
      AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteSummary()
      ReDim RowBuffer(9)
      ' If FirstRecord has no columns, a fixed string fills the first cell instead of its footer.
      If FirstRecord.Columns > 0 Then
        RowBuffer(1) = FirstRecord.Footer
      Else
        RowBuffer(1) = StringTable.ReadString(525881)
      End If
      RowBuffer(3) = LastRecord.Footer
      ' Slot 3 holds LastRecord's footer, and mapped records start at slot 4. Entries whose RowMap
      ' is zero or negative leave their slot empty. The row written below emits slots 1 to 7, so
      ' only mapped entries 1 to 4 reach the report.
      For RowIndex = 1 To RecordCount
        If RowMap(RowIndex) > 0 Then
          RowBuffer(RowIndex + 3) = Records(RowMap(RowIndex)).Footer
        End If
      Next
      If LabelCount > 1 Then
        TitleText = StringTable.ReadString(977890) & Components(SheetIndex).Label(0)
      Else
        TitleText = StringTable.ReadString(581528)
      End If
      ' TitleVariant is 1 only if WriteData appended a row since its last reset, which adds a
      ' suffix to the title.
      If TitleVariant = 1 Then
        TitleText &= StringTable.ReadString(295487)
      End If
      AutoReportModule.SetReportTitleOnly(TitleText, 0, ReportHandle)
      If SubtitleFlag = 1 Then
        SuffixText = StringTable.ReadString(1372967)
      Else
        SuffixText = ""
      End If
      ' Modes 0 and 1 differ only in the header label and share column 2's text. Every other mode
      ' picks its label from ShowHeader and uses different column 2 text.
      Select Case OutputMode
        Case 0
          AutoReportModule.Invoke("", 0, StringTable.ReadString(1372992), 0, SuffixText, 0, "", 0, "", 0, "", 0, "", 0, ReportHandle)
          RowBuffer(2) = StringTable.ReadString(833857)
        Case 1
          AutoReportModule.Invoke("", 0, StringTable.ReadString(1373011), 0, SuffixText, 0, "", 0, "", 0, "", 0, "", 0, ReportHandle)
          RowBuffer(2) = StringTable.ReadString(833857)
        Case Else
          If ShowHeader <> 0 Then
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1373030), 0, SuffixText, 0, "", 0, "", 0, "", 0, "", 0, ReportHandle)
          Else
            AutoReportModule.Invoke("", 0, StringTable.ReadString(977155), 0, SuffixText, 0, "", 0, "", 0, "", 0, "", 0, ReportHandle)
          End If
          RowBuffer(2) = StringTable.ReadString(1373059)
      End Select
      AutoReportModule.Invoke(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportHandle)
      ' The buffer is cleared so header cells don't leak into the value row.
      ReDim RowBuffer(9)
      RowBuffer(1) = TruncateText(Components(SheetIndex).Label(0), PageNumber, StartColumn, EndColumn)
      For RowIndex = 1 To RecordCount
        If RowMap(RowIndex) > 0 Then
          ' This follows the same last-row rule as WriteSeriesRows, applied to the mapped record
          ' index: the record at LastRowIndex shows EndDate.
          If HasDates <> 0 Then
            If RowMap(RowIndex) = LastRowIndex Then
              If ShowHeader <> 0 Then
                TimeSuffix = StringTable.ReadString(195739)
              Else
                TimeSuffix = ""
              End If
              RowBuffer(RowIndex + 3) = Date.FromOADate(EndDate).ToString(DateFormat) & TimeSuffix
            Else
              RowBuffer(RowIndex + 3) = Components(SheetIndex).XSim(RowMap(RowIndex))
            End If
          Else
            RowBuffer(RowIndex + 3) = Components(SheetIndex).XSim(RowMap(RowIndex))
          End If
        End If
      Next
      ' Blank strings in the second and third positions leave those columns empty under the
      ' header. Slots 4 to 7 use flag 0, while WriteSeriesRows passes 2.
      AutoReportModule.AppendValues(RowBuffer(1), 2, "", 2, "", 2, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportHandle, "", 0)
      ' IsInitialized is set only after both rows are written.
      IsInitialized = 1
    End Sub

  End Class

End Namespace
