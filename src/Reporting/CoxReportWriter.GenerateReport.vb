' Writes a table into _heResult with one row for each active covariate of _coxModel: its label,
' its coefficient, the coefficient minus and plus Slope standard errors, and the exponential of
' each of those three. Column headings are written before the first row, and a keep-together
' layout is applied after the last row. Per-row working values live in class fields such as
' _rowValues, _offset, _beta and _power, and these are overwritten on every pass.
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

#Region "Private Properties"

		'Common Variables


#End Region

#Region "Private Subroutines"

	'------------------------------------------------------------------------------------------------------------------------
	'Writes the report
		Private Sub GenerateReport()

			Dim rulerCount As Integer

            ' The counter is incremented on every row and is not reset inside the loop, so zeroing
            ' it here makes the heading block print only once, on the first pass.
            _printedCount = 0

            '   Gets the ruler types and section types
            rulerCount = 7
            AutoReportModule.WriteSectionList(rulerCount, 7, _sectionCount2, _sections)
            '   Finds the log of 10000 to be used for comparison.
            _logCap = Math.Log(10000)
            ' Covariates are numbered from 1. When NumActiveXs is zero, no headings or rows are
            ' written, but the final layout call still runs.
            For _activeIndex = 1 To _coxModel.NumActiveXs
                If _printedCount = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(669322), 0, _heResult)
                    AutoReportModule.ApplyRulerJustifications(_rulers(5), _heResult)
                    'Column title
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(991094) & _parameters.ProjectName & StringTable.ReadString(991125), 0, "", 0, StringTable.ReadString(911510), 0, StringTable.ReadString(991094) & _parameters.ProjectName & StringTable.ReadString(991125), 0, "", 0, _heResult)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(991150), 0, "", 0, StringTable.ReadString(850397), 0, StringTable.ReadString(991189), 0, "", 0, _heResult)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(978468), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(991081), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _heResult)
                End If
                _printedCount = _printedCount + 1
                ' ReDim to 7 gives slots 0 through 7. Slot 0 stays empty and slots 1 to 7 match
                ' the seven printed columns.
                ReDim _rowValues(7)
                _rowValues(1) = StringTable.ReadString(2942) & _activeIndex & StringTable.ReadString(437982) & _parameters.ModelKind.df(_coxModel.XDNum(_activeIndex)).Label
                _rowValues(2) = ListSamples.FormatNumberValue(_coxModel.B(_activeIndex), _formats(1))
                'make sure the standard error is greater than 0
                _offset = Math.Sqrt(Math.Abs(_coxModel.Var(_activeIndex, _activeIndex)))
                ' For example, B = 0.5, a variance of 0.04 and Slope = 1.96 give _offset 0.2,
                ' _beta 0.108 and _power 0.892.
                _beta = _coxModel.B(_activeIndex) - _parameters.Slope * _offset
                _power = _coxModel.B(_activeIndex) + _parameters.Slope * _offset
                _rowValues(3) = ListSamples.FormatNumberValue(_beta, _formats(1))
                _rowValues(4) = ListSamples.FormatNumberValue(_power, _formats(1))

                Dim x = (_coxModel.B(_activeIndex) - Math.Log(_logReference)) / _offset

                Dim y = 1.0 - DistributionFunctions.NormalCdf(x)

                ' Exponentials are taken only below ln(10000), about 9.21, so any printed value
                ' stays under 10000. A coefficient of 10 stores the 10000.0 marker instead of
                ' roughly 22026.
                If _coxModel.B(_activeIndex) < _logCap Then
                    'if b is less than 9.21 then exp(b) is finite and can be used directly
                    _expValue = Math.Exp(_coxModel.B(_activeIndex))
                Else
                    'return some impossible time
                    _expValue = 10000.0
                End If
                ' Each bound is capped on its own, so one row can show a number for _beta and the
                ' marker text for _power.
                If _beta < _logCap Then
                    _expLowerBound = Math.Exp(_beta)
                Else
                    _expLowerBound = 10000.0
                End If
                If _power < _logCap Then
                    _expUpperBound = Math.Exp(_power)
                Else
                    _expUpperBound = 10000.0
                End If
                ' Any cell holding the 10000.0 marker prints a fixed string instead of a number.
                ' Other exponentials use format 7 rather than the format 1 used for coefficients.
                If _expValue = 10000.0 Then
                    _rowValues(5) = StringTable.ReadString(980370)
                Else
                    _rowValues(5) = ListSamples.FormatNumberValue(_expValue, _formats(7))
                End If

                If _expLowerBound = 10000.0 Then
                    _rowValues(6) = StringTable.ReadString(980370)
                Else
                    _rowValues(6) = ListSamples.FormatNumberValue(_expLowerBound, _formats(7))
                End If
                If _expUpperBound = 10000.0 Then
                    _rowValues(7) = StringTable.ReadString(980370)
                Else
                    _rowValues(7) = ListSamples.FormatNumberValue(_expUpperBound, _formats(7))
                End If


                ' A label longer than Bandwidth gets its own line. The six numbers then follow on
                ' the next line with an empty first cell, which keeps the numeric columns aligned.
                If Len(_rowValues(1)) > _parameters.Bandwidth Then
                    ' Name is too long.  Put value on separate line.
                    AutoReportModule.WriteCell(_rowValues(1), 0, _heResult, 2, False, False, "", StringTable.ReadString(50523), 0)
                    AutoReportModule.AppendValues("", 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _heResult, "", 0)
                Else
                    'Name is OK.  Print values beside it on same line
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _heResult, "", 0)
                End If
            Next _activeIndex

            ' This runs once after all rows, so the layout covers the whole table.
            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End Sub


#End Region

End Class
End Namespace
