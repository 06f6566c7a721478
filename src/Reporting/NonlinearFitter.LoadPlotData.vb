' Reads the fitting options from the panel objects into the fitter's fields, checks the
' trust-region settings, then runs the observation read, model build, data preparation,
' coefficient fit and nonlinear search in a fixed order, stopping at the first step that leaves an
' error message. Once the search succeeds it writes the report sections, then draws up to six
' optional plots into three picture groups and adds each nonempty group to the report. Validation
' and step failures jump to a fatal-message path, and runtime errors go to a general handler. Both
' end at a shared exit that restores the output view and the default cursor. Steps pass their data
' to each other through the class fields, so later steps read vectors filled by earlier ones.
Namespace Reporting
    Partial Friend NotInheritable Class NonlinearFitter

        ''' <summary>
        ''' Stores the panel array and the owner form in fields so the helper steps and the plot
        ''' calls can reach them. Options are read from fixed positions in panelObjs, mostly through
        ''' V(0), and some positions supply plot settings such as PlotSubType.
        ''' </summary>
        Friend Sub LoadPlotData(ByRef procIndex As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef ownerForm As ZENDEZO.PanelFrm)

            ' Two separate plot-parameter records, one for the raw residual plot and one for the
            ' transformed residual plot, so neither carries settings over from the other.
            Dim x, ca As LegendStructures.SpInParmsType
            Dim i, j, k, m, xTran, yTran, count, row, idx As Integer
            Dim sortIndex() As Integer
            Dim probValues() As Double
            _panelObjects = panelObjs
            _panelForm = ownerForm
            ' Resets the title ruler and the plot parameters and starts with zero plots, so
            ' WmfName holds only index 0 at first.
            AutoReportModule.InitRuler(_heState.TitleRuler)
            PlotRoutines.InitPlotParms(_fitState.FPT)
            _fitState.FPT.NumPlots = 0
            ReDim _fitState.WmfName(0 To _fitState.FPT.NumPlots)
            ' Every exit path sets the default cursor back before it leaves.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' RootType later picks the _reportLabels entry that starts each probability-plot
            ' title.
            _fitState.FPT.RootType = 52
            _convergenceTol = 1.192093E-07
            ' A VB array bound is inclusive, so these arrays hold FirstRowIndex + 1 elements.
            _rowObjects = New Object(GlobalSettings.FirstRowIndex) {}
            _valueTypes = New Values.ValueType(GlobalSettings.FirstRowIndex) {}
            ' Here _iterationLimit only sets the size of the parameter arrays: New Double(11)
            ' gives indices 0 to 11, which is slot 0 plus 11 one-based entries.
            _iterationLimit = 11
            _labelLines = New String(_iterationLimit) {}
            _upperBoundVector = New Double(_iterationLimit) {}
            _fitState.FPT.Beta = New Double(_iterationLimit) {}
            _startBeta = New Double(_iterationLimit) {}
            _fitState.FPT.FixedBound = New Double(_iterationLimit) {}
            _altVector = New Double(_iterationLimit) {}
            _upperBoundVector = New Double(_iterationLimit) {}
            ' Entries 1 to 7 are the transformation labels. YTransNo and XTransNo are option
            ' values plus one, so option 0 selects entry 1.
            _rowLabels(1) = StringTable.ReadString(951178)
            _rowLabels(2) = StringTable.ReadString(951193)
            _rowLabels(3) = StringTable.ReadString(951200)
            _rowLabels(4) = StringTable.ReadString(951219)
            _rowLabels(5) = StringTable.ReadString(951230)
            ' Entry 6 reads the same string that ReplaceWithMode receives as its third argument
            ' below.
            _rowLabels(6) = StringTable.ReadString(4258)
            _rowLabels(7) = StringTable.ReadString(951245)
            ' From here on a runtime error jumps to L2, which shows a general message and then
            ' resumes at L0.
            On Error GoTo L2
            StringTables2.LoadStringTable(procIndex, _reportLabels)
            ' Option 53 set to 1 gives precision mode 0. Any other value gives mode 2.
            _precisionMode = _panelObjects(53).V(0)
            If _precisionMode = 1 Then
                _precisionMode = 0
            Else
                _precisionMode = 2
            End If
            _selectedIndex = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0))
            ListSamples.LoadDefaultSizes(_printRow, 0)
            _fitState.FPT.LabY = ProcDataHelpers.FormatValueLabel(_printRow, 0, 0, _selectedIndex)
            ' The panel stores a zero-based choice. Adding one makes it a one-based index into
            ' _rowLabels, so choice 0 maps to 1 and choice 5 maps to 6.
            _fitState.FPT.YTransNo = _panelObjects(2).V(0) + 1
            ' Builds the transformed Y label by passing the chosen transformation label, that
            ' fixed string and the plain Y label to ReplaceWithMode.
            _fitState.FPT.LabTranY = ListSamples.ReplaceWithMode(0, _rowLabels(_fitState.FPT.YTransNo), StringTable.ReadString(4258), _fitState.FPT.LabY)
            _dfNumerator = SpecParser.ParseSingleIndex(1, _panelObjects(3).V(0))
            _fitState.FPT.LabX = ProcDataHelpers.FormatValueLabel(_printRow, 0, 0, _dfNumerator)
            ' Same mapping as for Y: a zero-based choice becomes a one-based _rowLabels index.
            _fitState.FPT.XTransNo = _panelObjects(4).V(0) + 1
            _fitState.FPT.LabTranX = ListSamples.ReplaceWithMode(0, _rowLabels(_fitState.FPT.XTransNo), StringTable.ReadString(4258), _fitState.FPT.LabX)
            _fitState.Bias = _panelObjects(5).V(0)
            _fitState.FPT.Azero = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            _trustRadius = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
            _radiusShrinkFactor = SpecialFunctions.ToDouble2(_panelObjects(47).V(0))
            _radiusGrowFactor = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
            _marquardtLambda = SpecialFunctions.ToDouble2(_panelObjects(49).V(0))
            ' The checks run in order and each failing one stores its own message before jumping
            ' to L3, so only the first bad setting is reported. A radius of 0.5 passes and 0
            ' fails. The lambda check accepts 0, while the other three need at least 1e-9.
            If (_trustRadius < 1.0E-09 Or _trustRadius > 1000.0#) Then
                _errorMessage = GlobalSettings.UpdateMessages(578)
                GoTo L3
            End If
            If (_radiusGrowFactor < 0.000000001# Or _radiusGrowFactor > 1000.0#) Then
                _errorMessage = GlobalSettings.UpdateMessages(579)
                GoTo L3
            End If
            If (_radiusShrinkFactor < 0.000000001# Or _radiusShrinkFactor > 1000.0#) Then
                _errorMessage = GlobalSettings.UpdateMessages(580)
                GoTo L3
            End If
            If (_marquardtLambda < 0.0# Or _marquardtLambda > 100.0#) Then
                _errorMessage = GlobalSettings.UpdateMessages(581)
                GoTo L3
            End If
            ' CInt rounds to the nearest integer and sends halves to the even neighbour, so 50.5
            ' becomes 50 and 51.5 becomes 52.
            _maxIterations = CInt(SpecialFunctions.ToDouble2(_panelObjects(50).V(0)))
            _verboseMode = _panelObjects(56).V(0)
            _columnCount = _panelObjects(57).V(0)
            _showObservedTable = _panelObjects(58).V(0)
            ChartHelpers.PollForCancel()
            _fitState.FPT.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0))
            _showResidualProbPlot = _panelObjects(89).V(0)
            _showTransformedResidualProbPlot = _panelObjects(90).V(0)
            _showFitPlot = _panelObjects(59).V(0)
            _showTransformedFitPlot = _panelObjects(60).V(0)
            _showResidualPlot = _panelObjects(87).V(0)
            _showTransformedResidualPlot = _panelObjects(88).V(0)
            _fitState.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))
            ' Transformation number 6 on Y turns off all three transformed-scale plots, whatever
            ' their panel options say.
            If _fitState.FPT.YTransNo = 6 Then
                _showTransformedResidualProbPlot = 0 :
                _showTransformedResidualPlot = 0 : _showTransformedFitPlot = 0
            End If
            _dimensionOffset = 0
            ' Resets the parameter count and re-creates the parameter arrays, so each run starts
            ' with zeroed Beta, start values and bounds.
            _fitState.FPT.NumParms = 0
            ReDim _fitState.FPT.Beta(0 To _iterationLimit)
            ReDim _startBeta(0 To _iterationLimit)
            ReDim _fitState.FPT.FixedBound(0 To _iterationLimit)
            ' Each helper reports failure only through _errorMessage, so the message is checked
            ' right after each call before any later step uses its output.
            ReadObservations()
            If Len(_errorMessage) > 0 Then GoTo L3
            BuildModelText()
            If Len(_errorMessage) > 0 Then GoTo L3
            ' Fills the response, weight, target, basis and parameter vectors that the plots below
            ' read. A positive _columnIndex signals failure and also picks the _reportLabels entry
            ' shown as the message.
            FitRoutines.PrepareFitData(_fitState.FPT, _valueTypes, _rowObjects, _responseVector, _scaleVector, _designMatrix, _weightVector, _targetVector, _xVector, _basisVector, _parameterVector, _columnIndex)
            If _columnIndex > 0 Then _errorMessage = _reportLabels(_columnIndex) : GoTo L3
            FitAndShiftCoefficients()
            If Len(_errorMessage) > 0 Then GoTo L3
            ChartHelpers.PollForCancel()
            ' Resets the document state and sets the report heading before any section is written.
            AutoReportModule.ResetDocumentState(_heState)
            InitializeRulers()
            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
            _heState.Ptt.Title = _reportLabels(1)
            _heState.Ptt.Line1a = _reportLabels(16)
            _heState.Ptt.Line1b = _fitState.FPT.LabY
            _iterationCount = 0
            _heState.FirstSectionTitle = 1
            WriteParameterNames()
            ChartHelpers.PollForCancel()
            ' _initialStep is zeroed and the clamp runs before the search, so the search starts
            ' from the values the clamp leaves in Beta.
            _initialStep = 0.0#
            ClampBetaToBounds()
            ChartHelpers.PollForCancel()
            ' A search failure ends the run before any report text or plot is produced.
            RunNonlinearSearch()
            If Len(_errorMessage) > 0 Then GoTo L3
            ChartHelpers.PollForCancel()
            AutoReportModule.ApplyKeepTogetherLayout(_heState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
            ' Statistics are computed only after the search has finished, from the matrices and
            ' vectors it left in the fields.
            FitRoutines.ComputePlotStatistics(_fitState.FPT, _observationMatrix, _fitState.FPT.CorrInv, _workVector, _stepGradient, _fitState.FPT.FixedBound, _normalMatrix, _directionVector)
            BuildCoefficientLabels()
            ChartHelpers.PollForCancel()
            WriteReport()
            ChartHelpers.PollForCancel()
            BuildReport()
            ChartHelpers.PollForCancel()
            WriteObservations()
            ChartHelpers.PollForCancel()
            ' RunEstimation is the last step that can stop the run through _errorMessage. The
            ' report sections above it have already been written by then.
            RunEstimation()
            If Len(_errorMessage) > 0 Then GoTo L3
            ChartHelpers.PollForCancel()
            ' Prepares three picture groups. Both fit plots use group 1, both residual scatter
            ' plots use group 2 and both probability plots use group 3, as the IdWmf values below
            ' show.
            _fitState.AllocateWmfNames(3)
            If _showFitPlot <> 0 Then
                ' Panel 34 holds the raw fit plot's settings and panel 35 its interactive-editing
                ' flag.
                i = 34
                _fitState.FPT.FuncType = 1
                _fitState.FPT.RoutineSet = 2
                _fitState.GroupType = 1
                _fitState.FPT.EditInteractive = _panelObjects(35).V(0)
                _fitState.FPT.PlotSubType = _panelObjects(i).PlotSubType
                _fitState.FPT.NumRows = _fitState.FPT.NumObs
                _fitState.FPT.Labels.LabelX = _fitState.FPT.LabX
                _fitState.FPT.Labels.LabelY = _fitState.FPT.LabY
                _fitState.FPT.Labels.XVar = _fitState.FPT.Labels.LabelX
                _fitState.FPT.Labels.YVar = _fitState.FPT.Labels.LabelY
                ' The title joins the Y label, a fixed linking string and the X label, in that
                ' order.
                _fitState.FPT.Labels.LabelT = _fitState.FPT.Labels.LabelY & StringTable.ReadString(536181) & _fitState.FPT.Labels.LabelX
                _fitState.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
                _fitState.FPT.Labels.LabelM = StringTable.ReadString(566639) & _fitState.FPT.Model
                ' The raw plot loads info for the actual X and Y variable indices.
                _fitState.FPT.Labels.LoadVariableInfo(_dfNumerator, _selectedIndex, 0)
                _fitState.IdWmf = 1
                ' The raw fit plot draws from _basisVector and _parameterVector.
                CurveModels.ShowScatterPlotAgain(_fitState, _basisVector, _parameterVector, _panelObjects(i).V(0), _panelForm)
            End If
            ChartHelpers.PollForCancel()
            ' Panel 68 holds the transformed fit plot's settings and panel 69 its editing flag.
            If _showTransformedFitPlot <> 0 Then
                _fitState.FPT.FuncType = 2
                j = 68
                _fitState.FPT.RoutineSet = 2
                _fitState.GroupType = 1
                _fitState.FPT.EditInteractive = _panelObjects(69).V(0)
                _fitState.FPT.PlotSubType = _panelObjects(j).PlotSubType
                _fitState.FPT.NumRows = _fitState.FPT.NumObs
                _fitState.FPT.Labels.LabelX = _fitState.FPT.LabTranX
                _fitState.FPT.Labels.LabelY = _fitState.FPT.LabTranY
                _fitState.FPT.Labels.XVar = _fitState.FPT.Labels.LabelX
                _fitState.FPT.Labels.YVar = _fitState.FPT.Labels.LabelY
                _fitState.FPT.Labels.LabelT = _fitState.FPT.Labels.LabelY & StringTable.ReadString(536181) & _fitState.FPT.Labels.LabelX
                _fitState.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
                _fitState.FPT.Labels.LabelM = StringTable.ReadString(566639) & _fitState.FPT.Model
                ' Variable info is passed only when transformation number 6 is chosen for that
                ' axis. Otherwise 0 is passed.
                If _fitState.FPT.XTransNo = 6 Then xTran = _dfNumerator Else xTran = 0
                If _fitState.FPT.YTransNo = 6 Then yTran = _selectedIndex Else yTran = 0
                _fitState.FPT.Labels.LoadVariableInfo(xTran, yTran, 0)
                _fitState.IdWmf = 1
                ' The transformed fit plot draws from _targetVector and _xVector instead of the
                ' raw vectors.
                CurveModels.ShowScatterPlotAgain(_fitState, _targetVector, _xVector, _panelObjects(j).V(0), _panelForm)
            End If
            ChartHelpers.PollForCancel()
            If _showResidualPlot <> 0 Then
                ' Panel 38 holds the raw residual plot's settings and panel 39 its editing flag.
                k = 38
                x.EditInteractive = _panelObjects(39).V(0)
                ListSamples.LoadDefaultSizes(x.VariableLabels, 0)
                x.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                x.Overlay = 0
                x.PlotSubType = _panelObjects(k).PlotSubType
                x.ShowRadiusPct = _panelObjects(k).ShowRadiusPct
                x.ShowNoInt = _panelObjects(k).ShowNoInt
                x.ShowAlpha = _panelObjects(k).ShowAlpha
                x.NumGroups = 1
                ReDim x.GroupName(0 To x.NumGroups)
                x.NumRows = _fitState.FPT.NumObs
                x.Labels.LabelX = _fitState.FPT.LabX
                x.Labels.LabelY = StringTable.ReadString(566612) & _fitState.FPT.LabY
                x.Labels.XVar = x.Labels.LabelX
                x.Labels.YVar = x.Labels.LabelY
                x.Labels.LabelM = StringTable.ReadString(566639) & _fitState.FPT.Model
                x.Labels.TextLabel1 = ""
                x.Labels.TextLabel2 = ""
                x.Labels.GroupLabel = ""
                x.Labels.GroupValue = ""
                x.GroupName(1) = ""
                x.Labels.LabelT = x.Labels.LabelY & StringTable.ReadString(536181) & x.Labels.LabelX
                x.Labels.LoadVariableInfo(_dfNumerator, 0, 0)
                ' yp has NumRows + 1 slots and slot 0 is unused. count fills from 1, so skipped
                ' rows leave spare slots at the end, and NumRows is set to count afterwards.
                Dim yp(x.NumRows) As LegendStructures.PlotArrayType
                count = 0
                For row = 1 To _fitState.FPT.NumObs
                    ' A row is left out when either value equals -1.7E+308. With 10 observations
                    ' and row 4 left out, count ends at 9 and each point keeps its original row
                    ' number as its text.
                    If _basisVector(row) <> -1.7E+308 Then
                        If _weightVector(row) <> -1.7E+308 Then
                            count = count + 1
                            With yp(count)
                                .X = _basisVector(row)
                                ' The plotted Y is the negated weight-vector value. The raw
                                ' probability plot below uses the same sign flip.
                                .Y = -_weightVector(row)
                                .Group = 1
                                .F = 1
                                .W = 1
                                .Row = row
                                .Text = row.ToString
                            End With
                        End If
                    End If
                Next row
                x.NumRows = count
                x.OutMsg = StringTable.ReadString(956154)
                _fitState.IdWmf = 2
                ' The group-2 plot count and name array are passed in. The group-2 section added
                ' near the end of the method reads them.
                With _fitState.Wmf(_fitState.IdWmf)
                    PlotRenderer3.ShowScatterPlotDialog(x,
                            yp, .NumPlots, .WmfName, _panelObjects(k).V(0), _panelForm)
                End With
            End If
            ChartHelpers.PollForCancel()
            If _showTransformedResidualPlot <> 0 Then
                ' Panel 72 holds the transformed residual plot's settings and panel 73 its editing
                ' flag.
                m = 72
                ca.EditInteractive = _panelObjects(73).V(0)
                ListSamples.LoadDefaultSizes(ca.VariableLabels, 0)
                ca.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                ca.Overlay = 0
                ca.PlotSubType = _panelObjects(m).PlotSubType
                ca.ShowRadiusPct = _panelObjects(m).ShowRadiusPct
                ca.ShowNoInt = _panelObjects(m).ShowNoInt
                ca.ShowAlpha = _panelObjects(m).ShowAlpha
                ca.NumGroups = 1
                ReDim ca.GroupName(0 To ca.NumGroups)
                ca.NumRows = _fitState.FPT.NumObs
                ca.Labels.LabelX = _fitState.FPT.LabTranX
                ca.Labels.LabelY = StringTable.ReadString(566612) & _fitState.FPT.LabTranY
                ca.Labels.XVar = ca.Labels.LabelX
                ca.Labels.YVar = ca.Labels.LabelY
                ca.Labels.LabelM = StringTable.ReadString(566639) & _fitState.FPT.Model
                ca.Labels.TextLabel1 = ""
                ca.Labels.TextLabel2 = ""
                ca.Labels.GroupLabel = ""
                ca.Labels.GroupValue = ""
                ca.GroupName(1) = ""
                ca.Labels.LabelT = ca.Labels.LabelY & StringTable.ReadString(536181) & ca.Labels.LabelX
                If _fitState.FPT.XTransNo = 6 Then xTran = _dfNumerator Else xTran = 0
                ca.Labels.LoadVariableInfo(xTran, 0, 0)
                ' This yp is a separate array declared inside this block, sized from the full
                ' observation count.
                Dim yp(ca.NumRows) As LegendStructures.PlotArrayType
                count = 0
                For row = 1 To _fitState.FPT.NumObs
                    If _targetVector(row) <> -1.7E+308 Then
                        ' Transformed residuals are plotted from _responseVector against
                        ' _targetVector and are not negated, unlike the raw residuals.
                        If _responseVector(row) <> -1.7E+308 Then
                            count = count + 1
                            With yp(count)
                                .X = _targetVector(row)
                                .Y = _responseVector(row)
                                .Group = 1
                                .F = 1
                                .W = 1
                                .Row = row
                                .Text = row.ToString
                            End With
                        End If
                    End If
                Next row
                ca.NumRows = count
                ca.OutMsg = StringTable.ReadString(956199)
                _fitState.IdWmf = 2
                With _fitState.Wmf(_fitState.IdWmf)
                    PlotRenderer3.ShowScatterPlotDialog(ca,
                            yp, .NumPlots, .WmfName, _panelObjects(m).V(0), _panelForm)
                End With
            End If
            ChartHelpers.PollForCancel()
            If _showResidualProbPlot <> 0 Then
                _fitState.FPT.DataType = 1
                _fitState.FPT.InSp.Offset = 60
                ' YVar is switched to the selected Y variable for the plot and restored after it,
                ' even when no values remain.
                _selectedColumn = _fitState.FPT.YVar
                _fitState.FPT.YVar = _selectedIndex
                ReDim sortIndex(0 To _fitState.FPT.NumObs)
                ' The loop reads sortIndex from its last entry to its first, which reverses the
                ' sort order, and then negates each value. If the sort is ascending, weights 3, 1,
                ' 2 are read as 3, 2, 1 and become -3, -2, -1, which is again ascending.
                ArraySorter.ArgSortDoubles(_fitState.FPT.NumObs, _weightVector, sortIndex)
                count = 0
                ReDim probValues(0 To _fitState.FPT.NumObs)
                For idx = 1 To _fitState.FPT.NumObs
                    row = sortIndex(_fitState.FPT.NumObs - idx + 1)
                    If _weightVector(row) <> -1.7E+308 Then
                        count = count + 1
                        probValues(count) = -_weightVector(row)
                    End If
                Next idx
                ' When every value equals -1.7E+308, count stays 0 and no plot is drawn.
                If count > 0 Then
                    _fitState.IdWmf = 3
                    With _fitState.Wmf(_fitState.IdWmf)
                        PlotRenderer2.ShowProbPlot(_panelObjects(64), _panelObjects(65), _printRow, .NumPlots, .WmfName, count, probValues, _reportLabels(_fitState.FPT.RootType) & StringTable.ReadString(50523) & _fitState.FPT.LabY, _panelForm, 1, 0, 0)
                    End With
                End If

                _fitState.FPT.YVar = _selectedColumn
            End If
            ChartHelpers.PollForCancel()
            ' The transformed probability plot reads sortIndex forward and keeps the response
            ' values unnegated.
            If _showTransformedResidualProbPlot <> 0 Then
                _fitState.FPT.DataType = 2
                _fitState.FPT.InSp.Offset = 60
                ReDim sortIndex(0 To _fitState.FPT.NumObs)
                ArraySorter.ArgSortDoubles(_fitState.FPT.NumObs, _responseVector, sortIndex)
                count = 0
                ReDim probValues(0 To _fitState.FPT.NumObs)
                For idx = 1 To _fitState.FPT.NumObs
                    row = sortIndex(idx)
                    If _responseVector(row) <> -1.7E+308 Then
                        count = count + 1

                        probValues(count) = _responseVector(row)
                    End If
                Next idx
                If count > 0 Then
                    _fitState.IdWmf = 3
                    With _fitState.Wmf(_fitState.IdWmf)
                        PlotRenderer2.ShowProbPlot(_panelObjects(76), _panelObjects(77), _printRow, .NumPlots, .WmfName, count, probValues, _reportLabels(_fitState.FPT.RootType) & StringTable.ReadString(50523) & _fitState.FPT.LabTranY, _panelForm, 1, 0, 0)
                    End With
                End If
            End If
            ChartHelpers.PollForCancel()
            ' Each picture group that holds at least one plot becomes its own report section with
            ' its own heading. The title and picture-size flags are reset before each one.
            With _fitState.Wmf(1)
                If .NumPlots > 0 Then
                    _heState.FirstSectionTitle = 1
                    _heState.PictureSizeFlag = 0
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(950859), 17, 18, 1, .WmfName, _fitState.SectionCount, _reportLabels, _rulerObjects, _fitState.SectionList, _heState)
                End If
            End With
            With _fitState.Wmf(2)
                If .NumPlots > 0 Then
                    _heState.FirstSectionTitle = 1
                    _heState.PictureSizeFlag = 0
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(950935), 17, 18, 1, .WmfName, _fitState.SectionCount, _reportLabels, _rulerObjects, _fitState.SectionList, _heState)
                End If
            End With
            With _fitState.Wmf(3)
                If .NumPlots > 0 Then
                    _heState.FirstSectionTitle = 1
                    _heState.PictureSizeFlag = 0
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(951017), 17, 18, 1, .WmfName, _fitState.SectionCount, _reportLabels, _rulerObjects, _fitState.SectionList, _heState)
                End If
            End With
            ChartHelpers.PollForCancel()
            ' The settings report is built last, after all plot sections have been added.
            _panelForm.BuildProcSettingsReport(1, _heState)
' Shared exit: normal completion, the L2 handler and the L3 path all end here.
L0:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.[Default]
            Exit Sub
' Runtime-error handler. Resume L0 clears the error state and carries on at the shared exit.
L2:
            Cursor.Current = Cursors.[Default]
            SeriesModule.ShowErrorMessage()
            Resume L0
' Reached by GoTo when a check or a step stores a message, so no error state is active and a plain
' GoTo returns to the shared exit.
L3:
            Cursor.Current = Cursors.[Default]
            SeriesModule.ShowFatalMessage(_errorMessage)
            GoTo L0

        End Sub

    End Class
End Namespace
