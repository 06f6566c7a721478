' Writes three per-term tables of a fitted regression model and, when active, a set of histograms,
' all into the notes panel and the shared report-block state. Each table method writes a heading
' line and a section entry, then walks the terms in the order given by Indices. Before the first
' row it resets the rulers, then adds one formatted row per term, and finally closes the block
' with a keep-together layout. All four methods reuse the same class fields (_alphaIndex,
' _termNumber, _rowValues2, _headerWritten), so each one overwrites what the previous one left
' behind.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

#Region "Reports"
#Region "   FillRegressionNotes"
    Private Sub FillRegressionNotes()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1269806))

        ' _headerWritten counts the rows added, so the rulers are set up only when it is still
        ' zero.
        _headerWritten = 0
        AutoReportModule.WriteSectionList(29, 89, _lineCount, _sections)

        ' _alphaIndex is a class field, so after this loop it holds NAX.
        For _alphaIndex = 1 To _modelResult.NAX
            _termNumber = _modelResult.Indices(_alphaIndex)
            ' A fresh array for each row means no value from the previous term carries over; the
            ' code fills only indexes 1 to 7.
            ReDim _rowValues2(7)
            If _headerWritten = 0 Then ModelBuilder2.ResetRulers(2, 0, _headerState, _rulers, _labels, _modelResult)
            _headerWritten += 1
            _rowValues2(1) = _modelResult.Mdl.XLab(_termNumber)
            ' The numerator degrees of freedom equal the number of terms up to and including this
            ' one, for example 2 for the second term.
            _stepDf = _alphaIndex
            ' The error degrees of freedom shrink as terms enter. With N=20, NoInt=0 and the
            ' second term, this gives 20+0-2-1 = 17.
            _errorDfForTerm = _modelResult.N + _modelResult.Mdl.NoInt - _alphaIndex - 1
            _termsLeft = _modelResult.NAX - _alphaIndex
            _residualDf = _modelResult.DFe
            ' A value near the negative Double limit marks a statistic that could not be computed.
            ' It stays in the row whenever the guards below fail.
            _stepF = -1.7E+308
            _sqr2Probability = -1.7E+308
            _rSquareStatistic = -1.7E+308
            _rSquareProbability = -1.7E+308

            ' The guards keep every divisor positive; a squared R of exactly 1 would otherwise
            ' divide by zero.
            If _stepDf > 0 AndAlso _errorDfForTerm > 0 AndAlso (1 - _modelResult.Mat.SquaredR2(_termNumber)) > 0 Then
                ' With SquaredR2=0.4, k=2 and an error df of 17, this gives F = (0.4/2)/(0.6/17) ≈
                ' 5.67.
                _stepF = _modelResult.Mat.SquaredR2(_termNumber) / _stepDf / ((1 - _modelResult.Mat.SquaredR2(_termNumber)) / _errorDfForTerm)
                ' The upper tail of the F distribution gives the p-value.
                _sqr2Probability = 1 - DistributionFunctions.FDistributionCdf(_stepF, _stepDf, _errorDfForTerm)
            End If

            'Find the p-value for the difference in R-square
            If _termsLeft > 0 AndAlso _residualDf > 0 AndAlso (1 - _modelResult.RSquare) > 0 Then
                ' Example: RSquare=0.6, Sqr2=0.4, NAX=4, k=2 and DFe=18 give F = (0.2/2)/(0.4/18)
                ' = 4.5. For the last term _termsLeft is 0, so this test is skipped.
                _rSquareStatistic = (_modelResult.RSquare - _modelResult.Mat.SquaredR2(_termNumber)) / _termsLeft / ((1 - _modelResult.RSquare) / _residualDf)
                _rSquareProbability = 1 - DistributionFunctions.FDistributionCdf(_rSquareStatistic, _termsLeft, _residualDf)
            End If

            _rowValues2(2) = ListSamples.FormatNumberValue(_modelResult.Mat.SquaredR2(_termNumber), _modelResult.FmtCorr)
            ' This column shows how much R-square the full model adds beyond the terms up to this
            ' one.
            _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.RSquare - _modelResult.Mat.SquaredR2(_termNumber), _modelResult.FmtCorr)
            _rowValues2(4) = ListSamples.FormatNumberValue(_stepF, _modelResult.FmtT)
            _rowValues2(5) = ListSamples.FormatNumberValue(_sqr2Probability, _modelResult.FmtPr)
            _rowValues2(6) = ListSamples.FormatNumberValue(_rSquareStatistic, _modelResult.FmtT)
            _rowValues2(7) = ListSamples.FormatNumberValue(_rSquareProbability, _modelResult.FmtPr)
            AutoReportModule.AddModelRow(7, _modelResult.SkipChars, _rowValues2, _doubleFlag, _headerState)
            ' The three footer notes follow only the last row.
            If _alphaIndex = _modelResult.NAX Then
                AutoReportModule.AddFooterText(_labels(94), 0, _headerState, 0)
                AutoReportModule.AddFooterText(_labels(92), 0, _headerState, 0)
                AutoReportModule.AddFooterText(_labels(93), 0, _headerState, 0)
            End If
        Next
        ' This closes the table as one keep-together block with fixed margins and spacing.
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub '           FillRegressionNotes
#End Region

