' Two table reports are written here, each after a line of notes text. The count report lists each
' term whose marker is 1, with its degrees of freedom and a running total. The value report gives
' one row per fit: its degrees of freedom, two chi-square statistics each followed by its
' upper-tail p-value, and its model entry. Code, Height, Records and Frame are class fields that
' both loops reuse, and Code makes headers appear only once. Both loops poll for cancel, and both
' end with the same keep-together layout.
Namespace Reporting

    Partial Friend NotInheritable Class CompatibilitySolver

        Private Sub WriteCountReport()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(12))

            ' Code counts the rows written, and Frame adds up TermDF over the included terms only.
            Code = 0
            Frame = 0

            ' The bound is inclusive, so Markers, TermNames and TermDF need at least ErrorTerm + 1 elements.
            For Height = 0 To ErrorTerm
                ' Polls for cancel on every twentieth term (0, 20, 40, …).
                If Height Mod 20 = 0 Then ChartHelpers.PollForCancel()
                ' Only terms whose marker is 1 give a row, and other terms add nothing to Frame.
                If Markers(Height) = 1 Then
                    ' Headers are written just before the first included row, so with no marked
                    ' terms only the layout call runs.
                    If Code = 0 Then
                        AutoReportModule.SetReportTitleOnly(_messages(12), 0, ElementKind)
                        AutoReportModule.AppendFormattedNumber(_messages(76) & StringTable.ReadString(50523) & Prefix, 0, ElementKind, 3)
                        AutoReportModule.Invoke(_messages(20), 0, _messages(14), 0, _messages(15), 0, ElementKind)
                        AutoReportModule.Invoke(_messages(10), 0, _messages(30), 0, _messages(30), 0, ElementKind)
                    End If

                    ' ReDim clears the earlier row, and columns sit at indexes 1 to 3.
                    ReDim Records(3)
                    Records(1) = TermNames(Height)
                    ' For included terms with TermDF 2, 1 and 3, column 3 reads 2, 3 and 6.
                    Frame = Frame + TermDF(Height)
                    Records(2) = TermDF(Height)
                    Records(3) = Frame

                    AutoReportModule.AppendValues(Records(1), 0, Records(2), ValuePrecision, Records(3), ValuePrecision, ElementKind, "", 0)
                    Code = Code + 1
                End If
            Next Height

            AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteValueReport()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(5))

            Code = 0

            ' Starts at 1, so index 0 of FitDF, LRChiSquares, PearsonChiSquares and FitModels is never read.
            For Height = 1 To FitCount
                ' Polls for cancel on every eighth fit.
                If Height Mod 8 = 0 Then ChartHelpers.PollForCancel()
                ' Code rises on every pass, so this is true only for Height = 1, and there are no
                ' headers when FitCount is below 1.
                If Code = 0 Then
                    AutoReportModule.SetReportTitleOnly(_messages(8), 0, ElementKind)
                    AutoReportModule.Invoke("", 0, _messages(25), 0, _messages(27), 0, _messages(26), 0, _messages(27), 0, "", 0, ElementKind)
                    AutoReportModule.Invoke(_messages(30), 0, _messages(31), 0, _messages(28), 0, _messages(31), 0, _messages(28), 0, _messages(20), 0, ElementKind)
                End If

                ' Six columns at indexes 1 to 6, and index 0 is unused.
                ReDim Records(6)
                Records(1) = FitDF(Height)
                ' Both statistics use one string-table format, and both p-values use another.
                Records(2) = ListSamples.FormatNumberValue(LRChiSquares(Height), StringTable.ReadString(933700))
                ' Upper-tail p-value: 1 minus the chi-square CDF at the statistic, with
                ' FitDF(Height) as degrees of freedom. For example, 3.84 on 1 degree of freedom
                ' gives about 0.05.
                Records(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.ChiSquareCdf(LRChiSquares(Height), FitDF(Height)), StringTable.ReadString(935199))
                Records(4) = ListSamples.FormatNumberValue(PearsonChiSquares(Height), StringTable.ReadString(933700))
                ' Same upper-tail p-value as for LRChiSquares, applied to the second statistic with
                ' the same degrees of freedom.
                Records(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.ChiSquareCdf(PearsonChiSquares(Height), FitDF(Height)), StringTable.ReadString(935199))
                Records(6) = FitModels(Height)

                AutoReportModule.AppendValues(Records(1), ValuePrecision, Records(2), ValuePrecision, Records(3), ValuePrecision, Records(4), ValuePrecision, Records(5), ValuePrecision, Records(6), 0, ElementKind, "", 0)
                Code = Code + 1
            Next Height

            ' Column 6 holds FitModels and is left-justified, while the other columns keep their
            ' default.
            AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, ElementKind)
            AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
