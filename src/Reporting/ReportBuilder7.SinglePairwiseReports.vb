' Writes two tabular reports into the shared _reportBuffer: one row per group, and one row per
' unordered pair of groups. Each method uses the _firstPass flag so that the title, ruler tabs and
' column headings are written once, just before the first data row. Each row is built in
' _rowValues from formatted numbers and then appended, and each report ends with optional notes
' and a final ApplyKeepTogetherLayout call. Both methods rely on _settings.NumGroups,
' GroupRecords, _rulers(2), _padding and _reportBuffer being prepared beforehand. The pairwise
' values are read from _settings arrays through a running pair counter, so those arrays must be
' filled in the same pair order that the loops walk.
Namespace Reporting

  Partial Friend NotInheritable Class ReportBuilder7

#Region " Write the Reports "

    Private Sub WriteSingleGroupReport()

      ' The header is written inside the loop, so when NumGroups is 0 no title or headings appear,
      ' but the notes and the layout call still run.
      _firstPass = 1

      ' The Detailed Column Report
      For _groupIndex = 1 To _settings.NumGroups

        ' Write Detail Header
        If _firstPass = 1 Then
          AutoReportModule.SetReportTitleOnly(StringTable.ReadString(967064) + _settings.HeadingVar, 0, _reportBuffer)

          'Format
          AutoReportModule.SetElevenTabs(_rulers(2), 11, 0.5, 1.8, 2.5, 3.2, 3.9, 4.6, 5.3, 6.0, 6.7, 7.4, 7.8, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
          ' Justifications are applied after the tabs are set on the same ruler, so the heading
          ' lines and rows that follow use both.
          AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)

          AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, "", 0, "", 0, _reportBuffer)

          AutoReportModule.InvokeWithArguments(_settings.HeadingGrp, 0, StringTable.ReadString(193410), 0, StringTable.ReadString(967123), 0, StringTable.ReadString(967136), 0, StringTable.ReadString(967149), 0, StringTable.ReadString(967164), 0, StringTable.ReadString(967179), 0, StringTable.ReadString(967190), 0, StringTable.ReadString(868626), 0, StringTable.ReadString(967203), 0, _reportBuffer)

          _firstPass = 0
        End If

        ' ReDim drops the previous row's cells. Indices 1 to 10 hold the ten columns and element 0
        ' is never filled or passed on.
        ReDim _rowValues(10)
        _rowValues(1) = GroupRecords(_groupIndex).Labels(1)
        ' The observation count uses its own format string, while the other numeric cells use
        ' _valueFormat.
        _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
        _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).DfDenominator, _valueFormat)
        _rowValues(4) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Cutoff, _valueFormat)
        _rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).MeanSquare, _valueFormat)
        _rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Delta, _valueFormat)
        _rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Range2, _valueFormat)
        _rowValues(8) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Center, _valueFormat)
        ' Only Statistic and CriticalValue go through ConvertAngleUnits with _settings.DataType.
        ' Every other column is printed as stored.
        _rowValues(9) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).Statistic, _settings.DataType), _valueFormat)
        _rowValues(10) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).CriticalValue, _settings.DataType), _valueFormat)

        ' Each cell is followed by _padding, and the row is written to the same buffer as the
        ' header.
        AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _rowValues(9), _padding, _rowValues(10), _padding, _reportBuffer, "", 0)

      Next _groupIndex

      ' The Notes
      If _settings.ShowNotes <> 0 Then
        ' Notes are added only when ShowNotes is nonzero, after every row has been written.
        AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(967216), 0, _reportBuffer, 0)
      End If

      ' The layout runs once, after all rows and notes are in the buffer.
      AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WritePairwiseReport()

      _firstPass = 1
      ' PairCount is a shared counter, so it must restart at 0 for its values to line up with the
      ' _settings arrays from index 1.
      PairCount = 0

      ' The Detailed Column Report
      For OuterGroup = 1 To _settings.NumGroups - 1
        ' Starting InnerGroup after OuterGroup gives each unordered pair once. With NumGroups = 4
        ' the rows are (1,2),(1,3),(1,4),(2,3),(2,4),(3,4), and PairCount runs from 1 to 6, that
        ' is NumGroups*(NumGroups-1)/2. With fewer than two groups no header or rows are written.
        For InnerGroup = OuterGroup + 1 To _settings.NumGroups

          ' The counter is incremented before the cells are read, so the first pair uses index 1.
          PairCount = PairCount + 1

          ' Write Detail Header
          If _firstPass = 1 Then

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1364637) + _settings.HeadingVar, 0, _reportBuffer)

            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1364706), 0, "", 0, StringTable.ReadString(1364791), 0, "", 0, StringTable.ReadString(1364870), 0, _reportBuffer)

            'Format
            AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.5, 2.9, 3.6, 4.5, 5.2, 6.1, 6.8, 0, 0, 1, 1, 1, 1, 1, 1)
            ' The tabs are set after the first heading line, so only the later heading lines and
            ' the data rows use this eight-tab ruler.
            AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)

            AutoReportModule.Invoke(StringTable.ReadString(488219), 0, StringTable.ReadString(834007), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, _reportBuffer)

            AutoReportModule.Invoke(_label, 0, _label, 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, _reportBuffer)

            _firstPass = 0
          End If

          ' Eight cells are used here: two group labels, then three statistic and probability
          ' pairs, all formatted with _probFormat.
          ReDim _rowValues(8)
          _rowValues(1) = GroupRecords(OuterGroup).Labels(1)
          _rowValues(2) = GroupRecords(InnerGroup).Labels(1)
          _rowValues(3) = ListSamples.FormatNumberValue(_settings.USValue(PairCount), _probFormat)
          _rowValues(4) = ListSamples.FormatNumberValue(_settings.USProb(PairCount), _probFormat)
          _rowValues(5) = ListSamples.FormatNumberValue(_settings.FTest(PairCount), _probFormat)
          _rowValues(6) = ListSamples.FormatNumberValue(_settings.FTestProb(PairCount), _probFormat)
          _rowValues(7) = ListSamples.FormatNumberValue(_settings.KappaTest(PairCount), _probFormat)
          _rowValues(8) = ListSamples.FormatNumberValue(_settings.KappaProb(PairCount), _probFormat)

          AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)

        Next InnerGroup
      Next OuterGroup

      ' The Notes
      If _settings.ShowNotes <> 0 Then
        AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1361999), 0, _reportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1362179), 0, _reportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1364957), 0, _reportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1365155), 0, _reportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1365369), 0, _reportBuffer, 0)
      End If

      Dim rpos(2) As Integer
      rpos(0) = 2
      rpos(1) = 4
      rpos(2) = 6
      ' Columns 2, 4 and 6 are passed with a factor of 2.0 to ScaleColumnSpacings before the final
      ' layout is applied.
      AutoReportModule.ScaleColumnSpacings(rpos, 2.0F, _reportBuffer)

      AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

  End Class
End Namespace
