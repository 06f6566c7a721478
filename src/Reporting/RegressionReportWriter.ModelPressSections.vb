' Writes two report sections from one fitted-model result held in _modelResult: an
' analysis-of-variance table with model, error and total rows, and a table that sets each PRESS
' figure beside its ordinary-fit counterpart. Both sections run in the same order: append a note
' line, register the section with WriteSectionList, call ResetRulers, append the rows, then apply
' a keep-together layout through _headerState. ResetRulers receives _headerState and _labels
' before any row is appended, and the model row takes its caption from _labels(19).
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    Private Sub BuildModelSection()

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1270897))
            AutoReportModule.WriteSectionList(152, 2, _lineCount, _sections)
            ModelBuilder2.ResetRulers(11, 0, _headerState, _rulers, _labels, _modelResult)

            ' Only slot 3 is used here, and it holds the share cell for each row in turn.
            ReDim _rowValues2(8)
            ' A mean row is written only when NoInt is 0, with df 1 - NoInt = 1 and SSMean as both
            ' sum of squares and mean square.
            If _modelResult.Mdl.NoInt = 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _modelResult.Mdl.NoInt, _doubleFlag, "", 0, ListSamples.FormatNumberValue(_modelResult.SSMean, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SSMean, _modelResult.FmtMS), _doubleFlag, _headerState, "", 0)
            End If
            ' -1.7E+308 marks a missing value. _angle keeps it when there is no F ratio or the
            ' error df is not positive, and it goes to the formatter that way.
            _angle = -1.7E+308
            If Not (_modelResult.FRatio = -1.7E+308) Then
                _numeratorDf = _modelResult.NAX
                _denominatorDf = _modelResult.DFe
                If _denominatorDf > 0 Then
                    ' The critical F is taken at 1 - AlphaTests on NAX and DFe df. _angle is then
                    ' 1 minus BetaCdf at that value, with numeratorDf * FRatio as the fourth
                    ' argument, e.g. NAX 3 and F 4 give 12.
                    _criticalValue = DistributionFunctions.FQuantile(1 - _modelResult.AlphaTests, _numeratorDf, _denominatorDf)
                    _angle = 1 - DistributionFunctions.BetaCdf(_criticalValue, _numeratorDf, _denominatorDf, _numeratorDf * _modelResult.FRatio)
                End If
            End If
            ' A negative RSquare leaves the share cell blank instead of showing a number.
            If _modelResult.RSquare >= 0 Then _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.RSquare, _modelResult.FmtCorr) Else : _rowValues2(3) = ""
            AutoReportModule.AppendValues(_labels(19), 0, _modelResult.NAX, _doubleFlag, _rowValues2(3), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SSModel, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.MSModel, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.FRatio, _modelResult.FmtT), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.FFProb, _modelResult.FmtPr), _doubleFlag, ListSamples.FormatNumberValue(_angle, _modelResult.FmtPr), _doubleFlag, _headerState, "", 0) 'Model
            ' The error share is 1 - RSquare, e.g. 0.8 gives 0.2, so the model and error shares
            ' add up to the total row's 1.
            If _modelResult.RSquare >= 0 Then _rowValues2(3) = ListSamples.FormatNumberValue(1 - _modelResult.RSquare, _modelResult.FmtCorr) Else : _rowValues2(3) = ""
            AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _modelResult.DFe, _doubleFlag, _rowValues2(3), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SSError, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.MSError, _modelResult.FmtMS), _doubleFlag, _headerState, "", 0) 'Error
            If _modelResult.Mdl.NoInt = 0 Then _rowValues2(3) = StringTable.ReadString(876557) Else : _rowValues2(3) = StringTable.ReadString(525888)
            ' Total df is N - 1 when NoInt is 0 and N when NoInt is 1, e.g. 20 observations give
            ' 19 or 20.
            AutoReportModule.AppendValues(_rowValues2(3), 0, _modelResult.N + _modelResult.Mdl.NoInt - 1, _doubleFlag, ListSamples.FormatNumberValue(1, _modelResult.FmtCorr), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SSTotal, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.MSTotal, _modelResult.FmtMS), _doubleFlag, _headerState, "", 0) 'Total (Adjusted)

            AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End With

    End Sub

    Private Sub FillPressSection()

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1270038))
            AutoReportModule.WriteSectionList(32, 32, _lineCount, _sections)
            ModelBuilder2.ResetRulers(15, 0, _headerState, _rulers, _labels, _modelResult)

            ' Each row pairs a PRESS-based figure with its ordinary-fit counterpart: PRESS with
            ' SSError, absolute PRESS with the sum of absolute residuals, and predicted R² with
            ' RSquare.
            AutoReportModule.AppendValues(StringTable.ReadString(1159684), 0, ListSamples.FormatNumberValue(_modelResult.Press, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SSError, _modelResult.FmtMS), _doubleFlag, _headerState, "", 0) 'PRESS
            AutoReportModule.AppendValues(StringTable.ReadString(1159733), 0, ListSamples.FormatNumberValue(_modelResult.PressAbs, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SumAbsResid, _modelResult.FmtMS), _doubleFlag, _headerState, "", 0) 'PRESS Abs
            AutoReportModule.AppendValues(StringTable.ReadString(861716), 0, ListSamples.FormatNumberValue(_modelResult.PressR2, _modelResult.FmtCorr), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.RSquare, _modelResult.FmtCorr), _doubleFlag, _headerState, "", 0) 'R Square Pred

            ' The layout arguments are the same as in the model section, so both tables print
            ' alike.
            AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End With

    End Sub

End Class
End Namespace
