' Writes two tables for a fitted model into the shared _reportState, each opened by a note line in
' the panel's notes box. WriteModelSummary builds a table of model, error and total rows showing
' degrees of freedom, R-squared share, sums of squares, mean squares, F ratio and its probability.
' WriteSectionSummary places PRESS-based statistics beside their in-sample counterparts. Each
' method follows the same order: set a title, add header rows with Invoke, append data rows, then
' call ApplyKeepTogetherLayout once.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

#Region "Regression Report"
    Private Sub WriteModelSummary()
        Dim PanelFrm As ZENDEZO.PanelFrm

        PanelFrm = _panel
        Call StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, StringTable.ReadString(1267166))

        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267166), 0, _reportState)
        Call AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, "", 0, _reportState)
        Call AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, _reportState)
        Call AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, _reportState)
        _rowValues = New Object(8) {}
        ' NoInt of 0 adds a mean row whose df is 1 - NoInt = 1, so SSMean appears in both the
        ' sum-of-squares and mean-square columns.
        If _model.Mdl.NoInt = 0 Then
            Call AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _model.Mdl.NoInt, DefaultInt, "", 0, _
                ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), DefaultInt, _
                ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
        End If

        ' -1.7E+308 serves as the missing-value sentinel, the same value FRatio is tested against.
        ' ContributionOmega keeps it unless an F ratio exists and DFe is positive.
        ContributionOmega = -1.7E+308
        If _model.FRatio <> -1.7E+308 Then
            SampleCount = _model.NAX
            ErrorDf = _model.DFe
            If ErrorDf > 0 Then
                ' PValue holds the F quantile at 1 - AlphaTests with NAX and DFe degrees of
                ' freedom. With AlphaTests 0.05, that is the 95% point, and it feeds BetaCdf
                ' together with NAX * FRatio.
                PValue = DistributionFunctions.FQuantile(1 - _model.AlphaTests, SampleCount, ErrorDf)
                ContributionOmega = 1 - DistributionFunctions.BetaCdf(PValue, SampleCount, ErrorDf, SampleCount * _model.FRatio)
            End If
        End If
        ' A negative RSquare leaves the share cell blank instead of printing a meaningless value.
        If _model.RSquare >= 0 Then
            _rowValues(3) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))
        Else
            _rowValues(3) = ""
        End If

        ' The model row places NAX in the df column and formats FRatio and FFProb with their own
        ' Fmt slots, 12 and 8.
        Call AutoReportModule.AppendValues(SectionTitles(19), 0, _model.NAX, DefaultInt, _rowValues(3), DefaultInt, _
            ListSamples.FormatNumberValue(_model.SSModel, _model.Fmt(6)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.MSModel, _model.Fmt(6)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.FRatio, _model.Fmt(12)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.FFProb, _model.Fmt(8)), DefaultInt, _reportState, "", 0)

        ' _rowValues(3) is reused as scratch for each row. Here the error row shows 1 - RSquare,
        ' so an RSquare of 0.82 prints 0.18.
        If _model.RSquare >= 0 Then
            _rowValues(3) = ListSamples.FormatNumberValue(1 - _model.RSquare, _model.Fmt(2))
        Else
            _rowValues(3) = ""
        End If
        Call AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _model.DFe, DefaultInt, _rowValues(3), DefaultInt, _
            ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.MSError, _model.Fmt(6)), DefaultInt, _reportState, "", 0)

        ' The total row's label depends on whether the model has an intercept.
        If _model.Mdl.NoInt = 0 Then
            _rowValues(3) = StringTable.ReadString(825473)
        Else
            _rowValues(3) = StringTable.ReadString(525888)
        End If
        ' Total df is N + NoInt - 1. For N = 20 this gives 19 with an intercept (NoInt 0) and 20
        ' without one.
        Call AutoReportModule.AppendValues(_rowValues(3), 0, _model.N + _model.Mdl.NoInt - 1, DefaultInt, "", DefaultInt, _
            ListSamples.FormatNumberValue(_model.SSTotal, _model.Fmt(6)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.MSTotal, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
        ' Applied only after the last row, so layout covers the whole block.
        Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, _
                0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

#Region "Summary Table Report"

    Private Sub WriteSectionSummary()
        Dim Digits As Integer
        Dim PanelFrm As ZENDEZO.PanelFrm

        PanelFrm = _panel
        Call StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, StringTable.ReadString(1270038))

        Call AutoReportModule.WriteSectionList(32, 32, SectionIndex, _sectionLists)
        ' When either format width is 0, Digits is 0. Otherwise both widths are combined through
        ' SpecialFunctions.Add.
        If _model.FmtV(6) = 0 Or _model.FmtV(2) = 0 Then
            Digits = 0
        Else
            Digits = SpecialFunctions.Add(_model.FmtV(2), _model.FmtV(6))
        End If

        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1270063), 0, _reportState)
        ' These header rows have three cells, matching data rows made of a label plus two values.
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159675), 0, StringTable.ReadString(1159675), 0, _reportState)
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(649375), 0, StringTable.ReadString(848852), 0, _reportState)
        Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(14010), 0, StringTable.ReadString(14010), 0, _reportState)

        ' Each row pairs a PRESS statistic with its in-sample counterpart: PRESS beside SSError,
        ' absolute PRESS beside the sum of absolute residuals, and PRESS R-squared beside RSquare.
        Call AutoReportModule.AppendValues(StringTable.ReadString(1159684), 0, _
            ListSamples.FormatNumberValue(_model.Press, _model.Fmt(6)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1159733), 0, _
            ListSamples.FormatNumberValue(_model.PressAbs, _model.Fmt(6)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.SumAbsResid, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
        ' The R-squared values use Fmt(2), the same slot as the share column in the model table.
        Call AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, _
            ListSamples.FormatNumberValue(_model.PressR2, _model.Fmt(2)), DefaultInt, _
            ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2)), DefaultInt, _reportState, "", 0)

        Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, _
                0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
