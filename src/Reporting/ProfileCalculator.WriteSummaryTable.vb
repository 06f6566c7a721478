' Builds a report table of predicted values with lower and upper limits, one row per index, and
' can also store the same values in the active procedure data storage. Each row is labelled with a
' position that is either a plain counter or a cycle and season pair. WriteSummaryTable first sets
' the position counters, then writes a heading once and one row per index up to _extendedCount.
' PrintRows calls SetHeaders to set up storage, stops if that fails or storage is inactive, then
' stores residuals, predictions and limits for each active item. All three methods share the class
' fields _currentIndex, _runningIndex, _cycleNumber and _seasonNumber as loop and position state.
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator

   Private Sub WriteSummaryTable()
      ' The number placed in the title is the complement of _rawRatio as a percentage. For
      ' example, a _rawRatio of 0.05 gives 95.
      _headerTitle = StringTable.ReadString(50523) & Format(100.0 * (1.0 - _rawRatio), StringTable.ReadString(921568)) & StringTable.ReadString(935383)
      'Find the starting position of the rows
      If _outputMode = 1 Then
         ' Mode 1 prints every index from 1, observed rows included, and adds the observed and
         ' residual columns.
         _loopStartIndex = 1
         If _seasonalPeriod > 1 Then
            ' The season starts one below the first season because the row loop increments it
            ' before printing. This way the first row shows _firstSeasonNumber.
            _seasonNumber = _firstSeasonNumber - 1
            _cycleNumber = _firstCycleNumber
         Else
            ' Set one below _firstCycleNumber so the first row's position is _firstCycleNumber.
            _cycleNumber = _firstCycleNumber - 1
         End If
      Else
         If _seasonalPeriod > 1 Then
            _seasonNumber = _firstSeasonNumber - 1
            _cycleNumber = _firstCycleNumber
            ' Only rows after the observed ones are printed, so the counters are advanced once per
            ' observed row with the row loop's wrap rule. With 4 seasons per cycle, first season
            ' 3, first cycle 1 and _validCount 3, the counters end at cycle 2, season 1. The first
            ' printed row is then 2 and 2.
            For _currentIndex = 1 To _validCount
               _seasonNumber += 1
               If _seasonNumber > _seasonsPerCycle Then
                  _seasonNumber = 1
                  _cycleNumber += 1
               End If
            Next
         Else
            ' With _firstCycleNumber 1 and _validCount 10, the first printed position is 11, after the
            ' observed rows.
            _cycleNumber = _validCount + _firstCycleNumber - 1
         End If
         ' If _extendedCount equals _validCount the loop body never runs, so neither a heading nor
         ' any rows are written.
         _loopStartIndex = _validCount + 1
      End If
      ' The flag makes the heading appear only once, just before the first row.
      _printedFlag = 0
      For _currentIndex = _loopStartIndex To _extendedCount
         If _printedFlag = 0 Then
            'Heading
            _printedFlag = 1
            AutoReportModule.SetReportTitleOnly(_labelTable(16) & StringTable.ReadString(278327) & _suffixText, 0, _heSection)
            ' ReDim clears the previous row. Slots 1 to 8 are available and slot 0 is not filled.
            ReDim _outputRow(8)
            _outputRow(1) = _labelTable(17)
            _outputRow(2) = _labelTable(18)
            ' There are two label columns, two more in mode 1, then three value columns. So the
            ' count ends at 5 or 7, and that count picks the call below.
            _runningIndex = 2
            If _outputMode = 1 Then
               _runningIndex += 1
               _outputRow(_runningIndex) = _labelTable(50)
               _runningIndex += 1
               _outputRow(_runningIndex) = _labelTable(51)
            End If
            _runningIndex += 1
            _outputRow(_runningIndex) = _labelTable(3)
            _runningIndex += 1
            _outputRow(_runningIndex) = _labelTable(52) & _headerTitle & _labelTable(54)
            _runningIndex += 1
            _outputRow(_runningIndex) = _labelTable(53) & _headerTitle & _labelTable(54)
            Select Case _runningIndex
               Case 5
                  AutoReportModule.ApplyRulerJustifications(_rulerTable(5), _heSection)
                  AutoReportModule.Invoke(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _heSection)
               Case 7
                  AutoReportModule.ApplyRulerJustifications(_rulerTable(5), _heSection)
                  AutoReportModule.Invoke(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _heSection)
            End Select
         End If
         'Row values
         ReDim _outputRow(8)
         _outputRow(1) = _seriesIndices(_currentIndex)
         ' A row has the index, the position, two observed columns in mode 1, and three value
         ' columns, for 5 or 7 cells.
         _runningIndex = 1
         If _seasonalPeriod > 1 Then
            _seasonNumber += 1
            ' The season number wraps to 1 after _seasonsPerCycle and the cycle part of the position
            ' advances.
            If _seasonNumber > _seasonsPerCycle Then
               _seasonNumber = 1
               _cycleNumber += 1
            End If
            _runningIndex += 1
            ' The cycle and season are joined by a separator string read from the string table.
            _outputRow(_runningIndex) = _cycleNumber & StringTable.ReadString(50523) & _seasonNumber
         Else
            _cycleNumber += 1
            _runningIndex += 1
            _outputRow(_runningIndex) = _cycleNumber
         End If
         _rowPredictedValue = _predictedValues(_currentIndex)
         _rowLowerLimit = _lowerLimits(_currentIndex)
         _rowUpperLimit = _upperLimits(_currentIndex)
         If _outputMode = 1 Then
            If _currentIndex <= _validCount Then
               If _logTransformFlag = 0 Then
                  _observedValue = _seriesValues(_currentIndex)
               Else
                  ' When the series is stored as base-10 logarithms it is converted back for
                  ' display. A stored 2 prints as 100.
                  _observedValue = 10.0 ^ _seriesValues(_currentIndex)
               End If
               _runningIndex += 1
               _outputRow(_runningIndex) = ListSamples.FormatNumberValue(_observedValue, _numberFormat)
               _runningIndex += 1
               ' The residual is the observed value minus the prediction for the same index.
               _outputRow(_runningIndex) = ListSamples.FormatNumberValue(_observedValue - _rowPredictedValue, _numberFormat)
            Else
               ' Rows past the observed data skip both columns. They stay empty from the ReDim, so
               ' the later cells stay in their columns.
               _runningIndex += 2
            End If
         End If
         _runningIndex += 1
         _outputRow(_runningIndex) = ListSamples.FormatNumberValue(_rowPredictedValue, _numberFormat)
         _runningIndex += 1
         _outputRow(_runningIndex) = ListSamples.FormatNumberValue(_rowLowerLimit, _numberFormat)
         _runningIndex += 1
         _outputRow(_runningIndex) = ListSamples.FormatNumberValue(_rowUpperLimit, _numberFormat)
         Select Case _runningIndex
            Case 4
               AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), _decimalPlaces, _outputRow(3), _decimalPlaces, _outputRow(4), _decimalPlaces, _heSection, "", 0)
            Case 5
               ' The index and position columns get 0 decimal places. Every numeric column gets
               ' _decimalPlaces.
               AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), _decimalPlaces, _outputRow(4), _decimalPlaces, _outputRow(5), _decimalPlaces, _heSection, "", 0)
            Case 6
               AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), _decimalPlaces, _outputRow(3), _decimalPlaces, _outputRow(4), _decimalPlaces, _outputRow(5), _decimalPlaces, _outputRow(6), _decimalPlaces, _heSection, "", 0)
            Case 7
               AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), _decimalPlaces, _outputRow(4), _decimalPlaces, _outputRow(5), _decimalPlaces, _outputRow(6), _decimalPlaces, _outputRow(7), _decimalPlaces, _heSection, "", 0)
         End Select
      Next
      ' Layout is applied to the whole section once, after all rows have been appended.
      AutoReportModule.ApplyKeepTogetherLayout(_heSection, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
   End Sub

   ''' <summary>
   ''' Each value is stored against that row's _seriesIndices entry. Item 1 gets residuals only for
   ''' observed rows, while items 2 to 4 get the prediction and limits for every row up to
   ''' _extendedCount.
   ''' </summary>
   Private Sub PrintRows()
      SetHeaders()
      ' SetHeaders reports a storage setup failure through _errorMessage, so a nonempty message
      ' stops the method before anything is stored.
      If _errorMessage <> "" Then
         Exit Sub
      End If
      If Not GlobalSettings.CurrentProcDataStorage.Active Then
         Exit Sub
      End If
      For _currentIndex = 1 To _extendedCount
         _rowPredictedValue = _predictedValues(_currentIndex)
         _rowLowerLimit = _lowerLimits(_currentIndex)
         _rowUpperLimit = _upperLimits(_currentIndex)
         ' Active items above 4 match no case and receive nothing.
         For _runningIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_runningIndex) Then
               Select Case _runningIndex
                  Case 1
                     If _currentIndex <= _validCount Then
                        ProcDataHelpers.StoreDouble(_residualVector(_currentIndex), _seriesIndices(_currentIndex), _runningIndex, 0)
                     End If
                  Case 2
                     ProcDataHelpers.StoreDouble(_rowPredictedValue, _seriesIndices(_currentIndex), _runningIndex, 0)
                  Case 3
                     ProcDataHelpers.StoreDouble(_rowLowerLimit, _seriesIndices(_currentIndex), _runningIndex, 0)
                  Case 4
                     ProcDataHelpers.StoreDouble(_rowUpperLimit, _seriesIndices(_currentIndex), _runningIndex, 0)
               End Select
            End If
         Next
      Next
   End Sub

   Private Sub SetHeaders()
      Dim headerLines(4) As String
      Dim subHeaderLines(4) As String
      ' The arrays run from 0 to 4, but only entries 2 to 4 of headerLines and entry 2 of
      ' subHeaderLines are filled. The rest stay Nothing.
      headerLines(2) = StringTable.ReadString(935388) & ProcDataHelpers.FormatValueLabel(0, 0, 0, _tableIndex)
      subHeaderLines(2) = StringTable.ReadString(935407) & ProcDataHelpers.FormatValueLabel(0, 0, 0, _tableIndex)
      headerLines(3) = StringTable.ReadString(935436)
      headerLines(4) = StringTable.ReadString(935471)
      With GlobalSettings.CurrentProcDataStorage
         .InitializeStorage(New Integer() {104, 105, 106, 107}, Nothing, 1, "", "", 108, 109, 110, 111, 112, 113, 114, 115, headerLines, subHeaderLines, Nothing, _panelObjects, "")
      End With
      ' The form error is copied into _errorMessage so that PrintRows can check it right after
      ' this call.
      If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
         _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
      End If
   End Sub

End Class
End Namespace
