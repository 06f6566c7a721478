' Writes two tables of a Cox regression report into the shared _heResult output: one of per-row
' residuals and one of per-row hazard values. Both walk positions 1 to _parameters.EventColumn.
' They take rows in stored order when _parameters.TimeColumn is 1, and otherwise through each
' entry's Order field. Both poll for cancellation every tenth row. Each writes its title and
' header lines only while the shared _printedCount is zero, so that counter is reset before each
' loop, and each ends by applying the same keep-together layout.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class CoxReportWriter

        ''' <summary>
        ''' Each output row pairs each of the three residuals with a bar gauge. The gauge is built
        ''' from the residual's absolute value, the model's maximum for that residual and a width of
        ''' 15.
        ''' </summary>
        Private Sub WriteReportHeaderAndRows()

            Dim Tarray() As Integer

            ' Reset so the header block inside the loop is written once, before the first row.
            _printedCount = 0

            For _rowIndex = 1 To _parameters.EventColumn
                'Check for break
                If _rowIndex Mod 10 = 0 Then ChartHelpers.PollForCancel()
                ' When TimeColumn is 1, rows print in stored order. Otherwise the Order of the
                ' entry at _rowIndex picks the row, so if entry 1 has Order 4, row 4 prints first.
                If _parameters.TimeColumn = 1 Then
                    _currentRow = _rowIndex
                Else
                    _currentRow = _regressionRows(_rowIndex).Order
                End If
                With _regressionRows(_currentRow)
                    ReDim _rowValues(8)
                    _rowValues(1) = .Row
                    ' Rows whose Censor is 0 get an extra marker string appended to their row
                    ' label.
                    If .Censor = 0 Then _rowValues(1) &= StringTable.ReadString(393449)
                    _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formats(8))
                    _rowValues(3) = ListSamples.FormatNumberValue(.ResidC, _formats(2))
                    _rowValues(4) = ListSamples.BuildBarGauge(Abs(.ResidC), _coxModel.MaxResidC, 15)
                    _rowValues(5) = ListSamples.FormatNumberValue(.ResidM, _formats(2))
                    _rowValues(6) = ListSamples.BuildBarGauge(Abs(.ResidM), _coxModel.MaxResidM, 15)
                    _rowValues(7) = ListSamples.FormatNumberValue(.ResidD, _formats(2))
                    _rowValues(8) = ListSamples.BuildBarGauge(Abs(.ResidD), _coxModel.MaxResidD, 15)

                    ' The header is written inside the loop. When EventColumn is below 1, no
                    ' header and no rows appear, though the column spacing and layout after the
                    ' loop still run.
                    If _printedCount = 0 Then
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(989435))
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, _heResult)
                        AutoReportModule.ApplyRulerJustifications(_rulers(16), _heResult)

                        ReDim _headerValues(8)
                        ReDim _columnValues(8)
                        _columnValues(1) = StringTable.ReadString(525881) 'Row
                        _headerValues(2) = ""
                        _columnValues(2) = _parameters.Caption

                        _headerRowIndex = 3
                        _headerValues(3) = StringTable.ReadString(989468)
                        _columnValues(3) = StringTable.ReadString(58383)

                        _headerValues(5) = StringTable.ReadString(989414)
                        _columnValues(5) = StringTable.ReadString(58383)

                        _headerValues(7) = StringTable.ReadString(979461)
                        _columnValues(7) = StringTable.ReadString(58383)

                        ' The first line places group titles over columns 3, 5 and 7 and leaves
                        ' the gauge columns 4, 6 and 8 unset. The second line gives the column
                        ' captions, with one shared caption over each residual value column.
                        AutoReportModule.Invoke(_headerValues(1), 0, _headerValues(2), 0, _headerValues(3), 0, _headerValues(4), 0, _headerValues(5), 0, _headerValues(6), 0, _headerValues(7), 0, _headerValues(8), 0, _heResult)
                        AutoReportModule.Invoke(_columnValues(1), 0, _columnValues(2), 0, _columnValues(3), 0, _columnValues(4), 0, _columnValues(5), 0, _columnValues(6), 0, _columnValues(7), 0, _columnValues(8), 0, _heResult)
                    End If

                    ' Columns 2 and 3 are passed precision 0, while the label and the remaining
                    ' value and gauge columns use ValuePrecision.
                    AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)
                    _printedCount += 1
                End With
            Next

            'Set the column line format
            ReDim Tarray(2)
            ' Spacing is set at columns 3, 5 and 7, the first column of each residual value and
            ' gauge pair.
            Tarray(0) = 3 : Tarray(1) = 5 : Tarray(2) = 7
            AutoReportModule.SetDefaultColumnSpacings(Tarray, _heResult)

            'End of Summary report
            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub


        Private Sub WriteHazardRows()

            ' The whole hazard table is skipped when the row count is larger than
            ' GlobalSettings.DefaultRowHeight.
            If _parameters.EventColumn > GlobalSettings.DefaultRowHeight Then Exit Sub

            _printedCount = 0
            For _rowIndex = 1 To _parameters.EventColumn
                'Check for break
                If _rowIndex Mod 10 = 0 Then ChartHelpers.PollForCancel()
                If _parameters.TimeColumn = 1 Then
                    _currentRow = _rowIndex
                Else
                    _currentRow = _regressionRows(_rowIndex).Order
                End If
                ' Three header lines are written once, before the first row. The first two stack
                ' labels over columns 3 to 7, and the third holds the row label, the caption and
                ' the column captions.
                If _printedCount = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.ApplyRulerJustifications(_rulers(9), _heResult)
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(587377), 0, _heResult)

                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(167493), 0, StringTable.ReadString(102302), 0, StringTable.ReadString(828412), 0, StringTable.ReadString(828412), 0, _heResult)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(633428), 0, StringTable.ReadString(989487), 0, StringTable.ReadString(911510), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(225716), 0, _heResult)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _parameters.Caption, 0, StringTable.ReadString(938649), 0, StringTable.ReadString(667385), 0, StringTable.ReadString(667390), 0, StringTable.ReadString(989506), 0, StringTable.ReadString(989519), 0, _heResult)
                End If
                _printedCount += 1

                ReDim _rowValues(8)
                With _regressionRows(_currentRow)
                    _rowValues(1) = .Row
                    _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formats(8))
                    ' The marker is appended after the time is formatted, but the label is still
                    ' complete before the row is appended below.
                    If .Censor = 0 Then _rowValues(1) &= StringTable.ReadString(393449)

                    _rowValues(3) = ListSamples.FormatNumberValue(.H0, _formats(7))
                    _rowValues(4) = ListSamples.FormatNumberValue(.Xb, _formats(7))
                    _rowValues(5) = ListSamples.FormatNumberValue(.ExpXB, _formats(7))
                    ' Column 6 is the product H0 * ExpXB and column 7 is Exp of its negative. For
                    ' example, H0 = 0.2 and ExpXB = 1.5 give 0.3 and about 0.741. _confidenceLevel
                    ' only carries these two intermediate values.
                    _confidenceLevel = .H0 * .ExpXB
                    _rowValues(6) = ListSamples.FormatNumberValue(_confidenceLevel, _formats(7))
                    _confidenceLevel = Exp(-_confidenceLevel)
                    _rowValues(7) = ListSamples.FormatNumberValue(_confidenceLevel, _formats(7))

                    ' Seven values are passed, one per header column, and every column here uses
                    ' ValuePrecision.
                    AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _heResult, "", 0)
                End With
            Next

            ' The same keep-together layout as the residual table closes this table.
            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
