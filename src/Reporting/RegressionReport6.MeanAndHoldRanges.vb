' Writes two report sections into the shared report writer and notes panel. WriteReport lays out a
' three-column table of serial correlations at lags 1 to 24 with a 2/sqrt(n) reference line. It
' then writes a Durbin-Watson block whose positive and negative probabilities are each labelled by
' comparison with the alpha level, and it can stop early when a row limit is exceeded.
' WriteMeanAndHoldRanges writes one row per item: label, count, mean, a standard deviation taken
' from a scaled-matrix diagonal, and min and max hold values. Each table is closed by
' ApplyKeepTogetherLayout after its rows, and class fields such as _rowIndex, _dataPath and
' _pendingValue serve as shared scratch state.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    ''' <summary>
    ''' Reallocated for every row with indices 0 to 6, so index 0 stays Nothing and indices 1 to 6
    ''' carry the six columns handed to AddModelRow.
    ''' </summary>
    Private _rowValues2 As Object()

    Private Sub WriteReport()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1267524))

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1164065), 0, _reportWriter)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _reportWriter)
        AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _reportWriter)

        ' Serial correlations in three columns: lags 1-8, 9-16 and 17-24
        For _rowIndex = 1 To 8
            ' Row i prints lags i, i+8 and i+16, so eight rows cover lags 1 to 24. For example,
            ' row 3 shows lags 3, 11 and 19, which means SerialCorr must be indexable up to 24.
            AutoReportModule.AppendValues(_rowIndex, ZeroPad, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(_rowIndex), _model.Fmt(2)), ZeroPad, _
                _rowIndex + 8, ZeroPad, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(_rowIndex + 8), _model.Fmt(2)), ZeroPad, _
                _rowIndex + 16, ZeroPad, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(_rowIndex + 16), _model.Fmt(2)), ZeroPad, _
                _reportWriter, "", 0)
        Next

        ' The value stays EmptyValue when there are no non-missing residuals, which avoids
        ' dividing by zero. Otherwise it is 2/sqrt(n); for 100 residuals that gives 0.2.
        _pendingValue = GlobalSettings.EmptyValue
        If _model.NumNoMissResid > 0 Then
            _pendingValue = ListSamples.FormatNumberValue(2 / Math.Sqrt(_model.NumNoMissResid), _model.Fmt(2))
        End If
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1267601) & _pendingValue & StringTable.ReadString(201514), 0, _reportWriter, 0)

        ' Justification is set before the layout call, because that call closes the table block.
        AutoReportModule.SetColumnJustifications(New Integer() {1, 3, 5}, MatrixPrintHelpers.Defaults.Left, _reportWriter)
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Durbin-Watson test
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267771), 0, _reportWriter)
        ' MaxN is overwritten from the global setting before the comparison. When it is below
        ' _model.N, a message quoting both counts is written, the block is closed left-aligned,
        ' and the sub returns without the design matrix or any statistic rows.
        _model.DW.MaxN = GlobalSettings.MaximumRowHeight
        If _model.DW.MaxN < _model.N Then
            AutoReportModule.AppendFormattedNumber("", 0, _reportWriter, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & GlobalSettings.MaximumRowHeight & StringTable.ReadString(1160339) & _model.N & StringTable.ReadString(201514), 0, _reportWriter, 3)
            AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Exit Sub
        End If

        ' This runs only after the row-limit check passes and before any DW values are read below.
        SolverRoutines.FillDesignMatrix(0, _model)

        AutoReportModule.Invoke("", 0, StringTable.ReadString(1267854), 0, "", 0, "", 0, _reportWriter)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, _reportWriter)
        AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _reportWriter)

        ' A negative probability is treated as unavailable and gets a blank verdict. Below alpha
        ' it gets one verdict string, otherwise the other. For example, with alpha 0.05 and
        ' PosProb 0.01, the first string is chosen.
        If _model.DW.PosProb < 0 Then
            _dataPath = ""
        ElseIf _model.DW.PosProb < _model.AlphaAssumptions Then
            _dataPath = StringTable.ReadString(202321)
        Else
            _dataPath = StringTable.ReadString(202328)
        End If
        AutoReportModule.AppendValues(StringTable.ReadString(1164180), 0, ListSamples.FormatNumberValue(_model.DW.DW, _model.Fmt(12)), ZeroPad, ListSamples.FormatNumberValue(_model.DW.PosProb, _model.Fmt(8)), ZeroPad, _dataPath, 0, _reportWriter, "", 0)

        ' Same three-way choice for the negative side; both rows repeat the same DW statistic and
        ' differ only in probability and verdict.
        If _model.DW.NegProb < 0 Then
            _dataPath = ""
        ElseIf _model.DW.NegProb < _model.AlphaAssumptions Then
            _dataPath = StringTable.ReadString(202321)
        Else
            _dataPath = StringTable.ReadString(202328)
        End If
        AutoReportModule.AppendValues(StringTable.ReadString(1164245), 0, ListSamples.FormatNumberValue(_model.DW.DW, _model.Fmt(12)), ZeroPad, ListSamples.FormatNumberValue(_model.DW.NegProb, _model.Fmt(8)), ZeroPad, _dataPath, 0, _reportWriter, "", 0)

        ' Column 4 holds the verdict text, so it is left-justified.
        AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _reportWriter)
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteMeanAndHoldRanges()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(715283))
        ' Runs once before the loop over the same labels and SkipChars that AddModelRow later
        ' receives.
        RegressionEngine.CountLongLabels(_model.MC, 1, _model.Mdl.XLab, _model.SkipChars)

        ' Because the counter starts at 0 and only increases, the title and header are written
        ' once, on the first row.
        TableRowCount = 0
        For _rowIndex = 1 To _model.MC
            _rowValues2 = New Object(6) {}
            If TableRowCount = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _reportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _reportWriter)
            End If

            _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
            _rowValues2(2) = _model.N
            _rowValues2(3) = ListSamples.FormatNumberValue(_model.Mat.Mean(_rowIndex), _model.Fmt(5))

            ' The diagonal entry is located through IR and IC at (i, i). The standard deviation is
            ' sqrt(|value|/(N-1)); for example, a value of 36 with N of 10 gives 2. If the entry
            ' is not positive or N is 1 or less, the sentinel is stored as a raw number instead of
            ' a formatted string.
            _itemGroup = _model.IR(_rowIndex, _rowIndex)
            _columnCount = _model.IC(_rowIndex, _rowIndex)
            If _model.Mat.ScaledMatrix(_itemGroup, _columnCount) > 0 And _model.N > 1 Then
                _rowValues2(4) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_model.Mat.ScaledMatrix(_itemGroup, _columnCount) / (_model.N - 1))), _model.Fmt(9))
            Else
                _rowValues2(4) = -1.7E+308
            End If

            _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.MinHold(_rowIndex), _model.Fmt(14))
            _rowValues2(6) = ListSamples.FormatNumberValue(_model.Mat.MaxHold(_rowIndex), _model.Fmt(14))

            ' The column count 6 matches slots 1 to 6 of the row array.
            AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)
            TableRowCount = TableRowCount + 1
        Next

        ' The layout is applied even when the loop ran zero times, in which case no header or rows
        ' were written.
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
