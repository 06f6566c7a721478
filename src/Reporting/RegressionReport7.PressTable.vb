' Builds one report block through calls that all share _reportState. It sets a title, adds heading
' rows, then adds three value rows from _linReg and applies layout last. Each value row places
' Press, PressAbs or PressR2 beside ErrorSumOfSquares, ResidAbs or RSquared.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

        Private Sub BuildReport2()

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(882049), 0, _reportState)

            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159675), 0, StringTable.ReadString(1159675), 0, _reportState)

            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(649375), 0, StringTable.ReadString(848852), 0, _reportState)

            Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(14010), 0, StringTable.ReadString(14010), 0, _reportState)

            ' The first two rows use the sum-of-squares format and the third row uses the
            ' R-squared format, so the two values in each row are formatted alike.
            Call AutoReportModule.AppendValues(StringTable.ReadString(1159684), 0, ListSamples.FormatNumberValue(_linReg.Press, _linReg.FormatSumOfSquares), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.ErrorSumOfSquares, _linReg.FormatSumOfSquares), _linReg.DoubleFlag, _reportState, "", 0)

            Call AutoReportModule.AppendValues(StringTable.ReadString(1159733), 0, ListSamples.FormatNumberValue(_linReg.PressAbs, _linReg.FormatSumOfSquares), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.ResidAbs, _linReg.FormatSumOfSquares), _linReg.DoubleFlag, _reportState, "", 0)

            Call AutoReportModule.AppendValues(StringTable.ReadString(653860), 0, ListSamples.FormatNumberValue(_linReg.PressR2, _linReg.FormatRSquared), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.RSquared, _linReg.FormatRSquared), _linReg.DoubleFlag, _reportState, "", 0)

            ' Error details are added only when Notes equals exactly 1. Any other value skips
            ' them.
            If _linReg.Notes = 1 Then
                Call RegressionReport3.ShowErrorDetails(13, _reportState)
            End If

            ' This runs last, after every row and any error details have been appended to
            ' _reportState.
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub
    End Class
End Namespace
