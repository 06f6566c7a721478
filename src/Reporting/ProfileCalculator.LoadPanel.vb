' Reads an analysis's settings from fixed slots of a panel object array into class fields, then
' runs the calculation and report steps in a fixed order. The steps share their inputs and results
' through these fields, so the order of calls matters. Several steps report failure by setting
' _errorMessage, and LoadPanel checks that field after them and stops at Proc_Exit, which shows
' the message. Optional outputs run only when their flags are set.
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator

    'forms

    Friend Sub LoadPanel(ByRef columnIndex As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)


        _panelObjects = panelObjects

        ' The form reference is used again at the end for the report header and the settings
        ' report.
        _panelForm = panelForm

        AutoReportModule.InitRuler(_heSection.TitleRuler)
        ' The wait cursor is reset to the default on each of the three exits: Proc_End, Proc_Err
        ' and Proc_Exit.
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ReDim _formatStrings(1)
        ReDim _unitNames(4)

        ' Only runtime errors from here on reach Proc_Err, which shows a generic error and then
        ' resumes at Proc_End, so the output view is still restored.
        On Error GoTo Proc_Err

        Call StringTables2.LoadStringTable(columnIndex, _labelTable)

        _dimensionX = CInt(_panelObjects(32).V(0))
        _solveMode = CInt(_panelObjects(30).V(0))

        _logTransformFlag = CInt(_panelObjects(2).V(0))
        _arOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
        _differenceOrder = CInt(_panelObjects(6).V(0))
        _maOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))

        _seasonalArOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(8).V(0)))
        _seasonalDifferenceOrder = CInt(_panelObjects(9).V(0))
        _seasonalMaOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
        _removeMeanFlag = CInt(_panelObjects(3).V(0))
        _removeTrendFlag = CInt(_panelObjects(4).V(0))

        ' When all three seasonal orders are zero, slots 11 and 12 are never read and the seasonal
        ' fields are zeroed; otherwise the seasonal period equals the seasons per cycle.
        If _seasonalArOrder + _seasonalDifferenceOrder + _seasonalMaOrder = 0 Then
            _seasonsPerCycle = 0
            _seasonalPeriod = 0
            _firstSeasonNumber = 0
        Else
            _seasonsPerCycle = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
            _seasonalPeriod = _seasonsPerCycle
            _firstSeasonNumber = CInt(SpecialFunctions.ToDouble2(_panelObjects(12).V(0)))
        End If

        _firstCycleNumber = CInt(SpecialFunctions.ToDouble2(_panelObjects(13).V(0)))
        _forecastCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(18).V(0)))
        _maxIterations = CInt(SpecialFunctions.ToDouble2(_panelObjects(14).V(0)))
        _relativeTolerance = SpecialFunctions.ToDouble2(_panelObjects(15).V(0))
        _stepSizeAdjust = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))
        _rawRatio = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))

        _selectionIndex = CInt(_panelObjects(20).V(0))
        _selectionCode = CInt(_panelObjects(43).V(0))
        _outputMode = CInt(_panelObjects(17).V(0))
        _steelIndex = CInt(_panelObjects(44).V(0))
        _ringCount = CInt(_panelObjects(45).V(0))
        _tierCount = CInt(_panelObjects(46).V(0))
        _patternIndex = CInt(_panelObjects(47).V(0))
        _cellIndex = CInt(_panelObjects(48).V(0))

        ListSamples.LoadDefaultSizes(_layerCount, 0)

        Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _indexOffset, _factorTable)

        _tableIndex = _factorTable(1).Var.VarNo
        _prefixText = ProcDataHelpers.GetVarDisplayName(_factorTable(1), _layerCount, 0)
        ' _suffixText keeps the plain display name before the log, trend or mean texts are added
        ' to _prefixText.
        _suffixText = _prefixText

        ' With the log flag set, the name is wrapped between two table strings.
        If _logTransformFlag = 1 Then _prefixText = StringTable.ReadString(933424) & _prefixText & StringTable.ReadString(37224)
        ' The remove-trend flag wins over the remove-mean flag; at most one of the two texts is appended.
        If _removeTrendFlag = 1 Then
            _prefixText &= StringTable.ReadString(933437)
        ElseIf _removeMeanFlag = 1 Then
            _prefixText &= StringTable.ReadString(933450)
        End If

        ChartHelpers.PollForCancel()
        ChartHelpers.PollForCancel()

        ReDim _valueTable(_indexOffset)
        _valueTable(1) = _factorTable(1).Var
        _markedCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' The sample count is the last filled row of the analysed variable within the non-empty
        ' rows, and the valid count starts equal to it.
        _sampleCount = ProcDataHelpers.FindLastFilledRow(_tableIndex, _markedCount)
        _validCount = _sampleCount
        _decimalPlaces = CInt(_panelObjects(50).V(0))
        ' A setting of 1 gives 0 decimal places and any other value gives 2; for example, 0 in
        ' slot 50 gives 2.
        If _decimalPlaces = 1 Then _decimalPlaces = 0 Else _decimalPlaces = 2

        _labelOffset = CInt(_panelObjects(78).V(0))
        ' Offset 0 picks one of two table formats by decimal places, and 1 gives ten '#' plus a
        ' table string. A larger offset appends offset minus 1 zeros, so 3 gives ten '#', the
        ' string, then "00".
        Select Case _labelOffset
            Case 0
                If _decimalPlaces = 2 Then
                    _numberFormat = StringTable.ReadString(181898)
                Else
                    _numberFormat = StringTable.ReadString(2885)
                End If
            Case 1
                _numberFormat = New String("#"c, 10) & StringTable.ReadString(5922)
            Case Else
                _numberFormat = New String("#"c, 10) & StringTable.ReadString(260363) & New String("0"c, _labelOffset - 1)
        End Select

        ' The document state is reset before the rulers and titles are built into it.
        AutoReportModule.ResetDocumentState(_heSection)
        PopulateRulers()
        PrepareReportTitles()

        ChartHelpers.PollForCancel()

        BuildInterpolatedSeries()

        If Len(_errorMessage) > 0 Then GoTo Proc_Exit

        ChartHelpers.PollForCancel()

        ' With fewer than 5 data rows, the run stops before the trend and the fitting.
        If _dataRowCount < 5 Then
            _errorMessage = StringTable.ReadString(848591)
            GoTo Proc_Exit
        End If

        Call ComputeLinearTrend()
        ChartHelpers.PollForCancel()

        Call ComputeResiduals()
        ChartHelpers.PollForCancel()

        Call Solve()
        If Len(_errorMessage) > 0 Then GoTo Proc_Exit

        ChartHelpers.PollForCancel()

        Call InitializeIterationArrays()
        If Len(_errorMessage) > 0 Then GoTo Proc_Exit

        ChartHelpers.PollForCancel()

        ' Two flags must equal 1 exactly, while the Integer flags tested bare below count as true
        ' for any nonzero value.
        If _selectionIndex = 1 Then Call WritePageTable()
        Call WriteResultsReport()
        ChartHelpers.PollForCancel()

        Call WriteResultTable()
        ChartHelpers.PollForCancel()

        If _selectionCode = 1 Then
            Call ConfigureMatrixPrint()
        End If

        ChartHelpers.PollForCancel()

        Call SolveStructure()
        If Len(_errorMessage) > 0 Then GoTo Proc_Exit

        ChartHelpers.PollForCancel()

        Call ComputeAutocorrelations()

        ChartHelpers.PollForCancel()

        If _outputMode Then Call WriteSummaryTable()

        ChartHelpers.PollForCancel()

        Call PrintRows()
        If Len(_errorMessage) > 0 Then GoTo Proc_Exit

        ChartHelpers.PollForCancel()

        If _steelIndex Then
            Call AdjustResponse()
            If Len(_errorMessage) > 0 Then GoTo Proc_Exit
        End If

        ChartHelpers.PollForCancel()

        ' No error check follows the nonlinear fit or the report after it.
        Call FitNonlinearModel()
        If _ringCount Then
            Call WriteReport()
        End If

        If _tierCount Then
            Call ComputeRanges()
            If Len(_errorMessage) > 0 Then GoTo Proc_Exit
            ChartHelpers.PollForCancel()
            WriteRangeTable()
            ChartHelpers.PollForCancel()
        End If

        If _patternIndex Then
            Call WriteSummaryReport()
        End If

        ChartHelpers.PollForCancel()

        ' The header and the settings report are written only after all analysis output.
        ProcDataHelpers.WriteReportHeader(_panelForm, _heSection, "")
        ChartHelpers.PollForCancel()

        _panelForm.BuildProcSettingsReport(1, _heSection)

' Normal completion and the Resume from Proc_Err both land here.
Proc_End:
        Call AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default

        Exit Sub
Proc_Err:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume Proc_End
' This path resets the cursor and shows _errorMessage, then leaves without passing through
' Proc_End.
Proc_Exit:
        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub
    ''' <summary>
    ''' Stores the message in _errorMessage without showing it; LoadPanel's checks of that field
    ''' send it to Proc_Exit for display.
    ''' </summary>
    Private Sub ShowLoadError()
        _errorMessage = StringTable.ReadString(933461)
    End Sub

End Class
End Namespace
