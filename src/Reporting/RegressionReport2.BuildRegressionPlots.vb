' Builds a linear regression report for each selected response variable and, when the panel
' switches ask for them, shows diagnostic plots after each fit. Panel objects 1 to 5 supply the
' responses, the single X variable, two optional extra model variables and the no-intercept flag.
' A template model is built once and copied into _linRegAlt. It is copied back at the start of
' each response pass, so one response's results never carry into the next. Each pass gathers rows,
' computes statistics, fills the output, then derives plot arrays from _plotPoints and
' _residualValues. Input failures jump to FINISH, and runtime errors go through ErrorTrap to
' ResumeHere.
Option Strict Off
Option Explicit On
Imports System.Math
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport2

        ''' <summary>
        ''' Stores the passed panel objects and form in class fields so the other members of the
        ''' class can reach them. OHCode selects the string table loaded into _factorNames.
        ''' </summary>
        Friend Sub BuildRegressionPlots(ByRef OHCode As Integer, ByRef OH() As Reporting2.PanelObjType, ByRef PFO As ZENDEZO.PanelFrm)
            ' Each local array below is a per-plot copy of _plotPoints in which Y, and for some
            ' plots X, is replaced by a residual quantity.
            Dim residualPoints() As LegendStructures.PlotArrayType
            Dim residualRow As Integer
            Dim absResidualPoints() As LegendStructures.PlotArrayType
            Dim absResidualRow As Integer
            Dim studentPoints() As LegendStructures.PlotArrayType
            Dim studentRow As Integer
            Dim rowPoints() As LegendStructures.PlotArrayType
            Dim rowNumber As Integer
            Dim laggedPoints() As LegendStructures.PlotArrayType
            Dim lagRow As Integer, nextRow As Integer

            _panelObjects = OH : _panelForm = PFO
            AutoReportModule.InitRuler(_output.TitleRuler)
            ' Both models get result arrays here, but _linRegAlt is overwritten by a clone of
            ' _regression before the response loop.
            RegressionReport3.AllocateResultArrays(_regression)
            RegressionReport3.AllocateResultArrays(_linRegAlt)
            ' These label and format arrays are handed to the plot dialogs later, paired with the
            ' counters that are reset on each response pass.
            ReDim _rowData.IntervalValues(1), _sectionLists(1), _variableNames(5), _rowHeaders(4), _columnHeaders(4), _formatStrings(4), _footnotes(4), _captions(4), _flagLabels(4)
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' From here on, any runtime error transfers to ErrorTrap rather than escaping the
            ' method.
            On Error GoTo ErrorTrap
            ' Obtain Input Values And Error Check
            StringTables2.LoadStringTable(OHCode, _factorNames)
            ReadColumnMap(_regression, _panelObjects)
            _regression.VariableCount = 2
            ListSamples.LoadDefaultSizes(_factorCount, 0)
            ' Slots 1 to 4 hold X, Y and up to two optional variables, which is the largest
            ' CountInModel the code below can reach.
            ReDim _regression.Vars(4)
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _regression.YCount, _regression.YVars)
            ' With no response variable selected there is nothing to fit, so the form error is set
            ' and the method ends at FINISH.
            If _regression.YCount < 1 Then _regression.FormError = StringTable.ReadString(1158805) : GoTo FINISH
            ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _dimensionCount, _factors)
            ' Exactly one X variable is accepted. _dimensionCount is reused by the later
            ' InitializeFactors calls, so it must be read before the next call.
            Select Case _dimensionCount
                Case 0
                    _regression.FormError = StringTable.ReadString(1158896)
                    GoTo FINISH
                Case 1
                    ' X takes slot 1 and slot 2 is reserved for Y, so CountInModel ends at 2. The
                    ' Y slot is filled per response at the top of the loop.
                    _regression.CountInModel = 1
                    _regression.Vars(1) = _factors(1).Clone
                    _regression.XVariableIndex = _factors(1).Var.VarNo
                    _regression.XPartition = 1
                    _regression.CountInModel = 2
                    _regression.YPartition = 2
                Case Else
                    _regression.FormError = StringTable.ReadString(1158991)
                    GoTo FINISH
            End Select
            ' The optional variable from panel object 3 is appended at the next free slot, which
            ' is 3, and FPointCount records that slot.
            ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _dimensionCount, _factors)
            Select Case _dimensionCount
                Case 0 'its OK
                Case 1
                    _regression.CountInModel = _regression.CountInModel + 1
                    _regression.FPointCount = _regression.CountInModel
                    _regression.Vars(_regression.CountInModel) = _factors(1).Clone
                    _regression.FVariableIndex = _factors(1).Var.VarNo
                Case Else
                    _regression.FormError = StringTable.ReadString(980931)
                    GoTo FINISH
            End Select
            ' The panel object 4 variable takes slot 4 if panel object 3 supplied one, otherwise
            ' slot 3. For example, if both are given, CountInModel goes 2, 3, 4 and
            ' WeightProbability becomes 4.
            ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, _dimensionCount, _factors)
            Select Case _dimensionCount
                Case 0 'its OK
                Case 1
                    _regression.CountInModel = _regression.CountInModel + 1
                    _regression.WeightProbability = _regression.CountInModel
                    _regression.Vars(_regression.CountInModel) = _factors(1).Clone
                    _regression.WarningValue = _factors(1).Var.VarNo
                Case Else
                    _regression.FormError = StringTable.ReadString(1159074)
                    GoTo FINISH
            End Select
            _regression.NoIntercept = CInt(_panelObjects(5).V(0))
            RegressionReport3.LoadSettings(_regression, _panelObjects)
            ' A string compared greater than "" is non-empty, so any message set by LoadSettings
            ' stops the run.
            If _regression.FormError > "" Then GoTo FINISH
            _regression.Nrows = ProcDataHelpers.GetNonEmptyRowCount()
            AutoReportModule.ResetDocumentState(_output)
            RegressionReport3.LoadRulerTypes22(_rulers)

            ' Snapshot of the fully configured model, which each pass restores below.
            _linRegAlt = _regression.Clone
            For _iterationCount = 1 To _regression.YCount
                _regression = _linRegAlt.Clone
                ' These counters accompany the label arrays passed to the plot dialogs, and
                ' resetting them starts each response's plots fresh.
                _tableCols = 0 : _labelIndex = 0 : _groupCount = 0 : _fourthPictureCount = 0 : _flagPictureCount = 0 : _regression.ZWarn = 0
                'Set up variables
                ReDim _regression.Collab(_regression.CountInModel)
                _regression.Collab(0) = StringTable.ReadString(341265)
                ReDim _regression.ValueDescriptors(_regression.CountInModel)
                ' Puts the current response into the Y slot reserved earlier. For the third
                ' response, YVars(3) lands in Vars(2).
                _regression.Vars(_regression.YPartition) = _regression.YVars(_iterationCount).Clone
                _regression.YVariableIndex = _regression.YVars(_iterationCount).Var.VarNo
                _regression.MaxColUsed = 0
                ' MaxColUsed ends as the largest column number among model variables. For example,
                ' with columns 3, 7 and 5 it becomes 7.
                For _rowIndex = 1 To _regression.CountInModel
                    _regression.Collab(_rowIndex) = ProcDataHelpers.GetVarDisplayName(_regression.Vars(_rowIndex), _factorCount, 0)
                    _regression.ValueDescriptors(_rowIndex) = _regression.Vars(_rowIndex).Var.Clone
                    If _regression.MaxColUsed < _regression.Vars(_rowIndex).Var.VarNo Then _regression.MaxColUsed = _regression.Vars(_rowIndex).Var.VarNo
                Next _rowIndex
                ' Nrows was counted once before the loop, so this check gives the same result on
                ' every pass.
                If _regression.Nrows <= 0 Then
                    _regression.FormError = StringTable.ReadString(981010)
                    GoTo FINISH
                End If
                ' AccumulateRows fills the sample data that the statistics and plots below read,
                ' and it may set FormError.
                AccumulateRows() ' Obtains The Data
                If Len(_regression.FormError) > 0 Then GoTo FINISH
                _regression.Warning = ""
                ' With fewer than two samples no line can be fitted, so the run stops with a stock
                ' message.
                If _regression.SampleCount < 2 Then
                    _regression.FormError = GlobalSettings.UpdateMessages(447) : GoTo FINISH
                End If
                RegressionReport3.CalculateRegressionStatistics(_regression, 1)
                RegressionReport3.FillRegressionOutputPanel(_iterationCount, _regression, _panelObjects)
                ' FillRegressionOutputPanel can also set FormError, and this is checked before any
                ' plotting.
                If Len(_regression.FormError) > 0 Then GoTo FINISH
                RunAnalysis()
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(981107))
                ' Plot settings shared by all six scatter-style dialogs. Each plot block below
                ' then overwrites its own labels, row count and options.
                _splineParams.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                ListSamples.LoadDefaultSizes(_splineParams.VariableLabels, 0)
                _splineParams.Overlay = 0 : _splineParams.NumGroups = 1 : ReDim _splineParams.GroupName(1) : _splineParams.GroupName(1) = StringTable.ReadString(121486) : _splineParams.Labels.GroupLabel = StringTable.ReadString(121486)
                _layoutInfo.XName = _regression.Collab(_regression.XPartition)
                _layoutInfo.YName = _regression.Collab(_regression.YPartition)
                _splineParams.Labels.TextLabel1 = "" : _splineParams.Labels.TextLabel2 = ""
                _splineParams.Alpha = _regression.AlphaCL : _splineParams.NoInt = _regression.NoIntercept
                _splineParams.Labels.XVar = _layoutInfo.XName : _splineParams.Labels.YVar = _layoutInfo.YName
                ' Panel objects 41 to 48 switch the plots on. Each enabled plot reads its options
                ' from a separate panel object, here 71 with editing mode from 72.
                If _panelObjects(41).V(0) <> 0 Then 'plot 1 is the scatter plot
                    _splineParams.NumRows = _regression.NRowsEst : _splineParams.EditInteractive = CInt(_panelObjects(72).V(0)) : _splineParams.Labels.LabelX = _layoutInfo.XName : _splineParams.Labels.LabelY = _layoutInfo.YName
                    _splineParams.Labels.LabelT = _splineParams.Labels.LabelY + StringTable.ReadString(566694) + _splineParams.Labels.LabelX
                    _splineParams.Labels.LoadVariableInfo(_regression.XVariableIndex, _regression.YVariableIndex, 0)
                    With _panelObjects(71)
                        _splineParams.PlotSubType = .PlotSubType : _splineParams.ShowRadiusPct = .ShowRadiusPct : _splineParams.ShowAlpha = .ShowAlpha : _splineParams.ShowNoInt = .ShowNoInt
                        _splineParams.OutMsg = StringTable.ReadString(569322) + _splineParams.Labels.LabelT + StringTable.ReadString(233913)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_splineParams, _plotPoints, _tableCols, _columnHeaders, _panelObjects(71).V(0), _panelForm)
                End If
                If _panelObjects(42).V(0) <> 0 Then 'plot 2 is the residual
                    _splineParams.EditInteractive = CInt(_panelObjects(76).V(0))
                    _splineParams.NumRows = _regression.NRowsEst : _splineParams.Labels.LabelX = _layoutInfo.XName : _splineParams.Labels.LabelY = StringTable.ReadString(566612) + _layoutInfo.YName
                    _splineParams.Labels.LabelT = _splineParams.Labels.LabelY + StringTable.ReadString(566694) + _splineParams.Labels.LabelX
                    _splineParams.Labels.LoadVariableInfo(_regression.XVariableIndex, 0, 0)
                    ' Arrays are sized NumRows and filled from index 1, matching the 1-based
                    ' _plotPoints. Each point is cloned so its other fields stay attached, and
                    ' only Y becomes the residual while X keeps the predictor value.
                    ReDim residualPoints(_splineParams.NumRows)
                    For residualRow = 1 To _splineParams.NumRows
                        residualPoints(residualRow) = _plotPoints(residualRow).Clone : residualPoints(residualRow).Y = _plotPoints(residualRow).Resid
                    Next residualRow
                    With _panelObjects(75)
                        _splineParams.PlotSubType = .PlotSubType : _splineParams.ShowRadiusPct = .ShowRadiusPct : _splineParams.ShowAlpha = .ShowAlpha : _splineParams.ShowNoInt = .ShowNoInt
                        _splineParams.OutMsg = StringTable.ReadString(569322) + _splineParams.Labels.LabelT + StringTable.ReadString(233913)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_splineParams, residualPoints, _labelIndex, _formatStrings, _panelObjects(75).V(0), _panelForm)
                End If
                If _panelObjects(43).V(0) <> 0 Then 'plot 3 is the Absolute Residual
                    _splineParams.EditInteractive = CInt(_panelObjects(65).V(0))
                    _splineParams.NumRows = _regression.NRowsEst : _splineParams.Labels.LabelX = _layoutInfo.XName : _splineParams.Labels.LabelY = StringTable.ReadString(1162999) + _layoutInfo.YName
                    _splineParams.Labels.LabelT = _splineParams.Labels.LabelY + StringTable.ReadString(566694) + _splineParams.Labels.LabelX
                    _splineParams.Labels.LoadVariableInfo(_regression.XVariableIndex, 0, 0)
                    ' Same layout as the residual plot, but Y is the residual's magnitude, so a
                    ' residual of -2.5 plots at 2.5.
                    ReDim absResidualPoints(_splineParams.NumRows)
                    For absResidualRow = 1 To _splineParams.NumRows
                        absResidualPoints(absResidualRow) = _plotPoints(absResidualRow).Clone : absResidualPoints(absResidualRow).Y = Abs(_plotPoints(absResidualRow).Resid)
                    Next absResidualRow
                    With _panelObjects(64)
                        _splineParams.PlotSubType = .PlotSubType : _splineParams.ShowRadiusPct = .ShowRadiusPct : _splineParams.ShowAlpha = .ShowAlpha : _splineParams.ShowNoInt = .ShowNoInt
                        _splineParams.OutMsg = StringTable.ReadString(569322) + _splineParams.Labels.LabelT + StringTable.ReadString(233913)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_splineParams, absResidualPoints, _labelIndex, _formatStrings, _panelObjects(64).V(0), _panelForm)
                End If
                If _panelObjects(44).V(0) <> 0 Then 'plot 4 is the Studentized Residual
                    _splineParams.EditInteractive = CInt(_panelObjects(111).V(0))
                    _splineParams.NumRows = _regression.NRowsEst : _splineParams.Labels.LabelX = _layoutInfo.XName : _splineParams.Labels.LabelY = StringTable.ReadString(1163030) + _layoutInfo.YName
                    _splineParams.Labels.LabelT = _splineParams.Labels.LabelY + StringTable.ReadString(566694) + _splineParams.Labels.LabelX
                    _splineParams.Labels.LoadVariableInfo(_regression.XVariableIndex, 0, 0)
                    ' Y is replaced by each row's RStudent value, while X stays the predictor.
                    ReDim studentPoints(_splineParams.NumRows)
                    For studentRow = 1 To _splineParams.NumRows
                        studentPoints(studentRow) = _plotPoints(studentRow).Clone : studentPoints(studentRow).Y = _plotPoints(studentRow).RStudent
                    Next studentRow
                    With _panelObjects(68)
                        _splineParams.PlotSubType = .PlotSubType : _splineParams.ShowRadiusPct = .ShowRadiusPct : _splineParams.ShowAlpha = .ShowAlpha : _splineParams.ShowNoInt = .ShowNoInt
                        _splineParams.OutMsg = StringTable.ReadString(569322) + _splineParams.Labels.LabelT + StringTable.ReadString(233913)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_splineParams, studentPoints, _labelIndex, _formatStrings, _panelObjects(68).V(0), _panelForm)
                End If
                If _panelObjects(45).V(0) <> 0 Then 'plot 5 is the Residual Row Plot
                    _splineParams.EditInteractive = CInt(_panelObjects(115).V(0))
                    _splineParams.NumRows = _regression.NRowsEst : _splineParams.Labels.LabelX = StringTable.ReadString(10584) : _splineParams.Labels.LabelY = StringTable.ReadString(566612) + _layoutInfo.YName : _splineParams.Labels.LabelT = StringTable.ReadString(1163055) + _splineParams.Labels.LabelY + StringTable.ReadString(566694) + _splineParams.Labels.LabelX
                    _splineParams.Labels.LoadVariableInfo(0, 0, 0)
                    ReDim rowPoints(_splineParams.NumRows)
                    For rowNumber = 1 To _splineParams.NumRows
                        ' X is replaced by the row number, so residuals are shown in data order
                        ' rather than against the predictor.
                        rowPoints(rowNumber) = _plotPoints(rowNumber).Clone : rowPoints(rowNumber).Y = _plotPoints(rowNumber).Resid
                        rowPoints(rowNumber).X = _plotPoints(rowNumber).Row
                    Next rowNumber
                    With _panelObjects(114)
                        _splineParams.PlotSubType = .PlotSubType : _splineParams.ShowRadiusPct = .ShowRadiusPct : _splineParams.ShowAlpha = .ShowAlpha : _splineParams.ShowNoInt = .ShowNoInt
                        _splineParams.OutMsg = StringTable.ReadString(569322) + _splineParams.Labels.LabelT + StringTable.ReadString(233913)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_splineParams, rowPoints, _groupCount, _footnotes, _panelObjects(114).V(0), _panelForm)
                End If
                If _panelObjects(46).V(0) <> 0 Then 'plot 6 Lagged Residual Plot
                    _splineParams.EditInteractive = CInt(_panelObjects(119).V(0))
                    ' One point fewer than the estimation rows, because each point pairs a
                    ' residual with the next one.
                    _splineParams.NumRows = _regression.NRowsEst - 1 : _splineParams.Labels.LabelX = StringTable.ReadString(981386) : _splineParams.Labels.LabelY = StringTable.ReadString(566612) + _layoutInfo.YName : _splineParams.Labels.LabelT = StringTable.ReadString(1163086) + _splineParams.Labels.LabelY + StringTable.ReadString(566694) + _splineParams.Labels.LabelX
                    _splineParams.Labels.LoadVariableInfo(0, 0, 0)
                    ReDim laggedPoints(_splineParams.NumRows)
                    For lagRow = 1 To _splineParams.NumRows
                        ' Point i takes X from residual i and Y from residual i+1. With NRowsEst =
                        ' 5 there are 4 points, and the last pairs rows 4 and 5. With NRowsEst = 1
                        ' the loop does not run.
                        nextRow = lagRow + 1
                        laggedPoints(lagRow) = _plotPoints(nextRow).Clone : laggedPoints(lagRow).Y = _plotPoints(nextRow).Resid : laggedPoints(lagRow).X = _plotPoints(lagRow).Resid
                    Next lagRow
                    With _panelObjects(118)
                        _splineParams.PlotSubType = .PlotSubType : _splineParams.ShowRadiusPct = .ShowRadiusPct : _splineParams.ShowAlpha = .ShowAlpha : _splineParams.ShowNoInt = .ShowNoInt
                        _splineParams.OutMsg = StringTable.ReadString(569322) + _splineParams.Labels.LabelT + StringTable.ReadString(233913)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_splineParams, laggedPoints, _fourthPictureCount, _captions, _panelObjects(118).V(0), _panelForm)
                End If
                If _panelObjects(47).V(0) <> 0 Then 'histogram of the residuals
                    ' The histogram and probability plot read _residualValues and SampleCount
                    ' rather than the _plotPoints rows used by the scatter plots.
                    _layoutInfo.XName = _regression.Collab(_regression.XPartition)
                    _layoutInfo.YName = _regression.Collab(_regression.YPartition)
                    PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), CInt(_panelObjects(123).V(0)), _panelObjects(122).PlotSubType, _flagPictureCount, _flagLabels, _regression.SampleCount, _residualValues, StringTable.ReadString(922535) + _layoutInfo.YName, StringTable.ReadString(566612) + _layoutInfo.YName, _panelForm, 0)
                End If
                If _panelObjects(48).V(0) <> 0 Then 'probability plot of the residuals
                    PlotRenderer2.ShowProbPlot(_panelObjects(126), _panelObjects(127), _factorCount, _flagPictureCount, _flagLabels, _regression.SampleCount, _residualValues, StringTable.ReadString(566612) + _layoutInfo.YName, _panelForm, 1, 0, 0)
                End If
                FillReportHeader()
                ' A page break separates successive responses but is not added after the last one.
                If _iterationCount < _regression.YCount Then GlobalSettings.CurrentSheetFormat.ActiveFlag = -1 : AutoReportModule.HandlePageBreak(_output) : GlobalSettings.CurrentSheetFormat.Anchored = 0
                ChartHelpers.PollForCancel()
            Next _iterationCount
            ' The settings summary is written once, after all responses have been reported.
            _panelForm.BuildProcSettingsReport(1, _output)
ResumeHere:
            ' Reached after normal completion and also after a runtime error via Resume. It uses
            ' OneHotColumns from the last model clone.
            For _rowIndex = 1 To _regression.OneHotCount : _innerIndex = _regression.OneHotColumns(_rowIndex)
                ' A negative entry switches the panel object at its absolute index off, and a
                ' positive one switches it on. For example, -12 sets _panelObjects(12).V(0) to 0.
                If _innerIndex < 0 Then _panelObjects(Abs(_innerIndex)).V(0) = 0 Else _panelObjects(_innerIndex).V(0) = 1
            Next _rowIndex
            AutoReportModule.RestoreOutputView(True)
            ' Exit Sub keeps normal completion from falling into the error and FINISH blocks
            ' below.
            Cursor.Current = Cursors.Default : Exit Sub
ErrorTrap:  ' Error Trapping
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resume clears the error state and continues at the restore loop, so the panel values
            ' and output view are still reset after a failure.
            Resume ResumeHere
' Reached only by GoTo on an input or data problem. It shows FormError and ends the method without
' running the ResumeHere loop or RestoreOutputView.
FINISH: ' Finish up any remaining tasks before leaving
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_regression.FormError)
        End Sub

    End Class

End Namespace
