' Writes two blocks into the shared MainReport for the regression's two variables, the Y partition
' and the X partition. BuildSummaryReport lists labelled values such as variable names and row and
' missing counts. WriteSummaryTable writes a table with one row per variable: count, mean,
' standard deviation, minimum and maximum. Both methods follow the same sequence: set a title,
' write header rows, append data rows, then apply the keep-together layout that closes the block.
' They also share the class fields XAxisLabel, SquaredScale and RowCells.
Namespace Reporting
Partial Friend NotInheritable Class RegressionAnalysis2

    Private Sub BuildSummaryReport()

        'Create the column wise output table

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(881943), 0, MainReport)

        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, MainReport)

        ' Each AppendValues call writes two label and value pairs on one line, so each of these
        ' lines pairs a variable name with a count, such as Nrows or NRowsEst.
        AutoReportModule.AppendValues(StringTable.ReadString(982164), 0, Regression.Collab(Regression.YPartition), 0, StringTable.ReadString(923314), 0, CStr(Regression.Nrows), 0, MainReport, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(982195), 0, Regression.Collab(Regression.XPartition), 0, StringTable.ReadString(923510), 0, CStr(Regression.NRowsEst), 0, MainReport, "", 0)
        ' A positive FVariableIndex means the label is taken from Collab. At zero or below, a
        ' fixed text from the string table is used instead.
        If (Regression.FVariableIndex > 0) Then XAxisLabel = Regression.Collab(Regression.FPointCount) Else XAxisLabel = StringTable.ReadString(167297)
        AutoReportModule.AppendValues(StringTable.ReadString(950651), 0, XAxisLabel, 0, StringTable.ReadString(982226), 0, CStr(Regression.NumXMiss), 0, MainReport, "", 0)
        If (Regression.WarningValue > 0) Then XAxisLabel = Regression.Collab(Regression.WeightProbability) Else XAxisLabel = StringTable.ReadString(167297)
        AutoReportModule.AppendValues(StringTable.ReadString(978941), 0, Regression.SampleCount, 0, StringTable.ReadString(982265), 0, CStr(Regression.NumFMiss), 0, MainReport, "", 0)

        ' SquaredScale starts at the same marker value that Mean(2) is checked against below. It
        ' keeps that value unless both conditions hold.
        SquaredScale = -1.7E+308
        If (Regression.MeanSquaredError >= 0) Then
            ' The ratio is computed only when the mean exceeds ChartScale in magnitude and is not
            ' the marker value. With MeanSquaredError 4 and Mean(2) 10, the result is 2 / 10 =
            ' 0.2. A negative MeanSquaredError leaves the marker in place.
            If (Math.Abs(Regression.Mean(2)) > GlobalSettings.ChartScale And Regression.Mean(2) <> -1.7E+308) Then SquaredScale = Math.Sqrt(Regression.MeanSquaredError) / Regression.Mean(2)
        End If

        AutoReportModule.ScaleColumnSpacing(2, 3.0F, MainReport)
        AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteSummaryTable()

        'Create the column wise output table

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(982310), 0, MainReport)

        ' This row fills only the fourth of six cells and sits above the column headers.
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, MainReport)

        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, MainReport)

        ' ReDim discards the previous contents. Cells are filled from index 1, so index 0 stays
        ' unused.
        ReDim RowCells(6)

        RowCells(1) = Regression.Collab(Regression.YPartition)
        ' Both rows show the same SampleCount, formatted with one fixed format string.
        RowCells(2) = ListSamples.FormatNumberValue(Regression.SampleCount, StringTable.ReadString(5922))
        RowCells(3) = ListSamples.FormatNumberValue(Regression.Mean(2), Regression.FormatY)
        RowCells(4) = ListSamples.FormatNumberValue(Regression.StdDevY, Regression.FormatY)
        RowCells(5) = ListSamples.FormatNumberValue(Regression.Min(2), Regression.FormatY)
        RowCells(6) = ListSamples.FormatNumberValue(Regression.Max(2), Regression.FormatY)

        AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, MainReport, "", 0)

        ReDim RowCells(6)

        RowCells(1) = Regression.Collab(Regression.XPartition)
        RowCells(2) = ListSamples.FormatNumberValue(Regression.SampleCount, StringTable.ReadString(5922))
        RowCells(3) = ListSamples.FormatNumberValue(Regression.Mean(1), Regression.FormatY)
        RowCells(4) = ListSamples.FormatNumberValue(Regression.StdDevX, Regression.FormatY)
        RowCells(5) = ListSamples.FormatNumberValue(Regression.Min(1), Regression.FormatY)
        RowCells(6) = ListSamples.FormatNumberValue(Regression.Max(1), Regression.FormatY)

        AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, MainReport, "", 0)

        ' This block is centred, while the summary block above is left-aligned. The other layout
        ' arguments are the same in both.
        AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
