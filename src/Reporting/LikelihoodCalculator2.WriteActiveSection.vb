' Writes two tables into Report through AutoReportModule. The first has one row per active
' variable, giving its coefficient, the coefficient's exponential and exponentiated bounds around
' it. The second is a likelihood table with one row per model term plus a closing row. Each table
' writes its title and heading rows on the first loop pass and fills the shared _rowValues2 array
' for each row before passing it to AddModelRow. After the last row, each table makes one layout
' call for the whole block.
Imports System.Math

Namespace Reporting
    Friend NotInheritable Partial Class LikelihoodCalculator2

        Private Sub WriteActiveSection()
            ' Batch is only incremented inside the loop, so the title and heading rows below are
            ' written once, before the first variable's row.
            Batch = 0
            For CurrentVar = 1 To _subModel.NumActiveXs
                If Batch = 0 Then
                    Call ChartHelpers.PollForCancel()
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659326), 0, Report)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(971145), 0, StringTable.ReadString(991094) & _context.Title & StringTable.ReadString(991125), 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1113997), 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(980351), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Report)
                End If
                Batch = Batch + 1
                ' Slot 0 stays unset. Slots 1 to 5 hold the label, the coefficient, its
                ' exponential and the lower and upper bounds, matching the column count 5 passed
                ' to AddModelRow.
                _rowValues2 = New Object(5) {}
                _rowValues2(1) = _context.Model.df(_subModel.IXD(CurrentVar)).Label
                _rowValues2(2) = ListSamples.FormatNumberValue(_subModel.Beta(CurrentVar), _formatCodes(1))
                ' Coefficients above 100 are not exponentiated, and all three derived columns get
                ' -1.7E+308 instead of a formatted value.
                If _subModel.Beta(CurrentVar) > 100 Then
                    _rowValues2(3) = -1.7E+308
                    _rowValues2(4) = -1.7E+308
                    _rowValues2(5) = -1.7E+308
                Else
                    _rowValues2(3) = ListSamples.FormatNumberValue(Exp(_subModel.Beta(CurrentVar)), _formatCodes(1))
                    ' The half-width base is the square root of the variable's diagonal entry in
                    ' XXI, multiplied by Eta first when Width is nonzero. Abs keeps Sqrt defined
                    ' if the product is negative.
                    If _context.Width = 0 Then
                        _axisMax = Sqrt(Abs(_subModel.XXI(CurrentVar, CurrentVar)))
                    Else
                        _axisMax = Sqrt(Abs(_context.Eta * _subModel.XXI(CurrentVar, CurrentVar)))
                    End If
                    If _axisMax > 0 Then
                        ' Example with Width 0: Beta 0.5, an XXI entry of 0.04 and Tolerance 1.96
                        ' give an _axisMax of 0.2 and bounds of 0.108 and 0.892, which
                        ' exponentiate to about 1.114 and 2.440.
                        Ratio = _subModel.Beta(CurrentVar) - _context.Tolerance * _axisMax
                        _scale = _subModel.Beta(CurrentVar) + _context.Tolerance * _axisMax
                        ' Each bound is exponentiated only when it is below 100, mirroring the
                        ' check on Beta. Otherwise that bound alone gets -1.7E+308.
                        If Ratio < 100 Then
                            Ratio = Exp(Ratio)
                        Else
                            Ratio = -1.7E+308
                        End If
                        If _scale < 100 Then
                            _scale = Exp(_scale)
                        Else
                            _scale = -1.7E+308
                        End If
                        _rowValues2(4) = ListSamples.FormatNumberValue(Ratio, _formatCodes(1))
                        _rowValues2(5) = ListSamples.FormatNumberValue(_scale, _formatCodes(1))
                    Else
                        ' A zero half-width base leaves both bound columns at -1.7E+308, while the
                        ' exponentiated coefficient is still shown.
                        _rowValues2(4) = -1.7E+308
                        _rowValues2(5) = -1.7E+308
                    End If
                End If
                Call AutoReportModule.AddModelRow(5, _context.Rounds, _rowValues2, Padding, Report)
            Next
            ' Called once after every row has been added, so it covers the whole coefficient
            ' block.
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Writes the likelihood table's title and heading rows. Each Invoke call here passes five
        ''' text columns, and most of them are left empty.
        ''' </summary>
        Private Sub WriteReportHeader()
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659415), 0, Report)
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990086), 0, "", 0, Report)
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1114153), 0, "", 0, Report)
            Call AutoReportModule.Invoke(StringTable.ReadString(825464), 0, "", 0, "", 0, StringTable.ReadString(979461), 0, "", 0, Report)
            Call AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(990124), 0, StringTable.ReadString(828110), 0, Report)
        End Sub

        Private Sub WriteLikelihoodTable()
            Batch = 0
            ' One pass per model term, plus an extra pass for the closing row that reports the
            ' active-variable model.
            For _termIndex = 1 To _context.Model.NumTerms + 1
                If Batch = 0 Then
                    Call WriteReportHeader()
                End If
                Batch = Batch + 1
                _rowValues2 = New Object(6) {}
                ' The first row is handled specially only when Intercept is 1. Otherwise term 1
                ' falls to the later branches.
                If _termIndex = 1 And _context.Model.Intercept = 1 Then
                    ' _standardDeviation holds the degrees of freedom written to column 2. In the
                    ' general branch it is also passed to ChiSquareCdf.
                    _standardDeviation = _context.Model.Terms(_termIndex).NumDF
                    _rowValues2(1) = StringTable.ReadString(306738)
                    _rowValues2(2) = _standardDeviation
                    _rowValues2(3) = ListSamples.FormatNumberValue(-2 * _context.Sd, _formatCodes(6))
                ElseIf _termIndex = _context.Model.NumTerms + 1 Then
                    _rowValues2(1) = StringTable.ReadString(1198295)
                    ' The closing row's degrees of freedom are the number of active variables, and
                    ' its value is -2 times Power.
                    _standardDeviation = _subModel.NumActiveXs
                    _rowValues2(2) = _standardDeviation
                    _rowValues2(3) = ListSamples.FormatNumberValue(-2 * _context.Power, _formatCodes(6))
                Else
                    _standardDeviation = _context.Model.Terms(_termIndex).NumDF
                    _rowValues2(1) = _context.Model.Terms(_termIndex).NameCase
                    _rowValues2(2) = _standardDeviation
                    _rowValues2(3) = ListSamples.FormatNumberValue(-2 * _context.Model.Terms(_termIndex).LogLike, _formatCodes(6))
                    ' The statistic is twice the absolute gap between the term's LogLike and
                    ' Power, and the p-value is its upper chi-square tail. Example: LogLike -120,
                    ' Power -115 and 2 degrees of freedom give a statistic of 10 and a p-value of
                    ' about 0.0067.
                    _minValue = 2 * Abs(_context.Model.Terms(_termIndex).LogLike - _context.Power)
                    _chiSquare = 1 - DistributionFunctions.ChiSquareCdf(_minValue, _standardDeviation)
                    _rowValues2(4) = ListSamples.FormatNumberValue(_minValue, _formatCodes(3))
                    _rowValues2(5) = ListSamples.FormatNumberValue(_chiSquare, _formatCodes(5))
                End If
                Call AutoReportModule.AddModelRow(6, _context.Rounds, _rowValues2, Padding, Report)
            Next
            ' The same layout call as the coefficient block, made once after the last row.
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
