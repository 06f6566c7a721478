' Reads the analysis settings from the panel controls into the analyzer's shared fields, then runs
' the whole report. First it reads formats, the distribution choice, convergence limits and
' confidence level. Next it gathers the chosen variables into one ordered factor list. Then it
' computes the row statistics, fits the censored regression and builds the report sections. Stages
' run in a fixed order because later ones read fields set by earlier ones. Runtime errors go to
' the generic error handler, while setup problems go to a fatal message with their own text.
Namespace Reporting
Partial Friend NotInheritable Class LifeDataAnalyzer

    ''' <summary>
    ''' Keeps the panel array and form in fields so that the helper methods called later can read
    ''' them without parameters.
    ''' </summary>
    Friend Sub LoadParameters(ByRef Cnt As Integer, ByRef PanelObjects() As Reporting2.PanelObjType, ByRef PF As ZENDEZO.PanelFrm)
        _panelObjects = PanelObjects
        _panelForm = PF

        AutoReportModule.InitRuler(_reportDocument.TitleRuler)
        LabelSetup.InitializeLinePlotParms(_linePlotParms)

        ReDim _reportRowValues(6)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        _plotTitles = New String(2) {}
        _tableTitles = New String(2) {}
        ' From here on, any runtime error jumps to L1. L1 restores the cursor, shows a generic
        ' error and resumes at L0, so the output view is still restored.
        On Error GoTo L1
        StringTables2.LoadStringTable(Cnt, _messageTable)

        '        Get Percentiles
        _regressionResults.NumPercentiles = SeriesModule.BuildSequence(1, CStr(_panelObjects(10).V(0)), _regressionResults.Percentiles, 1.0E-300, 100.0#)
        ' BuildSequence parses the panel 10 text into values bounded by 1.0E-300 and 100. This
        ' loop turns those percentages into fractions, for example 50 becomes 0.5.
        For _varIndex = 1 To _regressionResults.NumPercentiles
            _regressionResults.Percentiles(_varIndex) /= 100.0#
        Next _varIndex

        ListSamples.AppendPanelPadding(173, _panelObjects, _probabilityFormat)
        ListSamples.AppendPanelPadding(18, _panelObjects, _numberFormat)
        ListSamples.AppendPanelPadding(128, _panelObjects, _unusedFormatA)

        ' Panel 160 selects the distribution code and log flag, for example choice 4 gives
        ' distribution 1 with LogFlag 2. A value outside 0 to 7 matches no case, so both fields
        ' keep whatever they held before.
        _varIndex = CInt(_panelObjects(160).V(0))
        Select Case _varIndex
            Case 0
                _regressionResults.distribution = 4
                _regressionResults.LogFlag = 1
            Case 1
                _regressionResults.distribution = 5
                _regressionResults.LogFlag = 0
            Case 2
                _regressionResults.distribution = 7
                _regressionResults.LogFlag = 0
            Case 3
                _regressionResults.distribution = 6
                _regressionResults.LogFlag = 1
            Case 4
                _regressionResults.distribution = 1
                _regressionResults.LogFlag = 2
            Case 5
                _regressionResults.distribution = 2
                _regressionResults.LogFlag = 1
            Case 6
                _regressionResults.distribution = 3
                _regressionResults.LogFlag = 0
            Case 7
                _regressionResults.distribution = 8
                _regressionResults.LogFlag = 1
        End Select

        _regressionResults.CFail = Trim(CStr(_panelObjects(156).V(0)))
        _regressionResults.CLeft = Trim(CStr(_panelObjects(158).V(0)))
        _regressionResults.MinRelChange = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
        _regressionResults.MaxIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(12).V(0)))
        _regressionResults.MP = SpecialFunctions.ToDouble2(_panelObjects(154).V(0))
        ' Any MP at or below 0, or above 0.1, falls back to 0.000001. For example, 0.5 becomes
        ' 0.000001, while 0.05 is kept.
        If _regressionResults.MP <= 0.0# Then
            _regressionResults.MP = 0.000001
        ElseIf _regressionResults.MP > 0.1 Then
            _regressionResults.MP = 0.000001
        End If

        _unusedIndexK = CInt(_panelObjects(66).V(0))
        _unusedIndexJ = CInt(_panelObjects(68).V(0))
        _unusedIndexI = CInt(_panelObjects(60).V(0))
        _unusedIndexH = CInt(_panelObjects(59).V(0))
        _unusedIndexG = CInt(_panelObjects(70).V(0))
        _unusedIndexF = CInt(_panelObjects(63).V(0))
        _unusedIndexE = CInt(_panelObjects(65).V(0))

        Call ListSamples.LoadDefaultSizes(_variableLabelFlag, 0)

        _regressionResults.CLAlpha = SpecialFunctions.ToDouble2(_panelObjects(8).V(0))
        ' Holds the confidence level as a percentage, so a CLAlpha of 0.05 is formatted from 95.
        _dataSetName = Format$(100.0# * (1.0# - _regressionResults.CLAlpha), StringTable.ReadString(921559))

        _zeroFlag = CInt(_panelObjects(19).V(0))
        ' Panel 19 holding 1 maps to a flag of 0, and any other value maps to 2.
        If _zeroFlag = 1 Then
            _zeroFlag = 0
        Else
            _zeroFlag = 2
        End If

        ' Sts is only overwritten when the entry is numeric. Lambda instead falls back to 1 when
        ' its entry is not numeric.
        If IsNumeric(_panelObjects(153).V(0)) Then _regressionResults.Sts = CDbl(_panelObjects(153).V(0))
        If IsNumeric(_panelObjects(152).V(0)) Then
            _regressionResults.Lambda = CDbl(_panelObjects(152).V(0))
        Else
            _regressionResults.Lambda = 1.0#
        End If

        ' The factor list is built in a fixed order: response (panel 1), stress (15), predictors
        ' (4), status (3), interval (155), weight (5). _groupVarIndex tracks the last filled slot,
        ' and slot 0 is never used.
        ReDim _secondaryFactors(1)
        ReDim _factorSetA(4)
        _groupVarIndex = 0
        ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _groupVarIndex, _secondaryFactors)
        ' A response variable is required; if the count is still 0, the run stops with message 44.
        If _groupVarIndex = 0 Then
            _errorMessage = _messageTable(44)
            GoTo L2
        End If
        _factorSetA(1) = CType(_secondaryFactors(1).Clone(), Factors.FactorType)
        ' Only the first response factor is kept, so the running slot count restarts at 1.
        _groupVarIndex = 1
        _interceptFlag = 0
        ReDim _secondaryFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(15).V(0), 0, 0, _interceptFlag, _secondaryFactors)
        ' A stress variable takes the next slot. Its two constants are read only when panel 9
        ' holds a number.
        If _interceptFlag > 0 Then
            _interceptFlag = 1
            _regressionResults.StressVar = _secondaryFactors(1).Var.VarNo
            _groupVarIndex += 1
            ReDim Preserve _factorSetA(_groupVarIndex)
            _factorSetA(_groupVarIndex) = CType(_secondaryFactors(1).Clone(), Factors.FactorType)
            CellClassifier.SetFactorDefaults(_factorSetA(_groupVarIndex))
            If IsNumeric(_panelObjects(9).V(0)) Then
                _regressionResults.StressA = CDbl(_panelObjects(9).V(0))
                _regressionResults.StressB = CDbl(_panelObjects(41).V(0))
            End If
        Else
            _regressionResults.StressVar = 0
        End If
        _predictorCount = 0
        ReDim _secondaryFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, _predictorCount, _secondaryFactors)
        If _predictorCount > 0 Then
            ReDim Preserve _factorSetA(_groupVarIndex + _predictorCount)
            For _varIndex = 1 To _predictorCount
                _groupVarIndex = _groupVarIndex + 1
                _factorSetA(_groupVarIndex) = CType(_secondaryFactors(_varIndex).Clone(), Factors.FactorType)
                CellClassifier.SetFactorDefaults(_factorSetA(_groupVarIndex))
            Next _varIndex
        End If
        ' The stress variable counts as a predictor. For example, 2 predictors plus stress give 3,
        ' so Nx1 is 4 and _lastParamIndex is 5. With neither predictors nor stress, the run stops.
        If _regressionResults.StressVar > 0 Then _predictorCount = _predictorCount + 1
        If _predictorCount > 0 Then
            _regressionResults.Nx1 = _predictorCount + 1
            _lastParamIndex = _regressionResults.Nx1 + 1
        Else
            _errorMessage = StringTable.ReadString(857393)
            GoTo L2
        End If
        _unusedIndexD = 0
        ReDim _secondaryFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _unusedIndexD, _secondaryFactors)
        If _unusedIndexD > 0 Then
            _groupVarIndex = _groupVarIndex + 1
            ReDim Preserve _factorSetA(_groupVarIndex)
            _factorSetA(_groupVarIndex) = CType(_secondaryFactors(1).Clone(), Factors.FactorType)
            ' The status variable's number is remembered so that its spec can be switched to text
            ' type in the loop below.
            _statusVarIndex = _secondaryFactors(1).Var.VarNo
            _unusedIndexC = _groupVarIndex
        Else
            _unusedIndexC = 0
            _statusVarIndex = 0
        End If
        _unusedIndexB = 0
        ReDim _secondaryFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(155).V(0), 0, 0, _unusedIndexB, _secondaryFactors)
        If _unusedIndexB > 0 Then
            _groupVarIndex = _groupVarIndex + 1
            ReDim Preserve _factorSetA(_groupVarIndex)
            _factorSetA(_groupVarIndex) = CType(_secondaryFactors(1).Clone(), Factors.FactorType)
            _regressionResults.IntervalVar = _secondaryFactors(1).Var.VarNo
        Else
            _regressionResults.IntervalVar = 0
        End If
        _unusedIndexA = 0
        ReDim _secondaryFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(5).V(0), 0, 0, _unusedIndexA, _secondaryFactors)
        If _unusedIndexA > 0 Then
            _groupVarIndex = _groupVarIndex + 1
            ReDim Preserve _factorSetA(_groupVarIndex)
            _factorSetA(_groupVarIndex) = CType(_secondaryFactors(1).Clone(), Factors.FactorType)
            _weightVarIndex = _secondaryFactors(1).Var.VarNo
        Else
            _weightVarIndex = 0
        End If
        ' Both arrays are sized to the final slot count and filled from slot 1, matching the order
        ' of _factorSetA.
        ReDim _variableNames(_groupVarIndex)
        _variableSpecs = New Values.ValueType(_groupVarIndex) {}

        _valueColumnCount = 0
        For _varIndex = 1 To _groupVarIndex
            _variableNames(_varIndex) = ProcDataHelpers.GetVarDisplayName(_factorSetA(_varIndex), _variableLabelFlag, 0)
            _variableSpecs(_varIndex) = CType(_factorSetA(_varIndex).Var.Clone(), Values.ValueType)
            If _variableSpecs(_varIndex).VarNo = _statusVarIndex Then _variableSpecs(_varIndex).InternalType = ZENDEZO.Enums._InternalType.Text
            ' _valueColumnCount ends as the largest variable number among all chosen factors.
            If _valueColumnCount < _factorSetA(_varIndex).Var.VarNo Then _valueColumnCount = _factorSetA(_varIndex).Var.VarNo
        Next _varIndex

        ' Row counters and the document state are reset so a repeated run starts empty.
        _plotRowIndex = 0 : _lifeTableRowIndex = 0
        Call AutoReportModule.ResetDocumentState(_reportDocument)

        ' Cancellation is polled between stages. Titles and rulers come before the row statistics,
        ' which may set _errorMessage and abort the run.
        ChartHelpers.PollForCancel()
        Call InitializeRulers()
        Call SetReportTitles()
        ChartHelpers.PollForCancel()
        Call ComputeRowStatistics()
        If Len(_errorMessage) > 0 Then GoTo L2
        ChartHelpers.PollForCancel()

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(53))
        ReDim _unusedDoubles(_regressionResults.Nx1)
        ' _validCount is read only after ComputeRowStatistics has run, and the fit works on the
        ' row arrays filled by that stage.
        _regressionResults.N = _validCount
        Call WeibullFitting.FitCensoredRegression(_regressionResults, _designMatrix, _rowTimes, _rowIntervalUpper, _rowWeights, _rowInfos)
        Call BuildReportSections()
        ChartHelpers.PollForCancel()
        AutoReportModule.ReadSectionList(0, _unusedCounterA, _sectionLists, _messageTable)
        Call _panelForm.BuildProcSettingsReport(1, _reportDocument)

' Reached both on normal completion and by Resume from the error handler.
L0:     Call AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
L1:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        Resume L0
' The fatal path shows _errorMessage and ends the method without calling RestoreOutputView.
L2:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

End Class
End Namespace
