' Writes a summary table of regression figures for the first four entries of _dataPoints, one
' column per entry, into the report held by _printState through AutoReportModule. It writes a
' title and two header rows, then the Dof row, then value rows in three groups split by blank
' rows. Two ratio rows derived from the LowBound values follow, and a final layout call closes the
' table. The scratch fields _rowValues, _loopIndex and _ratio are shared class fields, so each
' step overwrites the values the previous one left.
Namespace Reporting
    Partial Friend NotInheritable Class PlotReport

        Private Sub WriteSummaryTable()
            ' With no items the method returns before writing anything, so the report gets no
            ' title, no header and no layout call.
            If _itemCount = 0 Then
                Exit Sub
            End If

            ' The title, the header rows and every value row all go to the same _printState, so
            ' their order here is the order they appear in the report.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1148414), 0, _printState)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(869781), 0, "", 0, StringTable.ReadString(830375), 0, _printState)
            ' _reportName fills two adjacent header cells, labelling the first two columns.
            AutoReportModule.Invoke(StringTable.ReadString(294134), 0, _reportName, 0, _reportName, 0, StringTable.ReadString(850397), 0, StringTable.ReadString(294830), 0, _printState)

            ' The array is recreated with upper bound 3, giving four slots, one per column. Every
            ' row below indexes _dataPoints from 0 to 3, so _dataPoints must hold at least four
            ' entries or the method fails with an index error.
            _rowValues = New Object(3) {}
            ' _loopIndex is a class field rather than a local, so it is left at 4 after the loop
            ' ends.
            For _loopIndex = 0 To 3
                ' Dof is copied as is, with no number format, unlike every later row.
                _rowValues(_loopIndex) = _dataPoints(_loopIndex).Dof
            Next
            AutoReportModule.AppendValues(StringTable.ReadString(1148461), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            ' In this row and the next eight, columns 0 and 1 use _numberFormat and columns 2 and
            ' 3 use _decimalFormat. Only the VarX and MeanX2 rows format all four columns with
            ' _decimalFormat.
            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).LowBound, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).LowBound, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).LowBound, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).LowBound, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(207229), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)
            ' This row break ends the first group (Dof and LowBound). Further breaks follow the
            ' StdErrBeta row and the Covariance row, so the table falls into blocks of two, four
            ' and four value rows before the final rows.
            AutoReportModule.AppendRow(_printState)

            ' Each row overwrites all four slots of _rowValues before AppendValues reads them, so
            ' no value carries over from the previous row.
            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).SumResidSq, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).SumResidSq, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).SumResidSq, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).SumResidSq, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(83264), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).BetaHat, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).BetaHat, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).BetaHat, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).BetaHat, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1145927), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).HighBound, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).HighBound, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).HighBound, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).HighBound, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(11769), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).Intercept3, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).Intercept3, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).Intercept3, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).Intercept3, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1145956), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).StdErrBeta, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).StdErrBeta, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).StdErrBeta, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).StdErrBeta, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(83279), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)
            ' This break closes the second group, which runs from SumResidSq through StdErrBeta.
            AutoReportModule.AppendRow(_printState)

            ' SumSq, Determinant, Variance, Slope and Covariance form the third group, which ends
            ' at the next row break.
            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).SumSq, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).SumSq, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).SumSq, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).SumSq, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(327366), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).Determinant, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).Determinant, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).Determinant, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).Determinant, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1145985), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).Variance, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).Variance, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).Variance, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).Variance, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423052), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).Slope, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).Slope, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).Slope, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).Slope, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1146008), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).Covariance, _numberFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).Covariance, _numberFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).Covariance, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).Covariance, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1146037), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)
            ' No break follows the VarX and MeanX2 rows, so the two ratio rows print directly
            ' beneath them.
            AutoReportModule.AppendRow(_printState)

            ' This row and the MeanX2 row format every column with _decimalFormat, including
            ' columns 0 and 1.
            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).VarX, _decimalFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).VarX, _decimalFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).VarX, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).VarX, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1146082), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            _rowValues(0) = ListSamples.FormatNumberValue(_dataPoints(0).MeanX2, _decimalFormat)
            _rowValues(1) = ListSamples.FormatNumberValue(_dataPoints(1).MeanX2, _decimalFormat)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(2).MeanX2, _decimalFormat)
            _rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(3).MeanX2, _decimalFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1146131), 0, _rowValues(0), _noneFlag, _rowValues(1), _noneFlag, _rowValues(2), _noneFlag, _rowValues(3), _noneFlag, _printState, "", 0)

            ' The first ratio is the column 1 LowBound over the column 0 LowBound. For example,
            ' LowBound values of 4 and 10 give 10 / 4 = 2.5. A zero in column 0 prints 0 instead
            ' of dividing by it.
            If _dataPoints(0).LowBound <> 0 Then
                _ratio = _dataPoints(1).LowBound / _dataPoints(0).LowBound
            Else
                _ratio = 0
            End If
            ' This AppendValues overload gets two empty cells before the ratio, so the single
            ' value lands after them instead of in column 0.
            AutoReportModule.AppendValues(StringTable.ReadString(1146182), 0, "", 0, "", 0, ListSamples.FormatNumberValue(_ratio, _decimalFormat), _noneFlag, _printState, "", 0)

            ' The second ratio divides the column 2 LowBound by the first ratio, so it must run
            ' after the first row is computed. Continuing the example, a LowBound of 5 gives 5 /
            ' 2.5 = 2.0. When the first ratio was 0, whether from a zero denominator or a zero
            ' column 1 value, this row also prints 0.
            If _ratio <> 0 Then
                _ratio = _dataPoints(2).LowBound / _ratio
            Else
                _ratio = 0
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1146209), 0, "", 0, "", 0, ListSamples.FormatNumberValue(_ratio, _decimalFormat), _noneFlag, _printState, "", 0)

            ' The layout is applied once, after every row has been appended, so it covers the
            ' whole table built in _printState. The numeric arguments are passed as fixed values.
            AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
