' Reads the options of a correlation-analysis panel, checks them and turns them into the shared
' _plotArea settings. It then builds the variable list, runs the correlation computation and
' writes the report sections that were asked for. RunPanelAnalysis keeps its state in class fields
' that PrepareOutput, ComputeCorrelations, CheckParameters, WriteSummaryReport and FinalizeReport
' also read, so its steps must run in the order shown: settings, factor list, output preparation,
' computation, writing. A failed check puts a message in _header and jumps to L3, which shows it
' and stops. A runtime error jumps to L2, which shows a generic message and resumes at L1 to
' restore the output view.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class CorrelationMatrixBuilder3

    ''' <summary>
    ''' The panel objects and form are stored in fields before anything else, because later steps
    ''' index _panelObjects by fixed positions and write notes to _panel; each option is read from
    ''' element 0 of an entry's V array.
    ''' </summary>
    Friend Sub RunPanelAnalysis(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)

        _panelObjects = panelObjects
        _panel = panelForm

        ' These setup calls run before On Error GoTo L2 is armed, so an error raised here is not
        ' routed to the L2 handler.
        Call AutoReportModule.InitRuler(_headerType.TitleRuler)
        Call PlotRenderer.InitializeSymbols(_scatPlotInput)
        Call LabelSetup.InitializeLinePlotParms(_linePlotParms)
        Dim footnotes() As Object
        Call PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)
        ' The wait cursor set here is put back to Default on each exit path: L1, L2 and L3.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' _axisTitles is sized before any check; it is passed to AutoReportModule.RestoreState
        ' near the end.
        ReDim _axisTitles(2)
        On Error GoTo L2

        Call StringTables2.LoadStringTable(procId, _labels)

        ' Decimals is remapped so that an option value of 1 gives 0 decimals and any other value
        ' gives 2. For example, an option value of 3 becomes 2. Every format pattern below is
        ' built with this result.
        _plotArea.Decimals = _panelObjects(15).V(0)
        If _plotArea.Decimals = 1 Then
            _plotArea.Decimals = 0
        Else
            _plotArea.Decimals = 2
        End If

        ' ResolveDistribution fills ShowCorr and Quantiles and reports a parse problem by leaving
        ' text in _header; a non-empty _header is prefixed with a fixed string and sent to L3.
        Call SpecParser.ResolveDistribution(_panelObjects(77).V(0), StringTable.ReadString(201744), -1.0E+100, 1.0E+100, _plotArea.ShowCorr, _plotArea.Quantiles, _header)
        If Len(_header) > 0 Then
            _header = StringTable.ReadString(1328615) & _header
            GoTo L3
        End If
        _plotArea.T2Format = ListSamples.BuildPatternForLevel(_panelObjects(133).V(0), _plotArea.Decimals)
        _plotArea.VarFormat = ListSamples.BuildPatternForLevel(_panelObjects(134).V(0), _plotArea.Decimals)
        _plotArea.CovFormat = ListSamples.BuildPatternForLevel(_panelObjects(137).V(0), _plotArea.Decimals)
        ' CorrFormat and DetFormat are both built from option 13, so they always share the same
        ' level.
        _plotArea.CorrFormat = ListSamples.BuildPatternForLevel(_panelObjects(13).V(0), _plotArea.Decimals)
        _plotArea.ProbFormat = ListSamples.BuildPatternForLevel(_panelObjects(69).V(0), _plotArea.Decimals)
        _plotArea.MeanFormat = ListSamples.BuildPatternForLevel(_panelObjects(75).V(0), _plotArea.Decimals)
        _plotArea.DetFormat = ListSamples.BuildPatternForLevel(_panelObjects(13).V(0), _plotArea.Decimals)
        _plotArea.BartFormat = ListSamples.BuildPatternForLevel(_panelObjects(70).V(0), _plotArea.Decimals)
        _plotArea.Cells = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0)))
        ' Lanes is the result of a shared Math member whose name comes from the string table,
        ' called through late binding with option 74 as its only argument.
        _plotArea.Lanes = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {_panelObjects(74).V(0)}, Nothing, Nothing, Nothing)

        _plotArea.Phases = _panelObjects(149).V(0)
        _plotArea.Sweeps = _panelObjects(163).V(0)
        _plotArea.Grids = _panelObjects(150).V(0)
        _plotArea.Rounds = _panelObjects(151).V(0)
        _plotArea.Epochs = _panelObjects(152).V(0)
        _plotArea.Draws = _panelObjects(154).V(0)
        _plotArea.Tries = _panelObjects(164).V(0)
        _plotArea.Replicates = _panelObjects(155).V(0)
        _plotArea.Segments = _panelObjects(156).V(0)
        _plotArea.Regions = _panelObjects(157).V(0)

        ' ParseBoundedValue writes the checked value to its sixth argument and raises the seventh
        ' when the text fails; the two flags are summed so either failure aborts. _pageHeight and
        ' _pageWidth serve here only as those flags.
        Call Me.ParseBoundedValue(_panelObjects(71).V(0), 0, 1, 0, 100, _plotArea.Confidence, _pageHeight)
        ' The percentage is turned into a tail fraction: an entry of 95 gives (100 - 95) / 100 =
        ' 0.05.
        _plotArea.Confidence = (100.0# - _plotArea.Confidence) / 100.0#
        Call Me.ParseBoundedValue(_panelObjects(72).V(0), 0, 1, 0, 0.5, _plotArea.Significance, _pageWidth)
        If _pageHeight + _pageWidth > 0 Then
            _header = StringTable.ReadString(1327468)
            GoTo L3
        End If

        ' _pageWidth is reused as the failure flag for each later parse, so each check must follow
        ' its own call before the next call overwrites it.
        Call Me.ParseBoundedValue(_panelObjects(76).V(0), 0, 1, 0, 1, _plotArea.TestMain.UpBound, _pageWidth)
        If _pageWidth > 0 Then
            _header = StringTable.ReadString(1040195)
            GoTo L3
        End If

        ' The second test gets its own lower and upper bounds only when Rounds is non-zero;
        ' otherwise its bounds stay as they were.
        If _plotArea.Rounds <> 0 Then
            Call Me.ParseBoundedValue(_panelObjects(76).V(0), 0, 0, -1, 0, _plotArea.TestSecond.LowBound, _pageWidth)
            If _pageWidth > 0 Then
                _header = StringTable.ReadString(1360318)
                GoTo L3
            End If
            Call Me.ParseBoundedValue(_panelObjects(161).V(0), 0, 0, 0, 1, _plotArea.TestSecond.UpBound, _pageWidth)
            If _pageWidth > 0 Then
                _header = StringTable.ReadString(1360417)
                GoTo L3
            End If
        End If

        ' Epochs is tested as a Boolean, so any non-zero value enables the fourth test. Only its
        ' upper bound is parsed; the lower bound is mirrored from it.
        If _plotArea.Epochs Then

            Call Me.ParseBoundedValue(_panelObjects(158).V(0), 0, 0, -1, 1, _plotArea.TestFourth.UpBound, _pageWidth)

            If _pageWidth > 0 Then
                _header = StringTable.ReadString(1360514)
                GoTo L3
            End If

            ' The fourth test interval is symmetric: an upper bound of 0.3 gives a lower bound of
            ' -0.3.
            _plotArea.TestFourth.LowBound = -_plotArea.TestFourth.UpBound

        End If

        If _plotArea.Segments <> 0 Then
            Call Me.ParseBoundedValue(_panelObjects(159).V(0), 0, 0, -1, 0, _plotArea.TestThird.LowBound, _pageWidth)
            If _pageWidth > 0 Then
                _header = StringTable.ReadString(1360318)
                GoTo L3
            End If
            Call Me.ParseBoundedValue(_panelObjects(162).V(0), 0, 0, 0, 1, _plotArea.TestThird.UpBound, _pageWidth)
            If _pageWidth > 0 Then
                _header = StringTable.ReadString(1360417)
                GoTo L3
            End If
        End If

        ' The fifth test works like the fourth: one parsed upper bound, mirrored to make the lower
        ' bound.
        If _plotArea.Regions <> 0 Then
            Call Me.ParseBoundedValue(_panelObjects(160).V(0), 0, 0, -1, 1, _plotArea.TestFifth.UpBound, _pageWidth)
            If _pageWidth > 0 Then
                _header = StringTable.ReadString(1360514)
                GoTo L3
            End If
            _plotArea.TestFifth.LowBound = -_plotArea.TestFifth.UpBound
        End If

        ' Noise is the absolute NormalQuantile at half the tail fraction; a Confidence of 0.05
        ' passes 0.025.
        _plotArea.Noise = Math.Abs(DistributionFunctions.NormalQuantile(_plotArea.Confidence / 2.0#))
        ' Footer and title both show the confidence as a percentage: 0.05 gives 100 * (1 - 0.05) =
        ' 95, formatted with VarFormat and followed by a fixed suffix.
        _plotArea.ReportFooter = ListSamples.FormatNumberValue(100.0# * (1.0# - _plotArea.Confidence), _plotArea.VarFormat) & StringTable.ReadString(29421)
        _plotArea.ReportTitle = ListSamples.FormatNumberValue(100.0# * (1.0# - _plotArea.Confidence), _plotArea.VarFormat) & StringTable.ReadString(29421)

        _plotArea.OutputFormat = CStr(_plotArea.Significance)
        ' With Significance 0.025, StatFormat shows 100 * (1 - 0.05) = 95 and CIFormat shows 100 *
        ' (1 - 0.025) = 97.5.
        _plotArea.StatFormat = ListSamples.FormatNumberValue(100.0# * (1.0# - 2.0# * _plotArea.Significance), _plotArea.VarFormat) & StringTable.ReadString(29421)
        _plotArea.CIFormat = ListSamples.FormatNumberValue(100.0# * (1.0# - _plotArea.Significance), _plotArea.VarFormat) & StringTable.ReadString(29421)

        ' The main test interval is made symmetric only here, after all upper bounds are parsed.
        ' All five tests then share the same Alpha and the same absolute quantile of Significance.
        _plotArea.TestMain.LowBound = -_plotArea.TestMain.UpBound
        _plotArea.TestMain.Alpha = _plotArea.Significance
        _plotArea.TestMain.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotArea.Significance))
        _plotArea.TestSecond.Alpha = _plotArea.Significance
        _plotArea.TestSecond.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotArea.Significance))
        _plotArea.TestThird.Alpha = _plotArea.Significance
        _plotArea.TestThird.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotArea.Significance))
        _plotArea.TestFourth.Alpha = _plotArea.Significance
        _plotArea.TestFourth.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotArea.Significance))
        _plotArea.TestFifth.Alpha = _plotArea.Significance
        _plotArea.TestFifth.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotArea.Significance))

        ' Bound2 and Bound3 must both parse and Bound2 must be strictly below Bound3, or the run
        ' stops at L3.
        Call Me.ParseBoundedValue(_panelObjects(84).V(0), 1, 1, 0, 1, _plotArea.Bound2, _pageHeight)
        Call Me.ParseBoundedValue(_panelObjects(85).V(0), 1, 1, 0, 1, _plotArea.Bound3, _pageWidth)
        If _pageHeight + _pageWidth > 0 Then
            _header = StringTable.ReadString(1327593)
            GoTo L3
        End If
        If _plotArea.Bound2 >= _plotArea.Bound3 Then
            _header = StringTable.ReadString(1327672)
            GoTo L3
        End If
        ' At the open ends, the quantile is replaced by fixed values of -7 and 7 instead of
        ' calling NormalQuantile with 0 or 1.
        If _plotArea.Bound2 <= 0.0# Then
            _plotArea.Bound4 = -7.0#
        Else
            _plotArea.Bound4 = DistributionFunctions.NormalQuantile(_plotArea.Bound2)
        End If
        If _plotArea.Bound3 >= 1.0# Then
            _plotArea.Bound5 = 7.0#
        Else
            _plotArea.Bound5 = DistributionFunctions.NormalQuantile(_plotArea.Bound3)
        End If
        ' For example, Bound2 = 0.2 and Bound3 = 0.8 give Bound1 = 0.6 and Bound6 = 0.6 * 1.0 / 2
        ' = 0.3. The log step then gives Log(0.9 / 0.3) = Log(3), about 1.0986. Bound6 is set only
        ' when Bound1 is positive, which the earlier check ensures.
        _plotArea.Bound1 = _plotArea.Bound3 - _plotArea.Bound2
        If _plotArea.Bound1 > 0.0# Then
            _plotArea.Bound6 = _plotArea.Bound1 * (_plotArea.Bound3 + _plotArea.Bound2) / 2.0#
            _plotArea.Bound6 = Math.Log((_plotArea.Bound1 + _plotArea.Bound6) / (_plotArea.Bound1 - _plotArea.Bound6))
        End If
        _plotArea.Bins = _panelObjects(4).V(0)
        _plotArea.Priority = _panelObjects(138).V(0)
        ' _footer is the result of a Strings member whose name comes from the string table, called
        ' through late binding with option 2 as its argument.
        _footer = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_panelObjects(2).V(0)}, Nothing, Nothing, Nothing)
        ' NumSurvivors stores the option minus one and ShowCI2 adds the one back: an option of 5
        ' gives NumSurvivors 4 and ShowCI2 5.
        _linePlotParms.NumSurvivors = CInt(SpecialFunctions.ToDouble2(_panelObjects(8).V(0)) - 1.0#)
        _linePlotParms.ReportSubTitle = _panelObjects(20).V(0)
        _plotArea.Heading = _linePlotParms.ReportSubTitle
        _linePlotParms.PlotSubtitle = ""
        _plotArea.ShowCI2 = _linePlotParms.NumSurvivors + 1

        Call Me.ParseBoundedValue(_panelObjects(9).V(0), 0, 1, 0, 1, _plotArea.ExtendedStats.Prevalence, _pageWidth)
        If _pageWidth > 0 Then
            _header = StringTable.ReadString(1327789)
            GoTo L3
        End If

        _plotArea.Pairs = _panelObjects(17).V(0)
        _plotArea.Strata = _panelObjects(10).V(0)
        _plotArea.Clusters = _panelObjects(18).V(0)
        _plotArea.Partitions = _panelObjects(12).V(0)
        _plotArea.Splits = _panelObjects(80).V(0)
        _plotArea.Buckets = _panelObjects(81).V(0)
        _plotArea.Slots = _panelObjects(16).V(0)
        _plotArea.Levels = _panelObjects(19).V(0)

        _plotArea.Tiers = _panelObjects(82).V(0)
        _plotArea.Stages = _panelObjects(83).V(0)
        ' Turns is filled with default sizes here and passed later to GetVarDisplayName for every
        ' factor.
        Call ListSamples.LoadDefaultSizes(_plotArea.Turns, 0)
        _plotArea.GroupCount = _panelObjects(110).V(0)
        _plotArea.VarCount = _panelObjects(111).V(0)
        _plotArea.ObsCount = _panelObjects(112).V(0)
        _plotArea.MaxSteps = _panelObjects(113).V(0)
        _plotArea.Restarts = _panelObjects(114).V(0)
        _plotArea.Checks = _panelObjects(115).V(0)
        _plotArea.Cycles = _panelObjects(116).V(0)
        _plotArea.Burnin = _panelObjects(117).V(0)
        _plotArea.Thinning = _panelObjects(119).V(0)
        _plotArea.Chains = _panelObjects(120).V(0)
        _plotArea.Workers = _panelObjects(121).V(0)
        _plotArea.Batches = _panelObjects(122).V(0)
        _plotArea.Blocks = _panelObjects(123).V(0)
        _plotArea.Passes = _panelObjects(124).V(0)
        _plotArea.Reps = _panelObjects(130).V(0)
        _plotArea.Trials = _panelObjects(131).V(0)

        ' Burnin, Blocks and Passes act as Booleans (non-zero means on). Each one sets its Use
        ' flag to 1 or 0 and parses its value only when on.
        If _plotArea.Burnin Then
            _plotArea.ExtendedStats.UseFirst = 1
            Call Me.ParseBoundedValue(_panelObjects(9).V(0), 0, 1, 0, 1, _plotArea.ExtendedStats.FirstValue, _pageWidth)
        Else
            _plotArea.ExtendedStats.UseFirst = 0
        End If
        If _plotArea.Blocks Then
            _plotArea.ExtendedStats.UseSecond = 1
            Call Me.ParseBoundedValue(_panelObjects(135).V(0), 0, 1, 0, 1, _plotArea.ExtendedStats.SecondValue, _pageWidth)
        Else
            _plotArea.ExtendedStats.UseSecond = 0
        End If
        If _plotArea.Passes Then

            _plotArea.ExtendedStats.UseThird = 1

            Call Me.ParseBoundedValue(_panelObjects(125).V(0), 0, 1, 0, 1, _plotArea.ExtendedStats.ThirdValue, _pageWidth)
            ' Kind2 chooses how the third statistic is configured. A value of 0 parses four
            ' separate non-negative numbers; any other value parses one distribution specification
            ' into Precision and Breaks.
            _plotArea.Kind2 = _panelObjects(118).V(0)
            If _plotArea.Kind2 = 0 Then
                Call Me.ParseBoundedValue(_panelObjects(126).V(0), 0, 1, 0, 1.0E+100, _plotArea.Risk, _pageWidth)
                Call Me.ParseBoundedValue(_panelObjects(127).V(0), 0, 1, 0, 1.0E+100, _plotArea.PowerTarget, _pageWidth)
                Call Me.ParseBoundedValue(_panelObjects(128).V(0), 0, 1, 0, 1.0E+100, _plotArea.Cost, _pageWidth)
                Call Me.ParseBoundedValue(_panelObjects(129).V(0), 0, 1, 0, 1.0E+100, _plotArea.Gain, _pageWidth)
                ' Gain and Risk that differ by less than 1e-8 count as equal and are rejected.
                If Math.Abs(_plotArea.Gain - _plotArea.Risk) < 0.00000001 Then
                    _header = StringTable.ReadString(1328676)
                    GoTo L3
                End If
            Else
                Call SpecParser.ResolveDistribution(_panelObjects(11).V(0), StringTable.ReadString(384934), -1.0E+100, 1.0E+100, _plotArea.Precision, _plotArea.Breaks, _header)
                If Len(_header) > 0 Then
                    _header = StringTable.ReadString(1327419) & _header
                    GoTo L3
                End If
            End If
            _plotArea.Probes = _panelObjects(136).V(0)
        Else
            _plotArea.ExtendedStats.UseThird = 0
        End If

        ' Or works bitwise on these numbers here, so the budget is parsed when the result is
        ' non-zero, as when either of two non-negative counts is set.
        If _plotArea.Reps Or _plotArea.Trials Then
            Call Me.ParseBoundedValue(_panelObjects(139).V(0), 0, 1, 0, 1, _plotArea.Budget, _pageWidth)
        End If

        ' Controls is resized to one slot before InitializeFactors fills it. The count it returns
        ' must be exactly 1, or the run stops.
        ReDim _plotArea.Controls(1)
        Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _plotArea.ShowProb, _plotArea.Controls)
        If _plotArea.ShowProb <> 1 Then
            _header = StringTable.ReadString(1328735)
            GoTo L3
        End If
        ' The control's type is changed before it is cloned into Factors below, so the clone
        ' carries the change.
        _plotArea.Controls(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
        Call ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _plotArea.ShowCov, _plotArea.Responses)
        ' At least two response variables are required; fewer sends the run to L3.
        If _plotArea.ShowCov < 2 Then
            _header = StringTable.ReadString(1360710)
            GoTo L3
        Else
            ReDim _plotArea.Covariates(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(5).V(0), 0, 0, _plotArea.ShowEigen, _plotArea.Covariates)
            ' More than one covariate is capped at one, and only Covariates(1) is used later.
            If _plotArea.ShowEigen >= 1 Then
                _plotArea.ShowEigen = 1
                _plotArea.Covariates(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            End If
        End If

        Call ProcDataHelpers.InitializeFactors(_panelObjects(6).V(0), 0, 0, _plotArea.ShowDet, _plotArea.Instruments)
        ' At most one instrument variable is accepted, so ShowDet ends as 0 or 1.
        If _plotArea.ShowDet > 1 Then
            _header = StringTable.ReadString(1328927)
            GoTo L3
        End If

        ' ShowWCorr2 first holds the total factor count, used only to size Factors. It is then
        ' reset to 1 and used as the running fill index.
        _plotArea.ShowWCorr2 = _plotArea.ShowDet + _plotArea.ShowProb + _plotArea.ShowCov + _plotArea.ShowEigen

        ReDim _plotArea.Factors(_plotArea.ShowWCorr2)
        _plotArea.ShowWCorr2 = 1
        _plotArea.Shifts = 1
        _plotArea.Knots = 1 + 1
        _plotArea.Hops = 0 : _plotArea.Jumps = 0
        ' Factors is filled in a fixed order, starting at index 1: control, responses, covariate,
        ' instrument. For example, 3 responses with a covariate and an instrument put the control
        ' at 1, the responses at 2 to 4, the covariate at 5 (Hops = 5) and the instrument at 6
        ' (Jumps = 6). Hops and Jumps stay 0 when those roles are absent.
        _plotArea.Factors(_plotArea.ShowWCorr2) = _plotArea.Controls(1).Clone
        _plotArea.Subheading = _plotArea.Controls(1).VarNameLabel

        ' _gridSpacing is a class field used as the loop counter, so its value after the loop is
        ' seen by other methods of the class.
        For _gridSpacing = 1 To _plotArea.ShowCov
            _plotArea.ShowWCorr2 = _plotArea.ShowWCorr2 + 1
            _plotArea.Factors(_plotArea.ShowWCorr2) = _plotArea.Responses(_gridSpacing).Clone
        Next _gridSpacing
        If _plotArea.ShowEigen > 0 Then
            _plotArea.ShowWCorr2 = _plotArea.ShowWCorr2 + 1
            _plotArea.Hops = _plotArea.ShowWCorr2
            _plotArea.Factors(_plotArea.ShowWCorr2) = _plotArea.Covariates(1).Clone
        End If
        If _plotArea.ShowDet > 0 Then
            _plotArea.ShowWCorr2 = _plotArea.ShowWCorr2 + 1
            _plotArea.Jumps = _plotArea.ShowWCorr2
            _plotArea.Factors(_plotArea.ShowWCorr2) = _plotArea.Instruments(1).Clone
        End If

        ' After filling, ShowWCorr2 equals the final factor count, and the name and value arrays
        ' are sized to it with 1-based use.
        ReDim _seriesNames(_plotArea.ShowWCorr2)
        ReDim _values(_plotArea.ShowWCorr2)
        _seriesCount = 0
        For _gridSpacing = 1 To _plotArea.ShowWCorr2
            _seriesNames(_gridSpacing) = ProcDataHelpers.GetVarDisplayName(_plotArea.Factors(_gridSpacing), _plotArea.Turns, 0)
            _values(_gridSpacing) = _plotArea.Factors(_gridSpacing).Var.Clone
            ' _seriesCount ends as the largest VarNo among the factors; it sizes _rowValues below.
            If _seriesCount < _plotArea.Factors(_gridSpacing).Var.VarNo Then
                _seriesCount = _plotArea.Factors(_gridSpacing).Var.VarNo
            End If
        Next _gridSpacing

        _pointCount = 0
        ' The document state is reset and output prepared before any computation, so results are
        ' written to a fresh report.
        Call AutoReportModule.ResetDocumentState(_headerType)
        Call PrepareOutput()

        _plotArea.ExtendedStats.ConfidenceLevel = _plotArea.Confidence
        ' ShowT2Omit holds the count of non-empty rows, taken before ComputeCorrelations runs.
        _plotArea.ShowT2Omit = ProcDataHelpers.GetNonEmptyRowCount()

        ReDim _rowValues(_seriesCount)

        ' ComputeCorrelations and CheckParameters report failure by leaving text in _header, which
        ' is checked right after each call.
        Call ComputeCorrelations()

        If Len(_header) > 0 Then GoTo L3

        Call CheckParameters()
        If Len(_header) > 0 Then GoTo L3

        Call EffectSizeCalculator.WriteFormula(11, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)

        ' A cancel check runs between the main formula and the notes and optional sections that
        ' follow.
        ChartHelpers.PollForCancel()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1328134))

        ' Each optional section is written only when its setting is positive, in the fixed order
        ' of these calls; section 113 also needs Probes and is nested under Passes.
        If _plotArea.GroupCount > 0 Then Call EffectSizeCalculator.WriteFormula(100, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.VarCount > 0 Then Call EffectSizeCalculator.WriteFormula(101, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.ObsCount > 0 Then Call EffectSizeCalculator.WriteFormula(102, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.MaxSteps > 0 Then Call EffectSizeCalculator.WriteFormula(103, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Restarts > 0 Then Call EffectSizeCalculator.WriteFormula(104, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Checks > 0 Then Call EffectSizeCalculator.WriteFormula(105, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Cycles > 0 Then Call EffectSizeCalculator.WriteFormula(106, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Burnin > 0 Then Call EffectSizeCalculator.WriteFormula(107, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Thinning > 0 Then Call EffectSizeCalculator.WriteFormula(108, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Chains > 0 Then Call EffectSizeCalculator.WriteFormula(109, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Batches > 0 Then Call EffectSizeCalculator.WriteFormula(110, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Blocks > 0 Then Call EffectSizeCalculator.WriteFormula(111, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Passes > 0 Then

            Call EffectSizeCalculator.WriteFormula(112, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Probes Then
                Call EffectSizeCalculator.WriteFormula(113, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            End If
        End If

        If _plotArea.Reps > 0 Then Call EffectSizeCalculator.WriteFormula(114, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        If _plotArea.Trials > 0 Then Call EffectSizeCalculator.WriteFormula(115, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
        ' The per-test sections run only when ShowT22 exceeds 1, and each one is controlled by the
        ' Boolean value of its own setting.
        If _plotArea.ShowT22 > 1 Then
            If _plotArea.Phases Then Call EffectSizeCalculator.WriteFormula(3, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Sweeps Then Call EffectSizeCalculator.WriteFormula(5, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Grids Then Call EffectSizeCalculator.WriteFormula(4, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Rounds Then Call EffectSizeCalculator.WriteFormula(6, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Epochs Then Call EffectSizeCalculator.WriteFormula(7, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Draws Then Call EffectSizeCalculator.WriteFormula(17, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Tries Then Call EffectSizeCalculator.WriteFormula(19, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Replicates Then Call EffectSizeCalculator.WriteFormula(18, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Segments Then Call EffectSizeCalculator.WriteFormula(20, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)
            If _plotArea.Regions Then Call EffectSizeCalculator.WriteFormula(21, _plotArea, _dataPoints, _cellGrid, _footer, _headerType, _rulers)

        End If

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(835609))

        ' The summary report is written only when Slots is non-zero.
        If _plotArea.Slots Then Call WriteSummaryReport()

        ' The point section is written only when _pointCount rose above 0, since it was reset to 0
        ' before PrepareOutput. footnotes has one empty slot, or a second slot holding a fixed
        ' note when Lanes is non-zero.
        If _pointCount > 0 Then
            _headerType.PictureSizeFlag = 1
            _headerType.FirstSectionTitle = 1
            ReDim footnotes(0)
            If _plotArea.Lanes Then
                ReDim footnotes(1)
                footnotes(1) = StringTable.ReadString(1329026)
            End If
            Call AutoReportModule.RestoreState(_pointCount, StringTable.ReadString(868140), 1 + 0, footnotes, 0, 11, 11, 3, _axisTitles, _lineWidth, _labels, _rulers, _sectionLists, _headerType)
        End If

        Call FinalizeReport()

        ' The settings report is built after FinalizeReport. Control then falls through into L1,
        ' which restores the output view and the cursor.
        _panel.BuildProcSettingsReport(1, _headerType)

L1:     Call AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' L2 handles runtime errors raised after On Error GoTo L2. It shows a generic message and resumes
' at L1, so the output view is still restored.
L2:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        Resume L1

' L3 handles failed checks: it shows the text in _header and ends without calling
' RestoreOutputView, unlike the L1 and L2 paths.
L3:

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowFatalMessage(_header)

    End Sub

End Class
End Namespace
