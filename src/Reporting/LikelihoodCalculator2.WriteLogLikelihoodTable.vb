' Builds three sections of the shared Report through AutoReportModule: a per-phase log-likelihood
' table, an equation line built from the fitted coefficients, and a per-variable coefficient
' table. The methods share class state: Batch decides when header rows are written, CurrentVar is
' the loop index, and _rowValues2 holds one row's cells before it is appended. Values come from
' _context, _subModel and _poisSumResults, and are formatted with codes chosen from _formatCodes.
' Each method ends by applying a keep-together layout to the block it has just written.
Namespace Reporting
    Partial Friend NotInheritable Class LikelihoodCalculator2

        ''' <summary>
        ''' Writes one row per phase from 1 to _context.Phases, so nothing but the closing layout
        ''' call runs when Phases is below 1.
        ''' </summary>
        Private Sub WriteLogLikelihoodTable()
            Batch = 0
            For CurrentVar = 1 To _context.Phases
                ' Batch is set to zero once and only increases inside the loop, so the title and
                ' the two header rows are written on the first row alone.
                If Batch = 0 Then
                    Call ChartHelpers.PollForCancel()
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, Report)
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & ExtraNote, 0, Report, 3)
                    Call AutoReportModule.ApplyRulerJustifications(_rulers(8), Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(980044), 0, "", 0, "", 0, "", 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1237639), 0, Report)
                End If
                Batch = Batch + 1
                ' An upper bound of 7 gives indexes 0 to 7; cells start at index 1 and index 0
                ' stays empty.
                _rowValues2 = New Object(7) {}
                _rowValues2(1) = CurrentVar
                _rowValues2(2) = ListSamples.FormatNumberValue(_poisSumResults(CurrentVar).LogLike, _formatCodes(6))
                If _context.Cv > _context.Sd Then
                    ' Places LogLike on a scale from Sd to Cv; with Sd = 10, Cv = 20 and LogLike =
                    ' 15 the value is 0.5.
                    _aicValue = (_poisSumResults(CurrentVar).LogLike - _context.Sd) / (_context.Cv - _context.Sd)
                Else
                    ' Without a positive range from Sd to Cv the scale is undefined, so
                    ' -1.7E+308 fills the column.
                    _aicValue = -1.7E+308
                End If
                ' Twice the gap between Cv and this phase's LogLike; with Cv = 20 and LogLike = 15
                ' it is 10.
                _powerTarget = 2.0# * (_context.Cv - _poisSumResults(CurrentVar).LogLike)
                _rowValues2(3) = ListSamples.FormatNumberValue(_aicValue, _formatCodes(13))
                _rowValues2(4) = ListSamples.FormatNumberValue(_powerTarget, _formatCodes(6))
                ' Adds twice the phase number to the previous column; for phase 3 with a value of
                ' 10 the result is 16.
                _rowValues2(5) = ListSamples.FormatNumberValue(_powerTarget + CurrentVar + CurrentVar, _formatCodes(6))
                Call AutoReportModule.AppendValues(_rowValues2(1), 0, _rowValues2(2), Padding, _rowValues2(3), Padding, _rowValues2(4), Padding, _rowValues2(5), Padding, Report, "", 0)
            Next
            ' Runs once after all rows, so the header and the rows are laid out as a single
            ' centered block.
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Joins each active coefficient and its variable label into one text line, then writes it
        ''' under a title with two footer lines.
        ''' </summary>
        Private Sub WriteBetaLabels()
            _titleText = ""
            For CurrentVar = 1 To _subModel.NumActiveXs
                ' When the model has an intercept, the first coefficient is written alone, without
                ' a variable label.
                If CurrentVar = 1 And _context.Model.Intercept = 1 Then
                    _titleText = Trim(CStr(_subModel.Beta(CurrentVar)))
                ElseIf Len(_titleText) = 0 Then
                    _titleText = Trim(CStr(_subModel.Beta(CurrentVar))) & StringTable.ReadString(195739) & _context.Model.df(_subModel.IXD(CurrentVar)).Label
                Else
                    ' The extra string goes only before non-negative coefficients, since CStr
                    ' already writes the minus sign of a negative one.
                    If _subModel.Beta(CurrentVar) >= 0.0# Then _titleText = _titleText & StringTable.ReadString(990534)
                    _titleText = _titleText & StringTable.ReadString(50523) & Trim(CStr(_subModel.Beta(CurrentVar))) & StringTable.ReadString(195739) & _context.Model.df(_subModel.IXD(CurrentVar)).Label
                End If
            Next
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656202), 0, Report)
            Call AutoReportModule.WriteRow3(_context.Model.VLab(_context.Capacity) & StringTable.ReadString(481406), 0, Report, False, False, "", StringTable.ReadString(50523), 0)
            ' Wraps the finished terms in fixed strings from the table before writing them as the
            ' second row.
            _titleText = StringTable.ReadString(990539) & _titleText & StringTable.ReadString(560032)
            Call AutoReportModule.WriteRow3(_titleText, 0, Report, False, False, "", StringTable.ReadString(50523), 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(990550), 0, Report, 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(990591), 0, Report, 0)
            ' Cleared so that other code reading _titleText does not pick up this equation.
            _titleText = ""
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Writes one row per active variable: label, coefficient, its scale, a chi-square
        ''' statistic with its tail value, and a lower and upper bound.
        ''' </summary>
        Private Sub WriteActiveVariables()
            Batch = 0
            For CurrentVar = 1 To _subModel.NumActiveXs
                If Batch = 0 Then
                    Call ChartHelpers.PollForCancel()
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, Report)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1291478), 0, "", 0, StringTable.ReadString(991094) & _context.Title & StringTable.ReadString(991125), 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1114803), 0, "", 0, StringTable.ReadString(1114863), 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(918865), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Report)
                End If
                Batch = Batch + 1
                _rowValues2 = New Object(7) {}
                _rowValues2(1) = _context.Model.df(_subModel.IXD(CurrentVar)).Label
                _rowValues2(2) = ListSamples.FormatNumberValue(_subModel.Beta(CurrentVar), _formatCodes(1))
                ' The scale is the square root of the variable's diagonal entry in XXI, multiplied
                ' by Eta when Width is not zero; Abs keeps Sqrt from getting a negative argument.
                If _context.Width = 0 Then
                    _axisMax = Math.Sqrt(Math.Abs(_subModel.XXI(CurrentVar, CurrentVar)))
                Else
                    _axisMax = Math.Sqrt(Math.Abs(_context.Eta * _subModel.XXI(CurrentVar, CurrentVar)))
                End If
                _rowValues2(3) = ListSamples.FormatNumberValue(_axisMax, _formatCodes(4))
                If _axisMax > 0.0# Then
                    ' With Beta = 0.5 and a scale of 0.2, the squared ratio is 6.25.
                    _minValue = (_subModel.Beta(CurrentVar) / _axisMax) ^ 2
                    ' Upper-tail probability of that statistic under a chi-square distribution
                    ' with one degree of freedom.
                    _complement = 1.0# - DistributionFunctions.ChiSquareCdf(_minValue, 1.0#)
                    ' Bounds are Beta minus and plus Tolerance times the scale; with Tolerance =
                    ' 1.96 they are 0.108 and 0.892 for the numbers above.
                    _rowValues2(6) = ListSamples.FormatNumberValue(_subModel.Beta(CurrentVar) - _context.Tolerance * _axisMax, _formatCodes(1))
                    _rowValues2(7) = ListSamples.FormatNumberValue(_subModel.Beta(CurrentVar) + _context.Tolerance * _axisMax, _formatCodes(1))
                Else
                    ' A zero scale would make the ratio divide by zero, so the statistic, the tail
                    ' value and both bounds are filled with -1.7E+308.
                    _minValue = -1.7E+308
                    _complement = -1.7E+308
                    _rowValues2(6) = -1.7E+308
                    _rowValues2(7) = -1.7E+308
                End If
                _rowValues2(4) = ListSamples.FormatNumberValue(_minValue, _formatCodes(3))
                _rowValues2(5) = ListSamples.FormatNumberValue(_complement, _formatCodes(5))
                Call AutoReportModule.AddModelRow(7, _context.Rounds, _rowValues2, Padding, Report)
                ' After the last variable, Batch goes back to zero and the notes under the table
                ' are added once, one of them showing Eta.
                If CurrentVar = _subModel.NumActiveXs Then
                    Batch = 0
                    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1291533), 0, Report, 0)
                    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, Report, 0)
                    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1291566) & ListSamples.FormatNumberValue(_context.Eta, _formatCodes(6)), Padding, Report, 0)
                    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, Report, 0)
                End If
            Next
            ' Lays out the headers, rows and bottom notes as one centered block.
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
