' Builds a per-observation regression table in one of several report kinds, reading fitted
' statistics from the shared _results object. It first writes a note and exits early when the
' observation count is over a limit. Otherwise it writes a section list for the kind, then walks
' every observation. For each one, ComputeObservationStats fills the shared _currentRow, which
' feeds a filter, a row cap, a one-time header and a row of formatted cells. The fields
' _cellCount, _convergenceSteps, _currentRow, _rowValues, HeaderCount and _header carry state
' between these steps, and a layout pass over _header closes the table.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport

        ''' <summary>
        ''' Writes one table row per listed observation for the report kind in _reportKind; only
        ''' kinds 1 to 4 add rows in the loop below.
        ''' </summary>
        Private Sub BuildReport()
            ' J counts only the observations that pass the kind's filter, and NrowTemp caps how
            ' many of them become rows.
            Dim J, NrowTemp As Integer

            With _panel
                ' This note is added before the size check, so it appears even when the method
                ' stops at the next step.
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1265990))
            End With

            ' Kind 5 weighs the count by _results.Rob.WCut: with Nobs 40 and WCut 3 the product is
            ' 120, so a limit of 100 exits here. An early exit skips the section list, the rows
            ' and the final layout.
            If _reportKind = 5 Then
                If (_results.Nobs * _results.Rob.WCut) > GlobalSettings.DefaultRowHeight Then Exit Sub
            Else
                If _results.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
            End If

            ' HeaderCount at zero makes the first listed row write the title and header lines;
            ' afterwards it counts written rows.
            HeaderCount = 0
            ' Each kind passes its own pair of ids to the section list, and kind 5 passes the same
            ' id twice. Kind 5 gets a section list but no rows, because the loop's Select has no
            ' case for it, and any other value writes no section list.
            Select Case _reportKind
                Case 1
                    AutoReportModule.WriteSectionList(149, 95, _sectionCount, _sectionLists)
                Case 2
                    AutoReportModule.WriteSectionList(150, 96, _sectionCount, _sectionLists)
                Case 3
                    AutoReportModule.WriteSectionList(134, 103, _sectionCount, _sectionLists)
                Case 4
                    AutoReportModule.WriteSectionList(151, 106, _sectionCount, _sectionLists)
                Case 5
                    AutoReportModule.WriteSectionList(172, 172, _sectionCount, _sectionLists)
            End Select

            ' A zero DfBetasFlag is replaced with 2 on the shared results before any rows are
            ' built.
            If _results.DfBetasFlag = 0 Then _results.DfBetasFlag = 2

            J = 0
            ' AllRows 0 or 1 allows every observation, 2 allows 50 rows, 3 allows 100 and any
            ' other value allows 500. For example, AllRows 2 with 80 qualifying observations lists
            ' only the first 50.
            Select Case _results.AllRows
                Case 0, 1 : NrowTemp = _results.Nobs
                Case 2 : NrowTemp = 50
                Case 3 : NrowTemp = 100
                Case Else : NrowTemp = 500
            End Select

            ' The loop index is the field _cellCount, running from 1 to Nobs, so its last value
            ' stays in the field after the loop.
            For _cellCount = 1 To _results.Nobs
                ' On every 100th observation the loop polls for cancel and writes a progress note
                ' with the kind, the index and the total. With Nobs 250 this happens at 100 and
                ' 200.
                If (_cellCount Mod 100) = 0 Then
                    ChartHelpers.PollForCancel()
                    With _panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1266037) & _reportKind & StringTable.ReadString(1266084) & _cellCount & StringTable.ReadString(278327) & _results.Nobs)
                    End With
                End If
                ' RowUsed maps the loop index to the value passed to ComputeObservationStats. That
                ' call must run before any _currentRow field is read, and the table shows this
                ' value's absolute value as the first column.
                _convergenceSteps = _results.ArrayData.RowUsed(_cellCount)
                RegressionCalculations.ComputeObservationStats(_convergenceSteps, _currentRow, _results)

                ' ReDim without Preserve discards the previous row's contents, so a cell left
                ' unset in kind 3 shows as empty and never repeats the last row. Indices 1 to 7
                ' are used.
                ReDim _rowValues(7)
                Select Case _reportKind
                    Case 1
                        ' With AllRows 0, only observations whose Actual equals -1.7E+308 are
                        ' kept. Continue For skips them before J increases, so the cap counts
                        ' listed rows only.
                        If Not (_results.AllRows >= 1 Or _currentRow.Actual = -1.7E+308) Then Continue For
                        J = J + 1
                        ' The observation that goes over the cap ends the loop before its header
                        ' or row is written.
                        If J > NrowTemp Then Exit For
                        ' The header is written once, on the first listed row. If no observation
                        ' qualifies, the table gets no title or header at all.
                        If HeaderCount = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266115), 0, _header)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _results.ConfLevelStr & StringTable.ReadString(991125), 0, "", 0, _header)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _results.Mdl.VLab(_results.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266214), 0, "", 0, _header)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _header)
                        End If
                        HeaderCount = HeaderCount + 1
                        ' Columns 2 to 6 hold actual, predicted and the mean-limit SE, lower and
                        ' upper, each formatted with its own _results.Fmt entry.
                        _rowValues(1) = Math.Abs(_convergenceSteps)
                        _rowValues(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _results.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(_currentRow.Fit.Predicted, _results.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(_currentRow.Fit.MeanLimits.SE, _results.Fmt(11))
                        _rowValues(5) = ListSamples.FormatNumberValue(_currentRow.Fit.MeanLimits.Lower, _results.Fmt(14))
                        _rowValues(6) = ListSamples.FormatNumberValue(_currentRow.Fit.MeanLimits.Upper, _results.Fmt(14))
                        AutoReportModule.AppendValues(_rowValues(1), _sampleCount, _rowValues(2), _sampleCount, _rowValues(3), _sampleCount, _rowValues(4), _sampleCount, _rowValues(5), _sampleCount, _rowValues(6), _sampleCount, _header, "", 0)
                    Case 2
                        ' Kind 2 follows the kind 1 logic but reads PredLimits in place of
                        ' MeanLimits and uses different header strings.
                        If Not (_results.AllRows >= 1 Or _currentRow.Actual = -1.7E+308) Then Continue For
                        J = J + 1
                        If J > NrowTemp Then Exit For
                        If HeaderCount = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266267), 0, _header)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _results.ConfLevelStr & StringTable.ReadString(1190982), 0, "", 0, _header)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _results.Mdl.VLab(_results.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266378), 0, "", 0, _header)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _header)
                        End If
                        HeaderCount = HeaderCount + 1
                        _rowValues(1) = Math.Abs(_convergenceSteps)
                        _rowValues(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _results.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(_currentRow.Fit.Predicted, _results.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(_currentRow.Fit.PredLimits.SE, _results.Fmt(11))
                        _rowValues(5) = ListSamples.FormatNumberValue(_currentRow.Fit.PredLimits.Lower, _results.Fmt(14))
                        _rowValues(6) = ListSamples.FormatNumberValue(_currentRow.Fit.PredLimits.Upper, _results.Fmt(14))
                        AutoReportModule.AppendValues(_rowValues(1), _sampleCount, _rowValues(2), _sampleCount, _rowValues(3), _sampleCount, _rowValues(4), _sampleCount, _rowValues(5), _sampleCount, _rowValues(6), _sampleCount, _header, "", 0)
                    Case 3
                        If Not (_results.AllRows >= 1 Or _currentRow.Actual = -1.7E+308) Then Continue For
                        J = J + 1 : If J > NrowTemp Then Exit For
                        If HeaderCount = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, _header)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, StringTable.ReadString(867234), 0, _header)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _results.Mdl.VLab(_results.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(931443), 0, _header)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(931458), 0, _header)
                        End If
                        HeaderCount = HeaderCount + 1
                        _rowValues(1) = Math.Abs(_convergenceSteps)
                        _rowValues(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _results.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(_currentRow.Fit.Predicted, _results.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(_currentRow.Fit.Residual, _results.Fmt(14))
                        ' Column 6 is filled only when Variance is zero or more; otherwise it
                        ' stays empty.
                        If _currentRow.Fit.Variance >= 0 Then _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_currentRow.Fit.Variance)), _results.Fmt(6))
                        ' Column 5 is filled only when the absolute Actual exceeds
                        ' GlobalSettings.ChartScale and neither value equals -1.7E+308. It first
                        ' holds the raw percent and then that percent formatted. For example, a
                        ' residual of -2 with an actual of 40 gives 5.
                        If Math.Abs(_currentRow.Actual) > GlobalSettings.ChartScale And _currentRow.Actual <> -1.7E+308 And _currentRow.Fit.Residual <> -1.7E+308 Then
                            _rowValues(5) = Math.Abs(_currentRow.Fit.Residual / _currentRow.Actual) * 100
                            _rowValues(5) = ListSamples.FormatNumberValue(_rowValues(5), _results.Fmt(7))
                        End If

                        AutoReportModule.AppendValues(_rowValues(1), _sampleCount, _rowValues(2), _sampleCount, _rowValues(3), _sampleCount, _rowValues(4), _sampleCount, _rowValues(5), _sampleCount, _rowValues(6), _sampleCount, _header, "", 0)
                    Case 4
                        ' And binds tighter than Or, so a row is kept if AllRows is 1 or more, or
                        ' if its absolute Studentized exceeds 2 and is not -1.7E+308. With AllRows
                        ' 0, a value of -2.5 is listed and 1.8 is skipped.
                        If Not (_results.AllRows >= 1 Or Math.Abs(_currentRow.Fit.Studentized) > 2 And _currentRow.Fit.Studentized <> -1.7E+308) Then Continue For
                        J = J + 1 : If J > NrowTemp Then Exit For
                        If HeaderCount = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649835), 0, _header)
                            ' Kind 4's header has only two lines, and the table that follows has
                            ' seven columns.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(853738), 0, "", 0, StringTable.ReadString(888628), 0, _header)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(888635), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648349), 0, _header)
                        End If
                        HeaderCount = HeaderCount + 1
                        _rowValues(1) = Math.Abs(_convergenceSteps)
                        _rowValues(2) = ListSamples.FormatNumberValue(_currentRow.Fit.Standardized, _results.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(_currentRow.Fit.Studentized, _results.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(_currentRow.Fit.Leverage, _results.Fmt(2))
                        _rowValues(5) = ListSamples.FormatNumberValue(_currentRow.Fit.CooksD, _results.Fmt(2))
                        _rowValues(6) = ListSamples.FormatNumberValue(_currentRow.Fit.Dffits, _results.Fmt(2))
                        _rowValues(7) = ListSamples.FormatNumberValue(_currentRow.Fit.CovRatio, _results.Fmt(7))
                        ' This is the only kind that passes a seventh value, CovRatio, to
                        ' AppendValues.
                        AutoReportModule.AppendValues(_rowValues(1), _sampleCount, _rowValues(2), _sampleCount, _rowValues(3), _sampleCount, _rowValues(4), _sampleCount, _rowValues(5), _sampleCount, _rowValues(6), _sampleCount, _rowValues(7), _sampleCount, _header, "", 0)
                End Select
            Next

            ' The layout runs on _header even when no rows were added, but it is never reached
            ' after the early size exit.
            AutoReportModule.ApplyReportLayout(_header, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

    End Class
End Namespace
