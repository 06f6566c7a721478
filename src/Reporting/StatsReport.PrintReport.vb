' Builds the text report for a statistics run, with GenerateReport as the entry point. For each
' section switched on, GenerateReport writes a section-list entry and then calls a printer:
' RenderPageRange, PrintReport, RunRulerPass, or PrintSection with _reportType set first. The
' printers share class fields as state. _columnOffset and _iterationCount2 drive their row loops,
' _heOutput receives titles, headers and rows, and the notes box gets a progress line. After the
' sections, processed rows go to the shared process-data storage, and any error text from that
' step stops the run before pairs are plotted.
Namespace Reporting
Partial Friend NotInheritable Class StatsReport

    'Variables


    'Code
    Private Sub RenderPageRange()
        ' The notes box is read into a local, appended to, and then assigned back through the form
        ' property; the other printers repeat this pattern.
        Dim TempNotes As System.Windows.Forms.RichTextBox
        TempNotes = _reportForm.RichTextBox_Notes
        StyleMapper.AppendLine(TempNotes, _messages(2))
        _reportForm.RichTextBox_Notes = TempNotes
        ' Flag 3 prints the stored window _firstIndex.._lastIndex, and any other value prints from
        ' 1 to _defaultEndIndex. If the start exceeds the end, the loop body never runs, so no
        ' title or headers are written either.
        If _improvedFlag = 3 Then
            _markerSize = _firstIndex
            _endIndex = _lastIndex
        Else
            _markerSize = 1
            _endIndex = _defaultEndIndex
        End If
        _iterationCount2 = 0
        For _columnOffset = _markerSize To _endIndex
            ' _iterationCount2 is zero only on the first pass, so the title and the two header
            ' rows come before the first data row once per call.
            If _iterationCount2 = 0 Then
                If _improvedFlag = 2 Then
                    AutoReportModule.SetReportTitleOnly(_messages(2), 0, _heOutput)
                Else
                    AutoReportModule.SetReportTitleOnly(_messages(32), 0, _heOutput)
                End If
                AutoReportModule.Invoke(_messages(8), 0, _
                                          _messages(6), 0, _
                                          _messages(4), 0, _
                                          _messages(9), 0, _
                                          _heOutput)
                AutoReportModule.Invoke(_messages(3), 0, _
                                          _messages(7), 0, _
                                          _messages(5), 0, _
                                          _messages(58), 0, _
                                          _heOutput)
            End If
            _iterationCount2 = _iterationCount2 + 1

            If _improvedFlag = 2 Then
                ' Flag 2 lists group means, passing the position first and the _varOrder entry as
                ' the second value. Otherwise it lists entry weights labelled by _entryLabels. In
                ' both cases the bar text built with arguments 100 and 30 fills the last value
                ' cell.
                _pendingText = ListSamples.BuildScaleBar(_groupMeans(_columnOffset), 100, 30)
                AutoReportModule.AppendValues(_columnOffset, 0, CStr(_varOrder(_columnOffset)), _decimalPlaces, ListSamples.FormatNumberValue(_groupMeans(_columnOffset), StringTable.ReadString(933700)), _decimalPlaces, _pendingText, 0, _heOutput, "", 0)
            Else
                _pendingText = ListSamples.BuildScaleBar(_entryWeights(_columnOffset), 100, 30)
                AutoReportModule.AppendValues(CStr(_entryLabels(_columnOffset)), 0, _columnOffset, _decimalPlaces, ListSamples.FormatNumberValue(_entryWeights(_columnOffset), StringTable.ReadString(933700)), _decimalPlaces, _pendingText, 0, _heOutput, "", 0)
            End If
        Next _columnOffset
        ' Closes the table with the same keep-together layout arguments PrintReport uses, so both
        ' tables lay out alike.
        AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Prints one F-test row per variable 1.._variableCount. The title and two header rows are
    ''' written only before the first row, so they are skipped when _variableCount &lt; 1.
    ''' </summary>
    Private Sub PrintReport()
        Dim TempNotes As System.Windows.Forms.RichTextBox
        TempNotes = _reportForm.RichTextBox_Notes
        StyleMapper.AppendLine(TempNotes, _messages(22))
        _reportForm.RichTextBox_Notes = TempNotes
        ' Reset before the loop so the header block is printed again on every call.
        _iterationCount2 = 0
        ComputeSummaryTotals()
        For _columnOffset = 1 To _variableCount
            If _iterationCount2 = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(_messages(22), 0, _heOutput)
                AutoReportModule.ApplyRulerJustifications(_rulers(4), _heOutput)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, _messages(25), 0, _
                                _messages(27), 0, "", 0, _
                                _messages(57), 0, _
                                _heOutput)
                AutoReportModule.Invoke(_messages(13), 0, _
                                       _messages(23), 0, _messages(24), 0, _
                                       _messages(26), 0, _messages(26), 0, _messages(28), 0, _messages(29), 0, _
                                       _heOutput)
            End If
            _iterationCount2 = _iterationCount2 + 1
            ' Degrees of freedom: the numerator is _currentModel - 1, and the denominator is the
            ' variable's count in row 0 of _countMatrix minus _currentModel. For example,
            ' _currentModel 3 with count 23 gives 2 and 20.
            _slopeCountA = _currentModel - 1
            _slopeCountB = _countMatrix(0, _columnOffset) - _currentModel
            ' A fresh seven-slot array is made on each pass. When either degree of freedom is not
            ' positive its slots stay Nothing, so the row prints the label with empty cells. Slot
            ' 0 is never filled.
            _rowValues = New Object(6) {}
            If _slopeCountA > 0 And _slopeCountB > 0 Then
                If _slopeCountA > 0 Then
                    ' The numerator mean square is the difference of the two sums of squares over
                    ' the numerator degrees of freedom. With sums 100 and 60 and df 2, that is 40
                    ' / 2 = 20.
                    _gradient = (_sumSquaresY(_columnOffset) - _sumSquaresX(_columnOffset)) / (_currentModel - 1)
                Else
                    _gradient = 0
                End If
                If _slopeCountB > 0 Then
                    ' The denominator mean square is _sumSquaresX over the denominator degrees of
                    ' freedom: 60 / 20 = 3, so the ratio below is 20 / 3, about 6.67.
                    _gridOffset = _sumSquaresX(_columnOffset) / (_countMatrix(0, _columnOffset) - _currentModel)
                Else
                    _gridOffset = 0
                End If
                ' A denominator mean square of zero or less gives a ratio of 0 instead of a
                ' division.
                If _gridOffset > 0 Then
                    _slopeValue = _gradient / _gridOffset
                Else
                    _slopeValue = 0
                End If
                ' This is the upper-tail probability of the ratio under the F distribution with
                ' the two degrees of freedom. It is formatted with a different string-table format
                ' from the ratio.
                _adjustedRSquare = 1 - DistributionFunctions.FDistributionCdf(_slopeValue, _slopeCountA, _slopeCountB)
                _rowValues(1) = _slopeCountA
                _rowValues(2) = _slopeCountB
                _rowValues(3) = _gradient
                _rowValues(4) = _gridOffset
                _rowValues(5) = ListSamples.FormatNumberValue(_slopeValue, StringTable.ReadString(933700))
                _rowValues(6) = ListSamples.FormatNumberValue(_adjustedRSquare, StringTable.ReadString(917582))
            End If
            AutoReportModule.AppendValues(_variableLabels(_columnOffset), 0, _rowValues(1), _decimalPlaces, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _heOutput, "", 0)
        Next _columnOffset
        AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        ChartHelpers.PollForCancel()
    End Sub

    Private Sub FillTitleBlock()
        _heOutput.Ptt.Title = _messages(1)
        _heOutput.Ptt.Line2a = TextBuilder.FormatSeed(_meanValue, _isComplete, StringTable.ReadString(437982))
        _heOutput.Ptt.Line2b = ""
        _heOutput.Ptt.Line3a = ""
        _heOutput.Ptt.Line3b = ""
    End Sub

    Private Sub RunRulerPass()
        ' _reportType 4 is set and the matrix saved before the loop, so every PrintSection call in
        ' it runs with that type.
        _reportType = 4
        SaveMatrix()
        ' _barCount is a class field, so its current pass number is in place at each PrintSection
        ' call. If _baseRowCount is below 1, nothing prints.
        For _barCount = 1 To _baseRowCount
            PrintSection()
        Next
    End Sub

    Private Sub WriteFirstSectionTitle()
        ' Nothing is copied or synchronised when _currentLevel is zero or negative.
        If _currentLevel > 0 Then
            _heOutput.PictureSizeFlag = _scatPlotInput.PictureSizeFlag
            _heOutput.FirstSectionTitle = 1

            AutoReportModule.SyncState(_currentLevel, _messages(36), 36, 56, 10, _outputLabels, _sectionCount, _messages, _
                                      _rulers, _sectionList, _heOutput)
        End If
    End Sub

    Private Sub ExportProcessedRows()
        ConfigureProcessData()

        ' Storage setup may have set _errorText. The export stops here if it did, or if the shared
        ' process-data storage is not active.
        If _errorText <> "" Then
            Exit Sub
        End If
        If Not GlobalSettings.CurrentProcDataStorage.Active Then
            Exit Sub
        End If
        For _exportFormat = 1 To _caseCount
            ' Every 1000 cases, at 1000, 2000 and so on, the loop checks for cancel and writes the
            ' case number to the notes as progress.
            If _exportFormat Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _
                    StringTable.ReadString(570508) & CStr(_exportFormat))
            End If
            ' Each case's EndIndex and Offset are stored as integers, in case order.
            ProcDataHelpers.StoreInteger(_caseRecords(_exportFormat).EndIndex, _caseRecords(_exportFormat).Offset, 1, 0)
        Next _exportFormat
        ' The header is written only after all cases are stored.
        ProcDataHelpers.WriteReportHeader(_reportForm, _heOutput, "")
    End Sub

    Private Sub ConfigureProcessData()
        Dim captionList() As String
        ' Two slots are made so the caption sits at index 1; index 0 stays Nothing.
        captionList = New String(1) {}
        captionList(1) = StringTable.ReadString(945616)
        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {74}, Nothing, 1, "", "", 75, 76, _
                              77, 78, 79, 80, 81, 82, _
                              captionList, Nothing, Nothing, _panelObjects, "")
        ' Only a non-empty form error is copied. _errorText is not cleared here, so an earlier
        ' value also stops the export and the caller.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _errorText = GlobalSettings.CurrentProcDataStorage.FormError
        End If
    End Sub

    Private Sub GenerateReport()
        Dim TempNotes As System.Windows.Forms.RichTextBox
        Dim TempSection As Integer
        Dim TempOthers As Integer
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        TempNotes = _reportForm.RichTextBox_Notes
        StyleMapper.AppendLine(TempNotes, _messages(33))
        _reportForm.RichTextBox_Notes = TempNotes
        ' Each section flag is tested in turn and runs on its own, so several tables can appear in
        ' one report in this fixed order. Each table follows its section-list entry.
        If _sectionHeight Then
            TempSection = 50
            TempOthers = 32
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            ' _improvedFlag has to be set before RenderPageRange, because it picks the index
            ' range, the title and which arrays are listed.
            _improvedFlag = 3
            RenderPageRange()
        End If

        If _sectionEnd Then
            TempSection = 51
            TempOthers = 2
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            _improvedFlag = 2
            RenderPageRange()
        End If

        If _sectionWidth Then
            TempSection = 52
            TempOthers = 10
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            ' PrintSection depends on _reportType, so the type is set right before each call.
            _reportType = 1
            PrintSection()
        End If
        If _sectionLevel Then
            TempSection = 53
            TempOthers = 14
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            _reportType = 2
            PrintSection()
        End If
        If _sectionStart Then
            TempSection = 28
            TempOthers = 22
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            ' PrintReport is called without setting _reportType; it prints the F-test table
            ' itself.
            PrintReport()
        End If

        If _sectionIndex Then
            TempSection = 54
            TempOthers = 15
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            _reportType = 3
            PrintSection()
        End If

        If _sectionCount2 Then
            TempSection = 55
            TempOthers = 20
            AutoReportModule.WriteSectionList(TempSection, TempOthers, _sectionCount, _sectionList)

            RunRulerPass()
        End If

        'get raw data
        ExportProcessedRows()

        ' An error from the storage setup ends the run here, so pairs are not plotted and the
        ' first section title is not written.
        If Len(_errorText) > 0 Then
            Exit Sub
        End If
        ' Cancel is checked between the last long steps so a stop request takes effect before
        ' plotting and again before the title is synced.
        ChartHelpers.PollForCancel()
        PlotAllPairs()
        ChartHelpers.PollForCancel()
        WriteFirstSectionTitle()
        ChartHelpers.PollForCancel()


    End Sub

End Class
End Namespace
