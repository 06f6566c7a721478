' Writes the notes for an X-bar chart into the report at the shared `_cursor`. The notes are
' written as a series of blocks, and each block ends with the same `ApplyKeepTogetherLayout` call.
' Every value is read at row `_currentIndex` of the class's arrays. `_parameters.RangeChart` and
' `_scatterNu` decide which columns and labels are printed. `ChartHelpers.PollForCancel` is called
' twice, before the first block and before the third.
Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter


#Region "Quality Control Charts"
    Private Sub WriteXbarRChart()
        If _parameters.RangeChart = 0 Then
            _centerLabel = StringTable.ReadString(327366)
            _baselineValue = _parameters.rbarLow(_currentIndex)
            _referenceValue = _parameters.rbarUp(_currentIndex)
        Else
            _centerLabel = StringTable.ReadString(306723)
            _baselineValue = _parameters.sbarLow(_currentIndex)
            _referenceValue = _parameters.sbarUp(_currentIndex)
        End If
        ' Only the lower bound is clamped. For example, -0.12 is printed as 0.0, and the upper
        ' bound is left as it is.
        If _baselineValue < 0.0 Then _baselineValue = 0.0
        With _panel
            ' Appends entry 20 of `_footerLines` to the panel's notes box before any report block
            ' is written.
            StyleMapper.AppendLine(.RichTextBox_Notes, _footerLines(20))
        End With
        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1150145) & _captionText, 0, _cursor)

        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1019114), 0, _categoryIndices(_currentIndex), ValuePrecision, _cursor, 3)

        AutoReportModule.Invoke(StringTable.ReadString(1150229), 0, StringTable.ReadString(837840), 0, _cursor)
        AutoReportModule.AppendValues(StringTable.ReadString(1405812), 0, _centerValues(_currentIndex, 1), ValuePrecision, _cursor, "", 0)
        ' Column 1 of `_centerValues` is always printed, but column 0 is printed only when
        ' `FixedMeanInt` is exactly 1.
        If _parameters.FixedMeanInt = 1 Then AutoReportModule.AppendValues(StringTable.ReadString(947166), 0, _centerValues(_currentIndex, 0), ValuePrecision, _cursor, "", 0)
        ' When `_scatterNu` is 0, `_columnIndex` picks the row: 2 gives `_factorMatrix` column 1,
        ' and anything else gives `_rangeValues` column 3. When it is 1, `RangeChart` picks
        ' between the same `_factorMatrix` column and `_rangeValues` column 1. Any other value
        ' prints `_sigmaTable` column 0, then a column-0 row chosen by `RangeChart`.
        Select Case _scatterNu
            Case 0
                If _columnIndex = 2 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1019441), 0, _factorMatrix(_currentIndex, 1), ValuePrecision, _cursor, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1019452), 0, _rangeValues(_currentIndex, 3), ValuePrecision, _cursor, "", 0)
                End If
            Case 1
                If _parameters.RangeChart = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1019441), 0, _factorMatrix(_currentIndex, 1), ValuePrecision, _cursor, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1150252), 0, _rangeValues(_currentIndex, 1), ValuePrecision, _cursor, "", 0)
                End If
            Case Else
                AutoReportModule.AppendValues(StringTable.ReadString(1150299), 0, _sigmaTable(_currentIndex, 0), ValuePrecision, _cursor, "", 0)
                If _parameters.RangeChart = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1150358), 0, _factorMatrix(_currentIndex, 0), ValuePrecision, _cursor, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1150397), 0, _rangeValues(_currentIndex, 0), ValuePrecision, _cursor, "", 0)
                End If
        End Select

        AutoReportModule.ApplyKeepTogetherLayout(_cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1150436) & _captionText, 0, _cursor)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324179) & _scatterGroups(_currentIndex) & StringTable.ReadString(201514), 0, _cursor, 3)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(1150495), 0, _cursor)
        AutoReportModule.Invoke(StringTable.ReadString(1150556), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _cursor)
        ' Each row holds a lower and an upper value: first the xbar bounds, then the bounds chosen
        ' at the start, with the lower one already clamped.
        AutoReportModule.AppendValues(StringTable.ReadString(326480), 0, _parameters.xbarLow(_currentIndex), ValuePrecision, _parameters.xbarUp(_currentIndex), ValuePrecision, _cursor, "", 0)
        AutoReportModule.AppendValues(_centerLabel, 0, _baselineValue, ValuePrecision, _referenceValue, ValuePrecision, _cursor, "", 0)
        AutoReportModule.ApplyKeepTogetherLayout(_cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(947223) & _captionText, 0, _cursor)

        AutoReportModule.Invoke(StringTable.ReadString(11844), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(869781), 0, _cursor)
        AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(868656), 0, _cursor)

        ' `_suffix` marks only the row whose column number equals `_columnIndex`. For example, a
        ' `_columnIndex` of 3 adds the suffix to the second row alone. Each row pairs one column
        ' of `_factorMatrix` or `_rangeValues` with the same column of `_sigmaTable`.
        If _columnIndex = 2 Then _suffix = StringTable.ReadString(195739) Else _suffix = ""
        AutoReportModule.AppendValues(StringTable.ReadString(947272) & _suffix, 0, _factorMatrix(_currentIndex, 2), ValuePrecision, _sigmaTable(_currentIndex, 2), ValuePrecision, _cursor, "", 0)
        If _columnIndex = 3 Then _suffix = StringTable.ReadString(195739) Else _suffix = ""
        AutoReportModule.AppendValues(StringTable.ReadString(947301) & _suffix, 0, _rangeValues(_currentIndex, 3), ValuePrecision, _sigmaTable(_currentIndex, 3), ValuePrecision, _cursor, "", 0)
        If _columnIndex = 1 Then _suffix = StringTable.ReadString(195739) Else _suffix = ""
        AutoReportModule.AppendValues(StringTable.ReadString(947356) & _suffix, 0, _rangeValues(_currentIndex, 1), ValuePrecision, _sigmaTable(_currentIndex, 1), ValuePrecision, _cursor, "", 0)

        If Me._scatterNu = 2 Or Me._scatterNu = 3 Then
            AutoReportModule.ApplyKeepTogetherLayout(_cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.Invoke(StringTable.ReadString(950097), 0, StringTable.ReadString(947742), 0, StringTable.ReadString(947742), 0, _cursor)

            AutoReportModule.Invoke(StringTable.ReadString(1150620), 0, StringTable.ReadString(1019441) & _suffix, 0, StringTable.ReadString(1019452) & _suffix, 0, _cursor)
            ' Prints column 0 of `_sigmaTable`, `_factorMatrix` and `_rangeValues` side by side
            ' under the three headers above.
            AutoReportModule.AppendValues(_sigmaTable(_currentIndex, 0), ValuePrecision, _factorMatrix(_currentIndex, 0), ValuePrecision, _rangeValues(_currentIndex, 0), ValuePrecision, _cursor, "", 0)
        End If

        ' The footer text is added after the optional block, so it always comes last, just before
        ' the final layout call.
        AutoReportModule.AddFooterText(StringTable.ReadString(947438), 0, _cursor, 0)

        AutoReportModule.ApplyKeepTogetherLayout(_cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
#End Region

End Class
End Namespace
