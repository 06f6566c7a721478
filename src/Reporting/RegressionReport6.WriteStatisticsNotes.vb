' Writes one observation-level table into the report writer for the current chart index. It posts
' a notes line, may stop on a size check, and writes a section list. It then computes each entry
' of _model.ArrayData.RowUsed through RegressionCalculations.ComputeObservationStats and filters
' it by a rule chosen per index before appending its formatted cells. The header is written only
' on the first row that passes, tracked by the shared TableRowCount, and _model.AllRows sets the
' row cap. Per-row state lives in class fields that are overwritten on each pass, and the writer
' gets its layout only after the loop ends.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    ''' <summary>
    ''' Expects _panel, _model, _reportWriter, _chartIndex, _sectionCount and _sections to be set
    ''' before the call, since all are read without checks.
    ''' </summary>
    Private Sub WriteStatisticsNotes()

        ' The notes line is appended before the size check, so it appears even when the table is
        ' skipped.
        With _panel : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1265990)) : End With

        ' For chart index 5 the test scales Nobs by WCut: for example, Nobs 400 and WCut 0.25 give
        ' 100, which is compared with DefaultRowHeight. Other indexes compare Nobs directly.
        ' Exiting here leaves both the section list and the table unwritten.
        If _chartIndex = 5 Then
            If _model.Nobs * _model.Rob.WCut > GlobalSettings.DefaultRowHeight Then Exit Sub
        Else
            If _model.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
        End If
        ' Resetting the shared counter makes the header test below fire on this table's first
        ' qualifying row.
        TableRowCount = 0
        Dim pc, pr As Int32
        ' Each index passes its own pair of numbers, and case 1 passes pc first. An index outside
        ' 1 to 5 writes no section list, and the loop below then writes no rows either.
        Select Case _chartIndex
            Case 1
                pc = 149 : pr = 95 : AutoReportModule.WriteSectionList(pc, pr, _sectionCount, _sections)
            Case 2
                pr = 150 : pc = 96 : AutoReportModule.WriteSectionList(pr, pc, _sectionCount, _sections)
            Case 3
                pr = 134 : pc = 103 : AutoReportModule.WriteSectionList(pr, pc, _sectionCount, _sections)
            Case 4
                pr = 151 : pc = 106 : AutoReportModule.WriteSectionList(pr, pc, _sectionCount, _sections)
            Case 5
                pr = 172 : pc = 172 : AutoReportModule.WriteSectionList(pr, pc, _sectionCount, _sections)
        End Select
        ' Changes the shared model only when the flag is 0, leaving any other value as it was, and
        ' the change persists after this method returns.
        If _model.DfBetasFlag = 0 Then _model.DfBetasFlag = 2
        Dim count, maxRows As Int32
        count = 0
        ' Sets the cap on listed rows. AllRows 0 or 1 allows up to Nobs rows, 2 allows 50, 3
        ' allows 100, and any other value, negatives included, allows 500.
        Select Case _model.AllRows
            Case 0, 1
                maxRows = _model.Nobs
            Case 2
                maxRows = 50
            Case 3
                maxRows = 100
            Case Else
                maxRows = 500
        End Select
        ' The field _decimalPlaces serves as the 1-based index into RowUsed and keeps its last
        ' value after the loop ends.
        For _decimalPlaces = 1 To _model.Nobs
            ' On rows 100, 200 and so on, the loop polls for cancellation and posts a progress
            ' line showing the chart index, the current row and Nobs.
            If _decimalPlaces Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
                With _panel : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1266037) & _chartIndex & StringTable.ReadString(1266084) & _decimalPlaces & StringTable.ReadString(278327) & _model.Nobs) : End With
            End If
            ' The row-used entry feeds ComputeObservationStats, which fills _observation. Every
            ' cell written below reads from that object.
            _dashStyle = _model.ArrayData.RowUsed(_decimalPlaces)
            RegressionCalculations.ComputeObservationStats(_dashStyle, _observation, _model)
            ' A fresh eight-slot array is created for each row, so slots not filled on this row
            ' stay Nothing instead of carrying over the previous row's text. Slot 0 is never used.
            _rowValues2 = New Object(7) {}

            Select Case _chartIndex
                Case 1

                    ' With AllRows below 1, only rows whose Actual equals -1.7E+308 are listed.
                    ' With AllRows 1 or more, every row is listed.
                    If _model.AllRows < 1 And _observation.Actual <> -1.7E+308 Then GoTo NextRow
                    count += 1
                    ' count grows only for rows that pass the filter. When it reaches maxRows + 1
                    ' the loop ends, so with AllRows 2 the 51st qualifying row stops the table at
                    ' 50 rows.
                    If count > maxRows Then Exit For
                    ' Writes the title and three header rows just before the first data row. If no
                    ' row qualifies, no header is written.
                    If TableRowCount = 0 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266115), 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, "", 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266214), 0, "", 0, _reportWriter)
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportWriter)
                    End If
                    TableRowCount += 1
                    ' The row label is the absolute value of the row-used entry, so its sign is
                    ' not shown.
                    _rowValues2(1) = Math.Abs(_dashStyle)
                    _rowValues2(2) = ListSamples.FormatNumberValue(_observation.Actual, _model.Fmt(14))
                    _rowValues2(3) = ListSamples.FormatNumberValue(_observation.ObservationData.Predicted, _model.Fmt(14))
                    _rowValues2(4) = ListSamples.FormatNumberValue(_observation.ObservationData.RangeBounds.SE, _model.Fmt(11))
                    _rowValues2(5) = ListSamples.FormatNumberValue(_observation.ObservationData.RangeBounds.Lower, _model.Fmt(14))
                    _rowValues2(6) = ListSamples.FormatNumberValue(_observation.ObservationData.RangeBounds.Upper, _model.Fmt(14))
                    AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _reportWriter, "", 0)
                Case 2

                    ' Uses the same filter as case 1. This case differs in its title and header
                    ' strings and in reading RangeLimits instead of RangeBounds.
                    If _model.AllRows < 1 And _observation.Actual <> -1.7E+308 Then GoTo NextRow
                    count += 1
                    If count > maxRows Then Exit For
                    If TableRowCount = 0 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266267), 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(1190982), 0, "", 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266378), 0, "", 0, _reportWriter)
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportWriter)
                    End If
                    TableRowCount += 1
                    _rowValues2(1) = Math.Abs(_dashStyle)
                    _rowValues2(2) = ListSamples.FormatNumberValue(_observation.Actual, _model.Fmt(14))
                    _rowValues2(3) = ListSamples.FormatNumberValue(_observation.ObservationData.Predicted, _model.Fmt(14))
                    _rowValues2(4) = ListSamples.FormatNumberValue(_observation.ObservationData.RangeLimits.SE, _model.Fmt(11))
                    _rowValues2(5) = ListSamples.FormatNumberValue(_observation.ObservationData.RangeLimits.Lower, _model.Fmt(14))
                    _rowValues2(6) = ListSamples.FormatNumberValue(_observation.ObservationData.RangeLimits.Upper, _model.Fmt(14))
                    AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _reportWriter, "", 0)
                Case 3

                    If _model.AllRows < 1 And _observation.Actual <> -1.7E+308 Then GoTo NextRow
                    count += 1
                    If count > maxRows Then Exit For
                    If TableRowCount = 0 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, StringTable.ReadString(867234), 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(931443), 0, _reportWriter)
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(931458), 0, _reportWriter)
                    End If
                    TableRowCount += 1
                    _rowValues2(1) = Math.Abs(_dashStyle)
                    _rowValues2(2) = ListSamples.FormatNumberValue(_observation.Actual, _model.Fmt(14))
                    _rowValues2(3) = ListSamples.FormatNumberValue(_observation.ObservationData.Predicted, _model.Fmt(14))
                    _rowValues2(4) = ListSamples.FormatNumberValue(_observation.ObservationData.Residual, _model.Fmt(14))
                    ' Column 6 is filled only when the variance is zero or more. Otherwise the
                    ' cell stays Nothing.
                    If _observation.ObservationData.ResidualVariance >= 0 Then _rowValues2(6) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_observation.ObservationData.ResidualVariance)), _model.Fmt(6))
                    ' The percentage is computed only when |Actual| exceeds ChartScale and neither
                    ' value is -1.7E+308. For example, Residual -3 and Actual 60 give 5. In any
                    ' other case slot 5 stays Nothing.
                    If Math.Abs(_observation.Actual) > GlobalSettings.ChartScale And _observation.Actual <> -1.7E+308 And _observation.ObservationData.Residual <> -1.7E+308 Then
                        _rowValues2(5) = Math.Abs(_observation.ObservationData.Residual / _observation.Actual) * 100.0#
                        _rowValues2(5) = ListSamples.FormatNumberValue(_rowValues2(5), _model.Fmt(7))
                    End If
                    AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _reportWriter, "", 0)
                Case 4

                    ' And binds tighter than Or, so a row is listed when AllRows is 1 or more, or
                    ' when |RStudent| is above 2 and RStudent is not -1.7E+308. With AllRows 0,
                    ' RStudent 2.4 is listed and -1.5 is not.
                    If Not (_model.AllRows >= 1 Or Math.Abs(_observation.ObservationData.RStudent) > 2.0# And Not _observation.ObservationData.RStudent = -1.7E+308) Then GoTo NextRow
                    count += 1
                    If count > maxRows Then Exit For
                    If TableRowCount = 0 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649835), 0, _reportWriter)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(853738), 0, "", 0, StringTable.ReadString(888628), 0, _reportWriter)
                        ' The seven column headings line up with the seven values appended for
                        ' each row below.
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(888635), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648349), 0, _reportWriter)
                    End If
                    TableRowCount += 1
                    _rowValues2(1) = Math.Abs(_dashStyle)
                    _rowValues2(2) = ListSamples.FormatNumberValue(_observation.ObservationData.StandardizedResidual, _model.Fmt(14))
                    _rowValues2(3) = ListSamples.FormatNumberValue(_observation.ObservationData.RStudent, _model.Fmt(14))
                    _rowValues2(4) = ListSamples.FormatNumberValue(_observation.ObservationData.HatDiagonal, _model.Fmt(2))
                    _rowValues2(5) = ListSamples.FormatNumberValue(_observation.ObservationData.CooksD, _model.Fmt(2))
                    _rowValues2(6) = ListSamples.FormatNumberValue(_observation.ObservationData.Dffits, _model.Fmt(2))
                    _rowValues2(7) = ListSamples.FormatNumberValue(_observation.ObservationData.CovRatio, _model.Fmt(7))
                    AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _rowValues2(7), ZeroPad, _reportWriter, "", 0)
                Case 5
                    ' Lists only rows whose weight is at or below WCut, with no AllRows filter.
                    ' This matches the Nobs * WCut size test at the top.
                    If _observation.Weight <= _model.Rob.WCut Then
                        count += 1
                        If count > maxRows Then Exit For
                        If TableRowCount = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(889714), 0, _reportWriter)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, "", 0, _reportWriter)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(1211438), 0, _reportWriter)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(835205), 0, _reportWriter)
                        End If
                        TableRowCount += 1
                        _rowValues2(1) = Math.Abs(_dashStyle)
                        _rowValues2(2) = ListSamples.FormatNumberValue(_observation.Actual, _model.Fmt(14))
                        _rowValues2(3) = ListSamples.FormatNumberValue(_observation.ObservationData.Predicted, _model.Fmt(14))
                        _rowValues2(4) = ListSamples.FormatNumberValue(_observation.ObservationData.Residual, _model.Fmt(14))
                        _rowValues2(6) = ListSamples.FormatNumberValue(_observation.Weight, _model.Fmt(8))
                        ' Uses the same percentage rule as case 3, while column 6 here holds the
                        ' weight rather than a root of the residual variance.
                        If Math.Abs(_observation.Actual) > GlobalSettings.ChartScale And _observation.Actual <> -1.7E+308 And _observation.ObservationData.Residual <> -1.7E+308 Then
                            _rowValues2(5) = Math.Abs(_observation.ObservationData.Residual / _observation.Actual) * 100.0#
                            _rowValues2(5) = ListSamples.FormatNumberValue(_rowValues2(5), _model.Fmt(7))
                        End If
                        AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _reportWriter, "", 0)
                    End If
            End Select

' Rows skipped by GoTo jump here, so they neither count toward maxRows nor write anything.
NextRow:
        Next _decimalPlaces
        ' The layout is applied once after the loop, whether it finished, left through Exit For,
        ' or wrote no rows at all.
        AutoReportModule.ApplyReportLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