#Region "   WriteBlockSummary"
    ''' <summary>
    ''' The marker size is reset before any histogram is drawn.
    ''' </summary>
    Private Sub WriteBlockSummary()
        _markerSize = 0
        ' Histograms are drawn only when BT.Active is non-zero; otherwise the method does nothing
        ' else.
        If _modelResult.BT.Active <> 0 Then
            ' The B(0) histogram is drawn only for a model with an intercept (NoInt = 0). One
            ' histogram per term follows in Indices order.
            If _modelResult.Mdl.NoInt = 0 Then
                PlotRenderer2.ShowHistogram("", _panelObjects(84).V(0), CInt(_panelObjects(85).V(0)), _panelObjects(84).PlotSubType, _markerSize, _dataLabels,
                    _modelResult.BT.Nb, _modelResult.BT.MRB.B(0).X, StringTable.ReadString(39448), StringTable.ReadString(1266560), _panel, 0)
            End If

            For _alphaIndex = 1 To _modelResult.NAX
                _termNumber = _modelResult.Indices(_alphaIndex)
                ' Each title adds the term's label between two table strings.
                PlotRenderer2.ShowHistogram("", _panelObjects(84).V(0), CInt(_panelObjects(85).V(0)), _panelObjects(84).PlotSubType, _markerSize, _dataLabels,
                    _modelResult.BT.Nb, _modelResult.BT.MRB.B(_termNumber).X, StringTable.ReadString(39448),
                    StringTable.ReadString(1266640) & _modelResult.Mdl.XLab(_termNumber) & StringTable.ReadString(37224), _panel, 0)
            Next
        End If
    End Sub '           WriteBlockSummary
#End Region

#Region "   WriteIncrementalSsTable"
    Private Sub WriteIncrementalSsTable()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887199))

        _headerWritten = 0
        AutoReportModule.WriteSectionList(30, 5, _lineCount, _sections)

        For _alphaIndex = 1 To _modelResult.NAX
            _termNumber = _modelResult.Indices(_alphaIndex)
            If _headerWritten = 0 Then ModelBuilder2.ResetRulers(3, 0, _headerState, _rulers, _labels, _modelResult)
            _headerWritten += 1
            ReDim _rowValues2(6)
            _rowValues2(1) = _modelResult.Mdl.XLab(_termNumber)
            'The square of the partial correlation (the R-squared change) is reported rather than just the partial correlation.
            _rowValues2(2) = ListSamples.FormatNumberValue(_modelResult.Mat.SquaredR2(_termNumber), _modelResult.FmtCorr)
            ' With a zero SSTotal, cells 3 and 4 stay at their ReDim default instead of dividing
            ' by zero. With IncSeqSS=30 and SSTotal=120, cell 3 is 0.25.
            If (_modelResult.SSTotal > 0) Then
                _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.Mat.IncSeqSS(_termNumber) / _modelResult.SSTotal, _modelResult.FmtCorr)
                _rowValues2(4) = ListSamples.FormatNumberValue(_modelResult.Mat.LastSS(_termNumber) / _modelResult.SSTotal, _modelResult.FmtCorr)
            End If
            _rowValues2(5) = ListSamples.FormatNumberValue(_modelResult.Mat.SamplePartialR2(_termNumber), _modelResult.FmtCorr)
            ' Squaring removes the sign, so a partial correlation of -0.5 is shown as 0.25.
            _rowValues2(6) = ListSamples.FormatNumberValue(Math.Pow(_modelResult.Mat.PartialCorr(_termNumber), 2), _modelResult.FmtCorr)

            AutoReportModule.AddModelRow(6, _modelResult.SkipChars, _rowValues2, _doubleFlag, _headerState)
        Next
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub '           WriteIncrementalSsTable
#End Region

#Region "   WriteMeanSquareTable"
    Private Sub WriteMeanSquareTable()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1269855))

        _headerWritten = 0
        AutoReportModule.WriteSectionList(34, 63, _lineCount, _sections)

        For _alphaIndex = 1 To _modelResult.NAX
            _termNumber = _modelResult.Indices(_alphaIndex)
            If _headerWritten = 0 Then ModelBuilder2.ResetRulers(4, 0, _headerState, _rulers, _labels, _modelResult)
            _headerWritten += 1
            ReDim _rowValues2(6)
            _rowValues2(1) = _modelResult.Mdl.XLab(_termNumber)
            ' Scaling the squared R by SSTotal turns a proportion back into a sum of squares, for
            ' example 0.4 × 120 = 48. This column has no SSTotal guard, unlike the ratio table.
            _rowValues2(2) = ListSamples.FormatNumberValue(_modelResult.Mat.SquaredR2(_termNumber) * _modelResult.SSTotal, _modelResult.FmtMS)
            _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.Mat.IncSeqSS(_termNumber), _modelResult.FmtMS)
            _rowValues2(4) = ListSamples.FormatNumberValue(_modelResult.Mat.LastSS(_termNumber), _modelResult.FmtMS)
            _rowValues2(5) = ListSamples.FormatNumberValue(_modelResult.Mat.SimpleCorr(_termNumber), _modelResult.FmtCorr)
            ' Correlations use the correlation format, while the sums of squares above use FmtMS.
            _rowValues2(6) = ListSamples.FormatNumberValue(_modelResult.Mat.PartialCorr(_termNumber), _modelResult.FmtCorr)
            AutoReportModule.AddModelRow(6, _modelResult.SkipChars, _rowValues2, _doubleFlag, _headerState)
        Next
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub '           WriteMeanSquareTable
#End Region
#End Region
End Class
End Namespace
