' Builds one complete report for a single procedure run: it reads settings from the panel objects,
' checks the tuning values, fits the model and writes the report text, then draws optional plots
' and attaches them as report sections. Everything passes through class fields shared by the
' partial class, so each helper reads what earlier steps left behind. For that reason the order of
' calls CountObservations, InitializeBounds, SolveLeastSquares, BuildModelStrings, ClampToBounds,
' RunIterations, then the report writers must stay as it is. A runtime error goes to ErrorHandler
' and a settings failure goes to ValidationError. Both end at CloseUp, which restores the output
' view and the cursor.
Imports ZENDEZO.Enums
Namespace Reporting
Partial Friend NotInheritable Class ParameterOptimizer
    ''' <summary>
    ''' The ByRef panel arrays and form are copied into fields so the other partial-class methods
    ''' can reach them without parameters.
    ''' </summary>
    Friend Sub BuildPlotPanel(ByRef procedureId As Integer, ByRef panelItems() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        _panelObjects = panelItems
        _outputPanel = panelForm
        AutoReportModule.InitRuler(_reportWriter.TitleRuler)
        PlotRoutines.InitPlotParms(_plotParams)
        ' The wait cursor is reset to the default on every exit path: CloseUp, ErrorHandler and
        ' ValidationError.
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        _plotParams.RootType = 52
        Dim secondPlotId As Integer
        Dim solver As GolombSolver
        Dim firstPlotId As Integer
        Dim sortedIndex() As Integer
        Dim plotCount As Integer
        Dim plotValues() As Double
        Dim plotTitle As String
        Dim obsIndex As Integer
        Dim sortPos As Integer
        Dim residIndex() As Integer
        Dim residCount As Integer
        Dim residValues() As Double
        Dim residTitle As String
        Dim residObs As Integer
        Dim residPos As Integer
        PlotRenderer.CreateScatterPlotGroups(2, _scatterPlots)
        _tolerance = 1.192093E-07
        ' _valueTypes is redimensioned again to 5 slots before the X-variable loop, so its size
        ' here does not carry forward.
        ReDim _numericRow(GlobalSettings.FirstRowIndex)
        ReDim _valueTypes(GlobalSettings.FirstRowIndex)
        ' Labels 1 to 7 are indexed by transform number, which is the panel value plus one. A
        ' panel value of 2 gives transform 3 and picks _outputLabels(3).
        _outputLabels(1) = StringTable.ReadString(951178)
        _outputLabels(2) = StringTable.ReadString(951193)
        _outputLabels(3) = StringTable.ReadString(951200)
        _outputLabels(4) = StringTable.ReadString(951219)
        _outputLabels(5) = StringTable.ReadString(951230)
        _outputLabels(6) = StringTable.ReadString(4258)
        _outputLabels(7) = StringTable.ReadString(951245)

        ' Only the statements from here on are routed to ErrorHandler on a runtime error.
        On Error GoTo ErrorHandler
        StringTables2.LoadStringTable(procedureId, _uiLabels)
        ' A panel value of 1 means no decimals. Any other value, including 0, gives 2 decimals.
        _printDecimals = CInt(_panelObjects(53).V(0))
        If _printDecimals = 1 Then
            _printDecimals = 0
        Else
            _printDecimals = 2
        End If

        '*******YVar
        Me._varIndex = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0)) 'YVar
        ListSamples.LoadDefaultSizes(_sampleSize, 0)
        _plotParams.LabY = ProcDataHelpers.FormatValueLabel(_sampleSize, 0, 0, _varIndex)
        _plotParams.YTransNo = CInt(_panelObjects(2).V(0) + 1)
        _plotParams.LabTranY = ListSamples.ReplaceWithMode(0, _outputLabels(_plotParams.YTransNo), StringTable.ReadString(4258), _plotParams.LabY)
        '*******XVar
        _maxObs = 0
        ReDim _valueTypes(5)
        For _loopIndex = 1 To 5
            ' The panel index for slot k comes from characters 2k-1 and 2k of a string-table
            ' entry. For slot 3 that is characters 5 and 6.
            _termOrder(_loopIndex) = SpecParser.ParseSingleIndex(0, _panelObjects(CInt(Val(Mid(StringTable.ReadString(954439), _loopIndex * 2 - 1, 2)))).V(0))
            ' Only positive variable numbers count. They are packed into positions 1.._maxObs, so
            ' if slots 1 and 3 are set, _maxObs ends at 2.
            If _termOrder(_loopIndex) > 0 Then
                _maxObs = _maxObs + 1
                _termPermutation(_maxObs) = _termOrder(_loopIndex)
                _valueTypes(_maxObs).VarNo = _termOrder(_loopIndex)
                ' The transform numbers and labels stay indexed by the original slot, not by the
                ' packed position, so later plot code can look them up by slot.
                _plotParams.Xtransnos(_loopIndex) = CInt(_panelObjects(CInt(Val(Mid(StringTable.ReadString(954460), _loopIndex * 2 - 1, 2)))).V(0) + 1)
                _plotParams.LabXs(_loopIndex) = ProcDataHelpers.FormatValueLabel(_sampleSize, 0, 0, _termOrder(_loopIndex))
                _plotParams.LabTranXs(_loopIndex) = ListSamples.ReplaceWithMode(0, _outputLabels(_plotParams.Xtransnos(_loopIndex)), StringTable.ReadString(4258), _plotParams.LabXs(_loopIndex))
            End If
        Next
        '*******lSLOPE
        ReDim _labelMatrix(3, 1)
        ReDim _termLabels(3, 1)
        _labelMatrix(1, 1) = CStr(_panelObjects(13).V(0))
        _termLabels(1, 1) = CStr(_panelObjects(14).V(0))
        _lowIndex = CInt(_panelObjects(11).V(0))
        _plotParams.Azero = SpecialFunctions.ToDouble2(_panelObjects(15).V(0))
        _plotParams.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0))
        ' Alpha must lie strictly between 0 and 1. For example, 1.5 or 0 falls back to 0.05.
        If _plotParams.Alpha >= 1.0# Then _plotParams.Alpha = 0.05
        If _plotParams.Alpha <= 0 Then _plotParams.Alpha = 0.05
        _convergenceTol = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
        _shrinkFactor = SpecialFunctions.ToDouble2(_panelObjects(47).V(0))
        _decayFactor = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
        _ridgeLambda = SpecialFunctions.ToDouble2(_panelObjects(49).V(0))
        ' The tolerance, decay and shrink factors must each lie within 1e-9 to 1000, and the ridge
        ' value within 0 to 100. Any breach sets its own message and stops the run.
        If _convergenceTol < 0.000000001 Or _convergenceTol > 1000.0# Then
            _errorMessage = GlobalSettings.UpdateMessages(578)
            GoTo ValidationError
        End If
        If _decayFactor < 0.000000001 Or _decayFactor > 1000.0# Then
            _errorMessage = GlobalSettings.UpdateMessages(579)
            GoTo ValidationError
        End If
        If _shrinkFactor < 0.000000001 Or _shrinkFactor > 1000.0# Then
            _errorMessage = GlobalSettings.UpdateMessages(580)
            GoTo ValidationError
        End If
        If _ridgeLambda < 0 Or _ridgeLambda > 100.0# Then
            _errorMessage = GlobalSettings.UpdateMessages(581)
            GoTo ValidationError
        End If
        _maxPasses = CInt(SpecialFunctions.ToDouble2(_panelObjects(50).V(0)))
        _verboseFlag = CInt(_panelObjects(56).V(0))
        _iterCount = CInt(_panelObjects(57).V(0))
        _countF = CInt(_panelObjects(58).V(0))
        ChartHelpers.PollForCancel() 'Check STOP key
        _countB = CInt(_panelObjects(89).V(0))
        _countC = CInt(_panelObjects(90).V(0))
        _countD = CInt(_panelObjects(87).V(0))
        _countE = CInt(_panelObjects(88).V(0))
        _plotParams.NumFpts = CInt(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))
        ' Transform number 6 (panel value 5) turns off the residual plot and the transformed
        ' scatter plots, whatever the panel asked for.
        If (_plotParams.YTransNo = 6) Then
            _countC = 0
            _countE = 0
            _countA = 0
        End If
        ChartHelpers.PollForCancel() 'Check STOP key
        _maxTerms = 75 'Max Number of Independent Variables
        ' A fresh solver parses each list. The first list fills _signMatrix and _firstTermCount,
        ' the second fills _termCodes and _secondTermCount. A non-empty _errorMessage from either
        ' parse ends the run.
        solver = New GolombSolver()
        'L, N, U, Pstr, XVar, LabX, TransX, ParmsX, Err$
        solver.ParseTermList(_maxTerms, 1, 1, _termOrder, _labelMatrix, StringTable.ReadString(839065), _firstTermCount, _signMatrix, _errorMessage)
        If _errorMessage > "" Then GoTo ValidationError
        solver = New GolombSolver()
        'L, N, U, Pstr, XVar, LabX, TransX, ParmsX, Err$
        solver.ParseTermList(_maxTerms, 1, 1, _termOrder, _termLabels, StringTable.ReadString(839065), _secondTermCount, _termCodes, _errorMessage)
        If _errorMessage > "" Then GoTo ValidationError
        _totalTermCount = _firstTermCount + _secondTermCount
        ' The combined count is checked, so 40 plus 36 terms (76) fails even though each list
        ' alone fits under 75.
        If _totalTermCount > _maxTerms Then
            _errorMessage = StringTable.ReadString(954481) + CStr(_maxTerms) 'Too many Independent Variables; Max = 
            GoTo ValidationError
        End If
        ' Columns 1.._firstTermCount hold the first list's rows 1-4 unchanged, and their row 0 stays 0
        ' after ReDim. The next _secondTermCount columns hold the negated second list, with row 0 set to
        ' -1. With 2 and 3 terms, columns 3-5 carry the -1 marker.
        ReDim _termExponents(4, _totalTermCount)
        For _loopIndex = 1 To 4
            For _columnCursor = 1 To _firstTermCount
                _termExponents(_loopIndex, _columnCursor) = _signMatrix(_loopIndex, _columnCursor)
            Next _columnCursor
        Next _loopIndex
        For _loopIndex = 1 To 4
            For _columnCursor = 1 To _secondTermCount
                ' _previousColumn is the destination column, shifted past the first list's
                ' columns.
                _previousColumn = _columnCursor + _firstTermCount
                _termExponents(_loopIndex, _previousColumn) = -_termCodes(_loopIndex, _columnCursor)
                _termExponents(0, _previousColumn) = -1
            Next _columnCursor
        Next _loopIndex
        ' Both source matrices are released once they have been copied into _termExponents.
        _termCodes = Nothing
        _signMatrix = Nothing
        ' One parameter is added beyond the term count, so 5 terms give NumParms 6.
        _plotParams.NumParms = _totalTermCount + 1
        ' The observation arrays below are sized from _plotParams.NumObs as it stands after this
        ' call.
        CountObservations() 'ExFrmFpts
        If Len(_errorMessage) > 0 Then GoTo ValidationError
        ChartHelpers.PollForCancel() 'Check STOP key
        ReDim _solutionVector(_plotParams.NumParms)
        ReDim _deltaVector(_plotParams.NumParms)
        ReDim _weightVector(_plotParams.NumParms)
        ReDim _oldSolution(_plotParams.NumParms)
        ReDim _upperLimit(_plotParams.NumParms)
        ReDim _paramLabels(_plotParams.NumParms)
        ReDim _termCodeStrings(_plotParams.NumParms)
        ReDim _responseVector(_plotParams.NumObs)
        ReDim _upperBounds(_plotParams.NumObs)
        InitializeBounds() 'FillX
        If Len(_errorMessage) > 0 Then GoTo ValidationError
        ChartHelpers.PollForCancel() 'Check STOP key
        SolveLeastSquares() 'ForwardSwitch
        If Len(_errorMessage) > 0 Then GoTo ValidationError
        ChartHelpers.PollForCancel() 'Check STOP key
        BuildModelStrings() 'ForwardPass
        '*******Report
        ChartHelpers.PollForCancel() 'Check STOP key
        ' The loop runs from the top down, so each slot is read before it is overwritten. Every
        ' value moves up one slot and is negated when its source column is flagged in row 0. With
        ' 2 plus 3 terms, source columns 3 to 5 are flagged, so new slots 4 to 6 change sign, and
        ' slot 0 is then cleared.
        For _loopIndex = _plotParams.NumParms To 1 Step -1
            _solutionVector(_loopIndex) = _solutionVector(_loopIndex - 1)
            If _termExponents(0, _loopIndex - 1) <> 0 Then _solutionVector(_loopIndex) = -_solutionVector(_loopIndex)
        Next _loopIndex
        _solutionVector(0) = 0.0#
        AutoReportModule.ResetDocumentState(_reportWriter) 'PTToText
        LoadKnownRulers() 'DataDefToText
        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        _reportWriter.Ptt.Title = _uiLabels(1)
        _reportWriter.Ptt.Line1a = _uiLabels(16)
        _reportWriter.Ptt.Line1b = ProcDataHelpers.FormatValueLabel(_sampleSize, 0, 0, _varIndex)
        _reportCounter = 0
        ' _termIndex is the smaller of NumParms and 3. NumParms 2 gives 2, and NumParms 6 gives 3.
        If _plotParams.NumParms < 3 Then
            _termIndex = _plotParams.NumParms
        Else
            _termIndex = 3
        End If
        WriteTitle() 'StepTableHeadings
        ' _initialStep is reset before ClampToBounds and RunIterations use it.
        _initialStep = 0
        ClampToBounds() 'TtestStep
        RunIterations() 'Bestpts
        ' RunIterations can report a failure through _errorMessage, which stops the run before the
        ' statistics and report steps.
        If Len(_errorMessage) > 0 Then GoTo ValidationError
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        ChartHelpers.PollForCancel() 'Check STOP key
        ' The statistics are computed from the fitted arrays before any of the text writers below
        ' use them.
        FitRoutines.ComputePlotStatistics(_plotParams, _covarianceMatrix, _hessianMatrix, _prevSolution, _gradientVector, _weightVector, _normalMatrix, _directionVector) 'Seq0_rSeq
        BuildModelLabels() 'DataToText
        ChartHelpers.PollForCancel() 'Check STOP key
        WriteReport() 'SeqToText
        ChartHelpers.PollForCancel() 'Check STOP key
        WriteCoefficientTable() 'RsToText
        ChartHelpers.PollForCancel() 'Check STOP key
        WriteResultTable() 'FastToText
        ChartHelpers.PollForCancel() 'Check STOP key
        PrintResults() 'AspToText
        If Len(_errorMessage) > 0 Then GoTo ValidationError
        ChartHelpers.PollForCancel() 'Check STOP key
        ' Slot 1 collects the probability plots and slot 2 collects the scatter plots. Each slot
        ' later becomes its own report section.
        _plotParams.AllocateWmfNames(2)
        ' Values equal to -1.7E+308 are left out, so plotCount can be below NumObs. For example,
        ' 10 observations with 2 such values plot 8 points.
        If _countB Then 'EScatter
            If _plotParams.NumObs > 0 Then
                plotTitle = StringTable.ReadString(566612) & _plotParams.LabY
                ReDim sortedIndex(_plotParams.NumObs)
                ArraySorter.ArgSortDoubles(_plotParams.NumObs, _upperBounds, sortedIndex)
                plotCount = 0
                ReDim plotValues(_plotParams.NumObs)
                For sortPos = 1 To _plotParams.NumObs
                    obsIndex = sortedIndex(sortPos)
                    If _upperBounds(obsIndex) <> -1.7E+308 Then
                        plotCount = plotCount + 1
                        plotValues(plotCount) = _upperBounds(obsIndex)
                    End If
                Next sortPos
                _plotParams.IdWmf = 1
                With _plotParams.Wmf(_plotParams.IdWmf)
                    PlotRenderer2.ShowProbPlot(_panelObjects(73), _panelObjects(74), _sampleSize, .NumPlots, .WmfName, plotCount, plotValues, plotTitle, _outputPanel, 1, 0, 0)
                End With
            End If
        End If
        ChartHelpers.PollForCancel() 'Check STOP key
        ' This mirrors the block above, but uses _responseVector, the transformed Y label and
        ' panel objects 105 and 106. It draws into the same slot 1.
        If _countC Then 'TResidPlot
            If _plotParams.NumObs > 0 Then
                residTitle = StringTable.ReadString(566612) & _plotParams.LabTranY
                ReDim residIndex(_plotParams.NumObs)
                ArraySorter.ArgSortDoubles(_plotParams.NumObs, _responseVector, residIndex)
                residCount = 0
                ReDim residValues(_plotParams.NumObs)
                For residPos = 1 To _plotParams.NumObs
                    residObs = residIndex(residPos)
                    If _responseVector(residObs) <> -1.7E+308 Then
                        residCount = residCount + 1
                        residValues(residCount) = _responseVector(residObs)
                    End If
                Next residPos
                _plotParams.IdWmf = 1
                With _plotParams.Wmf(_plotParams.IdWmf)
                    PlotRenderer2.ShowProbPlot(_panelObjects(105), _panelObjects(106), _sampleSize, .NumPlots, .WmfName, residCount, residValues, residTitle, _outputPanel, 1, 0, 0)
                End With
            End If
        End If
        ChartHelpers.PollForCancel() 'Check STOP key
        ' One scatter plot is drawn per X slot 1 to 4 with a non-zero variable, each slot using a
        ' fixed pair of data arrays. The Y label becomes the fifth X label, and YVar is saved in
        ' _maxIndex and restored on every pass.
        If _countD Then
            firstPlotId = 71
            secondPlotId = 72
            _plotParams.DataType = 1
            _plotParams.InSp.Offset = 90
            _plotParams.LabY = _plotParams.LabXs(5)
            For _dataColumnCount = 1 To 4
                _maxIndex = _plotParams.YVar
                _plotParams.YVar = _varIndex
                If _termOrder(_dataColumnCount) > 0 Then
                    _plotParams.XVar = _termOrder(_dataColumnCount)
                    _plotParams.LabX = _plotParams.LabXs(_dataColumnCount)
                    _plotParams.IdWmf = 2
                    With _plotParams.Wmf(_plotParams.IdWmf)
                        Select Case _dataColumnCount
                            Case 1
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _xPlusVector, _xValues, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                            Case 2
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _zValues, _yValues, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                            Case 3
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _xPowers, _xSquares, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                            Case 4
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _zRowValues, _yPowers, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                        End Select
                    End With
                End If
                _plotParams.YVar = _maxIndex
            Next _dataColumnCount
        End If
        ChartHelpers.PollForCancel() 'Check STOP key
        ' This is the transformed counterpart of the block above: DataType 2, plot ids 101 and
        ' 102, and transformed labels. YVar is left untouched here.
        If _countE Then 'TranPlot
            firstPlotId = 101
            secondPlotId = 102
            _plotParams.DataType = 2
            _plotParams.InSp.Offset = 90
            _plotParams.LabTranY = _plotParams.LabTranXs(5)
            For _dataColumnCount = 1 To 4
                If _termOrder(_dataColumnCount) > 0 Then
                    _plotParams.XVar = _termOrder(_dataColumnCount)
                    _plotParams.LabTranX = _plotParams.LabTranXs(_dataColumnCount)
                    _plotParams.IdWmf = 2
                    With _plotParams.Wmf(_plotParams.IdWmf)
                        Select Case _dataColumnCount
                            Case 1
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _xPlusVector, _xValues, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                            Case 2
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _zValues, _yValues, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                            Case 3
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _xPowers, _xSquares, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                            Case 4
                                PlotRoutines.PrepareScatterPlot(2, firstPlotId, secondPlotId, _sampleSize, .NumPlots, _zRowValues, _yPowers, _upperBounds, _responseVector, .WmfName, _plotParams, _panelObjects, _outputPanel)
                        End Select
                    End With
                End If
            Next _dataColumnCount
        End If
        ChartHelpers.PollForCancel() 'Check STOP key
        ' Each slot that received at least one plot is added as a separate report section, and a
        ' slot with no plots adds nothing.
        If _plotParams.Wmf(1).NumPlots > 0 Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_plotParams.Wmf(1).NumPlots, StringTable.ReadString(951017), 17, 18, 8, _plotParams.Wmf(1).WmfName, _sectionCount, _uiLabels, _rulers, _sections, _reportWriter)
        End If
        If _plotParams.Wmf(2).NumPlots > 0 Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_plotParams.Wmf(2).NumPlots, StringTable.ReadString(950935), 17, 18, 8, _plotParams.Wmf(2).WmfName, _sectionCount, _uiLabels, _rulers, _sections, _reportWriter)
        End If
        ChartHelpers.PollForCancel() 'Check STOP key
        ' The procedure-settings report is written last, after all result and plot sections.
        _outputPanel.BuildProcSettingsReport(1, _reportWriter)
' All exits meet here, so the output view is restored however the run ended.
CloseUp:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' Resume CloseUp clears the pending runtime error before the common cleanup runs.
ErrorHandler:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume CloseUp
' Validation failures show the specific _errorMessage, then jump to the same cleanup.
ValidationError:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_errorMessage)
        GoTo CloseUp
    End Sub
End Class
End Namespace
