' Runs the single procedure chosen by ProcIdNum from this panel form. Around that call it checks
' the licence, blocks a second run while one is active, and saves and restores shared
' GlobalSettings state. Before the call it resets the guide, buttons, output forms, grouping and
' outcome flags. A Select Case then creates a new object for the id and passes it PanelObjects and
' Me. Afterwards the flags are read back to choose the note to append, whether to rerun for the
' next group, and whether to undo and log.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits Form

    ''' <summary>
    ''' Starts the procedure whose id is in ProcIdNum. It returns nothing; its effects land on
    ''' GlobalSettings, the guide state, the grid form's grouping, the menus and buttons, and the
    ''' notes box. Work is done only when the licence test passes, StopFlag is False on entry and
    ''' the label prompt is confirmed. StopFlag is set True once work begins and is cleared again at
    ''' the end of that inner block.
    ''' </summary>
    Public Sub RunProcedure()
        ' Neither colour local is ever assigned, so both keep the default Color value. That
        ' default is what reaches the highlight call below and the two menu BackColor assignments.
        Dim nothingColor As Color
        Dim frameColor As Color
        ' IsSaved is cleared before the licence check. A call refused for licensing, or stopped at
        ' the label prompt, therefore still leaves IsSaved False.
        GlobalSettings.IsSaved = False
        ' Either an active project or a Trial licence lets the run go ahead. VB's Or does not
        ' short-circuit, so both sides are always evaluated. For example, an inactive project with
        ' a Trial licence still runs, while an inactive project with any other licence value falls
        ' to the registration branch at the bottom.
        If GlobalSettings.CurrentProjectInfo.IsActive Or GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Trial Then
            ' StopFlag is only set to True after the prompt below succeeds. A call that arrives
            ' while an earlier run holds the flag goes to the Else branch, which only sets
            ' UpdateVersionMajor to 2 and leaves everything else untouched.
            If Not StopFlag Then 'make sure another procedure is not currently running
                ' If the label prompt returns False, the method leaves before any guide, UI or
                ' global state is touched; by then only IsSaved has changed.
                If Not ProcDataHelpers.ConfirmLabelReset(Me) Then Exit Sub

                ' Guide reset. LastIndex is zeroed here, then the visible highlight is undone, and
                ' then the rest of the guide position is cleared.
                _guideState.LastIndex = 0
                ' A highlight is only re-coloured when HighlightActive is exactly 1. Any other
                ' value skips straight to clearing the guide fields.
                If _guideState.HighlightActive = 1 Then
                    ' This must run while CurrentStep still names the highlighted step. The lines
                    ' below set CurrentStep to 0, and calling afterwards would target step 0's
                    ' ObjectIndex instead. The current step's ObjectIndex picks the entry in
                    ' PanelObjects. HighlightColor and SavedLabelColor are passed with the
                    ' default-valued nothingColor in the other two colour slots.
                    GuideNavigator.SetControlHighlight(_guideState.Steps(_guideState.CurrentStep).ObjectIndex, _guideState.HighlightColor, nothingColor, _guideState.SavedLabelColor, nothingColor, PanelObjects, Me)
                End If
                ' The guide now holds index 0, step 0 and no highlight colour. No guide position
                ' survives into or past this run.
                _guideState.LastIndex = 0
                _guideState.HighlightColor = Nothing
                _guideState.CurrentStep = 0

                ' The green button's text colour is set to white for the run. Nothing else in this
                ' method changes it.
                GetGreenButton().ForeColor = Color.White

                ' Both menu items take the never-assigned frameColor, that is the default Color
                ' value, as their BackColor.
                GetHelpMenuItem().BackColor = frameColor
                GetToolsMenuItem().BackColor = frameColor
                ' The orange button's caption is loaded from the string table by id. Its image
                ' comes from ImageFactory using the GuideMe resource with the arguments 1 and
                ' True.
                GetOrangeButton1().Text = StringTable.ReadString(280440)
                GetOrangeButton1().Image = ImageFactory.GetImage(ImageResources.GuideMe, 1, True)
                ' ProcNotRunning is cleared on both the last and the active output form. This
                ' method never sets it back to True on any path.
                GlobalSettings.LastOutputForm.ProcNotRunning = False
                GlobalSettings.ActiveOutputForm.ProcNotRunning = False

                ' Section state and layout mode 0 are applied for this procedure id before the
                ' run. The cleanup calls ApplyLayoutMode again with 3 and id 0, so these two calls
                ' frame every pass through the inner block.
                AutoReportModule.ApplySectionState(ProcIdNum)
                AutoReportModule.ApplyLayoutMode(0, ProcIdNum)

                ' The page layout is applied to the last output form only. The active output form
                ' above received just the ProcNotRunning change.
                AutoReportModule.ApplyPageLayout(GlobalSettings.LastOutputForm)

                ' StopFlag is set before the DoEvents that follows. Any message handled during
                ' that DoEvents that calls RunProcedure again therefore sees True and is turned
                ' away through the Else branch.
                StopFlag = True
                ' DoEvents lets pending window messages run. If one of them re-enters
                ' RunProcedure, that nested call sets UpdateVersionMajor to 2. The test just below
                ' then fails, so this call skips the whole procedure but still runs the shared
                ' cleanup.
                Application.DoEvents()
                ' The wait cursor is shown from this point. It is set again further down, after
                ' more messages may have been processed.
                Cursor.Current = Cursors.WaitCursor

                ' UpdateVersionMajor holds the run state. It is 0 before a run, 1 inside the
                ' guarded block, and 2 after a refused nested call. Example: a nested call during
                ' the DoEvents above writes 2; this test is False; control skips to the cleanup,
                ' which writes 0 and clears StopFlag.
                If GlobalSettings.UpdateVersionMajor = 0 Then
                    GlobalSettings.UpdateVersionMajor = 1
                    ' The current chart scale is saved here. The cleanup writes this value back to
                    ' ChartScale whatever the procedure leaves in it.
                    _scaleFactor = GlobalSettings.ChartScale
                    ' A nested call during this second DoEvents also writes 2 to
                    ' UpdateVersionMajor. Nothing re-reads it inside the block, and the cleanup
                    ' overwrites it with 0.
                    Application.DoEvents()

                    ' Menus are disabled for the length of the run. The matching call with True
                    ' comes after the outcome handling, still inside this guarded block, so it is
                    ' skipped when the guard fails.
                    SetMenuItemsEnabled(Me, False, True)
                    ' The procedure id is recorded as the update status code. It is then passed to
                    ' the status report and pushed onto the recent-items list, all before the
                    ' dispatch.
                    GlobalSettings.UpdateStatusCode = ProcIdNum
                    ImportSpecParser.ReportStatus(ProcIdNum)
                    OutlineUpdater.PushRecentItem(ProcIdNum)
                    ' The wait cursor is set again because the DoEvents and the status calls above
                    ' may have handled messages that replaced it.
                    Cursor.Current = Cursors.WaitCursor

                    ' BeginUpdate pairs with the EndUpdate after the outcome handling. The
                    ' dispatch runs between them, including every repeat for grouped data, all
                    ' under one update.
                    GlobalSettings.CurrentChartSettings.BeginUpdate()
                    ' These five flags are how the outcome is read after End Select. The tests
                    ' there check IsProbabilityCalculated, then IsConfidenceShown, then
                    ' IsNormalityTested. They are set here once per call and are not reset when
                    ' the procedure repeats for the next group. If the procedure changes none of
                    ' them, control reaches the final Else branch.
                    GlobalSettings.IsPValueShown = True
                    ' False is the value the first outcome test expects for a run that did not set
                    ' it.
                    GlobalSettings.IsProbabilityCalculated = False
                    ' Starting False means the second outcome test only fires if the dispatched
                    ' procedure turns this flag on.
                    GlobalSettings.IsConfidenceShown = False
                    GlobalSettings.IsPaired = True
                    ' Starting True means the third outcome test, which checks for Not
                    ' IsNormalityTested, only fires if the procedure clears it.
                    GlobalSettings.IsNormalityTested = True

                    ' When the current sheet settings Index is 0, the default procedure settings
                    ' file is saved. This happens before DefaultOptions.Reset on the following
                    ' line runs.
                    If GlobalSettings.CurrentSheetSettings.Index = 0 Then
                        SaveDefaultProcSettingsFile()
                    End If

                    ' Default options and the procedure data storage are reset before the run. The
                    ' storage's Active state later decides whether an undo happens. The storage is
                    ' reset again in the cleanup, after any undo has used it.
                    GlobalSettings.DefaultOptions.Reset()
                    GlobalSettings.CurrentProcDataStorage.ResetProcDataStorage()

                    ' With group-by on, grouping is applied for this id using the grid form's
                    ' group-by object; otherwise filters and hidden rows are deleted. Either path
                    ' runs once, above RepeatProcedure, so later passes for further groups do not
                    ' redo it.
                    If AppHost.Forms.GetGrdForm()._groupBy.GroupByON Then
                        ProcDataHelpers.ApplyGrouping(ProcIdNum, False, False, AppHost.Forms.GetGrdForm()._groupBy)
                    Else
                        ' The Boolean from DeleteFiltersAndHiddenRows is stored in a block-local
                        ' bOK. Control continues to the dispatch whatever it returns.
                        Dim bOK As Boolean = AppHost.Forms.GetGrdForm()._groupBy.DeleteFiltersAndHiddenRows(False)
                    End If

' Jump target for running the same procedure again on the next group-by group. Code from here to
' the outcome tests runs once per group, while the setup above runs once per call. The jump comes
' only from the final Else branch. That branch is reached only when the three tested flags still
' hold the values set before the first pass.
RepeatProcedure:
                    ' Maps the procedure id to the class that carries it out. Each case creates a
                    ' fresh object, scoped to its own Case block so newProc can be declared again
                    ' in every case, and calls one entry method. There is no Case Else. An id
                    ' without a case, such as 22 or 25, runs nothing, leaves every flag at its
                    ' preset value, and ends in the final Else branch with its error-log entry.
                    Select Case ProcIdNum
                        Case 1
                            ' Each entry call receives the id even though the case already fixes
                            ' the class. A class reached from several ids therefore still gets the
                            ' specific id that was chosen.
                            Dim newProc As New FactorialDesignReport
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 2
                            Dim newProc As New AnalysisEngine
                            ' Entry method names differ from class to class (BuildReport,
                            ' Calculate, RunAnalysis, LoadPanelData and others). Every call shown
                            ' passes ProcIdNum, PanelObjects and Me as its last three arguments.
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 3
                            Dim newProc As New CompatibilitySolver
                            newProc.Calculate(ProcIdNum, PanelObjects, Me)
                        Case 4
                            Dim newProc As New DesignBuilder
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 5
                            Dim newProc As New RankTestCalculator
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 6
                            Dim newProc As New ClusterAnalysis2
                            newProc.BuildClusterPlot(ProcIdNum, PanelObjects, Me)
                        Case 7
                            Dim newProc As New FuzzyCMeansAnalysis
                            newProc.RunClustering(ProcIdNum, PanelObjects, Me)
                        Case 8
                            Dim newProc As New StatsReport
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 9
                            Dim newProc As New ClusterAnalyzer
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 10
                            Dim newProc As New ProfileSolver
                            newProc.RunDesign(ProcIdNum, PanelObjects, Me)
                        Case 11
                            Dim newProc As New FormulaEvaluator
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 12
                            Dim newProc As New BoxPlotBuilder4
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 13
                            Dim newProc As New ParameterOptimizer
                            newProc.BuildPlotPanel(ProcIdNum, PanelObjects, Me)
                        Case 14
                            Dim newProc As New StepwiseSelector
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 15
                            Dim newProc As New PlotGenerator
                            newProc.BuildPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 16
                            Dim newProc As New ReportBuilder10
                            newProc.Calculate(ProcIdNum, PanelObjects, Me)
                        Case 17
                            Dim newProc As New NonlinearFitter
                            newProc.LoadPlotData(ProcIdNum, PanelObjects, Me)
                        Case 18
                            Dim newProc As New StepwiseModelSearch
                            newProc.BuildPlot(ProcIdNum, PanelObjects, Me)
                        Case 19
                            Dim newProc As New PlotReportBuilder3
                            newProc.BuildPlotReport(ProcIdNum, PanelObjects, Me)
                        Case 20
                            Dim newProc As New ModelFitter2
                            newProc.BuildPlots(ProcIdNum, PanelObjects, Me)
                        Case 21
                            Dim newProc As New ReportBuilder4
                            newProc.LoadReport(ProcIdNum, PanelObjects, Me)
                        Case 23
                            Dim newProc As New ItemAnalysisReport
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 24
                            Dim newProc As New PanelLoader2
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 27
                            Dim newProc As New FactorialAnalyzer
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 28
                            Dim newProc As New GridSolver
                            newProc.InitializePlotPanel(ProcIdNum, PanelObjects, Me)
                        Case 29
                            Dim newProc As New SectionTableBuilder2
                            newProc.BuildPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 30
                            Dim newProc As New PanelSectionReport
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 31
                            Dim newProc As New PrintLayout
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 32
                            Dim newProc As New PanelLabelSet
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 33
                            Dim newProc As New PanelTableBuilder
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 34
                            Dim newProc As New ProfileCalculator
                            newProc.LoadPanel(ProcIdNum, PanelObjects, Me)
                        Case 35
                            Dim newProc As New CurveSampler
                            newProc.RenderReport(ProcIdNum, PanelObjects, Me)
                        Case 36
                            Dim newProc As New SectionTableBuilder
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 37
                            Dim newProc As New SectionCalculator
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 38
                            Dim newProc As New ProbeAnalysis
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 39
                            Dim newProc As New ChartDataProcessor
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 40
                            Dim newProc As New SeriesReport
                            newProc.BuildPage(ProcIdNum, PanelObjects, Me)
                        Case 41
                            Dim newProc As New ReportBuilder6
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 42
                            Dim newProc As New SeriesInterpolator
                            newProc.BuildSpectrumPanel(ProcIdNum, PanelObjects, Me)
                        Case 43
                            Dim newProc As New FilterDesigner
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 44
                            Dim newProc As New FactorAnalysis
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 45
                            Dim newProc As New ScatterPlotExporter
                            newProc.LoadPanel(ProcIdNum, PanelObjects, Me)
                        Case 46
                            Dim newProc As New BeliefPropagator
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 47
                            Dim newProc As New StatisticsEngine
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 48
                            Dim newProc As New PrincipalComponentReport
                            newProc.FillPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 49
                            Dim newProc As New PanelTableReport
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 50
                            Dim newProc As New LogisticFitModel
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 51
                            Dim newProc As New ControlChartReport
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 52
                            Dim newProc As New CorrelationAnalyzer
                            newProc.LoadPanel(ProcIdNum, PanelObjects, Me)
                        Case 53
                            Dim newProc As New PrincipalComponentReport
                            ' Id 53 makes exactly the same PrincipalComponentReport call as id 48;
                            ' only the ProcIdNum passed in differs.
                            newProc.FillPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 54
                            Dim newProc As New ScatterPlotBuilder
                            newProc.BuildScatterPlot(ProcIdNum, PanelObjects, Me)
                        Case 57
                            Dim newProc As New ConfidenceBoundCalculator
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 58
                            Dim newProc As New RegressionSolver
                            newProc.Build(ProcIdNum, PanelObjects, Me)
                        Case 61
                            Dim newProc As New StepwiseSelector2
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 63
                            Dim newProc As New BoxPlotBuilder2
                            newProc.LoadChartData(ProcIdNum, PanelObjects, Me)
                        Case 70
                            Dim newProc As New PanelCalculator
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 74
                            Dim newProc As New BoxPlotBuilder5
                            ' BoxPlotBuilder5 is shared by many ids and told which form to build
                            ' through the _FormType argument, here DescStatsMenu. The same pattern
                            ' is used for ids 76, 79, 82, 88, 110 to 117, 176, 391 and 392.
                            newProc.InitializeForm(Enums._FormType.DescStatsMenu, ProcIdNum, PanelObjects, Me)
                        Case 75
                            Dim newProc As New ContourPlotBuilder
                            newProc.BuildContourPlot(ProcIdNum, PanelObjects, Me)
                        Case 76
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.DescProportion, ProcIdNum, PanelObjects, Me)
                        Case 78
                            Dim newProc As New PlotPanelBuilder
                            newProc.BuildPlotPanel(ProcIdNum, PanelObjects, Me)
                        Case 79
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.DescRate, ProcIdNum, PanelObjects, Me)
                        Case 81
                            Dim newProc As New ReportRenderer
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 82
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.DescCorrelation, ProcIdNum, PanelObjects, Me)
                        Case 83
                            Dim newProc As New ScatterAnalysis
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 84
                            Dim newProc As New SensitivityReport
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 85
                            Dim newProc As New ReportBuilder
                            newProc.BuildPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 86
                            Dim newProc As New PanelCombinationGenerator
                            newProc.GenerateCombinations(ProcIdNum, PanelObjects, Me)
                        Case 87
                            Dim newProc As New BoxPlotBuilder3
                            ' BoxPlotBuilder3 takes both a form type and a plot kind. Ids 87, 109,
                            ' 118 and 119 cover the four combinations of Linear_Regression_Plots
                            ' or Multiple_Regression_Plots with Standard or Combined.
                            newProc.BuildChart(Enums._FormType.Linear_Regression_Plots, BarChartRenderer.PlotKind.Standard, ProcIdNum, PanelObjects, Me)
                        Case 88
                            Dim newProc As New BoxPlotBuilder5
                            ' Ids 88 and 391 both open the MultipleRSig form, so the id is the
                            ' only thing separating them.
                            newProc.InitializeForm(Enums._FormType.MultipleRSig, ProcIdNum, PanelObjects, Me)
                        Case 89
                            Dim newProc As New PieChartDataBuilder
                            newProc.BuildChartData(ProcIdNum, PanelObjects, Me)
                        Case 91
                            Dim newProc As New ScatterPlot3DRunner
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 92
                            Dim newProc As New SurfacePlotBuilder2
                            newProc.BuildPlotData(ProcIdNum, PanelObjects, Me)
                        Case 93
                            Dim newProc As New VariableFormatter
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 96
                            Dim newProc As New ReportSheetBuilder
                            newProc.FillReport(ProcIdNum, PanelObjects, Me)
                        Case 97
                            Dim newProc As New ScatterReport
                            newProc.BuildPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 98
                            Dim newProc As New ScatterPlotReport
                            newProc.FillReportPanel(ProcIdNum, PanelObjects, Me)
                        Case 99
                            Dim newProc As New PanelLayoutBuilder
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 100
                            Dim newProc As New WeibullReportBuilder
                            newProc.Generate(ProcIdNum, PanelObjects, Me)
                        Case 101
                            Dim newProc As New WeibullReport
                            newProc.LoadReport(ProcIdNum, PanelObjects, Me)
                        Case 102
                            Dim newProc As New WeibullReportWriter
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 103
                            Dim newProc As New CensorSummaryReport
                            newProc.LoadSettings(ProcIdNum, PanelObjects, Me)
                        Case 104
                            Dim newProc As New PrintLayoutBuilder
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 105
                            Dim newProc As New PanelReportWriter2
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 106
                            Dim newProc As New PlotDataBuilder
                            newProc.LoadChartData(ProcIdNum, PanelObjects, Me)
                        Case 107
                            Dim newProc As New PlotBuilder3
                            newProc.BuildPlot(ProcIdNum, PanelObjects, Me)
                        Case 108
                            Dim newProc As New ChartCalculator
                            newProc.PopulateReport(ProcIdNum, PanelObjects, Me)
                        Case 109
                            Dim newProc As New BoxPlotBuilder3
                            newProc.BuildChart(Enums._FormType.Multiple_Regression_Plots, BarChartRenderer.PlotKind.Standard, ProcIdNum, PanelObjects, Me)
                        Case 110
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.NeuralNetworks, ProcIdNum, PanelObjects, Me)
                        Case 111
                            Dim newProc As New BoxPlotBuilder5
                            ' Ids 111 and 392 both open the BetaReg form through BoxPlotBuilder5
                            ' and differ only in the id passed.
                            newProc.InitializeForm(Enums._FormType.BetaReg, ProcIdNum, PanelObjects, Me)
                        Case 112
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.CaseControlCohort, ProcIdNum, PanelObjects, Me)
                        Case 113
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.MetaAnalysis, ProcIdNum, PanelObjects, Me)
                        Case 114
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.MultinomialRegress, ProcIdNum, PanelObjects, Me)
                        Case 115
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.ORTHOREG, ProcIdNum, PanelObjects, Me)
                        Case 116
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.IntervalCensoredKMF, ProcIdNum, PanelObjects, Me)
                        Case 117
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.NHST, ProcIdNum, PanelObjects, Me)
                        Case 118
                            Dim newProc As New BoxPlotBuilder3
                            newProc.BuildChart(Enums._FormType.Linear_Regression_Plots, BarChartRenderer.PlotKind.Combined, ProcIdNum, PanelObjects, Me)
                        Case 119
                            Dim newProc As New BoxPlotBuilder3
                            newProc.BuildChart(Enums._FormType.Multiple_Regression_Plots, BarChartRenderer.PlotKind.Combined, ProcIdNum, PanelObjects, Me)
                        Case 120
                            Dim newProc As New DesignMatrixBuilder
                            ' DesignMatrixBuilder's GenerateReport takes a form type and plot kind
                            ' ahead of the usual three arguments, here PreviewPower2020 and
                            ' Standard. The other GenerateReport calls in this Select take only
                            ' the usual three.
                            newProc.GenerateReport(Enums._FormType.PreviewPower2020, BarChartRenderer.PlotKind.Standard, ProcIdNum, PanelObjects, Me)
                        Case 121
                            Dim newProc As New RegressionAnalysis
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 136
                            Dim newProc As New ComparableAnalysis
                            newProc.Generate(ProcIdNum, PanelObjects, Me)
                        Case 145
                            Dim newProc As New ReportBuilder9
                            newProc.LoadPanelSettings(ProcIdNum, PanelObjects, Me)
                        Case 147
                            Dim newProc As New PlotReportBuilder2
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 150
                            Dim newProc As New ClusterReportWriter
                            newProc.LoadAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 151
                            Dim newProc As New KaplanMeierReport
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 152
                            Dim newProc As New RegressionReport8
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 153
                            Dim newProc As New RegressionReport7
                            newProc.BuildResidualPlots(ProcIdNum, PanelObjects, Me)
                        Case 154
                            Dim newProc As New T2ReportWriter
                            newProc.LoadReport(ProcIdNum, PanelObjects, Me)
                        Case 155
                            Dim newProc As New T2SectionWriter
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 156
                            Dim newProc As New RegressionReportWriter
                            newProc.RunModel(ProcIdNum, PanelObjects, Me)
                        Case 157
                            Dim newProc As New PanelReportWriter
                            ' PanelReportWriter.RunRegression is also the target for id 382, with
                            ' the same arguments apart from the id.
                            newProc.RunRegression(ProcIdNum, PanelObjects, Me)
                        Case 158
                            Dim newProc As New RegressionReport6
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 159
                            Dim newProc As New RegressionReport
                            newProc.BuildModel(ProcIdNum, PanelObjects, Me)
                        Case 160
                            Dim newProc As New LikelihoodCalculator2
                            newProc.BuildModelReport(ProcIdNum, PanelObjects, Me)
                        Case 161
                            Dim newProc As New AreaCalculator
                            newProc.BuildModel(ProcIdNum, PanelObjects, Me)
                        Case 162
                            Dim newProc As New AnalysisState
                            newProc.LoadPanelSections(ProcIdNum, PanelObjects, Me)
                        Case 164
                            Dim newProc As New ReportBuilder3
                            newProc.ApplyPanelSettings(ProcIdNum, PanelObjects, Me)
                        Case 165
                            Dim newProc As New CrosstabBuilder
                            newProc.BuildBreakReport(ProcIdNum, PanelObjects, Me)
                        Case 166
                            Dim newProc As New FreqTables9
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 171
                            Dim newProc As New ChartReport
                            newProc.LoadModelData(ProcIdNum, PanelObjects, Me)
                        Case 172
                            Dim newProc As New ReportLayout2
                            newProc.BuildPanel(ProcIdNum, PanelObjects, Me)
                        Case 173
                            Dim newProc As New RulerTable
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 174
                            Dim newProc As New PanelReportBuilder2
                            newProc.LoadPanel(ProcIdNum, PanelObjects, Me)
                        Case 175
                            Dim newProc As New ClusterReportBuilder
                            newProc.BuildClusterReport(ProcIdNum, PanelObjects, Me)
                        Case 176
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.DescRelativeRisk, ProcIdNum, PanelObjects, Me)
                        Case 177
                            Dim newProc As New CurveLabelBuilder
                            newProc.BuildRegressionPlots(ProcIdNum, PanelObjects, Me)
                        Case 178
                            Dim newProc As New PlotBuilder2
                            newProc.BuildPlotReport(ProcIdNum, PanelObjects, Me)
                        Case 179
                            Dim newProc As New PlotSheetBuilder
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 180
                            Dim newProc As New PlotWindowBuilder
                            newProc.LoadPanel(ProcIdNum, PanelObjects, Me)
                        Case 181
                            Dim newProc As New PlotReportBuilder
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 182
                            Dim newProc As New ExactRateReport
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 184
                            Dim newProc As New PanelIntervalProcessor
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 186
                            Dim newProc As New ReportBuilder8
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 187
                            Dim newProc As New XbarChartBuilder
                            newProc.LoadChartData(ProcIdNum, PanelObjects, Me)
                        Case 201
                            Dim newProc As New ModelRunner
                            newProc.RunModelFit(ProcIdNum, PanelObjects, Me)
                        Case 202
                            Dim newProc As New ModelLoader
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 203
                            Dim newProc As New LinearModelReport
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 260
                            Dim newProc As New DataSetMerger
                            newProc.ImportPanels(ProcIdNum, PanelObjects, Me)
                        Case 261
                            Dim newProc As New ReportBuilder7
                            newProc.BuildRoseChart(ProcIdNum, PanelObjects, Me)
                        Case 262
                            Dim newProc As New PanelReportBuilder
                            newProc.LoadPanelData(ProcIdNum, PanelObjects, Me)
                        Case 263
                            Dim newProc As New LifeDataAnalyzer
                            newProc.LoadParameters(ProcIdNum, PanelObjects, Me)
                        Case 282
                            Dim newProc As New DendrogramReportBuilder
                            newProc.BuildDendrogram(ProcIdNum, PanelObjects, Me)
                        Case 286
                            Dim newProc As New RegressionReportBuilder
                            newProc.BuildRegressionModel(ProcIdNum, PanelObjects, Me)
                        Case 287
                            Dim newProc As New ReportGenerator
                            newProc.RenderReport(ProcIdNum, PanelObjects, Me)
                        Case 288
                            Dim newProc As New AnalysisRunner
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 297
                            Dim newProc As New PanelData
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 298
                            Dim newProc As New StandardizationReport
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 299
                            Dim newProc As New SectionCalculator2
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 300
                            Dim newProc As New BoxCoxPlotBuilder
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 301
                            Dim newProc As New BoxCoxCalculator
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 302
                            Dim newProc As New BoxCoxScatterPlot
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 303
                            Dim newProc As New PointBiserialCorr
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 305
                            Dim newProc As New CrossTabReport
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 306
                            Dim newProc As New MichaelisMenten
                            newProc.BuildPlotReport(ProcIdNum, PanelObjects, Me)
                        Case 307
                            Dim newProc As New BlandAltmanReport
                            newProc.GenerateReport(ProcIdNum, PanelObjects, Me)
                        Case 308
                            Dim newProc As New DemingReportBuilder
                            newProc.LoadPanelSettings(ProcIdNum, PanelObjects, Me)
                        Case 309
                            Dim newProc As New BoxPlotPanel
                            ' BoxPlotPanel.LoadChart receives paired t-test form types. Ids 309
                            ' and 310 use the Standard kind, and 314 and 315 use Combined, for the
                            ' same two forms.
                            newProc.LoadChart(Enums._FormType.PairedTTestEquivSup, BarChartRenderer.PlotKind.Standard, ProcIdNum, PanelObjects, Me)
                        Case 310
                            Dim newProc As New BoxPlotPanel
                            newProc.LoadChart(Enums._FormType.PairedTTestSup, BarChartRenderer.PlotKind.Standard, ProcIdNum, PanelObjects, Me)
                        Case 311
                            Dim newProc As New OutlierTests
                            newProc.RunOutlierAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 312
                            Dim newProc As New TTestPairedEq
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 313
                            Dim newProc As New TTestPairedNI
                            newProc.RunBlandAltmanAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 314
                            Dim newProc As New BoxPlotPanel
                            newProc.LoadChart(Enums._FormType.PairedTTestEquivSup, BarChartRenderer.PlotKind.Combined, ProcIdNum, PanelObjects, Me)
                        Case 315
                            Dim newProc As New BoxPlotPanel
                            newProc.LoadChart(Enums._FormType.PairedTTestSup, BarChartRenderer.PlotKind.Combined, ProcIdNum, PanelObjects, Me)
                        Case 316
                            Dim newProc As New BoxPlotReport
                            newProc.RunBreakAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 317
                            Dim newProc As New BoxPlotBuilder
                            newProc.InitializePanel(ProcIdNum, PanelObjects, Me)
                        Case 318
                            Dim newProc As New NonlinearFitter2
                            newProc.LoadPlotSettings(ProcIdNum, PanelObjects, Me)
                        Case 319
                            Dim newProc As New StemLeafClass
                            newProc.BuildStemLeaf(ProcIdNum, PanelObjects, Me)
                        Case 320
                            Dim newProc As New StemLeafBBClass
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 321
                            Dim newProc As New ChartNotesWriter
                            newProc.LoadChartSettings(ProcIdNum, PanelObjects, Me)
                        Case 322
                            Dim newProc As New ControlChartBuilder
                            newProc.LoadXbarSettings(ProcIdNum, PanelObjects, Me)
                        Case 323
                            Dim newProc As New ChartCalculator2
                            newProc.BuildXbarChart(ProcIdNum, PanelObjects, Me)
                        Case 324
                            Dim newProc As New ChartBuilder2
                            newProc.LoadXbarSettings(ProcIdNum, PanelObjects, Me)
                        Case 325
                            Dim newProc As New ChartLayoutState
                            newProc.BuildChart(ProcIdNum, PanelObjects, Me)
                        Case 326
                            Dim newProc As New ControlChartBuilder3
                            newProc.LoadChartSettings(ProcIdNum, PanelObjects, Me)
                        Case 327
                            Dim newProc As New ProjectData2
                            newProc.LoadXbarSettings(ProcIdNum, PanelObjects, Me)
                        Case 328
                            Dim newProc As New ControlChartBuilder2
                            newProc.LoadXbarChart(ProcIdNum, PanelObjects, Me)
                        Case 329
                            Dim newProc As New ChartParameters
                            newProc.LoadChartSettings(ProcIdNum, PanelObjects, Me)
                        Case 330
                            Dim newProc As New BarChartReport
                            newProc.LoadParameters(ProcIdNum, PanelObjects, Me)
                        Case 331
                            Dim newProc As New NormalityTestsType
                            newProc.RunNormalityTests(ProcIdNum, PanelObjects, Me)
                        Case 332
                            Dim newProc As New Prop2Inference2014
                            ' Prop2Inference2014.BuildCrossTabs serves ids 332 and 335 to 338.
                            ' Props2corr2014.RunBreakAnalysis serves 339 and 349 to 351 in the
                            ' same way.
                            newProc.BuildCrossTabs(ProcIdNum, PanelObjects, Me)
                        Case 333
                            Dim newProc As New LagPlotBuilder
                            newProc.BuildLagPlot(ProcIdNum, PanelObjects, Me)
                        Case 334
                            Dim newProc As New SummaryReport
                            newProc.LoadReport(ProcIdNum, PanelObjects, Me)
                        Case 335
                            Dim newProc As New Prop2Inference2014
                            newProc.BuildCrossTabs(ProcIdNum, PanelObjects, Me)
                        Case 336
                            Dim newProc As New Prop2Inference2014
                            newProc.BuildCrossTabs(ProcIdNum, PanelObjects, Me)
                        Case 337
                            Dim newProc As New Prop2Inference2014
                            newProc.BuildCrossTabs(ProcIdNum, PanelObjects, Me)
                        Case 338
                            Dim newProc As New Prop2Inference2014
                            newProc.BuildCrossTabs(ProcIdNum, PanelObjects, Me)
                        Case 339
                            Dim newProc As New Props2corr2014
                            newProc.RunBreakAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 340
                            Dim newProc As New ProbPlotBuilder
                            ' ProbPlotBuilder.BuildProbPlot is reached from each id 340 through
                            ' 348 with the same call. ProcIdNum is the only input here that
                            ' separates these nine procedures.
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 341
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 342
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 343
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 344
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 345
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 346
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 347
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 348
                            Dim newProc As New ProbPlotBuilder
                            newProc.BuildProbPlot(ProcIdNum, PanelObjects, Me)
                        Case 349
                            Dim newProc As New Props2corr2014
                            newProc.RunBreakAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 350
                            Dim newProc As New Props2corr2014
                            newProc.RunBreakAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 351
                            Dim newProc As New Props2corr2014
                            newProc.RunBreakAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 352
                            Dim newProc As New XbarChartBuilder2
                            newProc.BuildXbarChart(ProcIdNum, PanelObjects, Me)
                        Case 353
                            Dim newProc As New XbarChartBuilder3
                            newProc.BuildXbarChart(ProcIdNum, PanelObjects, Me)
                        Case 354
                            Dim newProc As New ChartDataBuilder
                            newProc.BuildXbarChart(ProcIdNum, PanelObjects, Me)
                        Case 355
                            Dim newProc As New ControlChartBuilder4
                            newProc.LoadXbarChart(ProcIdNum, PanelObjects, Me)
                        Case 356
                            Dim newProc As New FitReportWriter2
                            newProc.BuildFitPlots(ProcIdNum, PanelObjects, Me)
                        Case 361
                            Dim newProc As New LP11Code
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 362
                            Dim newProc As New MILPcode
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 363
                            Dim newProc As New QPcode
                            newProc.RunOptimization(ProcIdNum, PanelObjects, Me)
                        Case 364
                            Dim newProc As New TransAlgCode
                            newProc.RunOptimization(ProcIdNum, PanelObjects, Me)
                        Case 365
                            Dim newProc As New AssignmentCode
                            newProc.BuildAssignmentReport(ProcIdNum, PanelObjects, Me)
                        Case 366
                            Dim newProc As New MinSpanTreeCode
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 367
                            Dim newProc As New ShortestRouteCode
                            newProc.SolveRoute(ProcIdNum, PanelObjects, Me)
                        Case 368
                            Dim newProc As New MaxFlowCode
                            newProc.RunMaxFlow(ProcIdNum, PanelObjects, Me)
                        Case 369
                            Dim newProc As New MinCostFlowCode
                            newProc.RunFlowAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 370
                            Dim newProc As New AppraisalRatioReport
                            newProc.BuildRatioReport(ProcIdNum, PanelObjects, Me)
                        Case 371
                            Dim newProc As New ChartPanelState
                            newProc.PrintReport(ProcIdNum, PanelObjects, Me)
                        Case 372
                            Dim newProc As New PlotReport
                            newProc.RunBetaFit(ProcIdNum, PanelObjects, Me)
                        Case 373
                            Dim newProc As New RegressionReport5
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 374
                            Dim newProc As New RegressionAnalysis2
                            newProc.BuildResidualPlots(ProcIdNum, PanelObjects, Me)
                        Case 375
                            Dim newProc As New PowerAnalysisReport
                            newProc.RunPowerAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 376
                            Dim newProc As New PowerReportBuilder
                            newProc.RunPowerAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 377
                            Dim newProc As New CorrelationAnalysis2
                            newProc.Generate(ProcIdNum, PanelObjects, Me)
                        Case 378
                            Dim newProc As New CorrelationMatrixBuilder2
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 379
                            Dim newProc As New CorrelationMatrixBuilder3
                            newProc.RunPanelAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 380
                            Dim newProc As New TransshipmentCode
                            newProc.RunReport(ProcIdNum, PanelObjects, Me)
                        Case 381
                            Dim newProc As New CoxAnalysis
                            newProc.LoadModelFromPanels(ProcIdNum, PanelObjects, Me)
                        Case 382
                            Dim newProc As New PanelReportWriter
                            newProc.RunRegression(ProcIdNum, PanelObjects, Me)
                        Case 383
                            Dim newProc As New NegBinomialFitter
                            newProc.BuildModel(ProcIdNum, PanelObjects, Me)
                        Case 384
                            Dim newProc As New GeoRegCode
                            newProc.RunGeoRegression(ProcIdNum, PanelObjects, Me)
                        Case 385
                            Dim newProc As New TwoStageRegression
                            newProc.BuildPanelReport(ProcIdNum, PanelObjects, Me)
                        Case 386
                            Dim newProc As New ZinbAnalysis
                            newProc.RunZinbAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 387
                            Dim newProc As New ScatterPlotState
                            ' Ids 387 and 388 make the same ScatterPlotState.RunAnalysis call.
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 388
                            Dim newProc As New ScatterPlotState
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 389
                            Dim newProc As New ZIPcode
                            newProc.ComputeZipModel(ProcIdNum, PanelObjects, Me)
                        Case 390
                            Dim newProc As New DiagnosticAccuracyModel
                            newProc.BuildPanelDesign(ProcIdNum, PanelObjects, Me)
                        Case 391
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.MultipleRSig, ProcIdNum, PanelObjects, Me)
                        Case 392
                            Dim newProc As New BoxPlotBuilder5
                            newProc.InitializeForm(Enums._FormType.BetaReg, ProcIdNum, PanelObjects, Me)
                        Case 393
                            Dim newProc As New DescTables11
                            newProc.BuildBreakTable(ProcIdNum, PanelObjects, Me)
                        Case 394
                            Dim newProc As New FitReport
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 395
                            Dim newProc As New DemingRegForm
                            newProc.BuildDemingReport(ProcIdNum, PanelObjects, Me)
                        Case 396
                            Dim newProc As New DemingRegressionReport
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 397
                            Dim newProc As New DescTablesToDatabase
                            newProc.BuildDescriptionTables(ProcIdNum, PanelObjects, Me)
                        Case 398
                            Dim newProc As New CircularCorr
                            newProc.BuildRosePlot(ProcIdNum, PanelObjects, Me)
                        Case 399
                            Dim newProc As New ReferenceIntervals
                            newProc.ComputeReferenceIntervals(ProcIdNum, PanelObjects, Me)
                        Case 410
                            Dim newProc As New TTestPairedSup
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 411
                            Dim newProc As New TTest1NI
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 412
                            Dim newProc As New TTest1Sup
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 413
                            Dim newProc As New TTest1Eq
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 414
                            Dim newProc As New TwoSampleReport
                            newProc.InitializePanel(ProcIdNum, PanelObjects, Me)
                        Case 415
                            Dim newProc As New ReportBuilder9
                            ' Ids 415 to 417 repeat the ReportBuilder9.LoadPanelSettings call used
                            ' for id 145.
                            newProc.LoadPanelSettings(ProcIdNum, PanelObjects, Me)
                        Case 416
                            Dim newProc As New ReportBuilder9
                            newProc.LoadPanelSettings(ProcIdNum, PanelObjects, Me)
                        Case 417
                            Dim newProc As New ReportBuilder9
                            newProc.LoadPanelSettings(ProcIdNum, PanelObjects, Me)
                        Case 418
                            Dim newProc As New ConfidenceBoundCalculator
                            ' ConfidenceBoundCalculator.RunAnalysis serves ids 57 and 418 to 420.
                            ' CoxReportWriter.ComputeSampleSize below serves 421 to 423.
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 419
                            Dim newProc As New ConfidenceBoundCalculator
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 420
                            Dim newProc As New ConfidenceBoundCalculator
                            newProc.RunAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 421
                            Dim newProc As New CoxReportWriter
                            newProc.ComputeSampleSize(ProcIdNum, PanelObjects, Me)
                        Case 422
                            Dim newProc As New CoxReportWriter
                            newProc.ComputeSampleSize(ProcIdNum, PanelObjects, Me)
                        Case 423
                            Dim newProc As New CoxReportWriter
                            newProc.ComputeSampleSize(ProcIdNum, PanelObjects, Me)
                        Case 424
                            Dim newProc As New ClusRandMeansDatabase
                            newProc.LoadReport(ProcIdNum, PanelObjects, Me)
                        Case 425
                            Dim newProc As New ClusRandPropsDatabase
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 426
                            Dim newProc As New ClusRandRatesDatabase
                            newProc.BuildReport(ProcIdNum, PanelObjects, Me)
                        Case 427
                            Dim newProc As New ErrorBarPlotBuilder
                            ' ErrorBarPlotBuilder serves ids 427, 429 and 430. Id 428 has no case,
                            ' so choosing it runs nothing and ends in the final Else branch.
                            newProc.BuildAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 429
                            Dim newProc As New ErrorBarPlotBuilder
                            newProc.BuildAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 430
                            Dim newProc As New ErrorBarPlotBuilder
                            newProc.BuildAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 431
                            Dim newProc As New CorrelationAnalysis
                            newProc.BuildCorrelationReport(ProcIdNum, PanelObjects, Me)
                        Case 500
                            Dim newProc As New GSTwoMeans
                            ' From here to 536, every id except 512 to 515 and 520 to 521 has a
                            ' class of its own. The entry method names vary, so copy the exact
                            ' call when adding a case.
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 501
                            Dim newProc As New GSTwoMeansT
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 502
                            Dim newProc As New GSTwoProps
                            newProc.GSTwoPropProcessPanels(ProcIdNum, PanelObjects, Me)
                        Case 503
                            Dim newProc As New GSTwoSurv
                            newProc.ComputeGroupSequential(ProcIdNum, PanelObjects, Me)
                        Case 504
                            Dim newProc As New GSTwoMeansNI
                            newProc.ComputeGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 505
                            Dim newProc As New GSTwoMeansSM
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 506
                            Dim newProc As New GSTwoMeansTNI
                            newProc.ConfigureGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 507
                            Dim newProc As New GSTwoMeansTSM
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 508
                            Dim newProc As New GSTwoPropsNI
                            newProc.LoadDesignData(ProcIdNum, PanelObjects, Me)
                        Case 509
                            Dim newProc As New GSTwoPropsSM
                            newProc.BuildDesign(ProcIdNum, PanelObjects, Me)
                        Case 510
                            Dim newProc As New GSTwoSurvNI
                            newProc.LoadGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 511
                            Dim newProc As New PanelReportBuilder3
                            newProc.RunPanelCalculation(ProcIdNum, PanelObjects, Me)
                        ' A single Case line covers ids 512, 513, 514 and 515, all sent to
                        ' ReportBuilder5.PrintPanel.
                        Case 512, 513, 514, 515
                            Dim newProc As New ReportBuilder5
                            newProc.PrintPanel(ProcIdNum, PanelObjects, Me)
                        Case 516
                            Dim newProc As New GSTwoSurvSM
                            newProc.LoadDesignFromPanel(ProcIdNum, PanelObjects, Me)
                        Case 517
                            Dim newProc As New GSOneMeanZ
                            newProc.RunGroupSequentialAnalysis(ProcIdNum, PanelObjects, Me)
                        Case 518
                            Dim newProc As New GSOneMeanT
                            newProc.LoadGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 519
                            Dim newProc As New GSOneMeanZNI
                            newProc.LoadDesign(ProcIdNum, PanelObjects, Me)
                        Case 520
                            Dim newProc As New ViolinPlotBuilder
                            ' ViolinPlotBuilder.BuildPlot is told which form to use,
                            ' One_Correlation_Rho_1 for id 520 and OneCorrelationSup for 521.
                            newProc.BuildPlot(Enums._FormType.One_Correlation_Rho_1, ProcIdNum, PanelObjects, Me)
                        Case 521
                            Dim newProc As New ViolinPlotBuilder
                            newProc.BuildPlot(Enums._FormType.OneCorrelationSup, ProcIdNum, PanelObjects, Me)
                        Case 522
                            Dim newProc As New GSOneMeanZSM
                            newProc.LoadPanelDesign(ProcIdNum, PanelObjects, Me)
                        Case 523
                            Dim newProc As New GSOneMeanTNI
                            newProc.Report(ProcIdNum, PanelObjects, Me)
                        Case 524
                            Dim newProc As New GSOneMeanTSM
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 525
                            Dim newProc As New GSOneProp
                            newProc.LoadDesign(ProcIdNum, PanelObjects, Me)
                        Case 526
                            Dim newProc As New GSOnePropNI
                            newProc.LoadDesignParameters(ProcIdNum, PanelObjects, Me)
                        Case 527
                            Dim newProc As New GSOnePropSM
                            newProc.PowerDesignGSOnePropSM(ProcIdNum, PanelObjects, Me)
                        Case 528
                            Dim newProc As New GSTwoPoissons
                            newProc.BuildStageDesign(ProcIdNum, PanelObjects, Me)
                        Case 529
                            Dim newProc As New GSTwoPoissonsNI
                            newProc.ComputeGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 530
                            Dim newProc As New GSTwoPoissonsSM
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 531
                            Dim newProc As New GSOnePoisson
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 532
                            Dim newProc As New GSOnePoissonNI
                            newProc.BuildDesignToPanel(ProcIdNum, PanelObjects, Me)
                        Case 533
                            Dim newProc As New GSOnePoissonSM
                            newProc.BuildGroupSequentialDesign(ProcIdNum, PanelObjects, Me)
                        Case 534
                            Dim newProc As New GSOneSurv
                            newProc.LoadDesign(ProcIdNum, PanelObjects, Me)
                        Case 535
                            Dim newProc As New GSOneSurvNI
                            newProc.ComputeSurvivalDesign(ProcIdNum, PanelObjects, Me)
                        Case 536
                            Dim newProc As New GSOneSurvSM
                            newProc.SMBtn(ProcIdNum, PanelObjects, Me)
                        Case 537
                            Dim newProc As New PanelExporter
                            newProc.ExportPanel(ProcIdNum, PanelObjects, Me)
                        Case 538
                            Dim newProc As New FitReportWriter
                            newProc.BuildPlotReport(ProcIdNum, PanelObjects, Me)
                        Case 539
                            Dim newProc As New FactorTableWriter
                            newProc.PopulatePanelForm(ProcIdNum, PanelObjects, Me)
                        Case 540
                            Dim newProc As New RegressionReport2
                            newProc.BuildRegressionPlots(ProcIdNum, PanelObjects, Me)
                        Case 541
                            Dim newProc As New ConfidenceLimitCalculator
                            newProc.PopulatePanel(ProcIdNum, PanelObjects, Me)
                        Case 542
                            Dim newProc As New FactorReportBuilder
                            newProc.BuildPanelReport(ProcIdNum, PanelObjects, Me)
                    End Select

                    ' The outcome tests run in priority order: IsProbabilityCalculated, then
                    ' IsConfidenceShown, then a cleared IsNormalityTested, then the final Else.
                    ' Example: a procedure that sets IsProbabilityCalculated and also clears
                    ' IsNormalityTested lands here. It restores the output view with False,
                    ' focuses its panel and appends this branch's note.
                    If GlobalSettings.IsProbabilityCalculated Then 'run not successful
                        ' The nested test decides whether the output view is restored and the
                        ' panel focused. If IsNormalityTested is still True, only the note is
                        ' appended.
                        If Not GlobalSettings.IsNormalityTested Then
                            AutoReportModule.RestoreOutputView(False)
                            ' OpenPanels is indexed by the procedure id. The Boolean that Focus
                            ' returns is stored in a block-local bOK.
                            Dim bOK As Boolean = GlobalSettings.OpenPanels(ProcIdNum).Focus()
                        End If
                        ' A fixed string-table text is appended to the notes box. Each outcome
                        ' branch appends its own entry, so the notes show which branch was taken.
                        StyleMapper.AppendText2(RichTextBox_Notes, StringTable.ReadString(291301))
                    ElseIf GlobalSettings.IsConfidenceShown Then 'user cancelled
                        If Not GlobalSettings.IsNormalityTested Then
                            ' This is the only RestoreOutputView call in the method that passes
                            ' True, and this branch focuses no panel.
                            AutoReportModule.RestoreOutputView(True)
                        End If
                        StyleMapper.AppendText2(RichTextBox_Notes, StringTable.ReadString(291394))
                    ElseIf Not GlobalSettings.IsNormalityTested Then
                        AutoReportModule.RestoreOutputView(False)
                        Dim bOK As Boolean = GlobalSettings.OpenPanels(ProcIdNum).Focus()
                        StyleMapper.AppendText2(RichTextBox_Notes, StringTable.ReadString(291481))
                    Else
                        ' Final Else: all three tested flags still hold their preset values.
                        ' Group-by repetition is checked first. Example: with NumBreaks 3 and
                        ' GroupIndex at 1, the procedure reruns with GroupIndex 2 and then 3. At 3
                        ' the test fails, so the undo and log steps below run once, after the last
                        ' group.
                        With AppHost.Forms.GetGrdForm()
                            ' Grouping only repeats when group-by is on and Active is above 0.
                            ' VB's And evaluates both sides every time.
                            If ._groupBy.GroupByON And ._groupBy.Active > 0 Then
                                If ._groupBy.GroupByValuesUsed Then
                                    If ._groupBy.GroupIndex < ._groupBy.Bp.NumBreaks Then
                                        ' GroupIndex is advanced before the jump, so each repeat
                                        ' handles the next group. The setup above the label does
                                        ' not rerun, so grouping is not reapplied between passes.
                                        ._groupBy.GroupIndex += 1
                                        GoTo RepeatProcedure
                                    End If
                                Else
                                    ' When group values are not used, Active is cleared here and
                                    ' no repeat happens. The cleanup also sets Active to 0 on
                                    ' every path that reaches it.
                                    ._groupBy.Active = 0
                                End If
                            End If
                        End With

                        'Undo procedure completely
                        If GlobalSettings.CurrentProcDataStorage.Active Then
                            ' Something is undone only when the procedure data storage is Active.
                            ' A note is written first, and then an undo action built over that
                            ' storage is handed to the preview spread's UndoManager.
                            StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(291635))
                            ' The undo action is built from the current storage, which is why the
                            ' storage reset waits until the cleanup below.
                            Dim undoAction As New ColumnWidthUndoAction(GlobalSettings.CurrentProcDataStorage)
                            ' The Boolean from PerformUndoAction is kept in a block-local bOK. The
                            ' Anchored check that follows runs regardless of its value.
                            Dim bOK As Boolean = AppHost.Forms.GetGrdForm().PreviewSpread.UndoManager.PerformUndoAction(undoAction)
                            ' A non-zero Anchored value on the current sheet format shows the last
                            ' output form again once the undo has been applied.
                            If GlobalSettings.CurrentSheetFormat.Anchored <> 0 Then
                                GlobalSettings.LastOutputForm.ShowOutputFrm()
                            End If
                        End If

                        ' This note and the error-log entry are added on every pass through this
                        ' branch that does not jump back, whether or not an undo took place.
                        StyleMapper.AppendText2(RichTextBox_Notes, StringTable.ReadString(291666))
                        ' The error log records the category ProcedureRun together with the
                        ' procedure id, for example 22 when an id with no case was chosen.
                        GlobalSettings.CurrentLicenseInfo.ErrorLog.Record(ErrorCodes.ErrorCategory.ProcedureRun, ProcIdNum)
                    End If

                    ' This ends the chart settings update begun before the dispatch. It and the
                    ' next two steps run after every one of the four outcome branches.
                    GlobalSettings.CurrentChartSettings.EndUpdate()
                    ' The grid form's descriptive statistics are refreshed with False once the
                    ' outcome has been handled.
                    AppHost.Forms.GetGrdForm().RefreshDescStats(False)

                    ' Menus are re-enabled here, matching the disable call before the dispatch.
                    ' Both calls lie inside the guarded block.
                    SetMenuItemsEnabled(Me, True, True)
                End If
                ' From here on, the steps run for every call past the label prompt, including one
                ' whose run the guard skipped. UpdateVersionMajor goes back to 0 so the next call
                ' passes the guard.
                GlobalSettings.UpdateVersionMajor = 0

                ' The storage is reset after any undo has read it. The next run therefore starts
                ' from an empty storage, which it resets again anyway.
                GlobalSettings.CurrentProcDataStorage.ResetProcDataStorage()
                ' ChartScale gets back the value held in _scaleFactor, which was saved when the
                ' guarded run began.
                GlobalSettings.ChartScale = _scaleFactor
                ' Three of the five outcome flags are returned to False here. IsPaired and
                ' IsNormalityTested keep whatever value the run left in them.
                GlobalSettings.IsPValueShown = False
                GlobalSettings.IsProbabilityCalculated = False
                GlobalSettings.IsConfidenceShown = False
                ' Group-by Active and SetupComplete are both cleared, so grouping state from this
                ' call does not carry into the next.
                AppHost.Forms.GetGrdForm()._groupBy.Active = 0
                AppHost.Forms.GetGrdForm()._groupBy.SetupComplete = False
                ' Layout mode 3 with id 0 closes the pairing opened by mode 0 and the procedure id
                ' before the run.
                AutoReportModule.ApplyLayoutMode(3, 0)

                ' StopFlag is cleared last, so new calls are accepted only after all the shared
                ' state above has been restored.
                StopFlag = False
            Else
                ' A refused call changes nothing else. The run that holds StopFlag writes 0 here
                ' again in its own cleanup.
                GlobalSettings.UpdateVersionMajor = 2  'procedure still running
            End If
        Else   'tell user to register
            ' A message is picked by licence state. A licence value with no case here shows no
            ' message but still leads to the registration form below.
            Select Case GlobalSettings.CurrentProjectInfo.License
                Case Licensing.myLicense.Licensed_Expired
                    ' The expired-licence message joins string-table text with SourceFilePath and
                    ' the expiration date. ExpirationDate is read as an OLE Automation date, so
                    ' FromOADate turns it into a DateTime and ToShortDateString formats it using
                    ' the current culture.
                    MessageBox.Show(StringTable.ReadString(291709) & GlobalSettings.SourceFilePath & StringTable.ReadString(291720) &
                                    DateTime.FromOADate(GlobalSettings.CurrentProjectInfo.ExpirationDate).ToShortDateString() & StringTable.ReadString(201514), GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(291761), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Licensing.myLicense.Licensed_ExpiredStudent
                    ' Built like the expired-licence message, except for the middle string-table
                    ' entry. The caption uses the same entry.
                    MessageBox.Show(StringTable.ReadString(291709) & GlobalSettings.SourceFilePath & StringTable.ReadString(291814) &
                                    DateTime.FromOADate(GlobalSettings.CurrentProjectInfo.ExpirationDate).ToShortDateString() & StringTable.ReadString(201514), GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(291761), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Licensing.myLicense.Licensed_ExpiredStudentLab
                    ' Built like the two messages above, again differing only in the middle
                    ' string-table entry.
                    MessageBox.Show(StringTable.ReadString(291709) & GlobalSettings.SourceFilePath & StringTable.ReadString(291871) &
                                    DateTime.FromOADate(GlobalSettings.CurrentProjectInfo.ExpirationDate).ToShortDateString() & StringTable.ReadString(201514), GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(291761), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Licensing.myLicense.Trial_Expired30
                    ' The Trial_Expired30 message inserts LastOpenedIndex, converted with CStr,
                    ' and uses a caption entry different from the licensed cases.
                    MessageBox.Show(StringTable.ReadString(291709) & CStr(GlobalSettings.LastOpenedIndex) & StringTable.ReadString(291936) &
                                    GlobalSettings.SourceFilePath & StringTable.ReadString(291967), GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(291994), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Licensing.myLicense.Trial_ExpiredDate
                    ' For Trial_ExpiredDate, no number or date is inserted; SourceFilePath sits
                    ' between two string-table entries, with a caption entry of its own.
                    MessageBox.Show(StringTable.ReadString(292043) & GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(292052), GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(292153), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Licensing.myLicense.NoLicenseKey
                    ' For NoLicenseKey, SourceFilePath is placed between two string-table entries.
                    ' The caption uses yet another entry.
                    MessageBox.Show(StringTable.ReadString(292222) & GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(201514), GlobalSettings.SourceFilePath &
                                    StringTable.ReadString(292313), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
            ' After every licence case, including values with no message, the registration form is
            ' fetched and centred over this form with AlignFormTo.
            Dim registrationForm As Form = AppHost.Forms.GetRegistrationForm()
            ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, Me, registrationForm)
            ' The positioned form is stored back through SetRegistrationForm, then fetched again
            ' so that ShowPurchase is called on the form returned after that store.
            AppHost.Forms.SetRegistrationForm(registrationForm)
            AppHost.Forms.GetRegistrationForm().ShowPurchase()
        End If
    End Sub
End Class
End Namespace
