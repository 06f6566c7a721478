' Builds a regression source table from the fitted values in _model, writing progress notes to the
' panel's notes box and rows to _reportWriter. FillReport calls, in this order, a title, two
' formula lines, a column legend, an optional intercept row, the whole-model row, one row per term
' that maps to a data column, an error row and a total row, then an optional footer and a final
' layout call. The Private fields hold working values for the term loop and the power figures, and
' each call overwrites them. The value -1.7E+308 marks a statistic that could not be computed.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    Private TermDf As Double,
            Nax As Double,
            DfError As Double,
            AlphaPower As Double,
            TermPValue As Double,
            TermFStat As Double

    ''' <summary>
    ''' _rowIndex is the term being processed, RowIndex and DataIndex scan the data columns,
    ''' TermFound flags a match and TableRowCount counts written rows, starting at 1.
    ''' </summary>
    Private _rowIndex As Integer,
            TermFound As Integer,
            DataIndex As Integer,
            RowIndex As Integer,
            TableRowCount As Integer

    Private Sub FillReport()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1266890))

        'Write the formulae
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1269928), 0, _reportWriter)

        AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, "", 0, "", 0, _reportWriter)

        AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, "", 0, _reportWriter)

        'Next a legend
        AutoReportModule.Invoke(
              StringTable.ReadString(825203), 0,
              StringTable.ReadString(818300), 0,
              StringTable.ReadString(856254), 0,
              StringTable.ReadString(825914), 0,
              StringTable.ReadString(825996), 0,
              StringTable.ReadString(825413), 0,
              StringTable.ReadString(828110), 0,
              If(_model.ComputePower > 0, StringTable.ReadString(920021), ""), 0,
              _reportWriter)

        'Write the intercept (if requested)

        If _model.Mdl.NoInt = 0 Then AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _model.Mdl.NoInt, ZeroPad, "", 0, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), ZeroPad, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), ZeroPad, _reportWriter, "", 0)

        ' Reset to the marker so the model row shows no power unless FRatio exists, DfError is
        ' positive and ComputePower is set.
        ResidualPower = -1.7E+308
        If _model.FRatio <> -1.7E+308 Then
            Nax = _model.NAX
            DfError = _model.DFe
            If DfError > 0.0 Then
                ' AlphaPower is FQuantile at probability 1 - AlphaTests with Nax and DfError
                ' degrees of freedom; power is 1 minus BetaCdf at that point, with Nax * FRatio as
                ' the fourth argument.
                AlphaPower = DistributionFunctions.FQuantile(1.0 - _model.AlphaTests, Nax, DfError)
                If _model.ComputePower > 0 Then ResidualPower = 1.0 - DistributionFunctions.BetaCdf(AlphaPower, Nax, DfError, Nax * _model.FRatio)
            End If
        End If

        'Write r-squared
        AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _model.NAX, ZeroPad, ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2)), ZeroPad, ListSamples.FormatNumberValue(_model.SSModel, _model.Fmt(6)), ZeroPad, ListSamples.FormatNumberValue(_model.MSModel, _model.Fmt(6)), ZeroPad, ListSamples.FormatNumberValue(_model.FRatio, _model.Fmt(12)), ZeroPad, ListSamples.FormatNumberValue(_model.FFProb, _model.Fmt(8)), ZeroPad, ListSamples.FormatNumberValue(ResidualPower, _model.Fmt(8)), ZeroPad, _reportWriter, "", 0)

        TableRowCount = 1
        ' When NoInt is 0 the loop starts at term 2, otherwise at term 1.
        For _rowIndex = 2 - _model.Mdl.NoInt To _model.Mdl.NumTerms
            'Go through adding in each term
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1267010) & _rowIndex & StringTable.ReadString(278327) & _model.Mdl.NumTerms)

            ' A term gets a row only if some entry among the first NAX of Indices points to it;
            ' the index is shifted by 1 - NoInt, so with NoInt = 0, Indices(1) = 3 checks df(4).
            TermFound = 0
            For RowIndex = 1 To _model.NAX
                DataIndex = _model.Indices(RowIndex) + (1 - _model.Mdl.NoInt)
                If _model.Mdl.df(DataIndex).Term = _rowIndex Then
                    TermFound = 1
                    Exit For
                End If
            Next


            If TermFound = 1 Then
                ' SSModel minus the term's R2 times SST, e.g. SSModel 50, R2 0.4 and SST 100 give
                ' 10; a negative result is clamped to zero.
                TermSumSquares = _model.SSModel - _model.Mdl.Terms(_rowIndex).R2 * _model.SST

                If TermSumSquares < 0.0 Then
                    TermSumSquares = 0.0
                End If

                'source table

                If _model.SSTotal > 0.0 Then TermPercent = TermSumSquares / _model.SSTotal Else TermPercent = 0.0
                TermDf = _model.Mdl.Terms(_rowIndex).NumDF
                TermMeanSquare = TermSumSquares / TermDf

                ' Without a positive error mean square, F, p and power cannot be formed, so all
                ' three get the marker.
                If _model.MSError > 0.0 Then
                    TermFStat = TermMeanSquare / _model.MSError
                    ' p is the upper tail: 1 minus the CDF at TermFStat with TermDf and DFe
                    ' degrees of freedom.
                    TermPValue = 1.0 - DistributionFunctions.FDistributionCdf(TermFStat, TermDf, _model.DFe)

                    If _model.DFe > 0.0 Then
                        AlphaPower = DistributionFunctions.FQuantile(1.0 - _model.AlphaTests, TermDf, _model.DFe)
                        If _model.ComputePower > 0 Then ResidualPower = 1.0 - DistributionFunctions.BetaCdf(AlphaPower, TermDf, _model.DFe, TermDf * TermFStat)
                    End If
                Else
                    TermFStat = -1.7E+308
                    TermPValue = -1.7E+308
                    ResidualPower = -1.7E+308
                End If
                ' Slot 0 is unused; slots 1 to 8 line up with the eight legend columns, and
                ' AddModelRow is told the count 8.
                ReDim _rowValues2(8)
                _rowValues2(1) = _model.Mdl.Terms(_rowIndex).NameCase
                _rowValues2(2) = TermDf
                _rowValues2(3) = ListSamples.FormatNumberValue(TermPercent, _model.Fmt(2))

                _rowValues2(4) = ListSamples.FormatNumberValue(TermSumSquares, _model.Fmt(6))
                _rowValues2(5) = ListSamples.FormatNumberValue(TermMeanSquare, _model.Fmt(6))
                _rowValues2(6) = ListSamples.FormatNumberValue(TermFStat, _model.Fmt(12))
                _rowValues2(7) = ListSamples.FormatNumberValue(TermPValue, _model.Fmt(8))
                _rowValues2(8) = ListSamples.FormatNumberValue(ResidualPower, _model.Fmt(8))

                AutoReportModule.AddModelRow(8, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)
                TableRowCount += 1
            End If

        Next _rowIndex

        ' Slot 3 is reused as scratch: it holds the error row's share, 1 - RSquare, or a blank
        ' when RSquare is negative.
        If _model.RSquare >= 0.0 Then
            _rowValues2(3) = ListSamples.FormatNumberValue(1.0 - _model.RSquare, _model.Fmt(2))
        Else
            _rowValues2(3) = ""
        End If

        AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _model.DFe, ZeroPad, _rowValues2(3), ZeroPad, ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), ZeroPad, ListSamples.FormatNumberValue(_model.MSError, _model.Fmt(6)), ZeroPad, _reportWriter, "", 0)

        ' The total row's label depends on whether the model has an intercept.
        If _model.Mdl.NoInt = 0 Then
            _rowValues2(3) = StringTable.ReadString(825473)
        Else
            _rowValues2(3) = StringTable.ReadString(525888)
        End If

        ' Total df is N - 1 with an intercept (NoInt = 0) and N without.
        AutoReportModule.AppendValues(_rowValues2(3), 0, _model.N + _model.Mdl.NoInt - 1, ZeroPad, "", ZeroPad, ListSamples.FormatNumberValue(_model.SSTotal, _model.Fmt(6)), ZeroPad, ListSamples.FormatNumberValue(_model.MSTotal, _model.Fmt(6)), ZeroPad, _reportWriter, "", 0)

        If _model.ComputePower > 0 Then
            ' The footer appears only when power was computed, and it includes AlphaTestsStr.
            AutoReportModule.AddFooterText(StringTable.ReadString(1163829) & _model.AlphaTestsStr & StringTable.ReadString(201514), 0, _reportWriter, 0)
        End If

        ' Layout is applied last, once every row has been handed to _reportWriter.
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
