' Writes two tables into an automatic report and a line into the notes box. The first table gives
' three rows, each with a formatted value pair and one of two status strings chosen by comparing
' the row's second value with Threshold. One of those second values is an upper-tail chi-square
' probability computed here from FirstValue. The second table writes one detail row built from a
' count and FirstValue. Each table sets ReportStage and calls WriteStage, writes its titles,
' headers and rows, then sets column justification and a keep-together layout.
Namespace Reporting
    Partial Friend NotInheritable Class BarChartReport

        Private Sub BuildReport()

            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(726862))
            ' Called again after the threshold line, so a cancel check runs between the early
            ' report steps.
            Call ChartHelpers.PollForCancel()

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726862), 0, _headerType)
            Call AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(826099), 0, _headerType)

            ReportStage = 1
            Call WriteStage()

            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(949109) & CStr(Threshold), 0, _headerType, 3)
            Call ChartHelpers.PollForCancel()

            ' Degrees of freedom start at RowCount - 1 and lose one more for each of the two flags
            ' that is zero. For example, RowCount 6 with both flags zero gives 5 - 1 - 1 = 3.
            LastIndex = RowCount - 1
            If _parameters.FixedMeanInt = 0 Then
                LastIndex = LastIndex - 1
            End If
            If UseFixedMean = 0 Then
                LastIndex = LastIndex - 1
            End If

            ' With fewer than one degree of freedom the chi-square CDF is not evaluated and
            ' SecondValue is set to 0, so that row's status falls on the below-threshold branch
            ' whenever Threshold is positive. Otherwise SecondValue is the upper-tail probability
            ' 1 - CDF(FirstValue, LastIndex).
            If LastIndex >= 1 Then
                SecondValue = 1 - DistributionFunctions.ChiSquareCdf(FirstValue, LastIndex)
            Else
                SecondValue = 0
            End If

            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, "", 0, _headerType)
            Call AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(949166), 0, _headerType)

            'Write the data table.
            ReDim _cellValues(9)
            ' Odd slots take one format string and even slots another, so each value/probability
            ' pair is formatted together. Slot 0 is left empty.
            _cellValues(1) = ListSamples.FormatNumberValue(FirstValue, StringTable.ReadString(949187))
            _cellValues(2) = ListSamples.FormatNumberValue(SecondValue, StringTable.ReadString(917582))
            _cellValues(3) = ListSamples.FormatNumberValue(ThirdValue, StringTable.ReadString(949187))
            _cellValues(4) = ListSamples.FormatNumberValue(FourthValue, StringTable.ReadString(917582))
            _cellValues(5) = ListSamples.FormatNumberValue(ValueE, StringTable.ReadString(949187))
            _cellValues(6) = ListSamples.FormatNumberValue(ValueF, StringTable.ReadString(917582))

            ' The comparison is strict, so a value exactly equal to Threshold gets the second
            ' status string.
            If FourthValue < Threshold Then
                StatusLabel = StringTable.ReadString(949216)
            Else
                StatusLabel = StringTable.ReadString(949271)
            End If
            Call AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _cellValues(3), ValuePrecision, _cellValues(4), ValuePrecision, StatusLabel, 0, _headerType, "", 0)

            If ValueF < Threshold Then
                StatusLabel = StringTable.ReadString(949216)
            Else
                StatusLabel = StringTable.ReadString(949271)
            End If
            Call AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, _cellValues(5), ValuePrecision, _cellValues(6), ValuePrecision, StatusLabel, 0, _headerType, "", 0)

            If SecondValue < Threshold Then
                StatusLabel = StringTable.ReadString(949216)
            Else
                StatusLabel = StringTable.ReadString(949271)
            End If
            ' The chi-square pair in slots 1 and 2 is written last, after the pairs in slots 3–4
            ' and 5–6.
            Call AutoReportModule.AppendValues(StringTable.ReadString(316863), 0, _cellValues(1), ValuePrecision, _cellValues(2), ValuePrecision, StatusLabel, 0, _headerType, "", 0)

            ' Cleared so the last row's status string is not left behind in the field.
            StatusLabel = ""

            ' Columns 2 and 3, the columns after the label, are centered for this first table.
            Dim columns(1) As Integer
            columns(0) = 2
            columns(1) = 3
            Call AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _headerType)
            ' Set on _headerType before the layout call, which receives _headerType.
            _headerType.AutoReport.LinesOnReportAdjustment = 14
            Call AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Summary, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' The second table reuses the same report title with a different subtitle and its own
            ' two header rows.
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726862), 0, _headerType)
            Call AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(949340), 0, _headerType)
            Call AutoReportModule.Invoke(StringTable.ReadString(949433), 0, _headerType)
            Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(205124), 0, StringTable.ReadString(905621), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(205124), 0, StringTable.ReadString(905621), 0, StringTable.ReadString(905632), 0, _headerType)
            Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(905604), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(830375), 0, StringTable.ReadString(830375), 0, StringTable.ReadString(830375), 0, StringTable.ReadString(834332), 0, _headerType)

            ReportStage = 2
            Call WriteStage()

            ' ReDim discards the first table's strings. Only slots 3–9 are filled, because the row
            ' passes two table strings for its first columns.
            ReDim _cellValues(9)
            _cellValues(3) = ListSamples.FormatNumberValue(_parameters.capcount(CapIndex), StringTable.ReadString(946159))
            _cellValues(4) = ListSamples.FormatNumberValue(_parameters.capcount(CapIndex), StringTable.ReadString(946159))
            _cellValues(5) = ListSamples.FormatNumberValue(0, StringTable.ReadString(946159))
            ' Slots 5–8 hold the fixed numbers 0, 100, 100 and 0. Slot 9 formats FirstValue with a
            ' different format string.
            _cellValues(6) = ListSamples.FormatNumberValue(100, StringTable.ReadString(946159))
            _cellValues(7) = ListSamples.FormatNumberValue(100, StringTable.ReadString(946159))
            _cellValues(8) = ListSamples.FormatNumberValue(0, StringTable.ReadString(946159))
            _cellValues(9) = ListSamples.FormatNumberValue(FirstValue, StringTable.ReadString(933700))

            Call AutoReportModule.AppendValues(StringTable.ReadString(525888), 0, StringTable.ReadString(50523), 0, _cellValues(3), ValuePrecision, _cellValues(4), ValuePrecision, _cellValues(5), ValuePrecision, _cellValues(6), ValuePrecision, _cellValues(7), ValuePrecision, _cellValues(8), ValuePrecision, _cellValues(9), ValuePrecision, _headerType, "", 0)

            Call AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, _headerType)
            ' Column 2 is set to left before this call, which passes Center and the Detail block
            ' kind, unlike the first table's Left and Summary.
            Call AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Detail, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
