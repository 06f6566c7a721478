' Writes the chart notes into the panel's notes text box and, depending on the plot mode, adds
' chart plots and per-group captioned sections. It first appends two footer lines. In mode 2 it
' then builds the Xbar and range charts and a stage-count section once. Next it loops over every
' group and builds a caption from either the row range or the data file path. Mode 1 writes an
' XbarR chart for each group, and mode 2 writes row notes and stage notes. The shared SeriesIndex
' field is set before each builder call.
Namespace Reporting
  Partial Friend NotInheritable Class ChartNotesWriter

#Region " PROCEDURES "

    Private Sub BuildChartNotes()

      GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

      StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(33))
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(46))

      ' Only mode 2 builds the whole-chart plots and the stage-count section, and it does so once,
      ' before the group loop.
      If (_plotMode = 2) Then

        If (_parameters.ShowXBARplot <> 0) Then
          ' Both chart builders run with SeriesIndex set to 1.
          SeriesIndex = 1
          BuildXbarChart()
        End If

        If (_parameters.ShowRplot <> 0) Then
          SeriesIndex = 1
          BuildRangeChart()
        End If

        SeriesIndex = 1
        'Print number of measures for each stage
        If SeriesIndices(1) > 0 Then
          StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(138))
          _cursor.PictureSizeFlag = 1
          If _parameters.InputType = 1 Then
            If _parameters.CalcRows.RowKeepMethod = 0 Then
              ' The title joins a table string, the first entry of ChartRows, a separator string
              ' and the last entry of ChartRows. A nonzero RowKeepMethod appends the data file
              ' path.
              _chartTitle = StringTable.ReadString(1018398) + CStr(_parameters.ChartRows.First) + StringTable.ReadString(946523) + CStr(_parameters.ChartRows.Last)
            Else
              _chartTitle = StringTable.ReadString(1018398) + CStr(_parameters.ChartRows.First) + StringTable.ReadString(946523) + CStr(_parameters.ChartRows.Last) + _dataFilePath
            End If
          Else
            _chartTitle = _dataFilePath
          End If

          _cursor.FirstSectionTitle = 1
          AutoReportModule.SyncState(SeriesIndices(1), _footerLines(129) + _chartTitle, 129, 130, 7, Captions, _rulerTotal, _footerLines, _rulers, _sectionList, _cursor)
        End If
      End If

      ' _currentIndex is a field, so it holds _groupCount + 1 after the loop ends, or 1 when
      ' _groupCount is 0.
      For _currentIndex = 1 To _groupCount
        If _plotMode = 1 Then
          If (_parameters.InputType = 1) Then
            If (_parameters.CalcRows.RowKeepMethod = 0) Then
              ' The caption uses this group's own row span; for example, group 2 with rFirst 11
              ' and RLast 20 shows 11 and 20.
              _captionText = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_currentIndex)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_currentIndex))
            Else
              _captionText = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_currentIndex)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_currentIndex)) + _dataFilePath
            End If

          ElseIf _parameters.StageType = 1 Then
            ' For stage type 1, the path is followed by a table string and the group number.
            _captionText = _dataFilePath + StringTable.ReadString(946955) + CStr(_currentIndex)
          Else
            _captionText = _dataFilePath
          End If

          If _rowPlotFlag <> 0 Then
            WriteXbarRChart()
          End If
        End If

        ' SeriesIndex is set to 2 on every pass, whatever the mode.
        SeriesIndex = 2
        If _plotMode = 2 Then
          If (_parameters.InputType = 1) Then
            If (_parameters.CalcRows.RowKeepMethod = 0) Then
              _captionText = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_currentIndex)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_currentIndex))
            Else
              _captionText = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_currentIndex)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_currentIndex)) + _dataFilePath
            End If

          ElseIf _parameters.StageType = 1 Then
            _captionText = _dataFilePath + StringTable.ReadString(946955) + CStr(_currentIndex)
          Else
            _captionText = _dataFilePath
          End If

          'Print number of measures for each stage
          If SeriesIndices(2) > 0 Then
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(138))
            _cursor.PictureSizeFlag = 1
            Dim ValueArray(1) As String
            ' Row notes are written only for groups up to SeriesIndices(2); with a value of 3 and
            ' five groups, only groups 1 to 3 get a note. Only index 1 of ValueArray is filled, so
            ' a count of 1 is passed.
            If SeriesIndices(2) >= _currentIndex Then
              ValueArray(1) = _rowNotes(_currentIndex)

              _cursor.FirstSectionTitle = 1
              AutoReportModule.SyncState(1, _footerLines(131) + _captionText, 131, 132, 7, ValueArray, _rulerTotal, _footerLines, _rulers, _sectionList, _cursor)
            End If
          End If

          ' Stage notes are written for each group only when _sectionPageCount is nonzero.
          If _sectionPageCount <> 0 Then
            WriteStageNotes()
          End If
        End If
      Next _currentIndex

    End Sub

#End Region
  End Class
End Namespace
