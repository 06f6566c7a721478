' Writes one report table for the difference-equivalence result when Flag99 is set, all into the
' _header report object. It adds a title, then a caption line that includes the lower and upper
' bounds. It sets tab stops on ruler 12, then writes three header lines and one data row of eight
' cells. A footer and a keep-together layout come last.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

#Region "Caption"

    Private Sub RunAnalysis()

        ' When Flag99 is zero the method writes nothing, and RangeText and LabelSuffix keep their
        ' previous values.
        If _detailItem.Flag99 <> 0 Then

            ' RangeText is the equivalence interval's LowBound and UpBound joined by table
            ' strings, and it is reused inside the caption below.
            RangeText = StringTable.ReadString(1303660) & _detailItem.DiffEquivalence.LowBound & StringTable.ReadString(1303681) & _detailItem.DiffEquivalence.UpBound
            LabelSuffix = StringTable.ReadString(993689)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1303710), 0, _header)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1303799) & RangeText & StringTable.ReadString(1303808) & LabelSuffix, 0, _header, 3)

            ' We put the margin of rulers here so that we can come bach to the default ines
            Dim tabs() As Double = {0, 0.5, 1.7, 0.9, 0.9, 0.9, 0.9, 0.9, 0.3, 0.8}
            ' The ten column widths become tab preset 4 on ruler 12, and the same ruler's
            ' justifications are then applied to _header.
            AutoReportModule.ApplyTabPreset(4, tabs, _rulers(12))
            AutoReportModule.ApplyRulerJustifications(_rulers(12), _header)

            ' Each header call passes eight text cells, each followed by 0. The third line's last
            ' cell embeds _options.AnalysisID.
            AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(980504), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(980523), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1303827), 0, StringTable.ReadString(826242), 0, _header)
            AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
            AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(1303838), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(917929) & _options.AnalysisID & StringTable.ReadString(244240), 0, _header)

            ' ReDim to 8 gives indices 0 to 8. Index 0 is never filled, so slots 1 to 8 line up
            ' with the eight columns.
            ReDim _rowValues(8)
            _rowValues(1) = StringTable.ReadString(1302557)
            ' The CI value uses NumberFormat2, statistics use Rounding, and probabilities and the
            ' p-value use Tolerance as their format argument.
            _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.DiffEquivalence.CI.Value, _detailItem.NumberFormat2)
            _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.NonInfLower.Statistic, _detailItem.Rounding)
            _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.NonInfLower.Probability, _detailItem.Tolerance)
            _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.NonInfUpper.Statistic, _detailItem.Rounding)
            _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.NonInfUpper.Probability, _detailItem.Tolerance)
            _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.DiffEquivalence.PValue, _detailItem.Tolerance)
            ' The decision is stored as it is, without number formatting.
            _rowValues(8) = _detailItem.DiffEquivalence.Decision

            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _header, "", 0)

            AutoReportModule.AddFooterText(StringTable.ReadString(1302708), 0, _header, 0)
            ' This runs only after every line above has been appended to _header.
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _
             Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End If

    End Sub
#End Region

End Class

End Namespace
