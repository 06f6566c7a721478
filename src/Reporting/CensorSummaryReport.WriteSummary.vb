' Builds the censoring summary section of a report from the counts held in CensorRegion. A heading
' goes into the notes box and becomes the report title. A header row follows, then one row each
' for missing, failed, right-, left- and interval-censored data, and a total row. Bottom info
' lines come next, with one average per column. All writes go through AutoReportModule with the
' shared HeSettings, so they land in call order, and the keep-together layout is applied only
' after every line is in place.
Option Strict Off
Option Explicit On

Namespace Reporting

    Partial Friend NotInheritable Class CensorSummaryReport

        '------------------------------------------------------------------------------------
        Private Sub WriteSummary()

            ' The With block is used only to reach the notes rich text box.
            With _panelForm
                ' The same header string is reused as the report title below, so the notes and the
                ' report show matching text.
                StyleMapper.AppendLine(.RichTextBox_Notes, Headers(88))

                AutoReportModule.SetReportTitleOnly(Headers(88), 0, HeSettings)
                ' Ruler justification is set before any row is appended.
                AutoReportModule.ApplyRulerJustifications(_rulers(8), HeSettings)

                ' Header row: the first two data cells are blank and the last two both show
                ' Aliases(1).
                AutoReportModule.Invoke(Headers(3), 0, (""), 0, (""), 0, (Aliases(1)), 0, (Aliases(1)), 0, HeSettings)
                AutoReportModule.Invoke(Headers(4), 0, (StringTable.ReadString(145154)), 0, (Headers(5)), 0, (Headers(6)), 0, (Headers(7)), 0, HeSettings)
                ' The missing-rows line carries only a row count, with no sum or time range.
                AutoReportModule.AppendValues(StringTable.ReadString(1277139), 0, (CensorRegion.NumRowsMissing), ValuePrecision, HeSettings, "", 0)
                ' The minimum and maximum time cells are added only when the summed count is
                ' positive. At zero the row ends after the row count and sum, so TMinFail and
                ' TMaxFail are never formatted.
                If (CensorRegion.SumFailedCount > 0) Then
                    AutoReportModule.AppendValues(Headers(9), 0, (CensorRegion.NumRowsFail), 0, (CensorRegion.SumFailedCount), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMinFail, Suffix), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMaxFail, Suffix), ValuePrecision, HeSettings, "", 0)
                Else
                    AutoReportModule.AppendValues(Headers(9), 0, (CensorRegion.NumRowsFail), 0, (CensorRegion.SumFailedCount), ValuePrecision, HeSettings, "", 0)
                End If
                ' Same rule as the failure row: the time range appears only for a positive censor
                ' sum.
                If (CensorRegion.SumCensorCount > 0) Then
                    AutoReportModule.AppendValues(Headers(19), 0, (CensorRegion.NumRowsCensor), ValuePrecision, (CensorRegion.SumCensorCount), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMinCensor, Suffix), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMaxCensor, Suffix), ValuePrecision, HeSettings, "", 0)
                Else
                    AutoReportModule.AppendValues(Headers(19), 0, (CensorRegion.NumRowsCensor), ValuePrecision, (CensorRegion.SumCensorCount), ValuePrecision, HeSettings, "", 0)
                End If
                If (CensorRegion.SumLeftCensorCount > 0) Then
                    AutoReportModule.AppendValues(Headers(18), 0, (CensorRegion.NumLeftCensorRows), ValuePrecision, (CensorRegion.SumLeftCensorCount), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMinLCensor, Suffix), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMaxLCensor, Suffix), ValuePrecision, HeSettings, "", 0)
                Else
                    AutoReportModule.AppendValues(Headers(18), 0, (CensorRegion.NumLeftCensorRows), ValuePrecision, (CensorRegion.SumLeftCensorCount), ValuePrecision, HeSettings, "", 0)
                End If
                If (CensorRegion.SumIntCensorCount > 0) Then
                    AutoReportModule.AppendValues(Headers(20), 0, (CensorRegion.NumIntCensorRows), ValuePrecision, (CensorRegion.SumIntCensorCount), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMinICensor, Suffix), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMaxICensor, Suffix), ValuePrecision, HeSettings, "", 0)
                Else
                    AutoReportModule.AppendValues(Headers(20), 0, (CensorRegion.NumIntCensorRows), ValuePrecision, (CensorRegion.SumIntCensorCount), ValuePrecision, HeSettings, "", 0)
                End If

                ' The total adds the four categories and leaves out missing rows. For example, 3
                ' fail rows summing 5, 2 censor rows summing 4 and 1 interval row summing 1 give 6
                ' rows and a sum of 10. The overall TMin and TMax are printed even when the sum is
                ' zero.
                AutoReportModule.AppendValues(Headers(11), 0, (CensorRegion.NumRowsCensor + CensorRegion.NumRowsFail + CensorRegion.NumIntCensorRows + CensorRegion.NumLeftCensorRows), 0, (CensorRegion.SumCensorCount + CensorRegion.SumFailedCount + CensorRegion.SumIntCensorCount + CensorRegion.SumLeftCensorCount), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMin, Suffix), ValuePrecision, ListSamples.FormatNumberValue(CensorRegion.TMax, Suffix), ValuePrecision, HeSettings, "", 0)

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1405302), 0, HeSettings, 0)
                ' String 295317 closes each bottom block here and again after the next two blocks.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeSettings, 0)

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1405383), 0, StringTable.ReadString(1405412), 0, HeSettings, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeSettings, 0)

                ' The loop writes one line per column from 1 to Nx1, pairing Aliases and Ave by
                ' the same index. If Nx1 is below 1, no lines are written.
                For RightIndex = 1 To CensorRegion.Nx1
                    AutoReportModule.AddBottomInfo1Parts(Aliases(RightIndex), 0, (CensorRegion.Ave(RightIndex)), ValuePrecision, HeSettings, 0)
                Next RightIndex
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeSettings, 0)

                ' The keep-together layout is applied last, after the bottom block is closed, so
                ' it covers all the content appended above.
                AutoReportModule.ApplyKeepTogetherLayout(HeSettings, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            End With

        End Sub

    End Class

End Namespace
