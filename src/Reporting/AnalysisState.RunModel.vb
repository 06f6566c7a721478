' Builds one report table with a row for each active X term of the model. Each row holds the
' term's label, its coefficient, the square root of its variance, the exponentiated coefficient, a
' gradient, a z-score, a chi-square p-value and a ratio. The header is written once, before the
' first row, and the keep-together layout is applied after the last row.
Namespace Reporting
Partial Friend NotInheritable Class AnalysisState
    Private Sub RunModel()

      Dim firstSection, lastSection As Integer

        PageNumber = 0

        'Prepare Report
        firstSection = 4
        ' Only section 4 is listed, because the first and last section are the same.
        lastSection = 4

        AutoReportModule.WriteSectionList(firstSection, lastSection, SectionCount, _sections)

        ' When ColumnOffset is nonzero it cancels out, giving Beta + Alpha2 / MinValue. The zero
        ' test avoids dividing by zero.
        If _dataSet.ColumnOffset = 0 Then
            AxisMin = _dataSet.Beta
        Else
            AxisMin = _dataSet.Beta + _dataSet.Alpha2 / (_dataSet.ColumnOffset * _dataSet.MinValue) * _dataSet.ColumnOffset
        End If
        For PlotWidth = 1 To _model.NumActiveXs
            ' PageNumber was reset to 0 before the loop, so the title and the three header lines
            ' are written only once, before the first row.
            If PageNumber = 0 Then
                Call ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, Document)
                AutoReportModule.ApplyRulerJustifications(_rulers(3), Document)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, "", 0, StringTable.ReadString(911510), 0, "", 0, "", 0, StringTable.ReadString(50523), 0, Document)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(850397), 0, "", 0, StringTable.ReadString(991051), 0, "", 0, StringTable.ReadString(849965), 0, Document)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(978468), 0, StringTable.ReadString(991060), 0, StringTable.ReadString(991081), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(656345), 0, Document)
            End If
            PageNumber = PageNumber + 1
            ' Re-dimensioning every pass clears all eight cells. If AxisMax is zero, cells 6 to 8
            ' stay empty and no value is carried over from the previous row.
            ReDim _rowValues(8)
            _rowValues(1) = StringTable.ReadString(2942) + CStr(PlotWidth) + StringTable.ReadString(437982) + _dataSet.ModelKind.df(_model.XDNum(PlotWidth)).Label
            _rowValues(2) = ListSamples.FormatNumberValue(_model.B(PlotWidth), _formatStrings(1))
            ' This is the square root of the term's diagonal variance entry. The absolute value
            ' keeps Math.Sqrt off negative input.
            AxisMax = Math.Sqrt(Math.Abs(_model.Var(PlotWidth, PlotWidth)))
            _rowValues(3) = ListSamples.FormatNumberValue(AxisMax, _formatStrings(4))
            ' Math.Exp is called only for coefficients between -700 and 700. Below -700 the result
            ' is set to 0.
            If _model.B(PlotWidth) < -700 Then
                StdError = 0
            Else
                If _model.B(PlotWidth) < 700 Then
                    StdError = Math.Exp(_model.B(PlotWidth))
                Else
                    StdError = -1.7E+308
                End If
            End If
            ' Values of 10000 or more are replaced by a fixed string instead of a number.
            If StdError < 10000 Then
                _rowValues(4) = ListSamples.FormatNumberValue(StdError, _formatStrings(7))
            Else
                _rowValues(4) = StringTable.ReadString(980370)
            End If
            _rowValues(5) = ListSamples.FormatNumberValue(_dataSet.Gradients(_model.XDNum(PlotWidth)), _formatStrings(12))
            ' Example: B = 0.5 and variance 0.04 give AxisMax 0.2, a z-score of 2.5, z² = 6.25,
            ' and a p-value of 1 minus the chi-square CDF at 6.25 with 1 degree of freedom, about
            ' 0.0124.
            If AxisMax > 0 Then
                FinalEstimate = _model.B(PlotWidth) / AxisMax
                Threshold = FinalEstimate * FinalEstimate
                PoissonDispersion = Threshold / (AxisMin - _model.NumActiveXs + Threshold)
                VarianceValue = 1 - DistributionFunctions.ChiSquareCdf(FinalEstimate * FinalEstimate, 1)
                _rowValues(6) = ListSamples.FormatNumberValue(FinalEstimate, _formatStrings(3))
                _rowValues(7) = ListSamples.FormatNumberValue(VarianceValue, _formatStrings(5))
                _rowValues(8) = ListSamples.FormatNumberValue(PoissonDispersion, _formatStrings(13))
            End If

            ' A label longer than Bandwidth is written on its own line, and the values then follow
            ' with an empty label cell.
            If Len(_rowValues(1)) > _dataSet.Bandwidth Then
                AutoReportModule.WriteCell(_rowValues(1), 0, Document, 2, False, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.AppendValues("", 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, Document, "", 0)
            Else
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, Document, "", 0)
            End If
        Next PlotWidth
        AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
