' Builds comparison report tables and sends them to the report at ReportHandle through
' AutoReportModule. WriteComparison splits the value columns into chunks of RecordCount, fills
' RowMap for each chunk and calls WriteRows, which prints one row per ordered comparable. It then
' optionally adds a legend that pairs each index with a label. WriteRecords prints a separate
' adjustment table from _adjustments. RowBuffer, IsInitialized and TitleVariant are shared state:
' IsInitialized makes a header writer run once before the first row, and TitleVariant picks the
' layout block kind.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState

    Private Sub WriteComparison()
        ' Each chunk shows at most four value columns, which fill RowBuffer(4) to RowBuffer(7) in
        ' WriteRows.
        RecordCount = 4
        ReDim RowMap(RecordCount)
        TitleVariant = 0
        ' With LastRowIndex = 6 the first pass maps columns 1, 2, 3, 4 and the second maps 5, 6,
        ' 0, 0. A zero slot ends the column loop in WriteRows.
        For _scrollOffset = 1 To LastRowIndex Step RecordCount
            For _currentIndex = 1 To RecordCount
                RowMap(_currentIndex) = _scrollOffset + _currentIndex - 1
                If RowMap(_currentIndex) > LastRowIndex Then RowMap(_currentIndex) = 0
            Next _currentIndex
            WriteRows()
        Next _scrollOffset

        ' The legend's index 0 is the subject from Components(SheetIndex), and indexes
        ' 1.._activeCount follow _orderArray. This keeps legend numbers in the same order as the
        ' rows of the table.
        If _columnSpan Then
            IsInitialized = 0
            TitleVariant = 0
            For _currentIndex = 0 To _activeCount
                ' IsInitialized was cleared just above, so WriteHeader3 runs only before the first
                ' legend line.
                If IsInitialized = 0 Then WriteHeader3()
                ReDim RowBuffer(2)
                If _currentIndex = 0 Then
                    RowBuffer(1) = StringTable.ReadString(940122)
                    RowBuffer(2) = Components(SheetIndex).Label(0)
                Else
                    RowBuffer(1) = StringTable.ReadString(1373082) & CStr(_currentIndex)

                    _currentItemIndex = _orderArray(_currentIndex)

                    RowBuffer(2) = _compDataEntries(_currentItemIndex).Label(0)
                End If
                AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, ReportHandle, "", 0)
            Next _currentIndex
            AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1!, .25!, .5!, 1, .5!, .5!, .5!, .5!, .25!, .25!, .25!, .5!, .5!)
        End If
    End Sub

    Private Sub WriteRows()
        ' This is cleared for every chunk, so each chunk's table gets its own WriteSummary call
        ' before its first row.
        IsInitialized = 0
        For _currentIndex = 1 To _activeCount
            If IsInitialized = 0 Then WriteSummary()
            _currentItemIndex = _orderArray(_currentIndex)
            ReDim RowBuffer(9)
            RowBuffer(1) = TruncateText(_compDataEntries(_currentItemIndex).Label(0), PageNumber, StartColumn, EndColumn)
            ' Mode 0 prints the Euclidean distance and mode 1 prints the Minkowski distance times
            ' 100. Any other mode prints the reduction relative to _baseDistance: with a base of
            ' 10 and a distance of 4, it prints (10 - 4) / 10 * 100 = 60.
            Select Case OutputMode
                Case 0
                    RowBuffer(2) = ListSamples.FormatNumberValue(_compDataEntries(_currentItemIndex).DistanceEucl, GlobalSettings.ColumnHeaders(_euclidFormatIndex))
                Case 1
                    RowBuffer(2) = ListSamples.FormatNumberValue(100 * _compDataEntries(_currentItemIndex).DistanceMink, GlobalSettings.ColumnHeaders(_euclidFormatIndex)) & StringTable.ReadString(29421)
                Case Else
                    ' If _baseDistance is not positive, RowBuffer(2) is left unset after the
                    ' ReDim, and the division by zero is avoided.
                    If _baseDistance > 0 Then
                        RowBuffer(2) = ListSamples.FormatNumberValue((_baseDistance - _compDataEntries(_currentItemIndex).DistanceEucl) / _baseDistance * 100, GlobalSettings.ColumnHeaders(_endColumn)) & StringTable.ReadString(29421)
                    End If
            End Select
            RowBuffer(3) = ListSamples.FormatNumberValue(_compDataEntries(_currentItemIndex).SalePrice, _formatText)
            For RowIndex = 1 To RecordCount
                ' The first unmapped slot ends the loop, so the remaining cells of the final chunk
                ' stay empty.
                If RowMap(RowIndex) <= 0 Then Exit For
                If HasDates Then
                    ' When HasDates is set, only the last value column is read as an OLE
                    ' Automation date and formatted with DateFormat. The other columns are passed
                    ' through as they are.
                    If RowMap(RowIndex) = LastRowIndex Then
                        RowBuffer(RowIndex + 3) = Date.FromOADate(_compDataEntries(_currentItemIndex).XSim(RowMap(RowIndex))).ToString(DateFormat)
                    Else
                        RowBuffer(RowIndex + 3) = _compDataEntries(_currentItemIndex).XSim(RowMap(RowIndex))
                    End If
                Else
                    RowBuffer(RowIndex + 3) = _compDataEntries(_currentItemIndex).XSim(RowMap(RowIndex))
                End If
            Next RowIndex
            ' Only buffer slots 1 to 7 are sent, which means three fixed columns plus at most four
            ' mapped value columns.
            AutoReportModule.AppendValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2, RowBuffer(6), 2, RowBuffer(7), 2, ReportHandle, "", 0)
        Next _currentIndex

        If ShowHeader Then
            If OutputMode = 2 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1373103) & CStr(_baseDistance) & StringTable.ReadString(1373297) & CStr(_baseDistance) & StringTable.ReadString(201514), 0, ReportHandle, 0)
            End If
            If HasDates Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1372914) & FooterSuffix & StringTable.ReadString(529692), 0, ReportHandle, 0)
            End If
        End If
        ' The first chunk uses the Default2 block kind and later chunks use ResidualStyle.
        ' TitleVariant is set to 1 below, and WriteComparison resets it before each new
        ' comparison.
        If TitleVariant = 0 Then
            AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1!, .25!, .5!, 1, .5!, .5!, .5!, .5!, .25!, .25!, .25!, .5!, .5!)
        Else
            AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.Double, 1!, .25!, .5!, 1, .5!, .5!, .5!, .5!, .25!, .25!, .25!, .5!, .5!)
        End If
        TitleVariant = 1
    End Sub

    Private Sub WriteHeader3()
        ReDim RowBuffer(2)
        RowBuffer(1) = StringTable.ReadString(1372897)
        ' Sets IsInitialized so the legend loop in WriteComparison does not repeat this title and
        ' header row.
        RowBuffer(2) = FirstRecord.Footer & StringTable.ReadString(1373332)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1373373), 0, ReportHandle)
        AutoReportModule.Invoke(RowBuffer(1), 0, RowBuffer(2), 0, ReportHandle)
        IsInitialized = 1
    End Sub

    Private Sub WriteSummary2()
        ' The title and optional subtitle lines appear only while TitleVariant is 0. The two
        ' column-header rows below are written on every call.
        If TitleVariant = 0 Then
            ' The subject's label is added to the title only when LabelCount is above 1.
            If LabelCount > 1 Then TitleText = StringTable.ReadString(1373424) & Components(SheetIndex).Label(0) Else TitleText = StringTable.ReadString(755509)
            AutoReportModule.SetReportTitleOnly(TitleText, 0, ReportHandle)
            If SubtitleFlag = 1 Then
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(752182), 0, _secondaryComp.Footer, 0, ReportHandle, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1373507), 0, Date.FromOADate(_minValue).ToString(DateFormat) & StringTable.ReadString(1373530), 0, ReportHandle, 3)
                ' _monthlyRate is shown both as stored and multiplied by 100. For example, 0.005
                ' also appears as 0.5.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(624606), 0, _monthlyRate & StringTable.ReadString(49839) & _monthlyRate * 100 & StringTable.ReadString(1373657), 0, ReportHandle, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1373682), 0, StringTable.ReadString(1373733) & _monthlyRate & StringTable.ReadString(1373778), 0, ReportHandle, 3)
                AutoReportModule.AppendFormattedNumber("", 0, StringTable.ReadString(1373815), 0, ReportHandle, 3)
            End If
        End If
        AutoReportModule.Invoke(StringTable.ReadString(977715), 0, StringTable.ReadString(977715), 0, "", 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(940122), 0, ReportHandle)
        AutoReportModule.Invoke(StringTable.ReadString(375589), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(367712), 0, StringTable.ReadString(1372897), 0, ReportHandle)
        IsInitialized = 1
    End Sub

    Private Sub WriteRecords()
        IsInitialized = 0
        TitleVariant = 0
        ' Prints one row per adjustment step. The header comes from WriteSummary2 on the first row
        ' only, and nothing is written above the layout call when _adjustmentSteps is below 1.
        For CurrentRow = 1 To _adjustmentSteps
            If IsInitialized = 0 Then WriteSummary2()
            ReDim RowBuffer(9)
            RowBuffer(1) = _adjustments(CurrentRow).Footer
            ' A Precision of 0 puts a prefix string before ScaleFactor. Any other value appends
            ' the same suffix that WriteRows uses after its percentage values.
            If _adjustments(CurrentRow).Precision = 0 Then
                RowBuffer(2) = StringTable.ReadString(383243) & _adjustments(CurrentRow).ScaleFactor
            Else
                RowBuffer(2) = _adjustments(CurrentRow).ScaleFactor & StringTable.ReadString(29421)
            End If
            RowBuffer(3) = ListSamples.FormatNumberValue(_adjustments(CurrentRow).Ratio, GlobalSettings.ColumnHeaders(FirstFormatIndex))
            RowBuffer(4) = ListSamples.FormatNumberValue(_adjustments(CurrentRow).Offset, GlobalSettings.ColumnHeaders(TimeFormatIndex))
            RowBuffer(5) = ListSamples.FormatNumberValue(_adjustments(CurrentRow).Margin, GlobalSettings.ColumnHeaders(SecondFormatIndex))
            ' The last column is the subject's X value for the same step index, so _adjustments
            ' and Components(SheetIndex).X are expected to be indexed alike.
            RowBuffer(6) = Components(SheetIndex).X(CurrentRow)
            AutoReportModule.AppendValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2, RowBuffer(6), 2, ReportHandle, "", 0)
        Next CurrentRow
        AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1!, .25!, .5!, 1, .5!, .5!, .5!, .5!, .25!, .25!, .25!, .5!, .5!)
    End Sub

End Class
End Namespace
