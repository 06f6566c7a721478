' Writes a chart report's notes into the panel's notes text box, and the path depends on
' _degreesOfFreedom. When it is 2, the enabled X-bar and range charts are drawn first, and one
' overall section is synced with a title built from the chart row range. Then, for each chart, the
' loop builds a row label and syncs a section from _rowNotes. When it is 1, the loop only builds
' the label and may call WriteRowNotes. _cursorIndex, _chartIndex and _currentRowLabel are class
' fields, set before the calls that follow them.
Namespace Reporting
Partial Friend NotInheritable Class ChartLayoutState

    Private Sub FillReportNotes()

        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(33))
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

        If _degreesOfFreedom = 2 Then
            If _xbarParams.ShowXBARplot <> 0 Then
                _cursorIndex = 1
                DrawXbarChart()
            End If
            If _xbarParams.ShowRplot <> 0 Then
                _cursorIndex = 1
                DrawRangeChart()
            End If

            ' Reset after the draws, so the section below runs under index 1 whether or not either
            ' chart was drawn.
            _cursorIndex = 1
            If _cursorIndices(1) > 0 Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))
                _heSettings.PictureSizeFlag = 1

                ' For example, ChartRows.First 1 and Last 25 give "Subgroup 1 to 25", and a
                ' nonzero RowKeepMethod appends _dataSourceName with no separator. Other input
                ' types use the source name alone.
                If _xbarParams.InputType = 1 Then
                    If _xbarParams.CalcRows.RowKeepMethod = 0 Then
                        _chartTitle2 = "Subgroup " & _xbarParams.ChartRows.First & " to " & _xbarParams.ChartRows.Last
                    Else
                        _chartTitle2 = "Subgroup " & _xbarParams.ChartRows.First & " to " & _xbarParams.ChartRows.Last & _dataSourceName
                    End If
                Else
                    _chartTitle2 = _dataSourceName
                End If

                _heSettings.FirstSectionTitle = 1
                AutoReportModule.SyncState(_cursorIndices(1), _messages(129) & _chartTitle2, 129, 130, 7, _labels, _sectionIndex2, _messages, _rulers, _sectionLists, _heSettings)

            End If

        End If

        ' The loop variable is the field itself, so the label code and the notes methods see the
        ' current chart number.
        For _chartIndex = 1 To _chartCount

            If _degreesOfFreedom = 1 Then
                If _xbarParams.InputType = 1 Then
                    If _xbarParams.CalcRows.RowKeepMethod = 0 Then
                        _currentRowLabel = "Subgroup " & _xbarParams.CalcRows.rFirst(_chartIndex) & " to " & _xbarParams.CalcRows.RLast(_chartIndex)
                    Else
                        _currentRowLabel = "Subgroup " & _xbarParams.CalcRows.rFirst(_chartIndex) & " to " & _xbarParams.CalcRows.RLast(_chartIndex) & _dataSourceName
                    End If
                ElseIf _xbarParams.StageType = 1 Then
                    _currentRowLabel = _dataSourceName & " Stage " & _chartIndex
                Else
                    _currentRowLabel = _dataSourceName
                End If

                If _emitRowNotes <> 0 Then
                    WriteRowNotes()
                End If

            End If

            ' This is set after the row-notes branch, so WriteRowNotes runs under the index left
            ' by the previous pass, which is 2 from the second chart on.
            _cursorIndex = 2
            If _degreesOfFreedom = 2 Then

                If _xbarParams.InputType = 1 Then
                    If _xbarParams.CalcRows.RowKeepMethod = 0 Then
                        _currentRowLabel = "Subgroup " & _xbarParams.CalcRows.rFirst(_chartIndex) & " to " & _xbarParams.CalcRows.RLast(_chartIndex)
                    Else
                        _currentRowLabel = "Subgroup " & _xbarParams.CalcRows.rFirst(_chartIndex) & " to " & _xbarParams.CalcRows.RLast(_chartIndex) & _dataSourceName
                    End If
                ElseIf _xbarParams.StageType = 1 Then
                    _currentRowLabel = _dataSourceName & " Stage " & _chartIndex
                Else
                    _currentRowLabel = _dataSourceName
                End If

                If _cursorIndices(2) > 0 Then

                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))
                    _heSettings.PictureSizeFlag = 1
                    ' Only element 1 is filled, matching the count of 1 passed to SyncState.
                    Dim ChartTitles14Sub(1) As String
                    ' Charts past _cursorIndices(2) still get message 138 but no section. With a
                    ' value of 3 and five charts, charts 4 and 5 are skipped.
                    If _cursorIndices(2) >= _chartIndex Then
                        ChartTitles14Sub(1) = _rowNotes(_chartIndex)

                        _heSettings.FirstSectionTitle = 1

                        AutoReportModule.SyncState(1, _messages(131) & _currentRowLabel, 131, 132, 7, ChartTitles14Sub, _sectionIndex2, _messages, _rulers, _sectionLists, _heSettings)

                    End If
                End If

                If _emitSecondNotes <> 0 Then
                    WriteSecondNotes()
                End If

            End If

        Next _chartIndex

    End Sub

End Class
End Namespace
