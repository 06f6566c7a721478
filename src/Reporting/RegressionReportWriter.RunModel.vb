' RunModel copies the option values held in the panel object array into the fields of
' `_modelResult`, checks the variable selections and builds the model's variable layout. It then
' parses the model formula and fits one model per selected Y variable. For each fit it takes
' either the standard path (with optional robust regression) or the best-subsets path, then writes
' tables and any chosen plots. The panel, its objects and the result record are kept in class
' fields, which the later calls in this class can reach. Failures jump to L2, which shows a fatal
' message and returns. Runtime errors jump to L1, which reports the error and resumes at L0, where
' panel flags are restored and the output view is reset.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    ''' <summary>
    ''' The panel object array is stored by reference in a field. Later writes to it, such as index
    ''' 245 and the L0 flag restore, therefore reach the caller's array. procNumber selects the
    ''' string table loaded into `_labels`.
    ''' </summary>
    Friend Sub RunModel(ByRef procNumber As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)

        _panelObjects = panelObjs
        _panel = panelForm
        AutoReportModule.InitRuler(_headerState.TitleRuler)
        ' The working arrays are recreated on every run. `(1)` gives two section entries, and
        ' `(4)` gives five group names and five data labels, since Visual Basic bounds are upper
        ' indices.
        _sections = New Reporting2.SectionListType(1) {}
        _groupNames = New String(4) {}
        _dataLabels = New String(4) {}

        ' Every exit shown puts the default cursor back: the formula-only return, the normal end,
        ' L1 and L2.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        With _modelResult
        ' Errors raised from here on go to L1. The statements above this line are not covered by
        ' the handler.
        On Error GoTo L1
        StringTables2.LoadStringTable(procNumber, _labels)
        RegressionCalculations.ApplyOutputOptions(_modelResult, _panelObjects)

            'Save Wizard Variables
            .SSMaxVars = CInt(SpecialFunctions.ToDouble2(_panelObjects(112).V(0)))
            .ShowAOVD = CInt(_panelObjects(288).V(0))
            ' The sums-of-squares choice maps to (SSType, Hierarchical) as follows: 1 gives (1,1),
            ' 2 gives (2,1), 3 gives (1,0), 4 gives (2,0), and anything else gives (0,0). SSType 0
            ' later selects the standard fitting path, and any other value selects best subsets.
            Select Case _panelObjects(111).V(0)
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
            _doubleFlag = CInt(_panelObjects(211).V(0))
            ' The flag is inverted before use: a panel value of 1 becomes 0 and every other value
            ' becomes 2. The result is passed to all seven format patterns below.
            If (_doubleFlag = 1) Then
                _doubleFlag = 0
            Else
                _doubleFlag = 2
            End If
            .FmtCorr = ListSamples.BuildDigitPattern(_panelObjects(250).V(0), _doubleFlag)
            .FmtMean = ListSamples.BuildDigitPattern(_panelObjects(249).V(0), _doubleFlag)
            .FmtBeta = ListSamples.BuildDigitPattern(_panelObjects(251).V(0), _doubleFlag)
            .FmtT = ListSamples.BuildDigitPattern(_panelObjects(252).V(0), _doubleFlag)
            .FmtPr = ListSamples.BuildDigitPattern(_panelObjects(253).V(0), _doubleFlag)
            .FmtMS = ListSamples.BuildDigitPattern(_panelObjects(254).V(0), _doubleFlag)
            .FmtY = ListSamples.BuildDigitPattern(_panelObjects(259).V(0), _doubleFlag)

            .Rob.Active = Math.Abs(_panelObjects(203).V(0))
            ' Robust fitting cannot be combined with a non-zero SSType, so that pairing quits with
            ' an error before any robust options are read.
            If .SSType <> 0 And .Rob.Active <> 0 Then
                .FormError = StringTable.ReadString(1265209)
                GoTo L2
            End If
            If .Rob.Active Then
                ' The weighting choice picks both bx and the option object holding its constant.
                ' Choice 0 gives bx 0 read from 44, choice 1 gives bx 2 read from 48, and choice 2
                ' gives bx 1 read from 50. Any other value falls back to the choice-0 settings.
                Select Case _panelObjects(43).V(0)
                Case 0
                    .Rob.bx = 0
                    .Rob.C = SpecialFunctions.ToDouble2(_panelObjects(44).V(0))
                Case 1
                    .Rob.bx = 2
                    .Rob.C = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
                Case 2
                    .Rob.bx = 1
                    .Rob.C = SpecialFunctions.ToDouble2(_panelObjects(50).V(0))
                Case Else
                    .Rob.bx = 0
                    .Rob.C = SpecialFunctions.ToDouble2(_panelObjects(44).V(0))
                End Select
                .Rob.Cs = SpecialFunctions.ToDouble2(_panelObjects(52).V(0))
                ' A zero or negative scale constant is replaced by 0.6745.
                If .Rob.Cs <= 0 Then .Rob.Cs = 0.6745
                .Rob.WCut = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(51).V(0)))
                .Rob.MinBetaChng = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(45).V(0)))
                .Rob.MaxIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(46).V(0)))
            End If
            .AlphaTests = SpecialFunctions.ToDouble2(_panelObjects(207).V(0))
            .AlphaAssumptions = SpecialFunctions.ToDouble2(_panelObjects(100).V(0))
            ' The three percentage strings come from one pattern. For example, AlphaTests 0.05
            ' formats 95 for the confidence level and 5 for the test alpha.
            .ConfLevelStr = Format(100 * (1 - .AlphaTests), StringTable.ReadString(921559))
            .AlphaTestsStr = Format(100 * .AlphaTests, StringTable.ReadString(921559))
            .AlphaAssumptionsStr = Format(100 * .AlphaAssumptions, StringTable.ReadString(921559))
            ' When the last two characters of the confidence string equal the comparison text,
            ' both the test alpha and the confidence level are reformatted with the second
            ' pattern. The assumptions string is checked on its own below.
            If Right(.ConfLevelStr, 2) = GlobalSettings.PrinterName & StringTable.ReadString(5922) Then
                .AlphaTestsStr = Format(100 * .AlphaTests, StringTable.ReadString(921568))
                .ConfLevelStr = Format(100 * (1 - .AlphaTests), StringTable.ReadString(921568))
            End If
            If Right(.AlphaAssumptionsStr, 2) = GlobalSettings.PrinterName & StringTable.ReadString(5922) Then
                .AlphaAssumptionsStr = Format(100 * .AlphaAssumptions, StringTable.ReadString(921568))
            End If

            .BT.Active = Math.Abs(_panelObjects(201).V(0))
            If .BT.Active = 1 Then
                .BT.Azero = GlobalSettings.ChartScale
                ' Azero is capped at 1E-20. A chart scale of 0.001 becomes 1E-20, while smaller
                ' values are kept.
                If .BT.Azero > 1.0E-20 Then .BT.Azero = 1.0E-20
                .BT.Nb = CInt(SpecialFunctions.ToDouble2(_panelObjects(158).V(0)))
                .BT.Redos = CInt(SpecialFunctions.ToDouble2(_panelObjects(159).V(0)))
                ' The percentile option is zero-based, so a panel value of 0 is stored as 1.
                .BT.Percentiles = CInt(_panelObjects(137).V(0) + 1)
                .BT.CL_Type = CInt(_panelObjects(138).V(0))
                .BT.NoInt = .Mdl.NoInt
                .BT.NAlphas = SeriesModule.BuildSequence(0, _panelObjects(160).V(0), .BT.Alpha, 0.5, 0.99999999)
                .BT.RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))
                TextBuilder.InitializeRandom(.BT.RandomSeed, .BT.SeedWasGenerated, .FormError)
                ' Any non-empty error text from the random-seed setup stops the run.
                If .FormError > "" Then
                    GoTo L2
                End If
            End If

            .SkipChars = CInt(SpecialFunctions.ToDouble2(_panelObjects(248).V(0)))

            'Get commands
            ListSamples.LoadDefaultSizes(_reportDay, 0)
            ProcDataHelpers.InitializeFactors(_panelObjects(204).V(0), 0, 0, .NumYVars, .YVars)
            ' At least one Y variable is required.
            If .NumYVars < 1 Then
                .FormError = StringTable.ReadString(1211303)
                GoTo L2
            End If
            ProcDataHelpers.InitializeFactors(_panelObjects(205).V(0), 0, 0, .NumNXVars, .XVars)
            _reportMonth = CInt(_panelObjects(314).V(0))
            _reportYear = CInt(_panelObjects(315).V(0))
            SpecParser.BuildFactors(_panelObjects(247).V(0), _reportMonth, _reportYear, .NumCXVars, .CVars)
            ' The total X count adds the numeric and categorical terms, and the next check
            ' requires it to be at least 1.
            .Mdl.NumXVars = .NumNXVars + .NumCXVars

            .Mdl.Intercept = 1 - Math.Abs(_panelObjects(208).V(0))
            If .Mdl.NumXVars < 1 Then
                .FormError = StringTable.ReadString(857393)
                GoTo L2
            End If

            ProcDataHelpers.InitializeFactors(_panelObjects(206).V(0), 0, 0, .NumFVars, .FVars)
            .Mdl.NoInt = CInt(_panelObjects(208).V(0))
            .Mdl.Intercept = Math.Abs(1 - .Mdl.NoInt)

            ' The layout of Vars is: numeric X at 1..NumNXVars, categorical X next, Y at YPos, and
            ' an optional frequency variable last. With 2 numeric, 1 categorical and a frequency
            ' variable, YPos is 4, NumVars is 5 and FreqPos is 5.
            .YPos = .NumNXVars + .NumCXVars + 1
            ' Only the first frequency variable is used, even if more were selected.
            If .NumFVars > 1 Then .NumFVars = 1
            .NumVars = .NumNXVars + .NumCXVars + 1 + .NumFVars
            If .NumFVars > 0 Then
                .FreqPos = .NumVars
                .FreqColumn = .FVars(1).Var.VarNo
            Else
                .FreqPos = 0
            End If

            ' Entries are clones, so later changes to the model's entries leave the selection
            ' lists untouched. Fixed marks the role of each entry: 1 for numeric X and Y, 2 for
            ' categorical X, and 4 for frequency.
            ReDim .Mdl.Vars(.NumVars)
            _mappedIndex = 0
            For _termNumber = 1 To .NumNXVars
                _mappedIndex = _mappedIndex + 1
                .Mdl.Vars(_mappedIndex) = .XVars(_termNumber).Clone()
                .Mdl.Vars(_mappedIndex).Fixed = 1
            Next

            For _termNumber = 1 To .NumCXVars
                _mappedIndex = _mappedIndex + 1
                .Mdl.Vars(_mappedIndex) = .CVars(_termNumber).Clone()
                .Mdl.Vars(_mappedIndex).Fixed = 2
            Next

            _mappedIndex = _mappedIndex + 1
            .Mdl.Vars(_mappedIndex) = .YVars(1).Clone()
            .Mdl.Vars(_mappedIndex).Fixed = 1

            If .NumFVars > 0 Then
                _mappedIndex = _mappedIndex + 1
                .Mdl.Vars(_mappedIndex) = .FVars(1).Clone()
                .Mdl.Vars(_mappedIndex).Fixed = 4
            End If

            _currentPage = .Mdl.NumXVars + 1
            ' Only the categorical slots, NumNXVars+1 through NumXVars, are reset.
            For _termNumber = 1 To .NumCXVars
                ProcDataHelpers.ResetVariable(.Mdl.Vars(.NumNXVars + _termNumber))
            Next

            ' Slot 0 of VLab receives a fixed label. Vt takes a copy of each variable definition,
            ' and the categorical slots are retyped as TextOrNumeric. MaxColUsed ends as the
            ' highest column number among all the model variables.
            ReDim .Mdl.VLab(.NumVars)
            .Mdl.VLab(0) = StringTable.ReadString(341265)
            ReDim .Vt(.NumVars)
            .MaxColUsed = 0
            For _termNumber = 1 To .NumVars
                .Mdl.VLab(_termNumber) = ProcDataHelpers.GetVarDisplayName(.Mdl.Vars(_termNumber), _reportDay, 0)
                .Vt(_termNumber) = .Mdl.Vars(_termNumber).Var.Clone()
                If (_termNumber > .NumNXVars And _termNumber <= .Mdl.NumXVars) Then
                    .Vt(_termNumber).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                End If
                If .MaxColUsed < .Mdl.Vars(_termNumber).Var.VarNo Then
                    .MaxColUsed = .Mdl.Vars(_termNumber).Var.VarNo
                End If
            Next

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(922143))

            .Mdl.MaxOrder = CInt(_panelObjects(243).V(0))
            ' Orders 0 to 4 make the term list be built automatically. Any other value takes the
            ' formula text from object 245 and replaces MaxOrder with the value in object 244.
            Select Case .Mdl.MaxOrder
            Case 0, 1, 2, 3, 4
                SolverRoutines.BuildInModelPlain(.Mdl)
            Case Else
                .Mdl.InModel = CStr(_panelObjects(245).V(0))
                .Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(244).V(0)))
            End Select
            ModelFitting.ParseModelFormula(.Mdl)
            ' Parse errors are copied to FormError so that L2 reports them.
            If Len(.Mdl.FormError) > 0 Then
                .FormError = .Mdl.FormError
                GoTo L2
            End If

            ' In formula-only mode, the parsed formula is written back to object 245 and shown on
            ' the panel, and the method returns without fitting. This return does not pass through
            ' L0.
            If _panelObjects(246).V(0) = 1 Then
                _panelObjects(245).V(0) = .Mdl.OutModel
                PatternTables.UpdatePanelValue(245, .Mdl.OutModel, _panel)
                Cursor.Current = Cursors.Default
                Return
            End If

            .NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()

            AutoReportModule.ResetDocumentState(_headerState)
            RegressionReport4.InitializeRulers(_rulers)

            ' Each pass swaps only the Y slot at YPos, so the X layout built above is reused for
            ' every response. Error text left in .S by the previous pass stops the loop before the
            ' next fit.
            For _yVarIndex = 1 To .NumYVars
                .YNum = _yVarIndex
                If Len(.S.ErrStr) > 0 Then
                    .FormError = .S.ErrStr
                    .S.ErrStr = ""
                    GoTo L2
                End If
                .Mdl.VLab(.YPos) = ProcDataHelpers.GetVarDisplayName(.YVars(.YNum), _reportDay, 0)
                .Mdl.Vars(.YPos) = .YVars(.YNum).Clone()
                .Vt(.YPos) = .YVars(.YNum).Var.Clone()

                If .MaxColUsed < .YVars(.YNum).Var.VarNo Then
                    .MaxColUsed = .YVars(.YNum).Var.VarNo
                End If
                .ZWarn = 0
                .Warning = ""

                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _labels(143))

                ModelBuilder2.ProcessObservations(_modelResult, _panel)
                If Len(.FormError) > 0 OrElse Len(.Mdl.FormError) > 0 Then GoTo L2

                ModelFormulaBuilder.BuildAxisLabels(.Mdl.NoInt, .YPos, .NumNXVars, .Mdl)
                If Len(.Mdl.FormError) > 0 Then GoTo L2

                ModelFormulaBuilder.SetContrastMatrices(.NumNXVars, .NumCXVars, .Mdl)
                If Len(.Mdl.FormError) > 0 Then GoTo L2

                RegressionEngine.InitializeDimensions(_modelResult, _panel)
                If Len(.FormError) > 0 Then GoTo L2

                ' The standard path runs robust regression first when it is active, then
                ' accumulates sums, computes correlations and checks the rank. A fit is attempted
                ' only when ErrorSpec is 0 and N is at least NAX1; otherwise a message is shown
                ' instead.
                If .SSType = 0 Then
                    If .Rob.Active = 0 Then
                    Else
                        RegressionReport4.RunRobustRegression(_modelResult, _panel)
                    End If
                    RegressionCalculations.AccumulateSums(_modelResult, _panel)
                    If Len(.FormError) > 0 Then GoTo L2
                    RegressionCalculations.ComputeCorrelations(_modelResult, _panel)
                    If Len(.FormError) > 0 Then GoTo L2
                    RegressionReport4.CheckModelRank(_modelResult, _panel)
                    If .ErrorSpec = 0 Then
                        If .N < .NAX1 Then
                            MsgBox(GlobalSettings.UpdateMessages(447))
                        Else
                            RegressionEngine.TestTermRemovals(_modelResult, _mrSubModel, _panel)
                            ' The sub-model receives its own copy of the model after term-removal
                            ' testing, and the active index is then built from that copy.
                            _mrSubModel.Mdl = .Mdl.Clone()
                            RegressionEngine.BuildActiveIndex(_modelResult, _mrSubModel)

                            RegressionReport4.SolveCoefficients(_modelResult)
                            ModelBuilder2.ComputeStatistics(_modelResult, _panel)
                        End If
                    End If
                Else
                    ' On the best-subsets path, the number of rows is compared with the chosen
                    ' subset's active term count rather than NAX1.
                    RegressionEngine.RunBestSubsets(_modelResult, _mrSubModel, _panel)
                    If Len(.FormError) > 0 Then GoTo L2
                    If .ErrorSpec = 0 Then
                        If .N < _mrSubModel.NumActiveXs Then
                            MsgBox(GlobalSettings.UpdateMessages(447))
                        Else
                            ' The active index is copied both before and after term-removal
                            ' testing, so the coefficients are solved with the index left by that
                            ' testing.
                            RegressionEngine.CopyActiveIndex(_modelResult, _mrSubModel)
                            RegressionEngine.TestTermRemovals(_modelResult, _mrSubModel, _panel)
                            RegressionEngine.CopyActiveIndex(_modelResult, _mrSubModel)
                            RegressionReport4.SolveCoefficients(_modelResult)
                            ModelBuilder2.ComputeStatistics(_modelResult, _panel)
                        End If
                    End If
                End If
                If Len(.FormError) > 0 Then GoTo L2

                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(922292))

                ' The chart file count restarts for each Y variable.
                _chartFileCount = 0

                ' Tables and plots are produced only for a built model without a specification
                ' error. Otherwise the loop moves to the next Y without a page break.
                If .BuiltFlag = 1 And .ErrorSpec = 0 Then
                    RegressionReport4.BuildOutputTable(_modelResult, _labels, _panelObjects)

                    ComputeResidualDiagnostics()

                    If Len(.FormError) > 0 Then GoTo L2
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(922292))

                    ' The residual histogram and the probability plot each use NumNoMissResid
                    ' residuals, labelled with the current Y name.
                    If _panelObjects(232).V(0) <> 0 Then
                        Dim YLab As String = StringTable.ReadString(922535) & .Mdl.VLab(.YPos)
                        Dim Ylab2 As String = StringTable.ReadString(566612) & .Mdl.VLab(.YPos)

                        PlotRenderer2.ShowHistogram(StringTable.ReadString(5924), _panelObjects(84).V(0), CInt(_panelObjects(85).V(0)), _panelObjects(84).PlotSubType, _chartFileCount, _groupNames, .NumNoMissResid, .ArrayData.Resid, YLab, Ylab2, _panel, 0)
                        ChartHelpers.PollForCancel()
                    End If
                    If _panelObjects(231).V(0) <> 0 Then
                        Dim XLAb As String = StringTable.ReadString(566612) & .Mdl.VLab(.YPos)
                        PlotRenderer2.ShowProbPlot(_panelObjects(88), _panelObjects(89), _reportDay, _chartFileCount, _groupNames, .NumNoMissResid, .ArrayData.Resid, XLAb, _panel, 1, 0, 0)
                    End If

                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1110890))
                    If _panelObjects(157).V(0) <> 0 Then
                        ' Plot kinds 8, 5, 6 and 7 are drawn once per active X term taken from
                        ' Indices. Kinds 1 to 4 are drawn once, with 0 as the first argument.
                        For _alphaIndex = 1 To .NAX
                            BuildPlotData(.Indices(_alphaIndex), 8, 273, 274, 210)
                        Next
                    End If
                    If _panelObjects(239).V(0) <> 0 Then
                        BuildPlotData(0, 1, 284, 285, 210)
                    End If
                    If _panelObjects(235).V(0) <> 0 Then
                        BuildPlotData(0, 2, 341, 342, 210)
                    End If
                    If _panelObjects(236).V(0) <> 0 Then
                        BuildPlotData(0, 3, 295, 296, 210)
                    End If
                    If _panelObjects(233).V(0) <> 0 Then
                        BuildPlotData(0, 4, 303, 304, 210)
                    End If
                    If _panelObjects(234).V(0) <> 0 Then
                        For _alphaIndex = 1 To .NAX
                            BuildPlotData(.Indices(_alphaIndex), 5, 108, 109, 210)
                        Next
                    End If

                    If _panelObjects(237).V(0) <> 0 Then
                        For _alphaIndex = 1 To .NAX
                            BuildPlotData(.Indices(_alphaIndex), 6, 357, 358, 210)
                        Next
                    End If

                    If _panelObjects(238).V(0) <> 0 Then
                        For _alphaIndex = 1 To .NAX
                            BuildPlotData(.Indices(_alphaIndex), 7, 24, 25, 210)
                        Next
                    End If

                    ChartHelpers.PollForCancel()
                    UpdateTitleBlock()

                    ' A page break is inserted between Y variables only, never after the last one.
                    If (_yVarIndex < .NumYVars) Then
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        AutoReportModule.HandlePageBreak(_headerState)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If
                    ChartHelpers.PollForCancel()

                End If
            Next

            'Done With All Models
            AutoReportModule.ReadSectionList(_dfDenominator, _lineCount, _sections, _labels)

            'Show MR Variables
            _panel.BuildProcSettingsReport(1, _headerState)

L0:
            ' Each Oh entry restores one panel flag. A negative entry clears the object at its
            ' absolute value, so -57 sets object 57 to 0, while a positive entry such as 57 sets
            ' it to 1.
            For _termNumber = 1 To .NOh
                _mappedIndex = .Oh(_termNumber)
                If _mappedIndex < 0 Then
                    _panelObjects(Math.Abs(_mappedIndex)).V(0) = 0
                Else
                    _panelObjects(_mappedIndex).V(0) = 1
                End If
            Next
            AutoReportModule.RestoreOutputView(True)

            Cursor.Current = Cursors.Default
            Return
L1:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' After the error message, execution continues at L0, so panel flags and the output
            ' view are still restored.
            Resume L0
' Messages are shown in priority order: FormError first, then the model's own error, then a
' generic message. This exit does not run the L0 restore.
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

End Class
End Namespace
