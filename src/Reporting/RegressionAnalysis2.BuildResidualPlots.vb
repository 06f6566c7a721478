' Builds a regression residual report for one X variable and one or more Y variables, running the
' fit and plots once for each Y. Panel items supply the variables and options, which are checked
' into Regression and then cloned as SecondRegression. For each Y, the routine restores Regression
' from that clone, fits it, computes diagnostics and draws the residual plots whose panel switches
' are on, and then calls BuildReport. Plot setup goes through the shared SpInParams and
' ChartSettings, and each plot copies PlotPoints into its own array. Input failures jump to L2,
' which shows Regression.FormError; runtime errors jump to L1, which reports and then resumes at
' the L0 cleanup that rewrites panel switch values.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class RegressionAnalysis2

        ''' <summary>
        ''' The arguments are kept in class fields, and the rest of this routine reads those fields
        ''' rather than the arguments; procedureNumber selects the string table loaded into
        ''' TitleLines.
        ''' </summary>
        Friend Sub BuildResidualPlots(ByRef procedureNumber As Integer, ByRef panelItems() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
            PanelObjects = panelItems
            ParentPanel = panel
            AutoReportModule.InitRuler(MainReport.TitleRuler)
            RegressionReport3.AllocateResultArrays(Regression)
            RegressionReport3.AllocateResultArrays(SecondRegression)
            ' Scratch arrays are recreated on each call so nothing from an earlier report carries
            ' over.
            RowData.IntervalValues = New Double(1) {}
            SectionList = New Reporting2.SectionListType(1) {}
            NoteLines = New String(5) {}
            OptionLabels = New String(4) {}
            SectionTitles = New String(4) {}
            ' The wait cursor is set back to Default on every exit path: the normal end, L1 and
            ' L2.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' Error trapping starts only here, so a failure in the setup above is not routed to
            ' L1.
            On Error GoTo L1
            StringTables2.LoadStringTable(procedureNumber, TitleLines)
            ConfigureModel(Regression, PanelObjects)
            Regression.VariableCount = 2
            Dim residPoints() As LegendStructures.PlotArrayType
            Dim residIndex As Integer
            Dim absResidPoints() As LegendStructures.PlotArrayType
            Dim absResidIndex As Integer
            Dim studentPoints() As LegendStructures.PlotArrayType
            Dim studentIndex As Integer
            Dim orderPoints() As LegendStructures.PlotArrayType
            Dim orderIndex As Integer
            Dim lagPoints() As LegendStructures.PlotArrayType
            Dim lagIndex, nextIndex As Integer
            ListSamples.LoadDefaultSizes(FactorCount, 0)
            ' Vars holds slots 0 to 4. X takes slot 1, slot 2 is kept for Y, and the optional F
            ' and weight variables take the next free slots, so at most four are used.
            Regression.Vars = New Factors.FactorType(4) {}
            ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, Regression.YCount, Regression.YVars)
            ' With no Y variable chosen, the run stops with a form error before any other input is
            ' read.
            If Regression.YCount < 1 Then
                Regression.FormError = StringTable.ReadString(980688)
                GoTo L2
            End If
            ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, ReportFlagD, Factors)
            ' Exactly one X variable is accepted: a value of 0 in ReportFlagD, or any value above
            ' 1, ends at L2 with a message.
            Select Case ReportFlagD
                Case 0
                    Regression.FormError = StringTable.ReadString(980773)
                    GoTo L2
                Case 1
                    ' CountInModel is set to 1 and then 2. X goes in slot 1, and slot 2 is held
                    ' for the Y variable, which is filled inside the per-Y loop.
                    Regression.CountInModel = 1
                    Regression.Vars(1) = CType(Factors(1).Clone(), Factors.FactorType)
                    Regression.XVariableIndex = Factors(1).Var.VarNo
                    Regression.XPartition = 1
                    Regression.CountInModel = 2
                    Regression.YPartition = 2
                Case Else
                    Regression.FormError = StringTable.ReadString(980858)
                    GoTo L2
            End Select
            ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, ReportFlagD, Factors)
            ' The F variable is optional. With 0 the model is unchanged; with one, it is appended
            ' after the current CountInModel and its slot is stored in FPointCount; more than one
            ' is a form error.
            Select Case ReportFlagD
                Case 0
                Case 1
                    Regression.CountInModel = Regression.CountInModel + 1
                    Regression.FPointCount = Regression.CountInModel
                    Regression.Vars(Regression.CountInModel) = CType(Factors(1).Clone(), Factors.FactorType)
                    Regression.FVariableIndex = Factors(1).Var.VarNo
                Case Else
                    Regression.FormError = StringTable.ReadString(980931)
                    GoTo L2
            End Select
            ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, ReportFlagD, Factors)
            ' The weight variable follows the same pattern. With both optional variables chosen,
            ' the slots are X=1, Y=2, F=3 and weight=4.
            Select Case ReportFlagD
                Case 0
                Case 1
                    Regression.CountInModel = Regression.CountInModel + 1
                    Regression.WeightProbability = Regression.CountInModel
                    Regression.Vars(Regression.CountInModel) = CType(Factors(1).Clone(), Factors.FactorType)
                    Regression.WarningValue = Factors(1).Var.VarNo
                Case Else
                    Regression.FormError = StringTable.ReadString(980931)
                    GoTo L2
            End Select
            ReportNumber = SpecialFunctions.ToDouble2(PanelObjects(165).V(0))
            ' Panel item 165 is read as a percentage; for example, 95 gives 1 - 95/100 = 0.05.
            CorrelationBase = 1 - ReportNumber / 100
            ModelSelector = PanelObjects(167).V(0)
            ReportFormat = PanelObjects(179).V(0)
            ' ModelKind comes from item 180 when ReportFormat is 0 and from item 174 otherwise.
            ' ConfidenceCoefficient is refreshed only for format 1, so other formats keep its
            ' earlier value.
            If ReportFormat = 0 Then
                ModelKind = PanelObjects(180).V(0)
            Else
                ModelKind = PanelObjects(174).V(0)
            End If
            If ReportFormat = 1 Then
                ConfidenceCoefficient = SpecialFunctions.ToDouble2(PanelObjects(173).V(0))
            End If
            SignificanceLevel = SpecialFunctions.ToDouble2(PanelObjects(172).V(0))
            Regression.NoIntercept = PanelObjects(5).V(0)

            RegressionReport3.LoadRegressionInput(Regression, PanelObjects)
            ' Any non-empty FormError left by loading the input stops the run.
            If Regression.FormError > "" Then GoTo L2
            Regression.Nrows = ProcDataHelpers.GetNonEmptyRowCount()
            AutoReportModule.ResetDocumentState(MainReport)
            RegressionReport3.LoadRulerTypes31(RulerArray)
            ' SecondRegression keeps the checked setup. Each loop pass restores Regression from
            ' it, so values fitted for one Y never carry into the next.
            SecondRegression = CType(Regression.Clone(), RegressionTypes.LinRegType)
            For CompletedRows = 1 To Regression.YCount
                Regression = CType(SecondRegression.Clone(), RegressionTypes.LinRegType)
                ' Plot option counters restart for each Y.
                ReportOptionB = 0
                ReportOptionC = 0
                If Len(Regression.FormError) > 0 Then GoTo L2
                Regression.ZWarn = 0
                ' Collab and ValueDescriptors are sized 0 to CountInModel. Collab(0) holds a fixed
                ' string, and entries 1 to CountInModel hold the display names of the model
                ' variables.
                ReDim Regression.Collab(Regression.CountInModel)
                Regression.Collab(0) = StringTable.ReadString(341265)
                ReDim Regression.ValueDescriptors(Regression.CountInModel)
                ' The current Y is cloned into the reserved Y slot before names are built, so
                ' Collab(YPartition) names this Y.
                Regression.Vars(Regression.YPartition) = CType(Regression.YVars(CompletedRows).Clone(), Factors.FactorType)
                Regression.YVariableIndex = Regression.YVars(CompletedRows).Var.VarNo
                Regression.MaxColUsed = 0
                For ColumnIndex = 1 To Regression.CountInModel
                    Regression.Collab(ColumnIndex) = ProcDataHelpers.GetVarDisplayName(Regression.Vars(ColumnIndex), FactorCount, 0)
                    Regression.ValueDescriptors(ColumnIndex) = CType(Regression.Vars(ColumnIndex).Var.Clone(), Values.ValueType)
                    ' MaxColUsed ends as the largest VarNo among the model variables; for example,
                    ' VarNo values 3, 7 and 5 give 7.
                    If Regression.MaxColUsed < Regression.Vars(ColumnIndex).Var.VarNo Then Regression.MaxColUsed = Regression.Vars(ColumnIndex).Var.VarNo
                Next ColumnIndex
                ' Having no non-empty rows, or fewer than two samples after fitting, ends the run
                ' with a message.
                If Regression.Nrows <= 0 Then Regression.FormError = StringTable.ReadString(981010) : GoTo L2
                ComputeRegression()
                If Len(Regression.FormError) > 0 Then GoTo L2
                Regression.Warning = ""
                If Regression.SampleCount < 2 Then Regression.FormError = GlobalSettings.UpdateMessages(447) : GoTo L2
                ' Statistics and diagnostics come before the plots, which read PlotPoints and
                ' ResidualArray without filling them in this routine.
                RegressionReport3.CalculateRegressionStatistics(Regression, 0)
                ComputeDiagnostics()
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(981107))
                ' SpInParams is shared by every plot below. Each block overwrites the fields it
                ' uses, so any field that a later block does not set keeps its earlier value.
                SpInParams.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                ListSamples.LoadDefaultSizes(SpInParams.VariableLabels, 0)
                SpInParams.Overlay = 0
                SpInParams.NumGroups = 1
                SpInParams.GroupName = New String(1) {}
                SpInParams.GroupName(1) = StringTable.ReadString(121486)
                SpInParams.Labels.GroupLabel = StringTable.ReadString(121486)
                ChartSettings.XLabel = Regression.Collab(Regression.XPartition)
                ChartSettings.YLabel = Regression.Collab(Regression.YPartition)
                SpInParams.Labels.TextLabel1 = ""
                SpInParams.Labels.TextLabel2 = ""
                SpInParams.Alpha = SignificanceLevel
                SpInParams.NoInt = Regression.NoIntercept
                SpInParams.Labels.XVar = ChartSettings.XLabel
                SpInParams.Labels.YVar = ChartSettings.YLabel
                ' Each plot runs only when its panel switch (items 41 to 48) is nonzero. The fit
                ' plot uses ReportOptionC and SectionTitles, while the residual plots share
                ' ReportOptionB and OptionLabels.
                If PanelObjects(41).V(0) <> 0 Then
                    SpInParams.NumRows = Regression.NRowsEst
                    SpInParams.EditInteractive = PanelObjects(72).V(0)
                    SpInParams.Labels.LabelX = ChartSettings.XLabel
                    SpInParams.Labels.LabelY = ChartSettings.YLabel
                    SpInParams.Labels.LabelT = SpInParams.Labels.LabelY & StringTable.ReadString(566694) & SpInParams.Labels.LabelX
                    SpInParams.Labels.LoadVariableInfo(Regression.XVariableIndex, Regression.YVariableIndex, 0)
                    With PanelObjects(71)
                        SpInParams.PlotSubType = .PlotSubType
                        SpInParams.ShowRadiusPct = .ShowRadiusPct
                        SpInParams.ShowAlpha = .ShowAlpha
                        SpInParams.ShowNoInt = .ShowNoInt
                        SpInParams.OutMsg = StringTable.ReadString(981132)
                        PlotRenderer3.ShowScatterPlotDialog(SpInParams, PlotPoints, ReportOptionC, SectionTitles, PanelObjects(71).V(0), ParentPanel)
                    End With
                End If
                If PanelObjects(42).V(0) <> 0 Then
                    SpInParams.EditInteractive = PanelObjects(76).V(0)
                    SpInParams.NumRows = Regression.NRowsEst
                    SpInParams.Labels.LabelX = ChartSettings.XLabel
                    SpInParams.Labels.LabelY = StringTable.ReadString(566612) & ChartSettings.YLabel
                    SpInParams.Labels.LabelT = SpInParams.Labels.LabelY & StringTable.ReadString(566694) & SpInParams.Labels.LabelX
                    SpInParams.Labels.LoadVariableInfo(Regression.XVariableIndex, 0, 0)
                    ' ReDim to NumRows gives indices 0 to NumRows, and points are copied from
                    ' index 1. Each point keeps the X of the copied point and takes its residual
                    ' as Y.
                    ReDim residPoints(SpInParams.NumRows)
                    For residIndex = 1 To SpInParams.NumRows
                        residPoints(residIndex) = CType(PlotPoints(residIndex).Clone(), LegendStructures.PlotArrayType)
                        residPoints(residIndex).Y = PlotPoints(residIndex).Resid
                    Next residIndex
                    With PanelObjects(75)
                        SpInParams.PlotSubType = .PlotSubType
                        SpInParams.ShowRadiusPct = .ShowRadiusPct
                        SpInParams.ShowAlpha = .ShowAlpha
                        SpInParams.ShowNoInt = .ShowNoInt
                        SpInParams.OutMsg = StringTable.ReadString(931663)
                        PlotRenderer3.ShowScatterPlotDialog(SpInParams, residPoints, ReportOptionB, OptionLabels, PanelObjects(75).V(0), ParentPanel)
                    End With
                End If
                If PanelObjects(43).V(0) <> 0 Then
                    SpInParams.EditInteractive = PanelObjects(65).V(0)
                    SpInParams.NumRows = Regression.NRowsEst
                    SpInParams.Labels.LabelX = ChartSettings.XLabel
                    SpInParams.Labels.LabelY = StringTable.ReadString(981165) & ChartSettings.YLabel & StringTable.ReadString(981188)
                    SpInParams.Labels.LabelT = SpInParams.Labels.LabelY & StringTable.ReadString(566694) & SpInParams.Labels.LabelX
                    SpInParams.Labels.LoadVariableInfo(Regression.XVariableIndex, 0, 0)
                    ReDim absResidPoints(SpInParams.NumRows)
                    For absResidIndex = 1 To SpInParams.NumRows
                        absResidPoints(absResidIndex) = CType(PlotPoints(absResidIndex).Clone(), LegendStructures.PlotArrayType)
                        ' Y becomes the absolute residual; for example, -2.5 plots as 2.5.
                        absResidPoints(absResidIndex).Y = Abs(PlotPoints(absResidIndex).Resid)
                    Next absResidIndex
                    With PanelObjects(64)
                        SpInParams.PlotSubType = .PlotSubType
                        SpInParams.ShowRadiusPct = .ShowRadiusPct
                        SpInParams.ShowAlpha = .ShowAlpha
                        SpInParams.ShowNoInt = .ShowNoInt
                        SpInParams.OutMsg = StringTable.ReadString(981193)
                        PlotRenderer3.ShowScatterPlotDialog(SpInParams, absResidPoints, ReportOptionB, OptionLabels, PanelObjects(64).V(0), ParentPanel)
                    End With
                End If
                If PanelObjects(44).V(0) <> 0 Then
                    SpInParams.EditInteractive = PanelObjects(111).V(0)
                    SpInParams.NumRows = Regression.NRowsEst
                    SpInParams.Labels.LabelX = ChartSettings.XLabel
                    SpInParams.Labels.LabelY = StringTable.ReadString(981246) & ChartSettings.YLabel & StringTable.ReadString(37224)
                    SpInParams.Labels.LabelT = SpInParams.Labels.LabelY & StringTable.ReadString(566694) & SpInParams.Labels.LabelX
                    SpInParams.Labels.LoadVariableInfo(Regression.XVariableIndex, 0, 0)
                    ReDim studentPoints(SpInParams.NumRows)
                    For studentIndex = 1 To SpInParams.NumRows
                        studentPoints(studentIndex) = CType(PlotPoints(studentIndex).Clone(), LegendStructures.PlotArrayType)
                        ' The Y value is replaced by the point's RStudent value.
                        studentPoints(studentIndex).Y = PlotPoints(studentIndex).RStudent
                    Next studentIndex
                    With PanelObjects(68)
                        SpInParams.PlotSubType = .PlotSubType
                        SpInParams.ShowRadiusPct = .ShowRadiusPct
                        SpInParams.ShowAlpha = .ShowAlpha
                        SpInParams.ShowNoInt = .ShowNoInt
                        SpInParams.OutMsg = StringTable.ReadString(981265)
                        PlotRenderer3.ShowScatterPlotDialog(SpInParams, studentPoints, ReportOptionB, OptionLabels, PanelObjects(68).V(0), ParentPanel)
                    End With
                End If
                If PanelObjects(45).V(0) <> 0 Then
                    SpInParams.EditInteractive = PanelObjects(115).V(0)
                    SpInParams.NumRows = Regression.NRowsEst
                    SpInParams.Labels.LabelX = StringTable.ReadString(10584)
                    SpInParams.Labels.LabelY = StringTable.ReadString(981312) & ChartSettings.YLabel & StringTable.ReadString(37224)
                    SpInParams.Labels.LabelT = SpInParams.Labels.LabelY & StringTable.ReadString(566694) & SpInParams.Labels.LabelX
                    SpInParams.Labels.LoadVariableInfo(0, 0, 0)
                    ReDim orderPoints(SpInParams.NumRows)
                    For orderIndex = 1 To SpInParams.NumRows
                        orderPoints(orderIndex) = CType(PlotPoints(orderIndex).Clone(), LegendStructures.PlotArrayType)
                        orderPoints(orderIndex).Y = PlotPoints(orderIndex).Resid
                        ' X is replaced by the row value, so residuals are plotted in data order.
                        orderPoints(orderIndex).X = PlotPoints(orderIndex).Row
                    Next orderIndex
                    With PanelObjects(114)
                        SpInParams.PlotSubType = .PlotSubType
                        SpInParams.ShowRadiusPct = .ShowRadiusPct
                        SpInParams.ShowAlpha = .ShowAlpha
                        SpInParams.ShowNoInt = .ShowNoInt
                        SpInParams.OutMsg = StringTable.ReadString(981333)
                        PlotRenderer3.ShowScatterPlotDialog(SpInParams, orderPoints, ReportOptionB, OptionLabels, PanelObjects(114).V(0), ParentPanel)
                    End With
                End If
                If PanelObjects(46).V(0) <> 0 Then
                    SpInParams.EditInteractive = PanelObjects(119).V(0)
                    ' This plot has one point fewer than there are rows. Point i plots residual i
                    ' on X and residual i+1 on Y; for example, 5 rows give 4 points, from (r1, r2)
                    ' to (r4, r5).
                    SpInParams.NumRows = Regression.NRowsEst - 1
                    SpInParams.Labels.LabelX = StringTable.ReadString(981386)
                    SpInParams.Labels.LabelY = StringTable.ReadString(981312) & ChartSettings.YLabel & StringTable.ReadString(37224)
                    SpInParams.Labels.LabelT = SpInParams.Labels.LabelY & StringTable.ReadString(566694) & SpInParams.Labels.LabelX
                    SpInParams.Labels.LoadVariableInfo(0, 0, 0)
                    ReDim lagPoints(SpInParams.NumRows)
                    For lagIndex = 1 To SpInParams.NumRows
                        nextIndex = lagIndex + 1
                        lagPoints(lagIndex) = CType(PlotPoints(nextIndex).Clone(), LegendStructures.PlotArrayType)
                        lagPoints(lagIndex).Y = PlotPoints(nextIndex).Resid
                        lagPoints(lagIndex).X = PlotPoints(lagIndex).Resid
                    Next lagIndex
                    With PanelObjects(118)
                        SpInParams.PlotSubType = .PlotSubType
                        SpInParams.ShowRadiusPct = .ShowRadiusPct
                        SpInParams.ShowAlpha = .ShowAlpha
                        SpInParams.ShowNoInt = .ShowNoInt
                        SpInParams.OutMsg = StringTable.ReadString(981419)
                        PlotRenderer3.ShowScatterPlotDialog(SpInParams, lagPoints, ReportOptionB, OptionLabels, PanelObjects(118).V(0), ParentPanel)
                    End With
                End If
                If PanelObjects(47).V(0) <> 0 Then
                    ' Axis labels are set again from Collab before the histogram is drawn.
                    ChartSettings.XLabel = Regression.Collab(Regression.XPartition)
                    ChartSettings.YLabel = Regression.Collab(Regression.YPartition)
                    Dim String_2 As String
                    String_2 = ""
                    Dim PlotHeight As Integer = PanelObjects(123).V(0)
                    Dim PlotSubType As Integer = PanelObjects(122).PlotSubType
                    ' The histogram and the probability plot take ResidualArray, with
                    ' Regression.SampleCount as the length, rather than PlotPoints.
                    PlotRenderer2.ShowHistogram(String_2, PanelObjects(122).V(0), PlotHeight, PlotSubType, ReportOptionB, OptionLabels, Regression.SampleCount, ResidualArray, StringTable.ReadString(39448), StringTable.ReadString(981312) & ChartSettings.YLabel & StringTable.ReadString(37224), ParentPanel, 0)
                End If
                If PanelObjects(48).V(0) <> 0 Then
                    PlotRenderer2.ShowProbPlot(PanelObjects(126), PanelObjects(127), FactorCount, ReportOptionB, OptionLabels, Regression.SampleCount, ResidualArray, StringTable.ReadString(981312) & ChartSettings.YLabel & StringTable.ReadString(37224), ParentPanel, 1, 0, 0)
                End If
                BuildReport()
                ' A page break goes between Y variables only, never after the last one.
                If CompletedRows < Regression.YCount Then
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                    AutoReportModule.HandlePageBreak(MainReport)
                    GlobalSettings.CurrentSheetFormat.Anchored = 0
                End If
                ChartHelpers.PollForCancel()
            Next CompletedRows
            ' Section and settings output is written once, after all Y variables are done.
            AutoReportModule.ReadSectionList(NoteCount, SectionCount, SectionList, TitleLines)
            ParentPanel.BuildProcSettingsReport(1, MainReport)
' L0 is reached on a normal finish and after a runtime error. A negative entry clears the switch
' with that absolute number and a positive entry sets it; for example, -42 sets item 42 to 0 and
' 43 sets item 43 to 1.
L0:         For ColumnIndex = 1 To Regression.OneHotCount
                MomentIndex = Regression.OneHotColumns(ColumnIndex)
                If MomentIndex < 0 Then
                    PanelObjects(Abs(MomentIndex)).V(0) = 0
                Else
                    PanelObjects(MomentIndex).V(0) = 1
                End If
            Next ColumnIndex
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Runtime errors show a message and then resume at L0, so the panel updates and the view restore
' still run.
L1:         Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L0
' Input failures end here. The cursor is reset and FormError is shown, but the L0 panel updates
' and RestoreOutputView do not run on this path.
L2:         Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(Regression.FormError)
        End Sub

    End Class
End Namespace
