' Reads the option values of a procedure's settings panel into instance fields, checks them, and
' builds the list of selected variables plus an optional text label column. It then runs the
' report steps in a fixed order: reset the document state, set up rulers, fill the title block,
' initialise, generate, and hand the output to the panel form. The step methods take no arguments,
' so they work from the fields set here. A run stops when _errorText is left non-empty, which
' shows it as a fatal message; runtime errors trapped by On Error show a generic message instead.
Namespace Reporting

    Partial Friend NotInheritable Class StatsReport
        Private _groupCountValue As Double
        Private _mergeCountRight As Double
        Private _iterationCount As Integer
        Private _leftCount As Double
        Private _rightCountPlusOne As Double
        Private _leftCountMinusOne As Double
        Private _weightRatio As Double()
        Private _dampingFactor As Double()
        Private _infinityValue As Single
        Private _breakParameters As Reporting2.BreakParmType
        Private _pendingText As String
        Private _sumMatrix As Double(,)
        Private _scaledMatrix As Double(,)
        Private _firstGroup As Integer
        Private _varIndex As Integer
        Private _secondGroup As Integer
        Private _groupOfCase As Integer
        Private _tempGroup As Integer
        Private _tempIndex As Integer
        Private _groupIndex As Integer
        Private _tempCounter As Integer
        Private _columnIndex As Integer
        Private _tempLimit As Integer
        Private _labelTexts As String()
        Private _stepCount As Integer
        Private _caseLabel As String
        Private _tableCells As Object(,)
        Private _tableColumnCount As Integer
        Private _tableRowCount As Integer
        Private _groupDistance As Double
        Private _pairDifference As Double
        ''' <summary>
        ''' Number of decimals for output, set in LoadPanelData to 0 when panel option 11 is 1 and
        ''' to 2 for any other value.
        ''' </summary>
        Private _decimalPlaces As Integer
        Private _candidateSum As Double
        Private _candidateDistance As Double
        Private _groupSumSquares As Double
        Private _caseDifference As Double
        Private _slopeCountB As Double
        Private _slopeCountA As Double
        Private _rankOrder As Integer()
        Private _clusterStdDev As Double
        Private _bestDistances As Double()
        Private _solveStatus As Integer
        Private _slopeValue As Double
        Private _unusedCounter As Integer
        Private _errorText As String
        Private _adjustedRSquare As Double
        Private _reportForm As ZENDEZO.PanelFrm
        Private _heOutput As Reporting2.HeType
        Private _loopIndex As Integer
        Private _widthPx As Integer
        Private _endIndex As Integer
        Private _currentIndex As Integer
        Private _scatPlotInput As Reporting2.ScatPlotInType
        Private _defaultEndIndex As Integer
        Private _markerSize As Integer
        Private _markerIndices As Integer()
        Private _groupCount As Integer
        Private _evaluationCount As Double
        Private _improvedFlag As Integer
        Private _activeFlags As Integer()
        Private _columnOffset As Integer
        Private _rowOffset As Integer
        Private _plotRowCount As Integer
        Private _exportFormat As Integer
        Private _labelColumn As Integer
        Private _firstVar As Integer
        Private _secondVar As Integer
        Private _iterationCount2 As Integer
        Private _legendOrder As Integer()
        Private _lineStyle As Integer
        Private _lastIndex As Integer
        Private _maxVarNo As Integer
        Private _maxSpread As Double
        Private _entryValues As Double()
        Private _maxPoints As Integer
        Private _maxValues As Double()
        Private _barCount As Integer
        Private _means As Double()
        Private _firstIndex As Integer
        Private _percentage As Double
        Private _countLimit As Double
        Private _entryWeights As Double()
        Private _entryLabels As Integer()
        Private _minValues As Double()
        Private _errorCode As Integer
        Private _gridOffset As Double
        Private _gradient As Double
        Private _matPrintMode As MatrixPrintHelpers.MatPrintType
        Private _assignedSegment As Integer()
        Private _centrePresentCount As Integer
        Private _presentCount As Integer
        Private _validCounts As Integer()
        Private _countMatrix As Integer(,)
        Private _categoryCounts As Integer()
        Private _clusterCount As Integer
        Private _currentModel As Integer
        Private _maxIterations As Integer
        Private _printCopies As Integer
        Private _baseRowCount As Integer
        Private _currentLevel As Integer
        Private _maxLevel As Integer
        Private _groupSizes2 As Integer()
        Private _predictorCount As Integer
        Private _responseIndex As Integer
        Private _recordCount As Integer
        Private _variableCount As Integer
        ''' <summary>
        ''' Highest slot of _valuesX: equal to _variableCount, or one more when a label column is
        ''' chosen, so that the label variable sits after the data variables.
        ''' </summary>
        Private _targetIndex As Integer
        Private _averageValue As Double
        Private _panelObjects As Reporting2.PanelObjType()
        Private _caseRecords As CrossTabHelpers.LayoutOptions2()
        Private _caseCount As Integer
        Private _rowValues As Object()
        Private _unusedGroupTotal As Integer
        Private _groupSizes As Integer()
        Private _convergenceFlag As Integer
        Private _inertiaTotal As Double
        Private _groupMeans As Double()
        Private _varOrder As Integer()
        Private _thresholdValue As Double
        Private _pageNumber As Integer
        Private _totalPages As Integer
        Private _caseIndex As Integer
        Private _rowGroup As Integer
        Private _groupNames As String()
        ''' <summary>
        ''' Case range; LoadPanelData sets it to the whole sheet, from 1 through the count of
        ''' non-empty rows.
        ''' </summary>
        Private _firstCase As Integer
        Private _lastCase As Integer
        Private _thresholdLimit As Double
        Private _messages As String()
        Private _reportType As Integer
        ''' <summary>
        ''' Declared with bounds 0 to 20, giving 21 ruler entries.
        ''' </summary>
        Private _rulers(20) As Reporting2.RulerType
        Private _bestModel As Integer
        Private _recordIndex As Integer
        Private _matchCount As Integer
        Private _residual As Double
        Private _sectionCount As Integer
        ''' <summary>
        ''' Declared with bounds 0 to 1, so two section entries exist before any ReDim.
        ''' </summary>
        Private _sectionList(1) As Reporting2.SectionListType
        Private _sectionIndex As Integer
        Private _sectionCount2 As Integer
        Private _sectionStart As Integer
        Private _sectionEnd As Integer
        Private _sectionWidth As Integer
        Private _sectionHeight As Integer
        Private _plotEnabled As Integer
        Private _sectionLimit As Integer
        Private _sectionStep As Integer
        Private _sectionLevel As Integer
        Private _scatterPlots As LegendStructures.ScatterPlotType()
        Private _plotTitle As String
        Private _scatPlotMaker As Reporting2.ScatPlotMakeType
        Private _sumSquaresX As Double()
        Private _sumSquaresY As Double()
        Private _deviation As Double
        Private _stdDevs As Double()
        Private _flagShort As Short
        Private _meanMatrix As Double(,)
        Private _expectedPoints As Double
        Private _crossMatrix As Double(,)
        Private _currentVar As Integer
        Private _factorOffset As Integer
        Private _factors As Factors.FactorType()
        Private _variableName As String
        Private _varInfo As AppEnums.VarInfoType
        Private _valuesX As Values.ValueType()
        Private _valuesY As Values.ValueType()
        Private _totalSum As Double
        Private _outputLabels As String()
        Private _withinSum As Double
        Private _degreesOfFreedom As Double
        Private _caseValue As Double
        Private _deviationX As Double
        Private _deviationY As Double
        Private _rawValues As Object()
        Private _currentText As String
        Private _dataValues As Object()
        Private _caseNumber As Double
        Private _caseSum As Double
        Private _variableLabels As String()
        Private _lookupValues As Object()
        Private _outputMessage As String
        Private _chiSquare As Double
        Private _dataRow As Double()
        Private _meanValue As Double
        Private _isComplete As Boolean

        ''' <summary>
        ''' Entry point for the report. procIndex selects the string table loaded into _messages,
        ''' panelObjects supplies the user's choices by fixed index (each read from element V(0)),
        ''' and panelForm receives the finished output. The panel array and the form are kept in
        ''' fields for the later steps.
        ''' </summary>
        Friend Sub LoadPanelData(ByRef procIndex As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
            Dim i As Integer
            _panelObjects = panelObjects
            _reportForm = panelForm
            PlotRenderer.InitializeSymbols(_scatPlotInput)
            AutoReportModule.InitRuler(_heOutput.TitleRuler)
            ' _rowValues gets slots 0 to 6 and _outputLabels slots 0 to 4 before any panel option
            ' is read.
            ReDim _rowValues(6)
            i = 1
            PlotRenderer.CreateScatterPlotGroups(i, _scatterPlots)
            ' The wait cursor stays on until one of the three exit paths below resets it to the
            ' default.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ReDim _outputLabels(4)
            StringTables2.LoadStringTable(procIndex, _messages)
            ' Error trapping starts here, so a failure in any call above this line is not routed
            ' to ErrorHandler.
            On Error GoTo ErrorHandler
            _meanValue = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
            ' Option 39 is converted to a number and passed to the random setup; a non-empty
            ' _errorText afterwards aborts the run.
            TextBuilder.InitializeRandom(_meanValue, _isComplete, _errorText)
            If _errorText <> "" Then GoTo ReportError
            _labelColumn = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
            ListSamples.LoadDefaultSizes(_factorOffset, 0)
            _firstIndex = CInt(SpecialFunctions.ToDouble2(_panelObjects(3).V(0)))
            _lastIndex = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
            ' The range ends are put in order, e.g. a first index of 10 and a last index of 3
            ' become 3 and 10.
            If _firstIndex > _lastIndex Then SpecialFunctions.Swap(_firstIndex, _lastIndex)
            _baseRowCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(4).V(0)))
            ' Clamps option 4 into the range: with a range of 3 to 10, a value of 12 becomes 10
            ' and a value of 1 becomes 3.
            If _baseRowCount < _firstIndex Then _baseRowCount = _firstIndex
            If _baseRowCount > _lastIndex Then _baseRowCount = _lastIndex
            _predictorCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
            _maxIterations = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
            _percentage = SpecialFunctions.ToDouble2(_panelObjects(8).V(0))
            ' The variables chosen in option 1 fill _factors and set _variableCount; if none are
            ' selected, the run stops with message 37.
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _variableCount, _factors)
            If _variableCount < 1 Then
                _errorText = _messages(37)
                GoTo ReportError
            End If
            _sectionHeight = CInt(_panelObjects(12).V(0))
            _sectionEnd = CInt(_panelObjects(13).V(0))
            _sectionWidth = CInt(_panelObjects(14).V(0))
            _sectionLevel = CInt(_panelObjects(15).V(0))
            _sectionStart = CInt(_panelObjects(16).V(0))
            _sectionIndex = CInt(_panelObjects(17).V(0))
            _sectionCount2 = CInt(_panelObjects(18).V(0))
            _plotEnabled = CInt(_panelObjects(20).V(0))
            _sectionStep = CInt(_panelObjects(41).V(0))
            ' _sectionLimit is only read when a label column is chosen; otherwise it keeps its
            ' previous value.
            If _labelColumn > 0 Then _sectionLimit = CInt(_panelObjects(42).V(0))
            _currentLevel = 0
            If _labelColumn > 0 Then _targetIndex = _variableCount + 1 Else _targetIndex = _variableCount
            ' Slot 0 of the labels holds message 3; the variables occupy slots 1 to
            ' _variableCount, matching _factors.
            ReDim _variableLabels(_variableCount)
            _variableLabels(0) = _messages(3)
            ReDim _valuesX(_targetIndex)
            _maxVarNo = 0
            ' Copies each selected variable into _valuesX and tracks the largest VarNo, e.g.
            ' variables 2, 7 and 4 give _maxVarNo 7.
            For _loopIndex = 1 To _variableCount
                _variableLabels(_loopIndex) = ProcDataHelpers.GetVarDisplayName(_factors(_loopIndex), _factorOffset, 0)
                _valuesX(_loopIndex) = _factors(_loopIndex).Var
                If _maxVarNo < _factors(_loopIndex).Var.VarNo Then _maxVarNo = _factors(_loopIndex).Var.VarNo
            Next _loopIndex
            ' The label column becomes an extra text-typed variable in the last slot and counts
            ' toward _maxVarNo. It takes the sheet's display format for that column only when that
            ' format is non-empty.
            If _labelColumn > 0 Then
                _valuesX(_targetIndex).InternalType = ZENDEZO.Enums._InternalType.Text
                _valuesX(_targetIndex).VarNo = _labelColumn
                If _maxVarNo < _labelColumn Then _maxVarNo = _labelColumn
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _labelColumn, _varInfo)
                If Len(_varInfo.Format) > 0 Then
                    _valuesX(_targetIndex).Format = _varInfo.Format
                    _valuesX(_targetIndex).formatflag = 1
                End If
            End If
            ChartHelpers.PollForCancel()
            ' Every non-empty row becomes part of the case range; _responseIndex holds that count.
            _responseIndex = ProcDataHelpers.GetNonEmptyRowCount()
            ChartHelpers.PollForCancel()
            _firstCase = 1
            _lastCase = _responseIndex
            _decimalPlaces = CInt(_panelObjects(11).V(0))
            If _decimalPlaces = 1 Then _decimalPlaces = 0 Else _decimalPlaces = 2
            ' The report steps run in this order, with PollForCancel called between them. After
            ' Initialize and after GenerateReport, a non-empty _errorText skips the remaining
            ' steps.
            AutoReportModule.ResetDocumentState(_heOutput)
            InitializeRulers()
            ChartHelpers.PollForCancel()
            FillTitleBlock()
            ChartHelpers.PollForCancel()
            Initialize()
            If Len(_errorText) > 0 Then GoTo ReportError
            ChartHelpers.PollForCancel()
            GenerateReport()
            If Len(_errorText) > 0 Then GoTo ReportError
            ChartHelpers.PollForCancel()
            _reportForm.BuildProcSettingsReport(1, _heOutput)
' This is the normal end and also where ErrorHandler resumes: it restores the output view and the
' default cursor.
Finish:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Runtime errors raised after the On Error line land here, show a generic message and resume at
' Finish.
ErrorHandler:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume Finish
' Validation failures land here: the default cursor is restored and _errorText is shown, after
' which the sub ends without passing through Finish.
ReportError:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_errorText)
        End Sub
    End Class

End Namespace
