Namespace Reporting
Module RegressionEntry

    ''' <summary>
    ''' A class's own row mapping (the class's FillRowTable, ApplyRowMapping, ParseLayoutRows or
    ''' LoadRowOrder): reads the panel's row and option settings into the model.
    ''' </summary>
    Friend Delegate Sub RowMappingStep(ByRef model As PlotStructures.MRType, ByRef objects() As Reporting2.PanelObjType)

    ''' <summary>
    ''' A class's own BuildPlotData: draws one plot kind for one model term and adds it to the plot
    ''' list and count it is handed.
    ''' </summary>
    Friend Delegate Sub PlotDataStep(termIndex As Integer, plotKind As Integer, panelIndex As Integer, editIndex As Integer, reserved As Integer, ByRef plotCount As Integer, ByRef plotList() As String)

    ''' <summary>
    ''' The procedure window's entry shared by the regression classes (RegressionReport.BuildModel,
    ''' PanelReportWriter.RunRegression, RegressionReport5.RunAnalysis and
    ''' RegressionReport6.RunAnalysis): reads the panel into the model, fits each response variable
    ''' in turn, then writes its diagnostics, plots and report page, in the order
    ''' RegressionReportWriter.RunModel runs the same steps. The records are the calling class's own
    ''' fields, handed on ByRef, so the class's steps (mapRows, startResponse, computeDiagnostics,
    ''' plotData and writePage) see what this routine writes. The histogram and the probability plot
    ''' go to histoList and probList.
    ''' </summary>
    Friend Sub RunEntry(ByRef procNumber As Integer, ByRef model As PlotStructures.MRType, ByRef subModel As LogLinearModels.MRSubMDLType, _
            ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm, ByRef header As Reporting2.HeType, _
            ByRef sectionTitles() As String, ByRef rulers() As Reporting2.RulerType, ByRef sectionIndex As Integer, _
            ByRef sectionLists() As Reporting2.SectionListType, ByRef formatStrings() As String, _
            ByRef histoCount As Integer, ByRef histoList() As String, ByRef probCount As Integer, ByRef probList() As String, _
            mapRows As RowMappingStep, startResponse As Action, computeDiagnostics As Action, plotData As PlotDataStep, writePage As Action)
        Dim doubleFlag, reportMonth, reportYear As Integer
        Dim termNumber, mappedIndex, termIndex, responseIndex, sectionCount As Integer

        AutoReportModule.InitRuler(header.TitleRuler)
        sectionLists = New Reporting2.SectionListType(1) {}
        formatStrings = New String(4) {}

        ' Every exit path below resets the cursor, including the early return at panel object 246.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        With model
        ' Any runtime error from here on jumps to L1, which reports it and resumes at L0, so the
        ' panel switches in .Oh are still restored after a crash.
        On Error GoTo L1
        StringTables2.LoadStringTable(procNumber, sectionTitles)
        mapRows(model, panelObjects)

            'Save Wizard Variables
            .SSMaxVars = CInt(SpecialFunctions.ToDouble2(panelObjects(112).V(0)))
            .ShowAOVD = CInt(panelObjects(288).V(0))
            ' Option 1 maps to SSType 1 hierarchical, 2 to SSType 2 hierarchical, 3 to SSType 1
            ' non-hierarchical and 4 to SSType 2 non-hierarchical. Any other value means no subset
            ' selection (SSType 0).
            Select Case panelObjects(111).V(0)
            Case 1
                .SSType = 1
                .Hierarchical = 1
            Case 2
                .SSType = 2
                .Hierarchical = 1
            Case 3
                .SSType = 1
                .Hierarchical = 0
            Case 4
                .SSType = 2
                .Hierarchical = 0
            Case Else
                .SSType = 0
                .Hierarchical = 0
            End Select
            ' A panel value of 1 gives flag 0 and anything else gives 2. The same flag is used for
            ' every number-format pattern below.
            doubleFlag = CInt(panelObjects(211).V(0))
            If (doubleFlag = 1) Then
                doubleFlag = 0
            Else
                doubleFlag = 2
            End If
            ' The report steps of this class read the number formats as .Fmt(n) and .FmtV(n); they
            ' are filled from the panel as RegressionReport8.LoadSettings fills them.
            .Dbl = doubleFlag
            .NumFmt = 23
            ReDim .FmtV(.NumFmt)
            .FmtV(0) = -1
            .FmtV(1) = panelObjects(251).V(0)
            .FmtV(2) = panelObjects(250).V(0)
            .FmtV(5) = panelObjects(249).V(0)
            .FmtV(6) = panelObjects(254).V(0)
            .FmtV(7) = panelObjects(57).V(0)
            .FmtV(8) = panelObjects(253).V(0)
            .FmtV(9) = panelObjects(56).V(0)
            .FmtV(10) = panelObjects(60).V(0)
            .FmtV(12) = panelObjects(252).V(0)
            .FmtV(13) = panelObjects(59).V(0)
            .FmtV(14) = panelObjects(259).V(0)
            .FmtV(15) = panelObjects(64).V(0)
            .FmtV(16) = panelObjects(61).V(0)
            .FmtV(17) = panelObjects(62).V(0)
            .FmtV(18) = panelObjects(63).V(0)
            .FmtV(19) = panelObjects(58).V(0)
            .FmtV(20) = panelObjects(54).V(0)
            .FmtV(21) = panelObjects(65).V(0)
            .FmtV(22) = panelObjects(55).V(0)
            .FmtV(23) = panelObjects(53).V(0)
            ReDim .Fmt(.NumFmt)
            For termNumber = 1 To .NumFmt
                .Fmt(termNumber) = ListSamples.BuildDigitPattern(.FmtV(termNumber), .Dbl)
            Next

            .Rob.Active = Math.Abs(panelObjects(203).V(0))
            ' Robust fitting cannot be combined with subset selection (SSType 1 or 2), so the run
            ' stops before anything is fitted.
            If .SSType <> 0 And .Rob.Active <> 0 Then
                .FormError = StringTable.ReadString(1265209)
                GoTo L2
            End If
            If .Rob.Active Then
                Select Case panelObjects(43).V(0)
                Case 0
                    .Rob.bx = 0
                    .Rob.C = SpecialFunctions.ToDouble2(panelObjects(44).V(0))
                Case 1
                    .Rob.bx = 2
                    .Rob.C = SpecialFunctions.ToDouble2(panelObjects(48).V(0))
                Case 2
                    .Rob.bx = 1
                    .Rob.C = SpecialFunctions.ToDouble2(panelObjects(50).V(0))
                Case Else
                    .Rob.bx = 0
                    .Rob.C = SpecialFunctions.ToDouble2(panelObjects(44).V(0))
                End Select
                .Rob.Cs = SpecialFunctions.ToDouble2(panelObjects(52).V(0))
                ' A zero or negative scale constant falls back to the default.
                If .Rob.Cs <= 0 Then .Rob.Cs = 0.6745
                .Rob.WCut = Math.Abs(SpecialFunctions.ToDouble2(panelObjects(51).V(0)))
                .Rob.MinBetaChng = Math.Abs(SpecialFunctions.ToDouble2(panelObjects(45).V(0)))
                .Rob.MaxIters = CInt(SpecialFunctions.ToDouble2(panelObjects(46).V(0)))
            End If
            .AlphaTests = SpecialFunctions.ToDouble2(panelObjects(207).V(0))
            .AlphaAssumptions = SpecialFunctions.ToDouble2(panelObjects(100).V(0))
            .ConfLevelStr = Format(100 * (1 - .AlphaTests), StringTable.ReadString(921559))
            .AlphaTestsStr = Format(100 * .AlphaTests, StringTable.ReadString(921559))
            .AlphaAssumptionsStr = Format(100 * .AlphaAssumptions, StringTable.ReadString(921559))
            ' The confidence-level string decides the format for both it and the test alpha. The
            ' assumptions alpha is checked on its own below.
            If Right(.ConfLevelStr, 2) = GlobalSettings.PrinterName & StringTable.ReadString(5922) Then
                .AlphaTestsStr = Format(100 * .AlphaTests, StringTable.ReadString(921568))
                .ConfLevelStr = Format(100 * (1 - .AlphaTests), StringTable.ReadString(921568))
            End If
            If Right(.AlphaAssumptionsStr, 2) = GlobalSettings.PrinterName & StringTable.ReadString(5922) Then
                .AlphaAssumptionsStr = Format(100 * .AlphaAssumptions, StringTable.ReadString(921568))
            End If

            .BT.Active = Math.Abs(panelObjects(201).V(0))
            If .BT.Active = 1 Then
                .BT.Azero = GlobalSettings.ChartScale
                ' The value taken from ChartScale is capped at 1e-20.
                If .BT.Azero > 1.0E-20 Then .BT.Azero = 1.0E-20
                .BT.Nb = CInt(SpecialFunctions.ToDouble2(panelObjects(158).V(0)))
                .BT.Redos = CInt(SpecialFunctions.ToDouble2(panelObjects(159).V(0)))
                ' The panel choice is zero-based, and the stored value is one-based.
                .BT.Percentiles = CInt(panelObjects(137).V(0) + 1)
                .BT.CL_Type = CInt(panelObjects(138).V(0))
                .BT.NoInt = .Mdl.NoInt
                ' The requested alpha levels are generated within 0.5 to 0.99999999.
                .BT.NAlphas = SeriesModule.BuildSequence(0, panelObjects(160).V(0), .BT.Alpha, 0.5, 0.99999999)
                .BT.RandomSeed = SpecialFunctions.ToDouble2(panelObjects(39).V(0))
                ' Seeding can set FormError, and if it does the run stops before any data is read.
                TextBuilder.InitializeRandom(.BT.RandomSeed, .BT.SeedWasGenerated, .FormError)
                If .FormError > "" Then
                    GoTo L2
                End If
            End If

            .SkipChars = CInt(SpecialFunctions.ToDouble2(panelObjects(248).V(0)))

            'Get commands
            ListSamples.LoadDefaultSizes(.VariableNames, 0)
            ProcDataHelpers.InitializeFactors(panelObjects(204).V(0), 0, 0, .NumYVars, .YVars)
            ' The run needs at least one response variable.
            If .NumYVars < 1 Then
                .FormError = StringTable.ReadString(1211303)
                GoTo L2
            End If
            ProcDataHelpers.InitializeFactors(panelObjects(205).V(0), 0, 0, .NumNXVars, .XVars)
            reportMonth = CInt(panelObjects(314).V(0))
            reportYear = CInt(panelObjects(315).V(0))
            SpecParser.BuildFactors(panelObjects(247).V(0), reportMonth, reportYear, .NumCXVars, .CVars)
            .Mdl.NumXVars = .NumNXVars + .NumCXVars

            .Mdl.Intercept = 1 - Math.Abs(panelObjects(208).V(0))
            ' The run needs at least one numeric or categorical X variable.
            If .Mdl.NumXVars < 1 Then
                .FormError = StringTable.ReadString(857393)
                GoTo L2
            End If

            ProcDataHelpers.InitializeFactors(panelObjects(206).V(0), 0, 0, .NumFVars, .FVars)
            .Mdl.NoInt = CInt(panelObjects(208).V(0))
            .Mdl.Intercept = Math.Abs(1 - .Mdl.NoInt)

            ' Mdl.Vars layout: numeric X terms come first, then categorical X terms, then Y at
            ' YPos, then the optional frequency variable. Example: 2 numeric, 1 categorical and 1
            ' frequency variable give YPos=4, NumVars=5 and FreqPos=5.
            .YPos = .NumNXVars + .NumCXVars + 1
            ' Only the first frequency variable is placed in Mdl.Vars.
            If .NumFVars > 1 Then .NumFVars = 1
            .NumVars = .NumNXVars + .NumCXVars + 1 + .NumFVars
            If .NumFVars > 0 Then
                .FreqPos = .NumVars
                .FreqColumn = .FVars(1).Var.VarNo
            Else
                .FreqPos = 0
            End If

            ReDim .Mdl.Vars(.NumVars)
            mappedIndex = 0
            For termNumber = 1 To .NumNXVars
                mappedIndex = mappedIndex + 1
                .Mdl.Vars(mappedIndex) = .XVars(termNumber).Clone()
                .Mdl.Vars(mappedIndex).Fixed = 1
            Next

            For termNumber = 1 To .NumCXVars
                mappedIndex = mappedIndex + 1
                .Mdl.Vars(mappedIndex) = .CVars(termNumber).Clone()
                .Mdl.Vars(mappedIndex).Fixed = 2
            Next

            mappedIndex = mappedIndex + 1
            .Mdl.Vars(mappedIndex) = .YVars(1).Clone()
            .Mdl.Vars(mappedIndex).Fixed = 1

            If .NumFVars > 0 Then
                mappedIndex = mappedIndex + 1
                .Mdl.Vars(mappedIndex) = .FVars(1).Clone()
                .Mdl.Vars(mappedIndex).Fixed = 4
            End If

            For termNumber = 1 To .NumCXVars
                ' Only the categorical terms, which follow the numeric ones in Mdl.Vars, are
                ' reset.
                ProcDataHelpers.ResetVariable(.Mdl.Vars(.NumNXVars + termNumber))
            Next

            ReDim .Mdl.VLab(.NumVars)
            .Mdl.VLab(0) = StringTable.ReadString(341265)
            ReDim .Vt(.NumVars)
            .MaxColUsed = 0
            For termNumber = 1 To .NumVars
                .Mdl.VLab(termNumber) = ProcDataHelpers.GetVarDisplayName(.Mdl.Vars(termNumber), .VariableNames, 0)
                .Vt(termNumber) = .Mdl.Vars(termNumber).Var.Clone()
                If (termNumber > .NumNXVars And termNumber <= .Mdl.NumXVars) Then
                    .Vt(termNumber).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                End If
                ' MaxColUsed ends up as the highest data column any model variable refers to. The
                ' response loop raises it further for each Y.
                If .MaxColUsed < .Mdl.Vars(termNumber).Var.VarNo Then
                    .MaxColUsed = .Mdl.Vars(termNumber).Var.VarNo
                End If
            Next

            StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(922143))

            .Mdl.MaxOrder = CInt(panelObjects(243).V(0))
            ' Orders 0-4 build the model from the variable lists. Any other value takes the user's
            ' formula from panel object 245 and the maximum order from 244.
            Select Case .Mdl.MaxOrder
            Case 0, 1, 2, 3, 4
                SolverRoutines.BuildInModelPlain(.Mdl)
            Case Else
                .Mdl.InModel = CStr(panelObjects(245).V(0))
                .Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(panelObjects(244).V(0)))
            End Select
            ModelFitting.ParseModelFormula(.Mdl)
            If Len(.Mdl.FormError) > 0 Then
                .FormError = .Mdl.FormError
                GoTo L2
            End If

            ' When panel object 246 is 1, the parsed formula is only written back to the panel.
            ' The method returns before any fitting and skips the L0 restore.
            If panelObjects(246).V(0) = 1 Then
                panelObjects(245).V(0) = .Mdl.OutModel
                PatternTables.UpdatePanelValue(245, .Mdl.OutModel, panel)
                Cursor.Current = Cursors.Default
                Return
            End If

            .NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()

            AutoReportModule.ResetDocumentState(header)
            RegressionReport4.InitializeRulers(rulers)

            ' Each response reuses the single YPos slot in Mdl.Vars, VLab and Vt. Only that slot
            ' changes between iterations.
            For responseIndex = 1 To .NumYVars
                .YNum = responseIndex
                ' An error left in .S.ErrStr by the previous response stops the run. It is cleared
                ' first so it is not reported twice.
                If Len(.S.ErrStr) > 0 Then
                    .FormError = .S.ErrStr
                    .S.ErrStr = ""
                    GoTo L2
                End If
                .Mdl.VLab(.YPos) = ProcDataHelpers.GetVarDisplayName(.YVars(.YNum), .VariableNames, 0)
                .Mdl.Vars(.YPos) = .YVars(.YNum).Clone()
                .Vt(.YPos) = .YVars(.YNum).Var.Clone()

                If .MaxColUsed < .YVars(.YNum).Var.VarNo Then
                    .MaxColUsed = .YVars(.YNum).Var.VarNo
                End If
                .ZWarn = 0
                .Warning = ""

                StyleMapper.AppendLine(panel.RichTextBox_Notes, sectionTitles(143))

                ModelBuilder2.ProcessObservations(model, panel)
                If Len(.FormError) > 0 OrElse Len(.Mdl.FormError) > 0 Then GoTo L2

                ModelFormulaBuilder.BuildAxisLabels(.Mdl.NoInt, .YPos, .NumNXVars, .Mdl)
                If Len(.Mdl.FormError) > 0 Then GoTo L2

                ModelFormulaBuilder.SetContrastMatrices(.NumNXVars, .NumCXVars, .Mdl)
                If Len(.Mdl.FormError) > 0 Then GoTo L2

                RegressionEngine.InitializeDimensions(model, panel)
                If Len(.FormError) > 0 Then GoTo L2

                ' With no subset selection, the full model is fitted, after robust reweighting
                ' when that is on. Otherwise the best-subsets search picks the terms first.
                If .SSType = 0 Then
                    If .Rob.Active = 0 Then
                    Else
                        RegressionReport4.RunRobustRegression(model, panel)
                    End If
                    RegressionCalculations.AccumulateSums(model, panel)
                    If Len(.FormError) > 0 Then GoTo L2
                    RegressionCalculations.ComputeCorrelations(model, panel)
                    If Len(.FormError) > 0 Then GoTo L2
                    RegressionReport4.CheckModelRank(model, panel)
                    If .ErrorSpec = 0 Then
                        ' With fewer observations than NAX1, only a message is shown and no
                        ' coefficients are solved for this response.
                        If .N < .NAX1 Then
                            MsgBox(GlobalSettings.UpdateMessages(447))
                        Else
                            RegressionEngine.TestTermRemovals(model, subModel, panel)
                            subModel.Mdl = .Mdl.Clone()
                            RegressionEngine.BuildActiveIndex(model, subModel)

                            RegressionReport4.SolveCoefficients(model)
                            ModelBuilder2.ComputeStatistics(model, panel)
                        End If
                    End If
                Else
                    RegressionEngine.RunBestSubsets(model, subModel, panel)
                    If Len(.FormError) > 0 Then GoTo L2
                    If .ErrorSpec = 0 Then
                        If .N < subModel.NumActiveXs Then
                            MsgBox(GlobalSettings.UpdateMessages(447))
                        Else
                            RegressionEngine.CopyActiveIndex(model, subModel)
                            RegressionEngine.TestTermRemovals(model, subModel, panel)
                            RegressionEngine.CopyActiveIndex(model, subModel)
                            RegressionReport4.SolveCoefficients(model)
                            ModelBuilder2.ComputeStatistics(model, panel)
                        End If
                    End If
                End If
                If Len(.FormError) > 0 Then GoTo L2

                StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(922292))

                ' The class starts its plot lists for this response (ClearPlotCounts where the lists are
                ' the model's own).
                startResponse()

                ' Tables and plots are written only when the model was built and the spec check
                ' passed. Otherwise this response adds nothing to the report.
                If .BuiltFlag = 1 And .ErrorSpec = 0 Then
                    RegressionReport4.BuildOutputTable(model, sectionTitles, panelObjects)

                    computeDiagnostics()

                    If Len(.FormError) > 0 Then GoTo L2
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(922292))

                    If panelObjects(232).V(0) <> 0 Then
                        Dim YLab As String = StringTable.ReadString(922535) & .Mdl.VLab(.YPos)
                        Dim Ylab2 As String = StringTable.ReadString(566612) & .Mdl.VLab(.YPos)

                        PlotRenderer2.ShowHistogram(StringTable.ReadString(5924), panelObjects(84).V(0), CInt(panelObjects(85).V(0)), panelObjects(84).PlotSubType, histoCount, histoList, .NumNoMissResid, .ArrayData.Resid, YLab, Ylab2, panel, 0)
                        ChartHelpers.PollForCancel()
                    End If
                    If panelObjects(231).V(0) <> 0 Then
                        Dim XLAb As String = StringTable.ReadString(566612) & .Mdl.VLab(.YPos)
                        PlotRenderer2.ShowProbPlot(panelObjects(88), panelObjects(89), .VariableNames, probCount, probList, .NumNoMissResid, .ArrayData.Resid, XLAb, panel, 1, 0, 0)
                    End If

                    StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1110890))
                    If panelObjects(157).V(0) <> 0 Then
                        ' One plot is drawn per model term. .Indices maps the loop position to the
                        ' term index.
                        For termIndex = 1 To .NAX
                            plotData(.Indices(termIndex), 8, 273, 274, 210, .NumYvsXPlots, .WmfYvsXPlot)
                        Next
                    End If
                    If panelObjects(239).V(0) <> 0 Then
                        plotData(0, 1, 284, 285, 210, .NumSerCorrPlots, .WmfSerCorrPlot)
                    End If
                    If panelObjects(235).V(0) <> 0 Then
                        plotData(0, 2, 341, 342, 210, .NumResidRowPlots, .WmfResidRowPlot)
                    End If
                    If panelObjects(236).V(0) <> 0 Then
                        plotData(0, 3, 295, 296, 210, .NumRStudHatPlots, .WmfRStudHatPlot)
                    End If
                    If panelObjects(233).V(0) <> 0 Then
                        plotData(0, 4, 303, 304, 210, .NumResidYhatPlots, .WmfResidYhatPlot)
                    End If
                    If panelObjects(234).V(0) <> 0 Then
                        For termIndex = 1 To .NAX
                            plotData(.Indices(termIndex), 5, 108, 109, 210, .NumResidXPlots, .WmfResidXPlot)
                        Next
                    End If

                    If panelObjects(237).V(0) <> 0 Then
                        For termIndex = 1 To .NAX
                            plotData(.Indices(termIndex), 6, 357, 358, 210, .NumRStudXPlots, .WmfRStudXPlot)
                        Next
                    End If

                    If panelObjects(238).V(0) <> 0 Then
                        For termIndex = 1 To .NAX
                            plotData(.Indices(termIndex), 7, 24, 25, 210, .NumPartResidXPlots, .WmfPartResidXPlot)
                        Next
                    End If

                    ChartHelpers.PollForCancel()
                    writePage()

                    ' A page break is inserted only between responses, never after the last one.
                    If (responseIndex < .NumYVars) Then
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        AutoReportModule.HandlePageBreak(header)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If
                    ChartHelpers.PollForCancel()

                End If
            Next

            'Done With All Models
            AutoReportModule.ReadSectionList(sectionCount, sectionIndex, sectionLists, sectionTitles)

            'Show MR Variables
            panel.BuildProcSettingsReport(1, header)

