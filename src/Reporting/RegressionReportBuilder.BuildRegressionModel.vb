' Turns the settings on a procedure panel into a regression model, fits that model once for each
' dependent variable, and writes the tables and residual plots into the report. Numbered panel
' slots supply the options, formats and variable lists. These are collected into the shared model
' record, which each fitting stage reads and extends in turn. After every stage the code checks
' FormError and, if it is set, jumps to FormErrorExit. A runtime error instead resumes at
' SaveOptions, so option flags are still written back to the panel and the output view is
' restored. The method returns early, without fitting, when the panel only asks for the expanded
' model text.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReportBuilder

        ''' <summary>
        ''' The parameters are kept in fields so that the class's other members called below, such
        ''' as BuildScatterPlot and BuildReportHeader, work on the same panel arrays and form.
        ''' </summary>
        Friend Sub BuildRegressionModel(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
            _panelObjects = panelObjects
            _panelForm = panelForm

            'Start Printing - set up rulers
            AutoReportModule.InitRuler(_reportTable.TitleRuler)

            ' Plot symbols are prepared for both plot inputs before any scatter groups or plots
            ' are built.
            PlotRenderer.InitializeSymbols(_rightPlotInput)
            PlotRenderer.InitializeSymbols(_leftPlotInput)

            'Reserve space in new sectionlist array rather than global sectionlist
            ReDim _sectionLists(1)

            ' Three scatter-plot groups are created, and six label arrays with indexes 0 to 4 are
            ' allocated, one for each residual-plot section counter that is reset below.
            Dim groupCount As Integer = 3
            PlotRenderer.CreateScatterPlotGroups(groupCount, _scatterPlots)

            ReDim _sectionLabelsFirst(4)
            ReDim _sectionLabelsSecond(4)
            ReDim _sectionLabelsThird(4)
            ReDim _sectionLabelsFourth(4)
            ReDim _sectionLabelsFifth(4)
            ReDim _sectionLabelsSixth(4)
            Cursor.Current = Cursors.WaitCursor

            ' The error code is cleared before the handler is armed, so any error raised in the
            ' code below goes to ErrorHandler rather than straight to the caller.
            GlobalSettings.UpdateErrorCode = 0
            On Error GoTo ErrorHandler
            StringTables2.LoadStringTable(procedureId, _messageTable)

            'Make CommonOrd equal to PanelObj for routines contained in other RENLEVO dll
            ' with reference to PanelObj that can not be changed. Otherwise could
            ' get compile errors since there could be lots of duplicate code.
            RegressionCalculations.ApplyReportOptions(_modelResults, _panelObjects)


            _modelResults.SSMaxVars = SpecialFunctions.ToDouble2(_panelObjects(112).V(0))
            _modelResults.ShowAOVD = CInt(_panelObjects(288).V(0))
            Select Case _panelObjects(111).V(0)
                Case 1
                    _modelResults.SSType = 1 'Type I
                    _modelResults.Hierarchical = 1
                Case 2
                    _modelResults.SSType = 2 'Type II
                    _modelResults.Hierarchical = 1
                Case 3
                    _modelResults.SSType = 1 'Type I
                    _modelResults.Hierarchical = 0
                Case 4
                    _modelResults.SSType = 2 'Type II
                    _modelResults.Hierarchical = 0
                Case Else
                    _modelResults.SSType = 0
                    _modelResults.Hierarchical = 0
            End Select
            ' The panel value is mapped into the zero argument for every digit pattern below: a
            ' value of 1 gives 0, and any other value, including 0, gives 2.
            _zeroValue = CInt(_panelObjects(211).V(0))
            If _zeroValue = 1 Then
                _zeroValue = 0
            Else
                _zeroValue = 2
            End If
            _modelResults.FmtCorr = ListSamples.BuildDigitPattern(_panelObjects(250).V(0), _zeroValue)
            _modelResults.FmtMean = ListSamples.BuildDigitPattern(_panelObjects(249).V(0), _zeroValue)
            _modelResults.FmtBeta = ListSamples.BuildDigitPattern(_panelObjects(251).V(0), _zeroValue)
            _modelResults.FmtT = ListSamples.BuildDigitPattern(_panelObjects(252).V(0), _zeroValue)
            _modelResults.FmtPr = ListSamples.BuildDigitPattern(_panelObjects(253).V(0), _zeroValue)
            _modelResults.FmtMS = ListSamples.BuildDigitPattern(_panelObjects(254).V(0), _zeroValue)
            _modelResults.FmtY = ListSamples.BuildDigitPattern(_panelObjects(259).V(0), _zeroValue)

            'No Robust Estimation
            _modelResults.Rob.Active = 0
            _modelResults.CO.Active = 1
            ' Abs keeps the convergence threshold and the iteration limit non-negative. CInt then
            ' rounds the limit to the nearest whole number, so an entry of 20.6 gives 21
            ' iterations.
            _modelResults.CO.MinBetaChange = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(53).V(0)))
            _modelResults.CO.MaxIters = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(54).V(0))))

            'Get Parameters
            _modelResults.AlphaTests = SpecialFunctions.ToDouble2(_panelObjects(207).V(0))
            _modelResults.AlphaAssumptions = SpecialFunctions.ToDouble2(_panelObjects(100).V(0))
            ' The panel holds the confidence level as a percentage, so 95 is stored as 0.95. The
            ' string version multiplies it back to 95 before formatting.
            _modelResults.ConfLevel = SpecialFunctions.ToDouble2(_panelObjects(28).V(0)) / 100.0#

            'Format CI and Tests with consistent number of decimals
            _modelResults.ConfLevelStr = ListSamples.FormatNumberValue(100.0# * _modelResults.ConfLevel, StringTable.ReadString(181898))
            ' The confidence level and both alpha values are formatted with the same pattern from
            ' the string table, so they show the same number of decimals.
            _modelResults.AlphaTestsStr = ListSamples.FormatNumberValue(_modelResults.AlphaTests, StringTable.ReadString(181898))
            _modelResults.AlphaAssumptionsStr = ListSamples.FormatNumberValue(_modelResults.AlphaAssumptions, StringTable.ReadString(181898))

            'No Bootstrap
            _modelResults.BT.Active = 0
            _modelResults.SkipChars = CInt(SpecialFunctions.ToDouble2(_panelObjects(248).V(0)))

            ListSamples.LoadDefaultSizes(_pageIndex, 0)
            'Get the number of dependent variables (YVars)
            ProcDataHelpers.InitializeFactors(_panelObjects(204).V(0), 0, 0, _modelResults.NumYVars, _modelResults.YVars)
            ' At least one dependent variable is required. Without one, the method shows the error
            ' and stops without saving options.
            If _modelResults.NumYVars < 1 Then
                _modelResults.FormError = StringTable.ReadString(1211303)
                GoTo FormErrorExit
            End If

            'Get the number of non Class independent ( X ) Variables (NXVars)
            ProcDataHelpers.InitializeFactors(_panelObjects(205).V(0), 0, 0, _modelResults.NumNXVars, _modelResults.XVars)
            'Get number of class independent (CXVars) variables
            _lineCounter = CInt(_panelObjects(314).V(0))
            ' These two fields are loaded from panel slots 314 and 315 and then passed to the
            ' class-variable parser together with the spec in slot 247.
            _pendingSectionCount = CInt(_panelObjects(315).V(0))


            SpecParser.BuildFactors(_panelObjects(247).V(0), _lineCounter, _pendingSectionCount, _modelResults.NumCXVars, _modelResults.CVars)

            'Get number of variables in regression model
            'and get constant
            _modelResults.Mdl.NumXVars = _modelResults.NumNXVars + _modelResults.NumCXVars
            ' CInt(1 - Abs(v)) turns a panel value of 0 into an intercept flag of 1 and a value of
            ' 1 into 0.
            _modelResults.Mdl.Intercept = CInt(1 - Math.Abs(_panelObjects(208).V(0)))
            ' The model needs at least one regressor, counting non-class and class variables
            ' together.
            If _modelResults.Mdl.NumXVars < 1 Then
                _modelResults.FormError = StringTable.ReadString(857393)
                GoTo FormErrorExit
            End If


            ' With NoInt set to 0, the intercept flag computed next is Abs(1 - 0) = 1.
            _modelResults.Mdl.NoInt = 0

            'No Fvars yet
            _modelResults.NumFVars = 0
            ' Get number of variables in model - does not work if intercept turned off.
            _modelResults.Mdl.Intercept = Math.Abs(1 - _modelResults.Mdl.NoInt)
            'Get yposition in array Mdl.Vars
            _modelResults.YPos = _modelResults.NumNXVars + _modelResults.NumCXVars + 1
            ' Positions in Mdl.Vars run in this order: non-class X variables, then class X
            ' variables, then Y. For example, 2 non-class and 1 class variable give YPos = 4 and
            ' NumVars = 4, because NumFVars is 0 here.
            _modelResults.NumVars = _modelResults.NumNXVars + _modelResults.NumCXVars + 1 + _modelResults.NumFVars

            'Only One FVar allowed
            If _modelResults.NumFVars > 1 Then
                _modelResults.NumFVars = 1
            End If


            ' Add in variable for freqs if any are not 1
            _modelResults.FreqPos = 0

            ' ReDim gives indexes 0 to NumVars. The loops below fill positions from 1 upward, and
            ' VLab uses index 0 for its own label.
            ReDim _modelResults.Mdl.Vars(_modelResults.NumVars)

            'Load in Mdl record type  from XVars and YVars
            _firstCount = 0
            ' Fixed marks the role of each slot: 1 for non-class X variables and for Y, 2 for
            ' class variables, and 4 for a frequency variable.
            For _currentIndex = 1 To _modelResults.NumNXVars
                _firstCount = _firstCount + 1
                _modelResults.Mdl.Vars(_firstCount) = _modelResults.XVars(_currentIndex).Clone
                _modelResults.Mdl.Vars(_firstCount).Fixed = 1
            Next _currentIndex
            For _currentIndex = 1 To _modelResults.NumCXVars
                _firstCount = _firstCount + 1
                _modelResults.Mdl.Vars(_firstCount) = _modelResults.CVars(_currentIndex).Clone
                _modelResults.Mdl.Vars(_firstCount).Fixed = 2
            Next _currentIndex
            _firstCount = _firstCount + 1
            _modelResults.Mdl.Vars(_firstCount) = _modelResults.YVars(1).Clone
            _modelResults.Mdl.Vars(_firstCount).Fixed = 1

            'Default Frequency
            If _modelResults.NumFVars > 0 Then
                _firstCount = _firstCount + 1
                _modelResults.Mdl.Vars(_firstCount) = _modelResults.FVars(1).Clone
                _modelResults.Mdl.Vars(_firstCount).Fixed = 4
            End If

            ' _maxLag is set to the regressor count plus one, which is the same value as YPos.
            _maxLag = _modelResults.Mdl.NumXVars + 1

            ' Only the class-variable slots, NumNXVars+1 through NumNXVars+NumCXVars, are passed
            ' to ResetVariable.
            For _currentIndex = 1 To _modelResults.NumCXVars
                ProcDataHelpers.ResetVariable(_modelResults.Mdl.Vars(_modelResults.NumNXVars + _currentIndex))
            Next _currentIndex

            'create array of pointers from original variable numbers to current array
            ReDim _modelResults.Mdl.VLab(_modelResults.NumVars)
            _modelResults.Mdl.VLab(0) = StringTable.ReadString(341265)
            ReDim _modelResults.Vt(_modelResults.NumVars)
            'Load Vt value type array for subroutine contained in RENLEVO.dll
            _modelResults.MaxColUsed = 0
            ' The display-label array VLab and the type array Vt are indexed the same way as
            ' Mdl.Vars. MaxColUsed ends up as the largest VarNo of any variable in the model.
            For _currentIndex = 1 To _modelResults.NumVars
                _modelResults.Mdl.VLab(_currentIndex) = ProcDataHelpers.GetVarDisplayName(_modelResults.Mdl.Vars(_currentIndex), _pageIndex, 0)
                _modelResults.Vt(_currentIndex) = _modelResults.Mdl.Vars(_currentIndex).Var.Clone
                ' Class-variable slots are given the TextOrNumeric internal type in Vt, while the
                ' other slots keep the type copied from their variable.
                If (_currentIndex > _modelResults.NumNXVars) And (_currentIndex <= _modelResults.Mdl.NumXVars) Then
                    _modelResults.Vt(_currentIndex).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                End If
                If _modelResults.MaxColUsed < _modelResults.Mdl.Vars(_currentIndex).Var.VarNo Then _modelResults.MaxColUsed = _modelResults.Mdl.Vars(_currentIndex).Var.VarNo
            Next _currentIndex

            'Get MaxOrder for regression model
            _modelResults.Mdl.MaxOrder = CInt(_panelObjects(243).V(0))
            ' For a maximum order from 0 to 4, the model terms are built directly from the
            ' variables. Any other value takes the model text from slot 245 and the maximum order
            ' from slot 244.
            Select Case _modelResults.Mdl.MaxOrder
                Case 0, 1, 2, 3, 4
                    SolverRoutines.BuildInModelPlain(_modelResults.Mdl)
                Case Else
                    'max order in model does not equal one of above cases or zero
                    ' so get input model and put together max order from input model.
                    _modelResults.Mdl.InModel = CStr(_panelObjects(245).V(0))
                    _modelResults.Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(244).V(0)))
            End Select

            ' Parsing the formula fills OutModel and may set Mdl.FormError, which is copied into
            ' FormError so that the shared exit shows it.
            ModelFitting.ParseModelFormula(_modelResults.Mdl)
            If Len(_modelResults.Mdl.FormError) > 0 Then
                _modelResults.FormError = _modelResults.Mdl.FormError
                GoTo FormErrorExit
            End If

            ' When slot 246 is 1, the parsed model text is written back to slot 245 and shown on
            ' the panel, and the method returns. This happens before any data is read, and the
            ' option-saving loop does not run.
            If _panelObjects(246).V(0) = 1 Then
                _panelObjects(245).V(0) = _modelResults.Mdl.OutModel
                PatternTables.SetPanelText(245, _modelResults.Mdl.OutModel, _panelForm)
                Cursor.Current = Cursors.Default
                Exit Sub 'Highest level only
            End If

            'Calculate the total number of rows 
            'Total Number of Classes{No Freq}.
            _modelResults.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()

            ' Document state and rulers are reset once, before the loop, so every dependent
            ' variable's output goes into the same document.
            AutoReportModule.ResetDocumentState(_reportTable)
            RegressionReport4.InitializeRulers(_rulers)

            'For each variable in the variable list do the following
            For _lineIndex = 1 To _modelResults.NumYVars
                ' The Y slot at YPos is overwritten in VLab, Mdl.Vars and Vt for each dependent
                ' variable in turn. The X slots are shared by all of them.
                _modelResults.YNum = _lineIndex
                _modelResults.Mdl.VLab(_modelResults.YPos) = ProcDataHelpers.GetVarDisplayName(_modelResults.YVars(_modelResults.YNum), _pageIndex, 0)
                _modelResults.Mdl.Vars(_modelResults.YPos) = _modelResults.YVars(_modelResults.YNum)
                _modelResults.Vt(_modelResults.YPos) = _modelResults.YVars(_modelResults.YNum).Var
                If _modelResults.MaxColUsed < _modelResults.YVars(_modelResults.YNum).Var.VarNo Then _modelResults.MaxColUsed = _modelResults.YVars(_modelResults.YNum).Var.VarNo

                ' Warnings are cleared for each dependent variable so that none carry over from
                ' the previous fit.
                _modelResults.ZWarn = 0
                _modelResults.Warning = ""
                With _panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, _messageTable(143))
                End With

                ' Reading the observations can set FormError, for example when the data for this Y
                ' variable cannot be used. The check that follows stops all remaining variables.
                ModelBuilder2.ProcessObservations(_modelResults, _panelForm)

                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit

                'Set Zero for intercept if no intercept model.
                ModelFormulaBuilder.BuildAxisLabels(_modelResults.Mdl.NoInt, _modelResults.YPos, _modelResults.NumNXVars, _modelResults.Mdl)
                ' The two model-building helpers report problems through Mdl.FormError, so that
                ' value is copied back after each call before it is tested.
                _modelResults.FormError = _modelResults.Mdl.FormError

                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit

                'Break Xes out into class variables and regular variables
                'Convert character representations of regression variables into the
                'proper numbers that the ANOVA and Code routines understand.
                ModelFormulaBuilder.SetContrastMatrices(_modelResults.NumNXVars, _modelResults.NumCXVars, _modelResults.Mdl)
                _modelResults.FormError = _modelResults.Mdl.FormError
                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit

                ' The dimensions must be set before the Cochrane-Orcutt estimation and the
                ' correlations, and each of these stages is checked for an error before the next
                ' one runs.
                RegressionEngine.InitializeDimensions(_modelResults, _panelForm)
                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit
                RegressionCalculations.EstimateCochraneOrcutt(_modelResults, _panelForm)
                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit
                RegressionCalculations.ComputeCorrelations(_modelResults, _panelForm)
                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit
                RegressionReport4.CheckModelRank(_modelResults, _panelForm)
                ' Coefficients are solved only when the rank check leaves ErrorSpec at 0.
                If Not (_modelResults.ErrorSpec <> 0) Then

                    ' When N is below NAX1, only message 447 is shown and no coefficients are
                    ' solved for this variable.
                    If _modelResults.N < _modelResults.NAX1 Then
                        MsgBox(GlobalSettings.UpdateMessages(447), vbOKOnly, Nothing)
                    Else
                        RegressionEngine.TestTermRemovals(_modelResults, _modelSubResults, _panelForm)
                        ' copy Mdl (MdlModel types ) and the POs into SubMain
                        _modelSubResults.Mdl = _modelResults.Mdl.Clone

                        ' The active index is built from both records, so the Mdl clone copied
                        ' into the sub-results after TestTermRemovals must be in place first.
                        RegressionEngine.BuildActiveIndex(_modelResults, _modelSubResults)
                        RegressionReport4.SolveCoefficients(_modelResults)

                        ModelBuilder2.ComputeStatistics(_modelResults, _panelForm)
                        ' The fit uses the Cochrane-Orcutt transformed data, where the intercept
                        ' is scaled by (1 - Rho). Dividing by that factor restores the original
                        ' scale: for example, with Rho = 0.5, an intercept of 3 and a standard
                        ' error of 0.4 become 6 and 0.8.
                        If _modelResults.CO.Rho <> 1 Then
                            _modelResults.Mat.Beta(0) = _modelResults.Mat.Beta(0) / (1 - _modelResults.CO.Rho)
                            _modelResults.Mat.SeBeta(0) = _modelResults.Mat.SeBeta(0) / (1 - _modelResults.CO.Rho)
                        End If
                    End If
                End If

                If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit

                With _panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(922292))
                End With

                ' The section counters restart for each dependent variable. Each plot type below
                ' adds its entries to its own counter and label array.
                _sectionCountFirst = 0
                _sectionCountSecond = 0
                _sectionCountThird = 0
                _sectionCountFourth = 0
                _sectionCountFifth = 0
                _sectionCountSixth = 0

                ' Tables, plots and the header are produced only for a successfully built model.
                ' Otherwise this Y variable adds nothing to the report and causes no page break.
                If _modelResults.BuiltFlag = 1 And _modelResults.ErrorSpec = 0 Then

                    RegressionReport4.BuildOutputTable(_modelResults, _panelObjects)
                    If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit
                    ComputeResidualStatistics()

                    If Len(_modelResults.FormError) > 0 Then GoTo FormErrorExit

                    ChartHelpers.PollForCancel()

                    ' The residual histogram and the probability plot below both use the third
                    ' section counter and label array.
                    If _panelObjects(232).V(0) <> 0 Then
                        Dim residTitle As String
                        Dim residPlotTitle As String
                        residTitle = StringTable.ReadString(922535) & _modelResults.Mdl.VLab(_modelResults.YPos)
                        residPlotTitle = StringTable.ReadString(566612) & _modelResults.Mdl.VLab(_modelResults.YPos)

                        PlotRenderer2.ShowHistogram("", _panelObjects(21).V(0), _panelObjects(2).V(0), _panelObjects(21).PlotSubType, _sectionCountThird, _sectionLabelsThird, _modelResults.NumNoMissResid, _modelResults.ArrayData.Resid, residTitle, residPlotTitle, _panelForm, 0)

                        ChartHelpers.PollForCancel()
                    End If

                    If _panelObjects(231).V(0) <> 0 Then
                        Dim residOrderTitle As String
                        residOrderTitle = StringTable.ReadString(566612) & _modelResults.Mdl.VLab(_modelResults.YPos)

                        PlotRenderer2.ShowProbPlot(_panelObjects(91), _panelObjects(42), _pageIndex, _sectionCountThird, _sectionLabelsThird, _modelResults.NumNoMissResid, _modelResults.ArrayData.Resid, residOrderTitle, _panelForm, 1, 0, 0)

                    End If

                    If _panelObjects(157).V(0) <> 0 Then
                        'Graph Residual vs Predicted Plot(s)
                        For _variableIndex = 1 To _modelResults.NAX
                            ' One residual-versus-predicted scatter is drawn for each regressor
                            ' index listed in Indices(1..NAX).
                            BuildScatterPlot(_modelResults.Indices(_variableIndex), 8, 101, 62, 210, _sectionCountSixth, _sectionLabelsSixth)
                        Next _variableIndex
                    End If


                    ' The plots drawn with a first argument of 0 are indexed by observation rather
                    ' than by a regressor, and each uses its own section counter.
                    If _panelObjects(239).V(0) <> 0 Then
                        'Plot of Residuals vs Index of an observation {in any order}.
                        BuildScatterPlot(0, 1, 81, 162, 210, _sectionCountFirst, _sectionLabelsFirst)
                    End If

                    If _panelObjects(235).V(0) <> 0 Then
                        'Cook's-D vs Index of an observation {in any order}.
                        BuildScatterPlot(0, 2, 121, 142, 210, _sectionCountSecond, _sectionLabelsSecond)
                    End If

                    If _panelObjects(233).V(0) <> 0 Then
                        BuildScatterPlot(0, 4, 202, 333, 210, _sectionCountFourth, _sectionLabelsFourth)
                    End If

                    ' As with the residual-versus-predicted plots, this option draws one scatter
                    ' for each index in Indices(1..NAX).
                    If _panelObjects(234).V(0) <> 0 Then
                        For _variableIndex = 1 To _modelResults.NAX
                            BuildScatterPlot(_modelResults.Indices(_variableIndex), 5, 87, 88, 210, _sectionCountFifth, _sectionLabelsFifth)
                        Next _variableIndex
                    End If

                    ChartHelpers.PollForCancel()

                    BuildReportHeader()

                    ' A page break separates consecutive dependent variables, but none is added
                    ' after the last one. The sheet flags are set before and after the break.
                    If _lineIndex < _modelResults.NumYVars Then
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        AutoReportModule.HandlePageBreak(_reportTable)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                        ChartHelpers.PollForCancel()
                    End If

                End If

            Next _lineIndex

            'Add documentation for the section on notes, assumptions, formulas, and references.
            AutoReportModule.ReadSectionList(_plotCount, _sectionStyle, _sectionLists, _messageTable)

            'Output changes in variable sets.
            _panelForm.BuildProcSettingsReport(1, _reportTable)

' This label is reached after normal completion and also from ErrorHandler through Resume. It is
' skipped by the early return and by FormErrorExit.
SaveOptions:
            'Save option settings
            For _currentIndex = 1 To _modelResults.NOh
                ' A negative entry in Oh clears the panel slot given by its absolute value, and
                ' any other entry sets that slot to 1. For example, -232 sets slot 232 to 0 and
                ' 157 sets slot 157 to 1.
                _firstCount = _modelResults.Oh(_currentIndex)
                If _firstCount < 0 Then
                    _panelObjects(Math.Abs(_firstCount)).V(0) = 0
                Else
                    _panelObjects(_firstCount).V(0) = 1
                End If
            Next _currentIndex

            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' A runtime error restores the cursor, shows a generic message and continues at SaveOptions, so
' the panel options and the output view are still updated.
ErrorHandler:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume SaveOptions
' A form error shows its message and leaves the method without saving options or restoring the
' output view.
FormErrorExit:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_modelResults.FormError)

        End Sub

    End Class
End Namespace
