' Reads the settings of a periodic regression panel, fits a trend-plus-sine/cosine model to one Y
' and one X variable, then writes the chosen report sections and plots. Panel entries are read by
' fixed index into shared fields (formats, show flags, Fit.T, Fit.FPT), then data preparation,
' term setup, clamping and the iterative fit run in order. After each stage a non-empty
' ErrorMessage sends control to JMP1. Plots are collected into three picture groups that are
' synced into the report at the end. Runtime errors go to TrapError, and every exit passes through
' EndPanel, which restores the output view and the cursor.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter2

    ''' <summary>
    ''' Every setting is taken from panelItems by position, so the meaning of each index must stay
    ''' in step with the panel that builds the array; panelForm becomes the owner of all plot
    ''' dialogs.
    ''' </summary>
    Friend Sub LoadPlotSettings(ByRef procNumber As Integer, ByRef panelItems() As Reporting2.PanelObjType, _
ByRef panelForm As ZENDEZO.PanelFrm)
        Dim sizes As Reporting2.IntSet5
        Dim residSettings As LegendStructures.SpInParmsType
        Dim obsSettings As LegendStructures.SpInParmsType
        Dim waveIndex, xIndex, panelIndex As Integer
        Dim waveList As String
        Dim waveNo, residPanel, xVarNo, yVarNo, plotPanel, pointCount As Integer
        Dim points() As LegendStructures.PlotArrayType
        Dim row, plotPanel2, pointCount2 As Integer
        Dim points2() As LegendStructures.PlotArrayType
        Dim xVarNo2, row2 As Integer
        Dim sortIndex() As Integer
        Dim probCount As Integer
        Dim probValues() As Double
        Dim sortedRow, rank As Integer
        Dim sortIndex2() As Integer
        Dim probCount2 As Integer
        Dim probValues2() As Double
        Dim sortedRow2, rank2 As Integer
        Dim lateArgs() As Object
        Dim copyBack() As Boolean

        ' All later reads go through this shared field, not through the panelItems argument.
        PanelObjects = panelItems

        'Trend
        Fit.T.Trend = CInt(PanelObjects(40).V(0))

        'Waves
        lateArgs = New Object() {PanelObjects(41).V(0)}
        copyBack = New Boolean() {True}
        ' Late-bound call to a Strings member whose name comes from the string table, passing
        ' panel entry 41 by reference; copyBack lets any change the call makes to its argument be
        ' written back into that panel slot.
        Dim waveText As Object = NewLateBinding.LateGet(Nothing, GetType(Microsoft.VisualBasic.Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
        If copyBack(0) Then PanelObjects(41).V(0) = lateArgs(0)
        ' BuildSequence turns the text into Fit.T.Wave(1..n) and returns n; the near-Double-limit
        ' bounds put no practical limit on the periods.
        Fit.T.NumWaves = SeriesModule.BuildSequence(0, CStr(waveText), Fit.T.Wave, -1.7E+308, 1.7E+308)

        ' These patterns use OutputMode as it stands on entry; the remap from panel entry 53
        ' happens further down, so it affects only code after that point.
        YFormat = ListSamples.BuildPatternForLevel(PanelObjects(11).V(0), OutputMode)
        XFormat = ListSamples.BuildPatternForLevel(PanelObjects(12).V(0), OutputMode)
        ValueFormat = ListSamples.BuildPatternForLevel(PanelObjects(13).V(0), OutputMode)
        GradientFormat = ListSamples.BuildPatternForLevel(PanelObjects(14).V(0), OutputMode)
        RatioFormat = ListSamples.BuildPatternForLevel(PanelObjects(15).V(0), OutputMode)
        ResidualFormat = ListSamples.BuildPatternForLevel(PanelObjects(16).V(0), OutputMode)
        SpareText3 = ListSamples.BuildPatternForLevel(PanelObjects(17).V(0), OutputMode)
        AlphaFormat = ListSamples.BuildPatternForLevel(PanelObjects(18).V(0), OutputMode)
        WaveFormat = ListSamples.BuildPatternForLevel(PanelObjects(19).V(0), OutputMode)
        SumSquaresFormat = ListSamples.BuildPatternForLevel(PanelObjects(20).V(0), OutputMode)
        DfFormat = ListSamples.BuildPatternForLevel(PanelObjects(21).V(0), OutputMode)
        PeriodFormat = ListSamples.BuildPatternForLevel(PanelObjects(22).V(0), OutputMode)
        OwnerPanel = panelForm
        AutoReportModule.InitRuler(ReportSession.TitleRuler)

        ' Term arrays are 1-based with one slot per parameter: two per wave plus one for a trend.
        ' With 3 waves and a trend the upper bound is 7 and indices 1..7 are filled below.
        ReDim Fit.FPT.Inn(Fit.T.NumWaves * 2 + Fit.T.Trend)
        ReDim Fit.FPT.Add(Fit.T.NumWaves * 2 + Fit.T.Trend)
        ReDim Fit.FPT.Mult(Fit.T.NumWaves * 2 + Fit.T.Trend)
        ReDim Fit.FPT.LabTranXs(5)
        ReDim Fit.FPT.LabXs(5)
        ReDim Fit.FPT.PPlotIndx(5)
        ReDim Fit.FPT.Rplotindx(5)
        ReDim Fit.FPT.SV(4)
        ReDim Fit.FPT.Xtrans(7)
        ReDim Fit.FPT.Xtransnos(5)
        ReDim Fit.FPT.Ytrans(7)
        PlotRenderer.InitializeSymbols(Fit.FPT.InSp)
        Fit.FPT.NumPlots = 0
        ' NumPlots is 0 here, so WmfName gets a single element at index 0.
        ReDim Fit.WmfName(Fit.FPT.NumPlots)
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        Fit.FPT.RootType = 52

        ' 1.192093E-07 is 2^-23, the single-precision machine epsilon.
        MachinePrecision = 1.192093E-07

        ReDim SpareObjects1(GlobalSettings.FirstRowIndex)
        ' ParamBound leaves room beyond the 2*NumWaves terms: labels are stored one slot above
        ' each term index, so the highest label index is 2*NumWaves+2. With 2 waves and a trend
        ' that is 6, within a bound of 8.
        ParamBound = Fit.T.NumWaves * 2 + 4
        ReDim YLabels(ParamBound)
        ReDim ParamLabels(ParamBound)
        ReDim LowerBounds(ParamBound)
        ReDim Fit.FPT.Beta(ParamBound)
        ReDim StartBeta(ParamBound)
        ReDim Fit.FPT.FixedBound(ParamBound)
        ReDim UpperValues(ParamBound)
        ReDim LowerBounds(ParamBound)

        ' Transformation names indexed by transform number; YTransNo selects one of them.
        ' TermNames(6) reads the same entry that ReplaceWithMode later uses as its search text,
        ' and transform 6 is the case that turns off the transformed plots.
        TermNames(1) = StringTable.ReadString(951178)
        TermNames(2) = StringTable.ReadString(951193)
        TermNames(3) = StringTable.ReadString(951200)
        TermNames(4) = StringTable.ReadString(951219)
        TermNames(5) = StringTable.ReadString(951230)
        TermNames(6) = StringTable.ReadString(4258)
        TermNames(7) = StringTable.ReadString(963994)
        TermNames(8) = StringTable.ReadString(964001)
        TermNames(9) = StringTable.ReadString(964008)
        TermNames(10) = StringTable.ReadString(964015)
        TermNames(11) = StringTable.ReadString(964022)
        TermNames(12) = StringTable.ReadString(964035)
        TermNames(13) = StringTable.ReadString(964050)
        TermNames(14) = StringTable.ReadString(964063)
        TermNames(15) = StringTable.ReadString(964076)

        ' The error trap covers only the statements from here on; failures in the setup above are
        ' not caught by it.
        On Error GoTo TrapError
        ' ProcStrings supplies the report title lines, the root label at index RootType (52) and
        ' the message for any nonzero PrepareErrorCode.
        StringTables2.LoadStringTable(procNumber, ProcStrings)
        ' Cancellation is polled between every major stage so a long run can be stopped.
        ChartHelpers.PollForCancel()
        ListSamples.LoadDefaultSizes(SpareInt39, 0)
        ListSamples.LoadDefaultSizes(sizes.SpareInt39, 0)

        ' A panel value of 1 maps to mode 0; any other value, including 0, maps to mode 2.
        OutputMode = CInt(PanelObjects(53).V(0))
        If (OutputMode = 1) Then
            OutputMode = 0
        Else
            OutputMode = 2
        End If

        YVarNumber = SpecParser.ParseSingleIndex(1, PanelObjects(1).V(0))
        Fit.FPT.LabY = ProcDataHelpers.FormatValueLabel(SpareInt39, 0.0, 0, YVarNumber)
        ' The panel stores a zero-based choice, so choice 0 selects TermNames(1) and choice 5
        ' selects transform 6.
        Fit.FPT.YTransNo = CInt(PanelObjects(2).V(0) + 1)
        ' Builds the transformed-Y label by putting the Y label into the chosen transform name.
        Fit.FPT.LabTranY = ListSamples.ReplaceWithMode(0, TermNames(Fit.FPT.YTransNo), StringTable.ReadString(4258), Fit.FPT.LabY)
        XVarNumber = SpecParser.ParseSingleIndex(1, PanelObjects(3).V(0))
        Fit.FPT.LabX = ProcDataHelpers.FormatValueLabel(SpareInt39, 0.0, 0, XVarNumber)
        ' X is never transformed: its transform number is fixed at 6 and its transformed label
        ' equals its plain label.
        Fit.FPT.XTransNo = 6
        Fit.FPT.LabTranX = Fit.FPT.LabX

        'Intermediate variables - trend
        ParamTotal = 0
        ' Slot 1 of ParamLabels holds a fixed label, so each term's label sits at ParamTotal+1.
        ' With a trend and one wave of period 12: term 1 is Inn 6 labelled in slot 2, term 2 is
        ' Inn 13 and term 3 is Inn 14, both with Mult 2π/12 ≈ 0.5236, labelled in slots 3 and 4.
        ParamLabels(1) = StringTable.ReadString(341265)
        If (Fit.T.Trend = 1) Then
            ParamTotal = ParamTotal + 1
            Fit.FPT.Inn(ParamTotal) = 6
            Fit.FPT.Add(ParamTotal) = 0.0
            Fit.FPT.Mult(ParamTotal) = 1.0
            ParamLabels(ParamTotal + 1) = StringTable.ReadString(318582)
        End If

        'Intermediate variables - sin-cos terms
        For waveIndex = 1 To Fit.T.NumWaves
            ParamTotal = ParamTotal + 1
            Fit.FPT.Inn(ParamTotal) = 13
            Fit.FPT.Add(ParamTotal) = 0.0
            ' Mult turns the period into an angular frequency, so the sine and cosine terms of
            ' each wave complete one cycle per period.
            Fit.FPT.Mult(ParamTotal) = 6.28318530717958 / Fit.T.Wave(waveIndex)
            ParamLabels(ParamTotal + 1) = StringTable.ReadString(1139921) & Fit.T.Wave(waveIndex).ToString() & StringTable.ReadString(37224)
            ParamTotal = ParamTotal + 1
            Fit.FPT.Inn(ParamTotal) = 14
            Fit.FPT.Add(ParamTotal) = 0.0
            Fit.FPT.Mult(ParamTotal) = 6.28318530717958 / Fit.T.Wave(waveIndex)
            ParamLabels(ParamTotal + 1) = StringTable.ReadString(1139930) & Fit.T.Wave(waveIndex).ToString() & StringTable.ReadString(37224)
        Next

        _rowCount = 0
        ' Fit controls come from panel entries 46 to 51 as doubles; MaxIterations is truncated to
        ' an integer by CInt.
        Fit.FPT.Azero = SpecialFunctions.ToDouble2(PanelObjects(51).V(0))
        Lambda = SpecialFunctions.ToDouble2(PanelObjects(46).V(0))
        LambdaFactorDown = SpecialFunctions.ToDouble2(PanelObjects(47).V(0))
        LambdaFactorUp = SpecialFunctions.ToDouble2(PanelObjects(48).V(0))
        DiagonalFloor = SpecialFunctions.ToDouble2(PanelObjects(49).V(0))
        MaxIterations = CInt(SpecialFunctions.ToDouble2(PanelObjects(50).V(0)))
        PrintMode = 1

        ' Panel entry 53 also sets OutputMode above, and entry 55 feeds both ShowParameterTable
        ' and NumFpts below, so each of those slots drives two settings.
        ShowSummary = CInt(PanelObjects(56).V(0))
        ShowParameterTable = CInt(PanelObjects(55).V(0))
        ShowXValuesTable = CInt(PanelObjects(44).V(0))
        ShowSummaryStatistics = CInt(PanelObjects(61).V(0))
        ShowWaveComponents = CInt(PanelObjects(53).V(0))
        ShowSectionReport = CInt(PanelObjects(57).V(0))
        ShowObservedTable = CInt(PanelObjects(58).V(0))
        ChartHelpers.PollForCancel()
        ' The panel holds a confidence percentage; 95 gives Alpha = (100 - 95) / 100 = 0.05.
        Fit.FPT.Alpha = (100.0 - SpecialFunctions.ToDouble2(PanelObjects(4).V(0))) / 100.0
        ShowResidualProbPlot = CInt(PanelObjects(89).V(0))
        ShowTransformedResidualProbPlot = CInt(PanelObjects(90).V(0))
        ShowFitPlot = CInt(PanelObjects(59).V(0))
        ShowTransformedFitPlot = CInt(PanelObjects(60).V(0))
        ShowResidualPlot = CInt(PanelObjects(87).V(0))
        ShowTransformedResidualPlot = CInt(PanelObjects(88).V(0))
        Fit.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(PanelObjects(55).V(0)))

        ' With transform 6 the transformed Y equals the plain Y, so the three transformed plots
        ' would repeat the plain ones and are switched off.
        If (Fit.FPT.YTransNo = 6) Then
            ShowTransformedResidualProbPlot = 0
            ShowTransformedResidualPlot = 0
            ShowTransformedFitPlot = 0
        End If

        lateArgs = New Object() {PanelObjects(45).V(0)}
        copyBack = New Boolean() {True}
        Dim xValsText As Object = NewLateBinding.LateGet(Nothing, GetType(Microsoft.VisualBasic.Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
        If copyBack(0) Then PanelObjects(45).V(0) = lateArgs(0)
        ' Same late-bound parse as for the waves, now for the X values in panel entry 45; only a
        ' non-empty list is copied into Fit.BT, otherwise Fit.BT keeps its earlier contents.
        Fit.NXVals = SeriesModule.BuildSequence(0, CStr(xValsText), Fit.XVals, -1.7E+308, 1.7E+308)
        If Fit.NXVals > 0 Then
            Fit.BT.NXVals = Fit.NXVals
            ReDim Fit.BT.XVals(Fit.NXVals)
            For xIndex = 1 To Fit.NXVals
                Fit.BT.XVals(xIndex) = Fit.XVals(xIndex)
            Next
        End If

        SpareInt15 = 0
        Fit.FPT.NumParms = 0

        ' ReDim without Preserve resets these arrays to zeros, so no values from the sizing step
        ' above carry into the fit.
        ReDim Fit.FPT.Beta(ParamBound)
        ReDim StartBeta(ParamBound)
        ReDim Fit.FPT.FixedBound(ParamBound)

        ' ValueItems lists X first and Y second; PrepareFitData receives them in that order.
        ValueItemCount = 2
        ReDim ValueItems(ValueItemCount)
        ValueItems(1).VarNo = XVarNumber
        ValueItems(2).VarNo = YVarNumber

        'Find the total number of observations
        FilledRowCount = ProcDataHelpers.GetNonEmptyRowCount()
        LastDataRow = ProcDataHelpers.FindLastFilledRow(YVarNumber, FilledRowCount)
        For ParamIndex = 1 To ValueItemCount
            ItemLastRow = ProcDataHelpers.FindLastFilledRow(ValueItems(ParamIndex).VarNo, FilledRowCount)
            If (ItemLastRow > LastDataRow) Then LastDataRow = ItemLastRow
        Next

        SpareInt19 = 1
        ReDim SpareIndexArray1(SpareInt19)
        SpareInt19 = 0
        SpareIndexArray1(1) = XVarNumber
        XVarNumber = SpareIndexArray1(1)

        Fit.FPT.NumObs = LastDataRow
        ' ErrorMessage is not cleared anywhere in this method, so the check after this relies on
        ' it being empty on entry.
        If (Fit.FPT.NumObs < 2) Then
            ErrorMessage = StringTable.ReadString(954796)
        End If

        If Len(ErrorMessage) > 0 Then GoTo JMP1
        ChartHelpers.PollForCancel()
        BuildModelTerms()
        If (Len(ErrorMessage) > 0) Then GoTo JMP1
        ChartHelpers.PollForCancel()

        ' Fills the observation, weight, transformed and raw X/Y arrays that the fit and every
        ' plot below read; a positive PrepareErrorCode is an index into ProcStrings.
        FitRoutines.PrepareFitData(Fit.FPT, ValueItems, SpareObjects1, ObsValues, SpareVector1, XPowers, _
         ObsWeights, TransformedX, TransformedY, RawX, RawY, PrepareErrorCode)

        ChartHelpers.PollForCancel()

        If (PrepareErrorCode > 0) Then
            ErrorMessage = ProcStrings(PrepareErrorCode)
            GoTo JMP1
        End If

        ' The steps from here to the fit must keep their order: term coefficients are adjusted,
        ' the report document and rulers are reset, the title is set, then parameters are clamped
        ' before fitting.
        ShiftAndSignCoefficients()
        If (Len(ErrorMessage) > 0) Then GoTo JMP1

        AutoReportModule.ResetDocumentState(ReportSession)
        InitRulers()
        ChartHelpers.PollForCancel()

        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        ' Title lines come from ProcStrings 1 and 16, followed by the Y label.
        ReportSession.Ptt.Title = ProcStrings(1)
        ReportSession.Ptt.Line1a = ProcStrings(16)
        ReportSession.Ptt.Line1b = Fit.FPT.LabY

        IterationCount = 0
        ReportSession.FirstSectionTitle = 1
        GlobalSettings.CurrentSheetFormat.ExtraRows = 20

        ReportSession.TitleRuler = RulerItems(1)
        AutoReportModule.ApplyTabsToParagraph(RulerItems(1), ReportSession)

        ' The step length is reset to zero before clamping and fitting.
        MaxStepLength = 0.0
        ClampParameters()

        ChartHelpers.PollForCancel()

        ' Iterative fit using the lambda, factor, floor and iteration settings read from the
        ' panel; any message it leaves is treated as fatal by the check that follows.
        RunMarquardtFit()
        If Len(ErrorMessage) > 0 Then GoTo JMP1

        ChartHelpers.PollForCancel()
        ' Statistics and equation text are produced only after a successful fit, before any report
        ' section or plot is written.
        FitRoutines.ComputePlotStatistics(Fit.FPT, SpareMatrix2, Fit.FPT.CorrInv, _
         WorkVector, Derivatives, Fit.FPT.FixedBound, NormalMatrix, SearchDirection)

        BuildEquationText()

        ChartHelpers.PollForCancel()
        ' Report sections are written in this fixed order, each only when its panel flag is
        ' nonzero.
        If (ShowSummary <> 0) Then WriteSummary()
        If (ShowParameterTable <> 0) Then ReportParameterTable()
        If (ShowWaveComponents <> 0) Then ReportWaveComponents()
        If (ShowXValuesTable <> 0) Then WriteXValuesTable()
        If (ShowSummaryStatistics <> 0) Then ReportSummaryStatistics()
        If (ShowSectionReport <> 0) Then BuildSectionReport()
        If (ShowObservedTable <> 0) Then WriteObservedTable()

        ChartHelpers.PollForCancel()
        ' Runs before the plots, which read ObsWeights and ObsValues; a message from it stops the
        ' run before any plot is drawn.
        ProcessObservations()
        If (Len(ErrorMessage) > 0) Then GoTo JMP1

        ChartHelpers.PollForCancel()
        ' Three picture groups: the fit plots go to group 1, the residual scatter plots to group 2
        ' and the probability plots to group 3, as set through IdWmf below.
        Fit.AllocateWmfNames(3)

        If (ShowFitPlot <> 0) Then
            ' Panel entry 124 holds this plot's options and entry 125 its interactive-edit flag;
            ' each plot below uses the same pairing of a settings entry with the entry after it.
            panelIndex = 124
            Fit.FPT.FuncType = 1
            Fit.FPT.RoutineSet = 1
            Fit.GroupType = 1
            Fit.FPT.EditInteractive = CInt(PanelObjects(125).V(0))
            Fit.FPT.PlotSubType = PanelObjects(panelIndex).PlotSubType
            Fit.FPT.NumRows = Fit.FPT.NumObs
            Fit.FPT.Labels.LabelX = Fit.FPT.LabX
            Fit.FPT.Labels.LabelY = Fit.FPT.LabY
            Fit.FPT.Labels.XVar = Fit.FPT.Labels.LabelX
            Fit.FPT.Labels.YVar = Fit.FPT.Labels.LabelY
            Fit.FPT.Labels.LabelT = Fit.FPT.Labels.LabelY & StringTable.ReadString(536181) & Fit.FPT.Labels.LabelX
            Fit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
            ' The caption lists every period between an opening and a closing piece, with a
            ' separator only between periods: periods 12 and 6 give opening, 12, separator, 6,
            ' closing.
            waveList = StringTable.ReadString(1139939)
            For waveNo = 1 To Fit.T.NumWaves
                waveList &= Fit.T.Wave(waveNo).ToString()
                If (waveNo < Fit.T.NumWaves) Then
                    waveList &= StringTable.ReadString(50523)
                End If
            Next
            waveList &= StringTable.ReadString(37224)
            ' The caption prefix differs depending on whether a trend term is included.
            If (Fit.T.Trend = 0) Then
                Fit.FPT.Labels.LabelM = StringTable.ReadString(566639) & waveList
            Else
                Fit.FPT.Labels.LabelM = StringTable.ReadString(1139966) & waveList
            End If
            Fit.FPT.Labels.LoadVariableInfo(XVarNumber, YVarNumber, 0)
            Fit.IdWmf = 1
            ' Fit plot of the untransformed data: raw X against raw Y.
            CurveModels.ShowScatterPlotAgain(Fit, RawX, RawY, PanelObjects(panelIndex).V(0), OwnerPanel)
        End If

        ChartHelpers.PollForCancel()
        If (ShowTransformedFitPlot <> 0) Then
            residPanel = 68
            Fit.FPT.FuncType = 2
            Fit.FPT.RoutineSet = 1
            Fit.GroupType = 1
            Fit.FPT.EditInteractive = CInt(PanelObjects(69).V(0))
            Fit.FPT.PlotSubType = PanelObjects(residPanel).PlotSubType
            Fit.FPT.NumRows = Fit.FPT.NumObs
            Fit.FPT.Labels.LabelX = Fit.FPT.LabX
            Fit.FPT.Labels.LabelY = Fit.FPT.LabTranY
            Fit.FPT.Labels.XVar = Fit.FPT.Labels.LabelX
            Fit.FPT.Labels.YVar = Fit.FPT.Labels.LabelY
            Fit.FPT.Labels.LabelT = Fit.FPT.Labels.LabelY & StringTable.ReadString(536181) & Fit.FPT.Labels.LabelX
            Fit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
            Fit.FPT.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
            ' XTransNo is always 6, so xVarNo is always XVarNumber; transform 6 for Y switches
            ' this plot off, so yVarNo is 0 whenever this line runs.
            xVarNo = If(Fit.FPT.XTransNo = 6, XVarNumber, 0)
            yVarNo = If(Fit.FPT.YTransNo = 6, YVarNumber, 0)
            Fit.FPT.Labels.LoadVariableInfo(xVarNo, yVarNo, 0)
            Fit.IdWmf = 1
            ' Same raw X, but plotted against the transformed Y.
            CurveModels.ShowScatterPlotAgain(Fit, RawX, TransformedY, PanelObjects(residPanel).V(0), OwnerPanel)
        End If

        ChartHelpers.PollForCancel()
        If (ShowResidualPlot <> 0) Then
            plotPanel = 128
            residSettings.EditInteractive = CInt(PanelObjects(129).V(0))
            ListSamples.LoadDefaultSizes(residSettings.VariableLabels, 0)
            residSettings.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            residSettings.Overlay = 0
            residSettings.PlotSubType = PanelObjects(plotPanel).PlotSubType
            residSettings.ShowRadiusPct = PanelObjects(plotPanel).ShowRadiusPct
            residSettings.ShowNoInt = PanelObjects(plotPanel).ShowNoInt
            residSettings.ShowAlpha = PanelObjects(plotPanel).ShowAlpha
            residSettings.NumGroups = 1
            ReDim residSettings.GroupName(residSettings.NumGroups)
            residSettings.NumRows = Fit.FPT.NumObs
            residSettings.Labels.LabelX = Fit.FPT.LabX
            residSettings.Labels.LabelY = StringTable.ReadString(566612) & Fit.FPT.LabY
            residSettings.Labels.XVar = residSettings.Labels.LabelX
            residSettings.Labels.YVar = residSettings.Labels.LabelY
            residSettings.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
            residSettings.Labels.TextLabel1 = ""
            residSettings.Labels.TextLabel2 = ""
            residSettings.Labels.GroupLabel = ""
            residSettings.Labels.GroupValue = ""
            residSettings.GroupName(1) = ""
            residSettings.Labels.LabelT = residSettings.Labels.LabelY & StringTable.ReadString(536181) & residSettings.Labels.LabelX
            residSettings.Labels.LoadVariableInfo(XVarNumber, 0, 0)
            ' The buffer is sized for every row, then NumRows is cut to the points actually kept.
            ReDim points(residSettings.NumRows)
            pointCount = 0
            ' A row is kept only when neither its raw X nor its ObsWeights value holds the missing
            ' marker. With 10 rows and row 4 missing X, 9 points are kept, and Row and Text still
            ' carry the original row numbers.
            For row = 1 To Fit.FPT.NumObs
                If RawX(row) <> -1.7E+308 Then
                    If ObsWeights(row) <> -1.7E+308 Then
                        pointCount = pointCount + 1
                        points(pointCount).X = RawX(row)
                        ' The plotted Y is the negated ObsWeights value; the residual probability
                        ' plot below negates the same values.
                        points(pointCount).Y = -ObsWeights(row)
                        points(pointCount).Group = 1
                        points(pointCount).F = 1.0
                        points(pointCount).W = 1.0
                        points(pointCount).Row = row
                        points(pointCount).Text = row.ToString()
                    End If
                End If
            Next
            residSettings.NumRows = pointCount
            residSettings.OutMsg = StringTable.ReadString(964134)
            Fit.IdWmf = 2
            ' Group 2 gathers both residual scatter plots.
            PlotRenderer3.ShowScatterPlotDialog(residSettings, points, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, PanelObjects(plotPanel).V(0), OwnerPanel)
        End If

        ChartHelpers.PollForCancel()
        If (ShowTransformedResidualPlot <> 0) Then
            plotPanel2 = 72
            obsSettings.EditInteractive = CInt(PanelObjects(73).V(0))
            ListSamples.LoadDefaultSizes(obsSettings.VariableLabels, 0)
            obsSettings.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            obsSettings.Overlay = 0
            obsSettings.PlotSubType = PanelObjects(plotPanel2).PlotSubType
            obsSettings.ShowRadiusPct = PanelObjects(plotPanel2).ShowRadiusPct
            obsSettings.ShowNoInt = PanelObjects(plotPanel2).ShowNoInt
            obsSettings.ShowAlpha = PanelObjects(plotPanel2).ShowAlpha
            obsSettings.NumGroups = 1
            ReDim obsSettings.GroupName(obsSettings.NumGroups)
            obsSettings.NumRows = Fit.FPT.NumObs
            obsSettings.Labels.LabelX = Fit.FPT.LabTranX
            obsSettings.Labels.LabelY = StringTable.ReadString(566612) & Fit.FPT.LabTranY
            obsSettings.Labels.XVar = obsSettings.Labels.LabelX
            obsSettings.Labels.YVar = obsSettings.Labels.LabelY
            obsSettings.Labels.LabelM = StringTable.ReadString(566639) & Fit.FPT.Model
            obsSettings.Labels.TextLabel1 = ""
            obsSettings.Labels.TextLabel2 = ""
            obsSettings.Labels.GroupLabel = ""
            obsSettings.Labels.GroupValue = ""
            obsSettings.GroupName(1) = ""
            obsSettings.Labels.LabelT = obsSettings.Labels.LabelY & StringTable.ReadString(536181) & obsSettings.Labels.LabelX
            ' XTransNo is always 6, so the X variable is always passed.
            xVarNo2 = If(Fit.FPT.XTransNo = 6, XVarNumber, 0)
            obsSettings.Labels.LoadVariableInfo(xVarNo2, 0, 0)
            ReDim points2(obsSettings.NumRows)
            pointCount2 = 0
            For row2 = 1 To Fit.FPT.NumObs
                ' The filter uses the residual of the plot above, not the y drawn here. A row
                ' with missing fitted data is dropped even when its x and y are present.
                If TransformedX(row2) <> -1.7E+308 Then
                    If ObsWeights(row2) <> -1.7E+308 Then
                        pointCount2 = pointCount2 + 1
                        points2(pointCount2).X = TransformedX(row2)
                        points2(pointCount2).Y = ObsValues(row2)
                        points2(pointCount2).Group = 1
                        points2(pointCount2).F = 1.0
                        points2(pointCount2).W = 1.0
                        points2(pointCount2).Row = row2
                        points2(pointCount2).Text = row2.ToString()
                    End If
                End If
            Next
            obsSettings.NumRows = pointCount2
            obsSettings.OutMsg = StringTable.ReadString(956199)
            Fit.IdWmf = 2
            PlotRenderer3.ShowScatterPlotDialog(obsSettings, points2, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, PanelObjects(plotPanel2).V(0), OwnerPanel)
        End If

        ChartHelpers.PollForCancel()
        If (ShowResidualProbPlot <> 0) Then
            Fit.FPT.DataType = 1
            Fit.FPT.InSp.Offset = 60
            ' YVar is switched to the fitted Y only for the probability plot and restored
            ' afterwards.
            SavedYVar = Fit.FPT.YVar
            Fit.FPT.YVar = YVarNumber
            ReDim sortIndex(Fit.FPT.NumObs)
            ' ArgSortDoubles leaves row numbers in sortIndex ordered by ObsWeights; the values
            ' themselves stay in row order.
            ArraySorter.ArgSortDoubles(Fit.FPT.NumObs, ObsWeights, sortIndex)
            probCount = 0
            ReDim probValues(Fit.FPT.NumObs)
            For rank = 1 To Fit.FPT.NumObs
                ' Reading sortIndex from its last slot while negating each value keeps the negated
                ' values in the sort's order: a sort giving -2, 0, 3 yields -3, 0, 2.
                sortedRow = sortIndex(Fit.FPT.NumObs - rank + 1)
                ' Rows holding the missing marker are skipped, so probCount can be smaller than
                ' NumObs.
                If ObsWeights(sortedRow) <> -1.7E+308 Then
                    probCount = probCount + 1
                    probValues(probCount) = -ObsWeights(sortedRow)
                End If
            Next
            ' The plot is drawn only when at least one value survives the filter.
            If probCount > 0 Then
                Fit.IdWmf = 3
                PlotRenderer2.ShowProbPlot(PanelObjects(94), PanelObjects(95), SpareInt39, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, _
                 probCount, probValues, ProcStrings(Fit.FPT.RootType) & StringTable.ReadString(50523) & Fit.FPT.LabY, OwnerPanel, 1, 0.0, 0)
            End If
            Fit.FPT.YVar = SavedYVar
        End If

        ChartHelpers.PollForCancel()
        If (ShowTransformedResidualProbPlot <> 0) Then
            Fit.FPT.DataType = 2
            Fit.FPT.InSp.Offset = 60
            ReDim sortIndex2(Fit.FPT.NumObs)
            ' The transformed residuals are taken in sort order without negation, unlike the plot
            ' above.
            ArraySorter.ArgSortDoubles(Fit.FPT.NumObs, ObsValues, sortIndex2)
            probCount2 = 0
            ReDim probValues2(Fit.FPT.NumObs)
            For rank2 = 1 To Fit.FPT.NumObs
                sortedRow2 = sortIndex2(rank2)
                If ObsValues(sortedRow2) <> -1.7E+308 Then
                    probCount2 = probCount2 + 1
                    probValues2(probCount2) = ObsValues(sortedRow2)
                End If
            Next
            If probCount2 > 0 Then
                Fit.IdWmf = 3
                PlotRenderer2.ShowProbPlot(PanelObjects(76), PanelObjects(77), SpareInt39, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, _
                 probCount2, probValues2, ProcStrings(Fit.FPT.RootType) & StringTable.ReadString(50523) & Fit.FPT.LabTranY, OwnerPanel, 1, 0.0, 0)
            End If
        End If

        ChartHelpers.PollForCancel()
        ' Each non-empty picture group is added to the report under its own section title;
        ' FirstSectionTitle and PictureSizeFlag are set again before each call.
        If Fit.Wmf(1).NumPlots > 0 Then
            ReportSession.FirstSectionTitle = 1
            ReportSession.PictureSizeFlag = 0
            AutoReportModule.SyncState(Fit.Wmf(1).NumPlots, StringTable.ReadString(950859), 17, 18, 8, Fit.Wmf(1).WmfName, _
             SpareInt24, ProcStrings, RulerItems, SectionItems, ReportSession)
        End If
        If Fit.Wmf(2).NumPlots > 0 Then
            ReportSession.FirstSectionTitle = 1
            ReportSession.PictureSizeFlag = 0
            AutoReportModule.SyncState(Fit.Wmf(2).NumPlots, StringTable.ReadString(950935), 17, 18, 8, Fit.Wmf(2).WmfName, _
             SpareInt24, ProcStrings, RulerItems, SectionItems, ReportSession)
        End If
        If Fit.Wmf(3).NumPlots > 0 Then
            ReportSession.FirstSectionTitle = 1
            ReportSession.PictureSizeFlag = 0
            AutoReportModule.SyncState(Fit.Wmf(3).NumPlots, StringTable.ReadString(951017), 17, 18, 8, Fit.Wmf(3).WmfName, _
             SpareInt24, ProcStrings, RulerItems, SectionItems, ReportSession)
        End If

        ChartHelpers.PollForCancel()
        ' The settings report is written last, only after every chosen section and plot is done.
        OwnerPanel.BuildProcSettingsReport(1, ReportSession)
' Normal completion, the error trap and the fatal-message path all finish here so the output view
' and the cursor are always restored.
EndPanel:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' Runtime errors show a generic message, then Resume continues at EndPanel and clears the error
' state.
TrapError:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume EndPanel
' Reached with a non-empty ErrorMessage, which is shown as a fatal message before the shared exit.
JMP1:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorMessage)
        GoTo EndPanel
    End Sub

End Class
End Namespace
