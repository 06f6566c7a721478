' Writes the coefficient table of a Cox report, one row per active covariate of _coxModel, using
' the shared fields _parameters, _formats, _rulers and _heResult. BuildReport2 writes the section
' list, derives a limit from _parameters, prints the title and three header rows once, then
' formats eight cells per covariate and passes them to AutoReportModule. A keep-together layout is
' applied to the table after all rows are written.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter
    Private Sub BuildReport2()
        _printedCount = 0
        AutoReportModule.WriteSectionList(4, 4, _sectionCount2, _sections)
        ' When ColumnOffset is zero the Alpha2 term would divide by zero, so only Beta is used.
        If _parameters.ColumnOffset = 0 Then
            _limit = _parameters.Beta
        Else
            _limit = _parameters.Beta + _parameters.Alpha2 / (_parameters.ColumnOffset * _parameters.MinValue) * _parameters.ColumnOffset
        End If
        For _activeIndex = 1 To _coxModel.NumActiveXs
            ' _printedCount is reset before the loop and only grows inside it, so the title and
            ' header rows print only on the first pass.
            If _printedCount = 0 Then
                Call ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, _heResult)
                AutoReportModule.ApplyRulerJustifications(_rulers(3), _heResult)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, "", 0, StringTable.ReadString(911510), 0, "", 0, "", 0, StringTable.ReadString(50523), 0, _heResult)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(850397), 0, "", 0, StringTable.ReadString(991051), 0, "", 0, StringTable.ReadString(849965), 0, _heResult)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(978468), 0, StringTable.ReadString(991060), 0, StringTable.ReadString(991081), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(656345), 0, _heResult)
            End If
            _printedCount = _printedCount + 1
            ' ReDim clears the row each pass, so columns 6 to 8 stay empty when the standard error
            ' is zero.
            ReDim _rowValues(8)
            _rowValues(1) = StringTable.ReadString(2942) & _activeIndex & StringTable.ReadString(437982) & _parameters.ModelKind.df(_coxModel.XDNum(_activeIndex)).Label
            _rowValues(2) = ListSamples.FormatNumberValue(_coxModel.B(_activeIndex), _formats(1))
            ' The standard error is the square root of the covariate's absolute diagonal entry in
            ' Var.
            _offset = Math.Sqrt(Math.Abs(_coxModel.Var(_activeIndex, _activeIndex)))
            _rowValues(3) = ListSamples.FormatNumberValue(_offset, _formats(4))
            ' Exp is only evaluated for coefficients between -700 and 700; below that the value is
            ' set to zero.
            If _coxModel.B(_activeIndex) < -700.0# Then
                _expValue = 0.0#
            ElseIf _coxModel.B(_activeIndex) < 700.0# Then
                _expValue = Math.Exp(_coxModel.B(_activeIndex))
            Else
                _expValue = -1.7E+308
            End If
            ' Values of 10000 or more are shown as a fixed string instead of a number.
            If _expValue < 10000.0# Then
                _rowValues(4) = ListSamples.FormatNumberValue(_expValue, _formats(7))
            Else
                _rowValues(4) = StringTable.ReadString(980370)
            End If
            _rowValues(5) = ListSamples.FormatNumberValue(_parameters.Gradients(_coxModel.XDNum(_activeIndex)), _formats(12))
            If _offset > 0.0# Then
                ' Worked example: B = 0.5 and standard error 0.25 give ratio 2, squared 4, an
                ' upper-tail chi-square probability of about 0.0455 with one degree of freedom,
                ' and, with limit 100 and 4 active covariates, a correction of 4 / (100 - 4 + 4) =
                ' 0.04.
                _defaultScale = _coxModel.B(_activeIndex) / _offset
                _ratioSquared = _defaultScale * _defaultScale
                _correction = _ratioSquared / (_limit - _coxModel.NumActiveXs + _ratioSquared)
                _residual = 1.0# - DistributionFunctions.ChiSquareCdf(_defaultScale * _defaultScale, 1.0#)
                _rowValues(6) = ListSamples.FormatNumberValue(_defaultScale, _formats(3))
                _rowValues(7) = ListSamples.FormatNumberValue(_residual, _formats(5))
                _rowValues(8) = ListSamples.FormatNumberValue(_correction, _formats(13))
            End If
            ' A label longer than Bandwidth goes on its own line, and the values follow on a row
            ' with an empty label cell.
            If Len(_rowValues(1)) > _parameters.Bandwidth Then
                Call AutoReportModule.WriteCell(_rowValues(1), 0, _heResult, 2, False, False, "", StringTable.ReadString(50523), 0)
                Call AutoReportModule.AppendValues("", 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)
            Else
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)
            End If
        Next _activeIndex
        Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 1.0# / 4, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 1.0# / 4, 1.0# / 4, 1.0# / 4, 0.5, 0.5)
    End Sub
End Class
End Namespace
