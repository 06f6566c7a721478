' Writes the regression results section into the shared _output: first a heading, then three
' column-title rows, then three rows that each set a PRESS statistic beside its residual
' counterpart: error sum of squares, absolute residuals and R-squared. An optional notes block
' follows, and the layout call comes last, after all content is in place.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

    ''' <summary>
    ''' Each row's values are formatted with the regression's own sum-of-squares or R-squared
    ''' format.
    ''' </summary>
    Private Sub WriteResults()

        'Add the heading
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(653798), 0, _output)


        'Add the column titles
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159675), 0, StringTable.ReadString(1159675), 0, _output)
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(649375), 0, StringTable.ReadString(848852), 0, _output)
        ' Unlike the two title rows above, this one also fills the first argument.
        Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(14010), 0, StringTable.ReadString(14010), 0, _output)


        'Press
        Call AutoReportModule.AppendValues(StringTable.ReadString(1159684), 0, ListSamples.FormatNumberValue(_regression.Press, _regression.FormatSumOfSquares), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.ErrorSumOfSquares, _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)

        'Absolute Press
        Call AutoReportModule.AppendValues(StringTable.ReadString(1159733), 0, ListSamples.FormatNumberValue(_regression.PressAbs, _regression.FormatSumOfSquares), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.ResidAbs, _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)

        'Press R-Squared
        Call AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(_regression.PressR2, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.RSquared, _regression.FormatRSquared), _regression.DoubleFlag, _output, "", 0)

        'Notes
        If _regression.Notes = 1 Then
            ' Error detail 13 is added only when Notes is exactly 1; any other value skips it.
            Call RegressionReport3.ShowErrorDetails(13, _output)
        End If

        ' Runs after every append, so the layout sees the finished section.
        Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", _
                               "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
