' Builds the summary table for the report, with a layout chosen by the analysis method in
' _summaryStats. For the Basic method it fills two parallel label/value column pairs and writes
' them row by row through AutoReportModule, then adjusts spacing and layout. For the Refined and
' Complete methods it fills one label array and a one-column cell grid sized by the group count,
' then hands both to MatrixPrintHelpers.CreatePrintTable. Both paths use the same title, a
' string-table prefix plus _titleSuffix, and report through _errorState. Any other method value
' falls through the Select Case, so nothing is written.
Namespace Reporting

Partial Friend NotInheritable Class SummaryReport

#Region " HTML Report Writing Code "

   ''' <summary>
   ''' Arrays are used from index 1, and slot 0 is never touched. Positions the cursor skips stay
   ''' Nothing and become blank spacer rows.
   ''' </summary>
   Private Sub BuildChartRows()

      Dim nLabels As Integer
      Dim labels(), v(), labels2(), v2() As Object
      Dim rowLabels() As Object
      Dim cells(,) As Object

      Dim preTitle As String = StringTable.ReadString(727777)

      ' nLabels2 is the running row cursor. It is reset to 1 before each column is filled.
      Dim nLabels2 As Integer = 1

      Select Case _summaryStats.Method
         Case Analysis2.Method.Basic
            nLabels = 11
            ' ReDim to 11 gives indices 0 to 11, so rows 1 through 11 fit.
            ReDim labels(nLabels), v(nLabels), labels2(nLabels), v2(nLabels)
            nLabels2 = 1
            labels(nLabels2) = StringTable.ReadString(1368204)
            v(nLabels2) = ListSamples.FormatNumberValue(_summaryStats.Lambda, 0)

            nLabels2 = nLabels2 + 1
            labels(nLabels2) = StringTable.ReadString(1368251)
            v(nLabels2) = ListSamples.FormatNumberValue(_summaryStats.Kappa, 0)

            nLabels2 = nLabels2 + 1
            labels(nLabels2) = StringTable.ReadString(1368298)
            v(nLabels2) = ListSamples.FormatNumberValue(_summaryStats.Eta, _numberFormat)

            ' Stepping by 2 leaves row 4 empty. The same happens at row 8, so the 11 rows hold 9
            ' values and two gaps: 1-3, 5-7 and 9-11.
            nLabels2 = nLabels2 + 2
            labels(nLabels2) = StringTable.ReadString(1368337)
            v(nLabels2) = _summaryStats.Index

            nLabels2 = nLabels2 + 1
            labels(nLabels2) = StringTable.ReadString(1368384)
            ' The cell shows the count followed by its share of Index. For example,
            ' Observations(1)=30 with Index=120 gives 30/120*100 = 25 before _percentFormat is
            ' applied.
            v(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Observations(1) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(_summaryStats.Observations(1) / _summaryStats.Index * 100, _percentFormat) & StringTable.ReadString(946137)

            nLabels2 = nLabels2 + 1
            labels(nLabels2) = StringTable.ReadString(1368423)
            v(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Observations(2) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(_summaryStats.Observations(2) / _summaryStats.Index * 100, _percentFormat) & StringTable.ReadString(946137)

            nLabels2 = nLabels2 + 2
            labels(nLabels2) = StringTable.ReadString(1368462)
            v(nLabels2) = _summaryStats.RunCount

            nLabels2 = nLabels2 + 1
            labels(nLabels2) = StringTable.ReadString(1368499)
            v(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Ends(1)

            nLabels2 = nLabels2 + 1
            labels(nLabels2) = StringTable.ReadString(1368534)
            v(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Ends(2)

            ' The second column reuses the same cursor positions, so each right-hand entry sits on
            ' the same row as its left-hand one, including the empty rows 4 and 8.
            nLabels2 = 1
            labels2(nLabels2) = StringTable.ReadString(1368204)
            v2(nLabels2) = ListSamples.FormatNumberValue(_summaryStats.Mean, 0)

            nLabels2 = nLabels2 + 1
            labels2(nLabels2) = StringTable.ReadString(1368251)
            v2(nLabels2) = ListSamples.FormatNumberValue(_summaryStats.Spread, 0)

            nLabels2 = nLabels2 + 1
            labels2(nLabels2) = StringTable.ReadString(1368298)
            v2(nLabels2) = ListSamples.FormatNumberValue(_summaryStats.Skew, _numberFormat)

            nLabels2 = nLabels2 + 2
            labels2(nLabels2) = StringTable.ReadString(1368569)
            v2(nLabels2) = _summaryStats.Pivot

            nLabels2 = nLabels2 + 1
            labels2(nLabels2) = StringTable.ReadString(1368620)
            v2(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Counts(1) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(_summaryStats.Counts(1) / _summaryStats.Pivot * 100, _percentFormat) & StringTable.ReadString(946137)

            nLabels2 = nLabels2 + 1
            labels2(nLabels2) = StringTable.ReadString(1368653)
            v2(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Counts(2) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(_summaryStats.Counts(2) / _summaryStats.Pivot * 100, _percentFormat) & StringTable.ReadString(946137)

            nLabels2 = nLabels2 + 2
            labels2(nLabels2) = StringTable.ReadString(1368462)
            v2(nLabels2) = _summaryStats.Width

            nLabels2 = nLabels2 + 1
            labels2(nLabels2) = StringTable.ReadString(1368690)
            v2(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Lengths(1)

            nLabels2 = nLabels2 + 1
            labels2(nLabels2) = StringTable.ReadString(1368719)
            v2(nLabels2) = StringTable.ReadString(200780) & _summaryStats.Lengths(2)

            ' The title is set before any row is appended. Spacing and layout are applied only
            ' after the loop, once every row exists.
            AutoReportModule.SetReportTitleOnly(preTitle & _titleSuffix, 0, _errorState)
            ' The header row puts the primary label on the left and a fixed string-table text in
            ' the right label slot, with both value slots empty.
            AutoReportModule.AppendValues(StringTable.ReadString(1368752) & _summaryStats.LabelPrimary, 0, "", 0, StringTable.ReadString(1368833), 0, _errorState, "", 0)
            ' Each pass writes one row holding both label/value pairs. The Nothing entries at rows
            ' 4 and 8 go through as empty rows.
            For k As Integer = 1 To nLabels
               AutoReportModule.AppendValues(labels(k), 0, v(k), 0, labels2(k), 0, v2(k), 0, _errorState, "", 0)
            Next k
            AutoReportModule.ScaleColumnSpacing(2, 3.0F, _errorState)
            AutoReportModule.ApplyKeepTogetherLayout(_errorState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

         Case Analysis2.Method.Refined, Analysis2.Method.Complete
            ' The row count is 5 fixed value rows, 2 blank rows and two blocks of Size rows. With
            ' Size=3, nLabels is 13: rows 1-3, blank 4, Index at 5, observations 6-8, blank 9,
            ' RunCount at 10, and ends 11-13.
            nLabels = 7 + _summaryStats.Size * 2
            ' The second dimension runs 0 to 1, but only column 1 is filled.
            ReDim rowLabels(nLabels), cells(nLabels, 1)
            nLabels2 = 1
            rowLabels(nLabels2) = StringTable.ReadString(1368896)
            cells(nLabels2, 1) = ListSamples.FormatNumberValue(_summaryStats.Lambda, 0)
            nLabels2 = nLabels2 + 1
            rowLabels(nLabels2) = StringTable.ReadString(1368951)
            cells(nLabels2, 1) = ListSamples.FormatNumberValue(_summaryStats.Kappa, 0)
            nLabels2 = nLabels2 + 1
            rowLabels(nLabels2) = StringTable.ReadString(1368298)
            cells(nLabels2, 1) = ListSamples.FormatNumberValue(_summaryStats.Eta, _numberFormat)
            nLabels2 = nLabels2 + 2
            rowLabels(nLabels2) = StringTable.ReadString(1368337)
            cells(nLabels2, 1) = _summaryStats.Index
            nLabels2 = nLabels2 + 1
            ' This loop writes one row per group, labelled with its position and name, showing
            ' that group's observation count and its percent of Index.
            For x As Integer = 1 To _summaryStats.Size
               rowLabels(nLabels2) = StringTable.ReadString(1369006) & x & StringTable.ReadString(1369017) & _summaryStats.Names(x) & StringTable.ReadString(1368197)
               cells(nLabels2, 1) = StringTable.ReadString(200780) & _summaryStats.Observations(x) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(_summaryStats.Observations(x) / _summaryStats.Index * 100, _percentFormat) & StringTable.ReadString(946137)
               nLabels2 = nLabels2 + 1
            Next x
            ' The loop leaves the cursor on the next free row. This extra step leaves one blank
            ' row before RunCount.
            nLabels2 = nLabels2 + 1
            rowLabels(nLabels2) = StringTable.ReadString(1368462)
            cells(nLabels2, 1) = _summaryStats.RunCount
            nLabels2 = nLabels2 + 1
            ' The last write of this loop lands exactly on index nLabels = 7 + 2*Size, so the
            ' arrays are filled to their end.
            For x2 As Integer = 1 To _summaryStats.Size
               rowLabels(nLabels2) = StringTable.ReadString(1369038) & _summaryStats.Names(x2) & StringTable.ReadString(957475)
               cells(nLabels2, 1) = StringTable.ReadString(200780) & _summaryStats.Ends(x2)
               nLabels2 = nLabels2 + 1
            Next x2
            ' The third argument is passed as Nothing. Rows come from rowLabels and values from
            ' column 1 of cells, under the same title as the Basic path.
            Call MatrixPrintHelpers.CreatePrintTable(preTitle & _titleSuffix, rowLabels, Nothing, cells, _errorState, "", False, MatrixPrintHelpers.Defaults.Left, MatrixPrintHelpers.OutputTarget.Automatic, "", False)

      End Select

   End Sub

#End Region

End Class

End Namespace
