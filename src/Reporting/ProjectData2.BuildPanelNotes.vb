' Writes the notes text into the panel form's rich text box and, depending on `_modeIndex`, adds
' chart sections through `AutoReportModule.SyncState`. It always starts with two captions. In mode
' 2 it can first render the Xbar chart and add one overall section labelled from `_labelsA`. It
' then loops over columns 1 to `_endRow`, building a per-column range or media string in
' `_inputPath`. Mode 1 writes a chart header per column when `_drawRulers` is nonzero; mode 2 adds
' a per-column section and, when `_drawFooters` is nonzero, subgroup exceptions.
Namespace Reporting
Partial Friend NotInheritable Class ProjectData2
    Private Sub BuildPanelNotes()
        '----------------------------------------------
        '---Subroutine Begins Here---------------------
        '----------------------------------------------
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        Dim Temp0() As String
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, _captions(33))
        End With
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, _captions(46))
        End With
        If _modeIndex = 2 Then
            If _parameters.ShowMA <> 0 Then
                _currentPass = 1
                RenderXbarChart()
            End If
            ' Set again outside the `ShowMA` test so the pass is 1 whether or not the Xbar chart
            ' was rendered.
            _currentPass = 1
            If _resultIndices(1) > 0 Then
                With _panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, _captions(138))
                End With
                _docState.PictureSizeFlag = 1
                If _parameters.InputType = 1 Then
                    If _parameters.CalcRows.RowKeepMethod = 0 Then
                        ' `_reportTitle` is appended only when `RowKeepMethod` is nonzero. For
                        ' example, `ChartRows.First` 3 and `Last` 10 give " (3 to 10".
                        _headerText = " (" & _parameters.ChartRows.First & " to " & _parameters.ChartRows.Last
                    Else
                        _headerText = " (" & _parameters.ChartRows.First & " to " & _parameters.ChartRows.Last & _reportTitle
                    End If
                Else
                    _headerText = _reportTitle
                End If
                _docState.FirstSectionTitle = 1
                ' The overall section takes its caption from index 129 plus the header text and
                ' receives the whole `_labelsA` array.
                AutoReportModule.SyncState(_resultIndices(1), _captions(129) & _headerText, 129, 130, 7, _labelsA, _elementLimit, _captions, _rulers, _sectionList, _docState)
            End If
        End If
        ' `_chartColumn` is a field, so after the loop it stays at `_endRow` + 1, or at 1 when
        ' `_endRow` is below 1.
        For _chartColumn = 1 To _endRow
            If _modeIndex = 1 Then
                If _parameters.InputType = 1 Then
                    If _parameters.CalcRows.RowKeepMethod = 0 Then
                        _inputPath = " (" & _parameters.CalcRows.rFirst(_chartColumn) & " to " & _parameters.CalcRows.RLast(_chartColumn)
                    Else
                        _inputPath = " (" & _parameters.CalcRows.rFirst(_chartColumn) & " to " & _parameters.CalcRows.RLast(_chartColumn) & _reportTitle
                    End If
                ElseIf _parameters.StageType = 1 Then
                    _inputPath = _reportTitle & " (Media " & _chartColumn
                Else
                    _inputPath = _reportTitle
                End If
                If _drawRulers <> 0 Then WriteChartHeader()
            End If
            ' Pass 2 is set for every column, in either mode.
            _currentPass = 2
            If _modeIndex = 2 Then
                If _parameters.InputType = 1 Then
                    If _parameters.CalcRows.RowKeepMethod = 0 Then
                        _inputPath = " (" & _parameters.CalcRows.rFirst(_chartColumn) & " to " & _parameters.CalcRows.RLast(_chartColumn)
                    Else
                        _inputPath = " (" & _parameters.CalcRows.rFirst(_chartColumn) & " to " & _parameters.CalcRows.RLast(_chartColumn) & _reportTitle
                    End If
                ElseIf _parameters.StageType = 1 Then
                    _inputPath = _reportTitle & " (Media " & _chartColumn
                Else
                    _inputPath = _reportTitle
                End If
                If _resultIndices(2) > 0 Then
                    With _panelForm
                        StyleMapper.AppendLine(.RichTextBox_Notes, _captions(138))
                    End With
                    _docState.PictureSizeFlag = 1
                    ' A fresh two-slot array is made for each column; only slot 1 is filled,
                    ' matching the count of 1 passed to `SyncState`.
                    ReDim Temp0(1)
                    'REPEAT THE CHART'S NAME ON EACH SECTION
                    If _resultIndices(2) >= _chartColumn Then
                        ' Columns numbered above `_resultIndices(2)` get no section.
                        Temp0(1) = _labelsB(_chartColumn)
                        _docState.FirstSectionTitle = 1
                        AutoReportModule.SyncState(1, _captions(131) & _inputPath, 131, 132, 7, Temp0, _elementLimit, _captions, _rulers, _sectionList, _docState)
                    End If
                End If
                If _drawFooters <> 0 Then WriteSubgroupExceptions()
            End If
        Next
    End Sub
End Class
End Namespace