L0:
            For termNumber = 1 To .NOh
                mappedIndex = .Oh(termNumber)
                If mappedIndex < 0 Then
                    panelObjects(Math.Abs(mappedIndex)).V(0) = 0
                Else
                    panelObjects(mappedIndex).V(0) = 1
                End If
            Next
            AutoReportModule.RestoreOutputView(True)

            Cursor.Current = Cursors.Default
            Return
L1:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L0
' Validation failures land here, not at L0, so the panel switches in .Oh are not restored on this
' path. The model's own error text is shown first, then the formula error, then a generic message.
L2:
            Cursor.Current = Cursors.Default
            'QUIT
            If Len(.FormError) > 0 Then
                SeriesModule.ShowFatalMessage(.FormError)
                Return
            End If
            If Len(.Mdl.FormError) > 0 Then
                SeriesModule.ShowFatalMessage(.Mdl.FormError)
                Return
            End If
            SeriesModule.ShowFatalMessage(StringTable.ReadString(922793))
        End With
    End Sub

    ''' <summary>
    ''' The report page lists the plots of this response only, so the plot counts start again for
    ''' each response, as RegressionReportWriter's single plot count does.
    ''' </summary>
    Friend Sub ClearPlotCounts(ByRef model As PlotStructures.MRType)
        With model
            .NumHistos = 0 : .NumProbPlots = 0 : .NumYvsXPlots = 0 : .NumSerCorrPlots = 0 : .NumResidRowPlots = 0
            .NumRStudHatPlots = 0 : .NumResidYhatPlots = 0 : .NumResidXPlots = 0 : .NumRStudXPlots = 0 : .NumPartResidXPlots = 0
        End With
    End Sub

End Module
End Namespace
