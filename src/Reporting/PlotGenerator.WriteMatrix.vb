' Writes the text report of a parameter fit to the cursor held in ReportCursor: a title, a table
' of each parameter with its StepScale entry and optional interval bounds, a block of bottom
' notes, and, when there are more observations than parameters, a table that splits UpperBound
' into parts with counts and per-count averages. WriteMatrix then prints CovarianceMatrix as a
' labelled square table on the same page. Both methods read fields shared across the partial
' class, so those fields must be filled before either runs.
Namespace Reporting
Friend NotInheritable Partial Class PlotGenerator

    Private ReportRow As Object()

    Private Sub WriteReport()
        AutoReportModule.SetReportTitleOnly(Captions(4), 0, ReportCursor)
        AutoReportModule.WriteSectionList(144, 4, HeaderRows, SectionItems)

        ' Slot 0 of ParamNames holds the trimmed title text, used again in the summary line below;
        ' the parameters themselves occupy slots 1 to ParamLimit.
        ParamNames(0) = TitleSuffix
        ParamNames(0) = Trim(ParamNames(0))

        AutoReportModule.Invoke(Captions(8), 0, Captions(8), 0, Captions(10), 0, Captions(29), 0, Captions(35), 0, ReportCursor)
        ' The two interval headers show the confidence level as a percentage, so Alpha 0.05 gives
        ' 95.
        AutoReportModule.Invoke(Captions(12), 0, Captions(9), 0, Captions(11), 0, Format(100 * (1 - Alpha), "") + StringTable.ReadString(938636), 0, Format(100 * (1 - Alpha), "") + StringTable.ReadString(938636), 0, ReportCursor)
        For ElementIndex = 1 To ParamLimit
            ' ReDim clears the row on every pass, so when ResidualDf is not positive both bound
            ' cells stay empty instead of keeping the previous parameter's bounds.
            ReDim ReportRow(2)
            If (ResidualDf > 0) Then
                ' Bounds are the value minus and plus Margin times its StepScale entry, so value
                ' 10, StepScale 2 and Margin 1.5 give 7 and 13.
                ReportRow(1) = ParamValues(ElementIndex) - Margin * StepScale(ElementIndex)
                ReportRow(2) = ParamValues(ElementIndex) + Margin * StepScale(ElementIndex)
            End If
            AutoReportModule.AppendValues(ParamNames(ElementIndex), 0, ParamValues(ElementIndex), DecimalPlaces, StepScale(ElementIndex), DecimalPlaces, ReportRow(1), DecimalPlaces, ReportRow(2), DecimalPlaces, ReportCursor, "", 0)
        Next ElementIndex
        AutoReportModule.AppendFormattedNumber(Captions(6), 0, ParamNames(0) + StringTable.ReadString(566560) + SuffixText, 0, ReportCursor, 3)

        ' UpperBound minus TotalMax is split into RangeSpread and Remainder, so the two always add
        ' back to that difference.
        RangeSpread = UpperBound - StepSize
        Remainder = UpperBound - TotalMax - RangeSpread
        ScaledRatio = Remainder / StepSize
        ' The ratio is clamped at zero: UpperBound 100, StepSize 20 and TotalMax 30 give
        ' RangeSpread 80, Remainder -10 and ratio -0.5, reported as 0.
        If (ScaledRatio < 0) Then
            ScaledRatio = 0
        End If

        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1231173), 0, ReportCursor, 0)
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ReportCursor, 0)
        AutoReportModule.AddBottomInfo1Parts(Captions(37), 0, ListSamples.FormatNumberValue(ScaledRatio, StringTable.ReadString(917582)), DecimalPlaces, ReportCursor, 0)
        AutoReportModule.AddBottomInfo1Parts(Captions(7), 0, IterationNo, 0, ReportCursor, 0)
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ReportCursor, 0)

        AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(956354), 0, ReportCursor, 0)
        AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, ReportCursor, 0)
        AutoReportModule.AddBottomInfo2Parts(SummaryLabel, 0, ReportCursor, 0)
        AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, ReportCursor, 0)

        AutoReportModule.ApplyKeepTogetherLayout(ReportCursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        ' This table needs at least one observation beyond the parameters, since its last average
        ' divides by that count.
        If (ObservationCount - ParamLimit > 0) Then
            AutoReportModule.SetReportTitleOnly(Captions(36), 0, ReportCursor)
            AutoReportModule.Invoke("", 0, "", 0, Captions(38), 0, Captions(39), 0, ReportCursor)
            AutoReportModule.Invoke(Captions(41), 0, StringTable.ReadString(818300), 0, Captions(40), 0, Captions(42), 0, ReportCursor)
            AutoReportModule.AppendValues(Captions(39), 0, 1, DecimalPlaces, RangeSpread, DecimalPlaces, RangeSpread, DecimalPlaces, ReportCursor, "", 0)
            ' Counts add up like the amounts: 1 plus ParamLimit minus 1 gives ParamLimit, and
            ' ParamLimit plus the rest gives ObservationCount.
            AutoReportModule.AppendValues(Captions(43), 0, ParamLimit, DecimalPlaces, UpperBound - TotalMax, DecimalPlaces, (UpperBound - TotalMax) / ParamLimit, DecimalPlaces, ReportCursor, "", 0)
            ' With a single parameter this row is left out, avoiding a division by zero.
            If (ParamLimit - 1 > 0) Then
                AutoReportModule.AppendValues(Captions(46), 0, ParamLimit - 1, DecimalPlaces, Remainder, DecimalPlaces, Remainder / (ParamLimit - 1), DecimalPlaces, ReportCursor, "", 0)
            End If

            If (ObservationCount - ParamLimit > 0) Then
                AutoReportModule.AppendValues(Captions(45), 0, ObservationCount - ParamLimit, DecimalPlaces, TotalMax, DecimalPlaces, TotalMax / (ObservationCount - ParamLimit), DecimalPlaces, ReportCursor, "", 0)
            End If
            AutoReportModule.AppendValues(Captions(47), 0, ObservationCount - 1, DecimalPlaces, StepSize, DecimalPlaces, ReportCursor, "", 0)
            AutoReportModule.AppendValues(Captions(44), 0, ObservationCount, DecimalPlaces, UpperBound, DecimalPlaces, ReportCursor, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(ReportCursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End If
    End Sub

    Private Sub WriteMatrix()
        ' An AxisIndex of zero means no matrix section is written.
        If (AxisIndex = 0) Then
            Exit Sub
        End If
        AutoReportModule.WriteSectionList(156, 14, HeaderRows, SectionItems)
        ' Reserves four rows beyond one per parameter.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + ParamLimit
        ' Options are reset first so settings from an earlier print do not carry into this table.
        MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
        MatrixPrinter.Page = ReportCursor.Ptt
        MatrixPrinter.SectionTitle = Captions(14)
        MatrixPrinter.Dbl = DecimalPlaces
        For CharIndex = 1 To 6
            MatrixPrinter.ColFormat(CharIndex) = StringTable.ReadString(917563)
        Next CharIndex
        MatrixPrinter.NumHeaders = 1
        ' Minus one is the Visual Basic value of True for these flags.
        MatrixPrinter.BoldHeaders = -1
        MatrixPrinter.UnderlineHeaders = -1
        MatrixPrinter.BoldRowLabels = -1
        MatrixPrinter.MatFormat = 1
        MatrixPrinter.NumRows = ParamLimit
        MatrixPrinter.NumColumns = ParamLimit
        MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        ' A matrix wider than six columns is split into several blocks.
        MatrixPrinter.MaxColumns = 6
        MatrixPrinter.LabelRuler = Rulers(5)
        MatrixPrinter.DataRuler = Rulers(6)
        ' ParamNames supplies both row and column labels, so its order must match the order of
        ' CovarianceMatrix.
        AutoReportModule.FillMatrixTable(0, MatrixPrinter, CovarianceMatrix, ParamNames, ParamNames, ParamNames, ReportCursor, MatrixPrintHelpers.Defaults.Center)
    End Sub

End Class
End Namespace
