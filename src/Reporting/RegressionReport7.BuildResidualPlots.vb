' Runs a linear regression of each selected dependent variable on one chosen predictor and writes
' the fit, residual diagnostics and charts into a report panel. The method first checks the
' panel's variable selections and packs them into numbered slots of the _linReg model, then
' snapshots that model into _linRegBackup. Each pass of the main loop restores the snapshot and
' puts the next dependent variable into its reserved slot. It then computes sums, statistics and
' residuals, and shows each chart whose panel flag is set, with the scatter charts reading the
' shared _plotPoints array. At the end, the panel values listed in OneHotColumns are set back to 0
' or 1 by sign, and every validation failure jumps to a single fatal-message exit.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

        ''' <summary>
        ''' The panel objects are addressed by fixed index: 1 to 4 hold variable lists, 5 the
        ''' no-intercept value, 41 to 48 the on/off flag of each chart, and higher indexes the
        ''' per-chart options and edit-interactive values. Runtime errors after the handler is set
        ''' show a generic message and still run the panel restore. Validation errors show FormError
        ''' and end the method directly.
        ''' </summary>
        Friend Sub BuildResidualPlots(ByRef procId As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
            Dim residPoints() As LegendStructures.PlotArrayType
            Dim residRow As Integer
            Dim absPoints() As LegendStructures.PlotArrayType
            Dim absRow As Integer
            Dim studentPoints() As LegendStructures.PlotArrayType
            Dim studentRow As Integer
            Dim seqPoints() As LegendStructures.PlotArrayType
            Dim seqRow As Integer
            Dim lagPoints() As LegendStructures.PlotArrayType
            Dim lagRow As Integer
            Dim nextRow As Integer

            ' Stored in class fields; the rest of the method reads them through _panelObjects and
            ' _panel rather than through the parameters.
            _panelObjects = panelObjects
            _panel = panelForm
            AutoReportModule.InitRuler(_reportState.TitleRuler)
            ' Both the working model and its backup get result arrays before any input is read;
            ' the backup is later replaced by a clone at the snapshot step.
            RegressionReport3.AllocateResultArrays(_linReg)
            RegressionReport3.AllocateResultArrays(_linRegBackup)

            ' These ReDim calls give the label and list buffers fixed upper bounds; the label
            ' arrays later handed to the chart dialogs all get indexes 0 to 4.
            ReDim _currentRow.IntervalValues(1)
            ReDim _sectionLists(1)
            ReDim _factorNames(5)
            ReDim _lineLabels(4)
            ReDim _footerLabels(4)
            ReDim _noteLabels(4)
            ReDim _sectionCTexts(4)
            ReDim _axisLabels(4)
            ReDim _legendLabels(4)

            ' The cursor is reset to the default on every exit path: normal completion, the
            ' runtime-error handler and the validation-error exit.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' From here a runtime error jumps to PanelError, which reports it and resumes at
            ' RestorePanel so the panel values are still put back.
            On Error GoTo PanelError
            StringTables2.LoadStringTable(procId, _sectionTitles)
            InitializeModel(_linReg, _panelObjects)
            _linReg.VariableCount = 2
            ListSamples.LoadDefaultSizes(_quantityCount, 0)
            ' Vars is used from index 1, so four slots exist: slot 1 the predictor, slot 2 the
            ' dependent variable, and up to two optional variables in slots 3 and 4.
            ReDim _linReg.Vars(4)

            ' Panel object 1 lists the dependent variables; each becomes its own pass of the main
            ' loop, and an empty list stops before any computation.
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _linReg.YCount, _linReg.YVars)
            If _linReg.YCount < 1 Then
                _linReg.FormError = StringTable.ReadString(1158805)
                GoTo ErrorHere
            End If

            ' Exactly one predictor is accepted, and both none and more than one end with a
            ' message. With one, it goes in slot 1 and slot 2 is reserved for the dependent
            ' variable that each loop pass fills in, so CountInModel ends at 2.
            ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _columnsTotal, _factors)
            Select Case _columnsTotal
                Case 0
                    _linReg.FormError = StringTable.ReadString(1158896)
                    GoTo ErrorHere
                Case 1
                    _linReg.CountInModel = 1
                    _linReg.Vars(1) = _factors(1).Clone()
                    _linReg.XVariableIndex = _factors(1).Var.VarNo
                    _linReg.XPartition = 1
                    _linReg.CountInModel = 2
                    _linReg.YPartition = 2
                Case Else
                    _linReg.FormError = StringTable.ReadString(1158991)
                    GoTo ErrorHere
            End Select

            ' Optional variable from panel object 3; at most one is allowed. If given, it takes
            ' the next free slot, 3, and FPointCount records that slot number.
            ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _columnsTotal, _factors)
            Select Case _columnsTotal
                Case 0
                Case 1
                    _linReg.CountInModel += 1
                    _linReg.FPointCount = _linReg.CountInModel
                    _linReg.Vars(_linReg.CountInModel) = _factors(1).Clone()
                    _linReg.FVariableIndex = _factors(1).Var.VarNo
                Case Else
                    _linReg.FormError = StringTable.ReadString(980931)
                    GoTo ErrorHere
            End Select

            ' Optional variable from panel object 4, handled like panel object 3 but recording its
            ' slot in WeightProbability. The slot depends on the previous step: 4 when panel
            ' object 3 also supplied a variable, otherwise 3. For example, with only this variable
            ' selected, CountInModel goes from 2 to 3 and WeightProbability is 3.
            ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, _columnsTotal, _factors)
            Select Case _columnsTotal
                Case 0
                Case 1
                    _linReg.CountInModel += 1
                    _linReg.WeightProbability = _linReg.CountInModel
                    _linReg.Vars(_linReg.CountInModel) = _factors(1).Clone()
                    _linReg.WarningValue = _factors(1).Var.VarNo
                Case Else
                    _linReg.FormError = StringTable.ReadString(1159074)
                    GoTo ErrorHere
            End Select

            '---- intercept ----
            _linReg.NoIntercept = _panelObjects(5).V(0)

            ' Any message left in FormError by the input load stops the method before the row
            ' count and report state are touched.
            RegressionReport3.LoadRegressionInput(_linReg, _panelObjects)
            If _linReg.FormError > "" Then
                GoTo ErrorHere
            End If
            ' Nrows is set before the snapshot, so every loop pass sees the same value; the Nrows
            ' check inside the loop can therefore only fail on the first pass.
            _linReg.Nrows = ProcDataHelpers.GetNonEmptyRowCount()

            AutoReportModule.ResetDocumentState(_reportState)
            RegressionReport3.LoadRulerTypes22(_rulers)
            ' Everything set up to here, including the slot layout, flags and loaded input, is
            ' frozen in the backup so that each dependent variable starts from the same model
            ' state.
            _linRegBackup = _linReg.Clone()

            ' The loop counter is a class field; it is passed to FillRegressionOutputPanel and
            ' compared with YCount to decide on page breaks.
            For _rowsCompleted = 1 To _linReg.YCount
                ' Restoring from the backup discards the results computed for the previous
                ' dependent variable. The chart counters below are zeroed for the same reason, so
                ' each variable's charts start counting from zero.
                _linReg = _linRegBackup.Clone()
                _sectionACount = 0
                _residualChartCount = 0
                _sequenceChartCount = 0
                _sectionDCount = 0
                _outputCount = 0
                _linReg.ZWarn = 0

                ' Collab holds display names by slot, with index 0 a fixed heading string, and
                ' ValueDescriptors holds copies of each slot's variable descriptor. Both are sized
                ' to CountInModel so they match the filled slots.
                ReDim _linReg.Collab(_linReg.CountInModel)
                _linReg.Collab(0) = StringTable.ReadString(341265)
                ReDim _linReg.ValueDescriptors(_linReg.CountInModel)
                ' The current dependent variable goes into the slot reserved earlier, so Vars is
                ' complete only after this line.
                _linReg.Vars(_linReg.YPartition) = _linReg.YVars(_rowsCompleted).Clone()
                _linReg.YVariableIndex = _linReg.YVars(_rowsCompleted).Var.VarNo
                _linReg.MaxColUsed = 0
                ' MaxColUsed ends as the largest VarNo among the model's variables; for example,
                ' predictor column 3, dependent 7 and optional 5 give 7.
                For Index = 1 To _linReg.CountInModel
                    _linReg.Collab(Index) = ProcDataHelpers.GetVarDisplayName(_linReg.Vars(Index), _quantityCount, 0)
                    _linReg.ValueDescriptors(Index) = _linReg.Vars(Index).Var.Clone()
                    If _linReg.MaxColUsed < _linReg.Vars(Index).Var.VarNo Then _linReg.MaxColUsed = _linReg.Vars(Index).Var.VarNo
                Next
                If _linReg.Nrows <= 0 Then
                    _linReg.FormError = StringTable.ReadString(981010)
                    GoTo ErrorHere
                End If
                BuildRegressionSums()
                If Len(_linReg.FormError) > 0 Then GoTo ErrorHere
                _linReg.Warning = ""
                ' A fitted line needs at least two samples, so with fewer the pass stops here with
                ' an update message instead of computing statistics.
                If _linReg.SampleCount < 2 Then
                    _linReg.FormError = GlobalSettings.UpdateMessages(447)
                    GoTo ErrorHere
                End If
                RegressionReport3.CalculateRegressionStatistics(_linReg, 0)
                RegressionReport3.FillRegressionOutputPanel(_rowsCompleted, _linReg, _panelObjects)
                If Len(_linReg.FormError) > 0 Then
                    GoTo ErrorHere
                End If
                ' Every scatter chart below reads _plotPoints after this call; the derived arrays
                ' are clones of its points with Y, and sometimes X, replaced.
                ComputeResiduals()
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(981107))

                ' _spParams is one shared parameter record. Each enabled chart overwrites the
                ' labels, row count and display options it needs, and any field not reassigned
                ' keeps the value left by the previous chart.
                _spParams.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                ListSamples.LoadDefaultSizes(_spParams.VariableLabels, 0)
                _spParams.Overlay = 0
                _spParams.NumGroups = 1
                ReDim _spParams.GroupName(1)
                _spParams.GroupName(1) = StringTable.ReadString(121486)
                _spParams.Labels.GroupLabel = StringTable.ReadString(121486)
                _columnSettings.XVarName = _linReg.Collab(_linReg.XPartition)
                _columnSettings.YVarName = _linReg.Collab(_linReg.YPartition)
                _spParams.Labels.TextLabel1 = ""
                _spParams.Labels.TextLabel2 = ""
                _spParams.Alpha = _linReg.Alpha
                _spParams.NoInt = _linReg.NoIntercept
                _spParams.Labels.XVar = _columnSettings.XVarName
                _spParams.Labels.YVar = _columnSettings.YVarName
                ' Fitted-data chart: plots _plotPoints directly as the dependent variable against
                ' the predictor. It takes its options from panel object 71 and its edit flag from
                ' 72, and has its own counter and _footerLabels.
                If _panelObjects(41).V(0) <> 0 Then
                    _spParams.NumRows = _linReg.NRowsEst
                    _spParams.EditInteractive = _panelObjects(72).V(0)
                    _spParams.Labels.LabelX = _columnSettings.XVarName
                    _spParams.Labels.LabelY = _columnSettings.YVarName
                    _spParams.Labels.LabelT = _spParams.Labels.LabelY & StringTable.ReadString(566694) & _spParams.Labels.LabelX
                    _spParams.Labels.LoadVariableInfo(_linReg.XVariableIndex, _linReg.YVariableIndex, 0)
                    With _panelObjects(71)
                        _spParams.PlotSubType = .PlotSubType
                        _spParams.ShowRadiusPct = .ShowRadiusPct
                        _spParams.ShowAlpha = .ShowAlpha
                        _spParams.ShowNoInt = .ShowNoInt
                        _spParams.OutMsg = StringTable.ReadString(981132)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_spParams, _plotPoints, _sectionACount, _footerLabels, _panelObjects(71).V(0), _panel)
                End If
                ' Residual-versus-predictor chart: each point is cloned from _plotPoints, so X and
                ' the other fields stay, and only Y is replaced by the residual. The array is
                ' filled from index 1 to NumRows, leaving index 0 at its default.
                If _panelObjects(42).V(0) <> 0 Then
                    _spParams.EditInteractive = _panelObjects(76).V(0)
                    _spParams.NumRows = _linReg.NRowsEst
                    _spParams.Labels.LabelX = _columnSettings.XVarName
                    _spParams.Labels.LabelY = StringTable.ReadString(566612) & _columnSettings.YVarName
                    _spParams.Labels.LabelT = _spParams.Labels.LabelY & StringTable.ReadString(566694) & _spParams.Labels.LabelX
                    _spParams.Labels.LoadVariableInfo(_linReg.XVariableIndex, 0, 0)
                    ReDim residPoints(_spParams.NumRows)
                    For residRow = 1 To _spParams.NumRows
                        residPoints(residRow) = _plotPoints(residRow).Clone()
                        residPoints(residRow).Y = _plotPoints(residRow).Resid
                    Next
                    With _panelObjects(75)
                        _spParams.PlotSubType = .PlotSubType
                        _spParams.ShowRadiusPct = .ShowRadiusPct
                        _spParams.ShowAlpha = .ShowAlpha
                        _spParams.ShowNoInt = .ShowNoInt
                        _spParams.OutMsg = StringTable.ReadString(931663)
                    End With
                    ' The residual, absolute residual and studentized charts share the _residualChartCount
                    ' counter and _noteLabels.
                    PlotRenderer3.ShowScatterPlotDialog(_spParams, residPoints, _residualChartCount, _noteLabels, _panelObjects(75).V(0), _panel)
                End If
                ' Built the same way as the residual chart but with the absolute residual, so
                ' residuals of -2.5 and 2.5 both plot at 2.5.
                If _panelObjects(43).V(0) <> 0 Then
                    _spParams.EditInteractive = _panelObjects(65).V(0)
                    _spParams.NumRows = _linReg.NRowsEst
                    _spParams.Labels.LabelX = _columnSettings.XVarName
                    _spParams.Labels.LabelY = StringTable.ReadString(981165) & _columnSettings.YVarName & StringTable.ReadString(981188)
                    _spParams.Labels.LabelT = _spParams.Labels.LabelY & StringTable.ReadString(566694) & _spParams.Labels.LabelX
                    _spParams.Labels.LoadVariableInfo(_linReg.XVariableIndex, 0, 0)
                    ReDim absPoints(_spParams.NumRows)
                    For absRow = 1 To _spParams.NumRows
                        absPoints(absRow) = _plotPoints(absRow).Clone()
                        absPoints(absRow).Y = Abs(_plotPoints(absRow).Resid)
                    Next
                    With _panelObjects(64)
                        _spParams.PlotSubType = .PlotSubType
                        _spParams.ShowRadiusPct = .ShowRadiusPct
                        _spParams.ShowAlpha = .ShowAlpha
                        _spParams.ShowNoInt = .ShowNoInt
                        _spParams.OutMsg = StringTable.ReadString(981193)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_spParams, absPoints, _residualChartCount, _noteLabels, _panelObjects(64).V(0), _panel)
                End If
                ' Built the same way, with Y taken from RStudent; this chart also shares the
                ' residual counter and _noteLabels.
                If _panelObjects(44).V(0) <> 0 Then
                    _spParams.EditInteractive = _panelObjects(111).V(0)
                    _spParams.NumRows = _linReg.NRowsEst
                    _spParams.Labels.LabelX = _columnSettings.XVarName
                    _spParams.Labels.LabelY = StringTable.ReadString(981246) & _columnSettings.YVarName & StringTable.ReadString(37224)
                    _spParams.Labels.LabelT = _spParams.Labels.LabelY & StringTable.ReadString(566694) & _spParams.Labels.LabelX
                    _spParams.Labels.LoadVariableInfo(_linReg.XVariableIndex, 0, 0)
                    ReDim studentPoints(_spParams.NumRows)
                    For studentRow = 1 To _spParams.NumRows
                        studentPoints(studentRow) = _plotPoints(studentRow).Clone()
                        studentPoints(studentRow).Y = _plotPoints(studentRow).RStudent
                    Next
                    With _panelObjects(68)
                        _spParams.PlotSubType = .PlotSubType
                        _spParams.ShowRadiusPct = .ShowRadiusPct
                        _spParams.ShowAlpha = .ShowAlpha
                        _spParams.ShowNoInt = .ShowNoInt
                        _spParams.OutMsg = StringTable.ReadString(981265)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_spParams, studentPoints, _residualChartCount, _noteLabels, _panelObjects(68).V(0), _panel)
                End If
                ' Sequence chart: plots residuals against each point's Row value instead of the
                ' predictor, so LoadVariableInfo gets no variable indexes and X is overwritten as
                ' well as Y.
                If _panelObjects(45).V(0) <> 0 Then
                    _spParams.EditInteractive = _panelObjects(115).V(0)
                    _spParams.NumRows = _linReg.NRowsEst
                    _spParams.Labels.LabelX = StringTable.ReadString(10584)
                    _spParams.Labels.LabelY = StringTable.ReadString(981312) & _columnSettings.YVarName & StringTable.ReadString(37224)
                    _spParams.Labels.LabelT = _spParams.Labels.LabelY & StringTable.ReadString(566694) & _spParams.Labels.LabelX
                    _spParams.Labels.LoadVariableInfo(0, 0, 0)
                    ReDim seqPoints(_spParams.NumRows)
                    For seqRow = 1 To _spParams.NumRows
                        seqPoints(seqRow) = _plotPoints(seqRow).Clone()
                        seqPoints(seqRow).Y = _plotPoints(seqRow).Resid
                        seqPoints(seqRow).X = _plotPoints(seqRow).Row
                    Next
                    With _panelObjects(114)
                        _spParams.PlotSubType = .PlotSubType
                        _spParams.ShowRadiusPct = .ShowRadiusPct
                        _spParams.ShowAlpha = .ShowAlpha
                        _spParams.ShowNoInt = .ShowNoInt
                        _spParams.OutMsg = StringTable.ReadString(981333)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_spParams, seqPoints, _sequenceChartCount, _sectionCTexts, _panelObjects(114).V(0), _panel)
                End If
                ' Lag chart: pairs each residual with the next one, with residual i on X and
                ' residual i+1 on Y, so it has one point fewer than the estimated row count.
                If _panelObjects(46).V(0) <> 0 Then
                    _spParams.EditInteractive = _panelObjects(119).V(0)
                    _spParams.NumRows = _linReg.NRowsEst - 1
                    _spParams.Labels.LabelX = StringTable.ReadString(981386)
                    _spParams.Labels.LabelY = StringTable.ReadString(981312) & _columnSettings.YVarName & StringTable.ReadString(37224)
                    _spParams.Labels.LabelT = _spParams.Labels.LabelY & StringTable.ReadString(566694) & _spParams.Labels.LabelX
                    _spParams.Labels.LoadVariableInfo(0, 0, 0)
                    ReDim lagPoints(_spParams.NumRows)
                    ' With NRowsEst = 5 the loop runs for lagRow 1 to 4, giving the points (r1,
                    ' r2), (r2, r3), (r3, r4) and (r4, r5). Each point is cloned from the later
                    ' row, so its other fields describe row lagRow+1.
                    For lagRow = 1 To _spParams.NumRows
                        nextRow = lagRow + 1
                        lagPoints(lagRow) = _plotPoints(nextRow).Clone()
                        lagPoints(lagRow).Y = _plotPoints(nextRow).Resid
                        lagPoints(lagRow).X = _plotPoints(lagRow).Resid
                    Next
                    With _panelObjects(118)
                        _spParams.PlotSubType = .PlotSubType
                        _spParams.ShowRadiusPct = .ShowRadiusPct
                        _spParams.ShowAlpha = .ShowAlpha
                        _spParams.ShowNoInt = .ShowNoInt
                        _spParams.OutMsg = StringTable.ReadString(981419)
                    End With
                    PlotRenderer3.ShowScatterPlotDialog(_spParams, lagPoints, _sectionDCount, _axisLabels, _panelObjects(118).V(0), _panel)
                End If
                ' The histogram and probability plot draw from _standardErrors and SampleCount
                ' rather than _plotPoints, and they share the _outputCount counter and
                ' _legendLabels.
                If _panelObjects(47).V(0) <> 0 Then
                    _columnSettings.XVarName = _linReg.Collab(_linReg.XPartition)
                    _columnSettings.YVarName = _linReg.Collab(_linReg.YPartition)
                    PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), CInt(_panelObjects(123).V(0)), _panelObjects(122).PlotSubType, _outputCount, _legendLabels, _linReg.SampleCount, _standardErrors, StringTable.ReadString(39448), StringTable.ReadString(981312) & _columnSettings.YVarName & StringTable.ReadString(37224), _panel, 0)
                End If
                If _panelObjects(48).V(0) <> 0 Then
                    PlotRenderer2.ShowProbPlot(_panelObjects(126), _panelObjects(127), _quantityCount, _outputCount, _legendLabels, _linReg.SampleCount, _standardErrors, StringTable.ReadString(981312) & _columnSettings.YVarName & StringTable.ReadString(37224), _panel, 1, 0, 0)
                End If
                ' Between dependent variables a page break is inserted, with ActiveFlag set to -1
                ' before the break and Anchored cleared after it; no break follows the last
                ' variable.
                PopulateReport()
                If _rowsCompleted < _linReg.YCount Then
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                    AutoReportModule.HandlePageBreak(_reportState)
                    GlobalSettings.CurrentSheetFormat.Anchored = 0
                End If
                ChartHelpers.PollForCancel()
            Next

            ' The procedure-settings section is built once, after all dependent variables have
            ' been processed.
            _panel.BuildProcSettingsReport(1, _reportState)
RestorePanel:
            ' Reached after normal completion and through Resume from PanelError. Each
            ' OneHotColumns entry names a panel object by its absolute value: a negative entry
            ' sets that object's value to 0 and a positive one sets it to 1, so -44 clears object
            ' 44 and 42 sets object 42. It reads _linReg as left by the last completed or
            ' interrupted pass.
            For Index = 1 To _linReg.OneHotCount
                _innerIndex = _linReg.OneHotColumns(Index)
                If _innerIndex < 0 Then
                    _panelObjects(Abs(_innerIndex)).V(0) = 0
                Else
                    _panelObjects(_innerIndex).V(0) = 1
                End If
            Next
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Runtime-error handler: shows a general message and resumes at RestorePanel, so the panel values
' and the output view are still restored.
PanelError:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume RestorePanel
' Validation-error exit reached by every GoTo ErrorHere: shows the FormError text and returns
' without running the RestorePanel block or RestoreOutputView.
ErrorHere:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_linReg.FormError)
        End Sub

    End Class
End Namespace
