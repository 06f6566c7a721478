' Reads a panel's control values into shared class fields, checks them, builds the ordered list of
' selected variables, runs the correlation computations and writes the chosen report sections and
' plots. The caller's panel objects and panel are stored in fields, and the other members of this
' partial class (BuildCorrelationMatrices, ComputeStatistics, DrawPlots, FinishReport) read them
' later. _plotStyle carries every parsed setting forward to EffectSizeCalculator.WriteFormula,
' which takes a numeric section code. Any check that fails puts a message in _caption and jumps to
' ShowError, while runtime errors after the On Error line go to ErrorHandler.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class CorrelationMatrixBuilder2

        ''' <summary>
        ''' Each control's value is read from element V(0) of the panel object at a fixed index, so
        ''' the indices here must match the panel's layout.
        ''' </summary>
        Friend Sub BuildReport(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)

            ' Load shared variables
            _panelObjects = panelObjects
            ' Stored in fields rather than passed along, because the calculation and plotting
            ' members called below read the panel and its objects from these fields.
            _panel = panel

            ' Clear these values only once for report titling.
            AutoReportModule.InitRuler(_headerKind.TitleRuler)
            ' These initialisations come before any control is parsed, so a run that stops early
            ' still leaves the ruler, symbols and line plot settings in their reset state.
            PlotRenderer.InitializeSymbols(_scatterInput)
            LabelSetup.InitializeLinePlotParms(_linePlotParameters)

            Dim extraLines() As Object
            ' A single scatter plot group is created here, before the error handler is installed.
            PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)
            ' Each exit path (ExitPoint, ErrorHandler, ShowError) sets the cursor back to Default.
            Cursor.Current = Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0
            ' _lines gets indices 0 to 2 and is later handed to AutoReportModule.RestoreState.
            ReDim _lines(2)

            ' Only runtime errors raised from this point on reach ErrorHandler; the calls above
            ' are not covered by it.
            On Error GoTo ErrorHandler

            ' _names is filled for this procedure id and is later passed to RestoreState when the
            ' plots are written.
            StringTables2.LoadStringTable(procedureId, _names)

            ' Save control values
            _plotStyle.Decimals = CInt(_panelObjects(15).V(0))
            ' A control value of 1 gives 0 decimals and any other value gives 2. For example, 1
            ' gives 0 and 0 gives 2.
            If _plotStyle.Decimals = 1 Then
                _plotStyle.Decimals = 0
            Else
                _plotStyle.Decimals = 2
            End If
            ' The text of control 77 is parsed within -1e100 to 1e100 into ShowCorr and Quantiles.
            ' A non-empty _caption afterwards means the parse failed.
            SpecParser.ResolveDistribution(CStr(_panelObjects(77).V(0)), StringTable.ReadString(201744), -1.0E+100, 1.0E+100, _plotStyle.ShowCorr, _plotStyle.Quantiles, _caption)
            If Len(_caption) > 0 Then
                _caption = StringTable.ReadString(1328615) & _caption
                GoTo ShowError
            End If

            ' Report formats
            _plotStyle.T2Format = ListSamples.BuildPatternForLevel(_panelObjects(133).V(0), _plotStyle.Decimals)
            ' Each format pattern comes from its own control and uses the decimal count chosen
            ' above.
            _plotStyle.VarFormat = ListSamples.BuildPatternForLevel(_panelObjects(134).V(0), _plotStyle.Decimals)
            _plotStyle.CovFormat = ListSamples.BuildPatternForLevel(_panelObjects(137).V(0), _plotStyle.Decimals)
            _plotStyle.CorrFormat = ListSamples.BuildPatternForLevel(_panelObjects(13).V(0), _plotStyle.Decimals)
            _plotStyle.ProbFormat = ListSamples.BuildPatternForLevel(_panelObjects(69).V(0), _plotStyle.Decimals)
            _plotStyle.MeanFormat = ListSamples.BuildPatternForLevel(_panelObjects(75).V(0), _plotStyle.Decimals)
            _plotStyle.DetFormat = ListSamples.BuildPatternForLevel(_panelObjects(13).V(0), _plotStyle.Decimals)
            _plotStyle.BartFormat = ListSamples.BuildPatternForLevel(_panelObjects(70).V(0), _plotStyle.Decimals)
            ' CInt rounds to the nearest integer, with halves going to the even integer, so 2.5
            ' becomes 2 and 3.5 becomes 4.
            _plotStyle.Cells = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0)))

            Dim lateArgs As Object() = New Object() {_panelObjects(74).V(0)}
            Dim copyBack As Boolean() = New Boolean() {True}
            ' A member of Math is called through late binding, and its name comes from the string
            ' table. The argument is passed by reference, so copyBack lets the callee's change to
            ' it flow back.
            Dim lateResult As Object = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), lateArgs, Nothing, Nothing, copyBack)
            ' If the late-bound call changed its argument, the new value is written back into
            ' control 74.
            If copyBack(0) Then _panelObjects(74).V(0) = lateArgs(0)
            _plotStyle.Lanes = CInt(lateResult)

            ' Each of these flags switches on one of the test sections (codes 3 to 21) that are
            ' written near the end, and only when ShowT22 exceeds 1.
            _plotStyle.Phases = CInt(_panelObjects(149).V(0))
            _plotStyle.Sweeps = CInt(_panelObjects(163).V(0))
            _plotStyle.Grids = CInt(_panelObjects(150).V(0))
            _plotStyle.Rounds = CInt(_panelObjects(151).V(0))
            _plotStyle.Epochs = CInt(_panelObjects(152).V(0))
            _plotStyle.Draws = CInt(_panelObjects(154).V(0))
            _plotStyle.Tries = CInt(_panelObjects(164).V(0))
            _plotStyle.Replicates = CInt(_panelObjects(155).V(0))
            _plotStyle.Segments = CInt(_panelObjects(156).V(0))
            _plotStyle.Regions = CInt(_panelObjects(157).V(0))

            ' Bounded values
            ReadBoundedValue(_panelObjects(71).V(0), 0, 1, 0.0, 100.0, _plotStyle.Confidence, _order)
            ' The percentage becomes a tail probability: 95 gives (100 - 95) / 100 = 0.05.
            _plotStyle.Confidence = (100.0 - _plotStyle.Confidence) / 100.0
            ' Significance is limited to the range 0 to 0.5, and its error flag goes into _rank.
            ReadBoundedValue(_panelObjects(72).V(0), 0, 1, 0.0, 0.5, _plotStyle.Significance, _rank)
            ' A nonzero flag from either of the two reads above stops the report.
            If _order + _rank > 0 Then
                _caption = StringTable.ReadString(1327468)
                GoTo ShowError
            End If
            ' Only the upper bound of the main test is read; its lower bound is set to the negated
            ' value further down.
            ReadBoundedValue(_panelObjects(76).V(0), 0, 1, 0.0, 1.0, _plotStyle.TestMain.UpBound, _rank)
            If _rank > 0 Then
                _caption = StringTable.ReadString(1040195)
                GoTo ShowError
            End If

            ' The second test's bounds are read only when Rounds is set. Otherwise they keep
            ' whatever values they already had.
            If _plotStyle.Rounds <> 0 Then
                ReadBoundedValue(_panelObjects(76).V(0), 0, 0, -1.0, 0.0, _plotStyle.TestSecond.LowBound, _rank)
                If _rank > 0 Then
                    _caption = StringTable.ReadString(1360318)
                    GoTo ShowError
                End If
                ReadBoundedValue(_panelObjects(161).V(0), 0, 0, 0.0, 1.0, _plotStyle.TestSecond.UpBound, _rank)
                If _rank > 0 Then
                    _caption = StringTable.ReadString(1360417)
                    GoTo ShowError
                End If
            End If

            If _plotStyle.Epochs <> 0 Then
                ' The fourth test uses one symmetric value. An upper bound of 0.3 gives the range
                ' -0.3 to 0.3.
                ReadBoundedValue(_panelObjects(158).V(0), 0, 0, -1.0, 1.0, _plotStyle.TestFourth.UpBound, _rank)
                If _rank > 0 Then
                    _caption = StringTable.ReadString(1360514)
                    GoTo ShowError
                End If
                _plotStyle.TestFourth.LowBound = -_plotStyle.TestFourth.UpBound
            End If

            ' The third test is read like the second one, but only when Segments is set, and it
            ' reuses the same messages.
            If _plotStyle.Segments <> 0 Then
                ReadBoundedValue(_panelObjects(159).V(0), 0, 0, -1.0, 0.0, _plotStyle.TestThird.LowBound, _rank)
                If _rank > 0 Then
                    _caption = StringTable.ReadString(1360318)
                    GoTo ShowError
                End If
                ReadBoundedValue(_panelObjects(162).V(0), 0, 0, 0.0, 1.0, _plotStyle.TestThird.UpBound, _rank)
                If _rank > 0 Then
                    _caption = StringTable.ReadString(1360417)
                    GoTo ShowError
                End If
            End If

            ' The fifth test is symmetric like the fourth and is read only when Regions is set.
            If _plotStyle.Regions <> 0 Then
                ReadBoundedValue(_panelObjects(160).V(0), 0, 1, -1.0, 1.0, _plotStyle.TestFifth.UpBound, _rank)
                If _rank > 0 Then
                    _caption = StringTable.ReadString(1360514)
                    GoTo ShowError
                End If
                _plotStyle.TestFifth.LowBound = -_plotStyle.TestFifth.UpBound
            End If

            ' The quantile is taken at half the tail probability, giving a two-sided value, and
            ' its sign is dropped. With Confidence 0.05 the argument is 0.025.
            _plotStyle.Noise = Math.Abs(DistributionFunctions.NormalQuantile(_plotStyle.Confidence / 2.0))
            ' The level is shown as a percentage: Confidence 0.05 gives 100 × (1 − 0.05) = 95,
            ' formatted with VarFormat and followed by a string-table suffix.
            _plotStyle.ReportFooter = ListSamples.FormatNumberValue(100.0 * (1.0 - _plotStyle.Confidence), _plotStyle.VarFormat) & StringTable.ReadString(29421)
            _plotStyle.ReportTitle = ListSamples.FormatNumberValue(100.0 * (1.0 - _plotStyle.Confidence), _plotStyle.VarFormat) & StringTable.ReadString(29421)
            _plotStyle.OutputFormat = CStr(_plotStyle.Significance)
            ' The two-sided level doubles the significance: 0.05 gives 100 × (1 − 0.10) = 90.
            _plotStyle.StatFormat = ListSamples.FormatNumberValue(100.0 * (1.0 - 2.0 * _plotStyle.Significance), _plotStyle.VarFormat) & StringTable.ReadString(29421)
            ' The one-sided level: a significance of 0.05 gives 95.
            _plotStyle.CIFormat = ListSamples.FormatNumberValue(100.0 * (1.0 - _plotStyle.Significance), _plotStyle.VarFormat) & StringTable.ReadString(29421)

            ' The main test's range is made symmetric about zero from the upper bound read
            ' earlier.
            _plotStyle.TestMain.LowBound = -_plotStyle.TestMain.UpBound
            _plotStyle.TestMain.Alpha = _plotStyle.Significance
            ' All five tests share the same alpha and the same absolute quantile at Significance.
            ' Unlike Noise, the argument here is not halved.
            _plotStyle.TestMain.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotStyle.Significance))
            _plotStyle.TestSecond.Alpha = _plotStyle.Significance
            _plotStyle.TestSecond.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotStyle.Significance))
            _plotStyle.TestThird.Alpha = _plotStyle.Significance
            _plotStyle.TestThird.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotStyle.Significance))
            _plotStyle.TestFourth.Alpha = _plotStyle.Significance
            _plotStyle.TestFourth.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotStyle.Significance))
            _plotStyle.TestFifth.Alpha = _plotStyle.Significance
            _plotStyle.TestFifth.Z = Math.Abs(DistributionFunctions.NormalQuantile(_plotStyle.Significance))

            ' Both bounds must lie between 0 and 1, and each read reports its error in a separate
            ' flag.
            ReadBoundedValue(_panelObjects(84).V(0), 1, 1, 0.0, 1.0, _plotStyle.Bound2, _order)
            ReadBoundedValue(_panelObjects(85).V(0), 1, 1, 0.0, 1.0, _plotStyle.Bound3, _rank)
            If _order + _rank > 0 Then
                _caption = StringTable.ReadString(1327593)
                GoTo ShowError
            End If
            ' The lower bound must be strictly below the upper bound; equal values are rejected.
            If _plotStyle.Bound2 >= _plotStyle.Bound3 Then
                _caption = StringTable.ReadString(1327672)
                GoTo ShowError
            End If

            ' A probability of exactly 0 or 1 has no finite quantile, so the fixed values -7 and 7
            ' are used in its place.
            If _plotStyle.Bound2 <= 0.0 Then
                _plotStyle.Bound4 = -7.0
            Else
                _plotStyle.Bound4 = DistributionFunctions.NormalQuantile(_plotStyle.Bound2)
            End If
            If _plotStyle.Bound3 >= 1.0 Then
                _plotStyle.Bound5 = 7.0
            Else
                _plotStyle.Bound5 = DistributionFunctions.NormalQuantile(_plotStyle.Bound3)
            End If

            ' The check above guarantees that Bound1, the width, is positive here. Bound6 works
            ' out to log((1 + m) / (1 − m)), where m is the midpoint. For 0.2 and 0.6 this is w =
            ' 0.4, m = 0.4, Bound6 = 0.16, and log(0.56 / 0.24) ≈ 0.847.
            _plotStyle.Bound1 = _plotStyle.Bound3 - _plotStyle.Bound2
            If _plotStyle.Bound1 > 0.0 Then
                _plotStyle.Bound6 = _plotStyle.Bound1 * (_plotStyle.Bound3 + _plotStyle.Bound2) / 2.0
                _plotStyle.Bound6 = Math.Log((_plotStyle.Bound1 + _plotStyle.Bound6) / (_plotStyle.Bound1 - _plotStyle.Bound6))
            End If

            _plotStyle.Bins = CInt(_panelObjects(4).V(0))
            _plotStyle.Priority = CInt(_panelObjects(138).V(0))

            ' Load report controls
            lateArgs = New Object() {_panelObjects(2).V(0)}
            copyBack = New Boolean() {True}
            ' The value of control 2 goes through a late-bound member of Strings, named in the
            ' string table, and the result becomes the report label. Any change the call makes to
            ' its argument is copied back into the control.
            lateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then _panelObjects(2).V(0) = lateArgs(0)
            _label = CStr(lateResult)

            ' The control holds a count that is stored reduced by one. ShowCI2 below adds the one
            ' back, so 5 becomes 4 and then 5 again.
            _linePlotParameters.NumSurvivors = CInt(SpecialFunctions.ToDouble2(_panelObjects(8).V(0)) - 1.0)
            _linePlotParameters.ReportSubTitle = CStr(_panelObjects(20).V(0))
            ' The report subtitle also serves as the heading, and the plot subtitle starts out
            ' empty.
            _plotStyle.Heading = _linePlotParameters.ReportSubTitle
            _linePlotParameters.PlotSubtitle = ""
            _plotStyle.ShowCI2 = _linePlotParameters.NumSurvivors + 1

            ' The limit must lie between 0 and 1; a read error stops the report.
            ReadBoundedValue(_panelObjects(9).V(0), 0, 1, 0.0, 1.0, _plotStyle.ExtendedStats.Limit, _rank)
            If _rank > 0 Then
                _caption = StringTable.ReadString(1327789)
                GoTo ShowError
            End If

            _plotStyle.Pairs = CInt(_panelObjects(17).V(0))
            _plotStyle.Strata = CInt(_panelObjects(10).V(0))
            _plotStyle.Clusters = CInt(_panelObjects(18).V(0))
            _plotStyle.Partitions = CInt(_panelObjects(12).V(0))
            _plotStyle.Splits = CInt(_panelObjects(80).V(0))
            _plotStyle.Buckets = CInt(_panelObjects(81).V(0))
            _plotStyle.Slots = CInt(_panelObjects(16).V(0))
            _plotStyle.Levels = CInt(_panelObjects(19).V(0))
            _plotStyle.Tiers = CInt(_panelObjects(82).V(0))
            _plotStyle.Stages = CInt(_panelObjects(83).V(0))

            ' Turns is filled with default sizes before it is used to build the variable display
            ' names below.
            ListSamples.LoadDefaultSizes(_plotStyle.Turns, 0)

            ' Report check boxes
            _plotStyle.GroupCount = CInt(_panelObjects(110).V(0))
            _plotStyle.VarCount = CInt(_panelObjects(111).V(0))
            _plotStyle.ObsCount = CInt(_panelObjects(112).V(0))
            _plotStyle.MaxSteps = CInt(_panelObjects(113).V(0))
            _plotStyle.Restarts = CInt(_panelObjects(114).V(0))
            _plotStyle.Checks = CInt(_panelObjects(115).V(0))
            _plotStyle.Cycles = CInt(_panelObjects(116).V(0))
            _plotStyle.Burnin = CInt(_panelObjects(117).V(0))
            _plotStyle.Thinning = CInt(_panelObjects(119).V(0))
            _plotStyle.Chains = CInt(_panelObjects(120).V(0))
            _plotStyle.Workers = CInt(_panelObjects(121).V(0))
            _plotStyle.Batches = CInt(_panelObjects(122).V(0))
            _plotStyle.Blocks = CInt(_panelObjects(123).V(0))
            _plotStyle.Passes = CInt(_panelObjects(124).V(0))
            _plotStyle.Reps = CInt(_panelObjects(130).V(0))
            _plotStyle.Trials = CInt(_panelObjects(131).V(0))

            ' Each option flag is 1 or 0 depending on its check box, and the matching limit is
            ' read only when the option is on.
            If _plotStyle.Burnin <> 0 Then
                _plotStyle.ExtendedStats.Option1 = 1
                ReadBoundedValue(_panelObjects(9).V(0), 0, 1, 0.0, 1.0, _plotStyle.ExtendedStats.Limit1, _rank)
            Else
                _plotStyle.ExtendedStats.Option1 = 0
            End If

            If _plotStyle.Blocks <> 0 Then
                _plotStyle.ExtendedStats.Option2 = 1
                ReadBoundedValue(_panelObjects(135).V(0), 0, 1, 0.0, 1.0, _plotStyle.ExtendedStats.Limit2, _rank)
            Else
                _plotStyle.ExtendedStats.Option2 = 0
            End If

            If _plotStyle.Passes <> 0 Then
                _plotStyle.ExtendedStats.Option3 = 1
                ReadBoundedValue(_panelObjects(125).V(0), 0, 1, 0.0, 1.0, _plotStyle.ExtendedStats.Limit3, _rank)
                ' Kind2 selects the input style. A value of 0 means four separate numeric inputs;
                ' any other value means a distribution text that is parsed.
                _plotStyle.Kind2 = CInt(_panelObjects(118).V(0))
                If _plotStyle.Kind2 = 0 Then
                    ReadBoundedValue(_panelObjects(126).V(0), 0, 1, 0.0, 1.0E+100, _plotStyle.Risk, _rank)
                    ReadBoundedValue(_panelObjects(127).V(0), 0, 1, 0.0, 1.0E+100, _plotStyle.PowerTarget, _rank)
                    ReadBoundedValue(_panelObjects(128).V(0), 0, 1, 0.0, 1.0E+100, _plotStyle.Cost, _rank)
                    ReadBoundedValue(_panelObjects(129).V(0), 0, 1, 0.0, 1.0E+100, _plotStyle.Gain, _rank)
                    ' Gain and Risk must differ by at least 1e-8, so equal values such as 2 and 2
                    ' are rejected.
                    If Math.Abs(_plotStyle.Gain - _plotStyle.Risk) < 0.00000001 Then
                        _caption = StringTable.ReadString(1328676)
                        GoTo ShowError
                    End If
                Else
                    ' The text of control 11 is parsed into Precision and Breaks. A non-empty
                    ' _caption means it failed, and the message gets a prefix before it is shown.
                    SpecParser.ResolveDistribution(CStr(_panelObjects(11).V(0)), StringTable.ReadString(384934), -1.0E+100, 1.0E+100, _plotStyle.Precision, _plotStyle.Breaks, _caption)
                    If Len(_caption) > 0 Then
                        _caption = StringTable.ReadString(1327419) & _caption
                        GoTo ShowError
                    End If
                End If
                _plotStyle.Probes = CInt(_panelObjects(136).V(0))
            Else
                _plotStyle.ExtendedStats.Option3 = 0
            End If

            ' A bitwise Or of two Integers is nonzero if either one is nonzero. For example, Reps
            ' 0 and Trials 1 give 1.
            If (_plotStyle.Reps Or _plotStyle.Trials) <> 0 Then
                ReadBoundedValue(_panelObjects(139).V(0), 0, 1, 0.0, 1.0, _plotStyle.Budget, _rank)
            End If

            ' Load the selected variables
            ReDim _plotStyle.Controls(1)
            ' The array is sized first so that InitializeFactors can fill it. ShowProb receives
            ' the number of variables selected.
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _plotStyle.ShowProb, _plotStyle.Controls)
            ' Exactly one control variable must be selected; zero or more than one stops the
            ' report.
            If _plotStyle.ShowProb <> 1 Then
                _caption = StringTable.ReadString(1328735)
                GoTo ShowError
            End If
            _plotStyle.Controls(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

            ' Exactly one response variable is required, and its count is stored in ShowCov.
            ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _plotStyle.ShowCov, _plotStyle.Responses)
            If _plotStyle.ShowCov <> 1 Then
                _caption = StringTable.ReadString(1360611)
                GoTo ShowError
            End If

            If _plotStyle.ShowCov = 1 Then
                ReDim _plotStyle.Covariates(1)
                ' A covariate count of one or more is capped at 1, and only the first covariate is
                ' used.
                ProcDataHelpers.InitializeFactors(_panelObjects(5).V(0), 0, 0, _plotStyle.ShowEigen, _plotStyle.Covariates)
                If _plotStyle.ShowEigen >= 1 Then
                    _plotStyle.ShowEigen = 1
                    _plotStyle.Covariates(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                End If
            Else
                _plotStyle.ShowEigen = 0
            End If

            ' At most one instrument is allowed, so a count of 0 or 1 passes.
            ProcDataHelpers.InitializeFactors(_panelObjects(6).V(0), 0, 0, _plotStyle.ShowDet, _plotStyle.Instruments)
            If _plotStyle.ShowDet > 1 Then
                _caption = StringTable.ReadString(1328927)
                GoTo ShowError
            End If

            ' Combine the variables into one list
            _plotStyle.ShowWCorr2 = _plotStyle.ShowDet + _plotStyle.ShowProb + _plotStyle.ShowCov + _plotStyle.ShowEigen
            ReDim _plotStyle.Factors(_plotStyle.ShowWCorr2)
            _plotStyle.ShowWCorr2 = 1
            ' The control always sits at position 1 (Shifts) and the single response at position 2
            ' (Knots). Hops and Jumps stay 0 unless a covariate or an instrument takes the next
            ' index.
            _plotStyle.Shifts = 1
            _plotStyle.Knots = 2
            _plotStyle.Hops = 0
            _plotStyle.Jumps = 0
            _plotStyle.Factors(_plotStyle.ShowWCorr2) = CType(_plotStyle.Controls(1).Clone(), Factors.FactorType)
            _plotStyle.Subheading = _plotStyle.Controls(1).VarNameLabel

            ' The loop variable _depth is a class field, so its final value stays after the loop.
            For _depth = 1 To _plotStyle.ShowCov
                _plotStyle.ShowWCorr2 = _plotStyle.ShowWCorr2 + 1
                _plotStyle.Factors(_plotStyle.ShowWCorr2) = CType(_plotStyle.Responses(_depth).Clone(), Factors.FactorType)
            Next

            If _plotStyle.ShowEigen > 0 Then
                _plotStyle.ShowWCorr2 = _plotStyle.ShowWCorr2 + 1
                _plotStyle.Hops = _plotStyle.ShowWCorr2
                _plotStyle.Factors(_plotStyle.ShowWCorr2) = CType(_plotStyle.Covariates(1).Clone(), Factors.FactorType)
            End If

            If _plotStyle.ShowDet > 0 Then
                _plotStyle.ShowWCorr2 = _plotStyle.ShowWCorr2 + 1
                _plotStyle.Jumps = _plotStyle.ShowWCorr2
                _plotStyle.Factors(_plotStyle.ShowWCorr2) = CType(_plotStyle.Instruments(1).Clone(), Factors.FactorType)
            End If

            ' _tags and _values line up index by index with Factors. _level ends at the largest
            ' VarNo, which sets the size of _results.
            ReDim _tags(_plotStyle.ShowWCorr2)
            ReDim _values(_plotStyle.ShowWCorr2)
            _level = 0
            For _depth = 1 To _plotStyle.ShowWCorr2
                _tags(_depth) = ProcDataHelpers.GetVarDisplayName(_plotStyle.Factors(_depth), _plotStyle.Turns, 0)
                _values(_depth) = CType(_plotStyle.Factors(_depth).Var.Clone(), Values.ValueType)
                If _level < _plotStyle.Factors(_depth).Var.VarNo Then
                    _level = _plotStyle.Factors(_depth).Var.VarNo
                End If
            Next

            ' _tickCount starts at 0 here and is checked after the plots to decide whether
            ' RestoreState is called.
            _tickCount = 0
            AutoReportModule.ResetDocumentState(_headerKind)
            InitializeResults()
            _plotStyle.ExtendedStats.ConfidenceLevel = _plotStyle.Confidence
            ' The count of non-empty rows is recorded before the computations that run after it.
            _plotStyle.ShowT2Omit = ProcDataHelpers.GetNonEmptyRowCount()
            ReDim _results(_level)

            ' Do the calculations
            BuildCorrelationMatrices()
            If Len(_caption) > 0 Then
                GoTo ShowError
            End If
            ComputeStatistics()
            If Len(_caption) > 0 Then
                GoTo ShowError
            End If

            ' Write the reports
            EffectSizeCalculator.WriteFormula(11, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1328134))

            ' Each positive check box writes its fixed section code.
            If _plotStyle.GroupCount > 0 Then
                EffectSizeCalculator.WriteFormula(100, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.VarCount > 0 Then
                EffectSizeCalculator.WriteFormula(101, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.ObsCount > 0 Then
                EffectSizeCalculator.WriteFormula(102, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.MaxSteps > 0 Then
                EffectSizeCalculator.WriteFormula(103, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Restarts > 0 Then
                EffectSizeCalculator.WriteFormula(104, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Checks > 0 Then
                EffectSizeCalculator.WriteFormula(105, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Cycles > 0 Then
                EffectSizeCalculator.WriteFormula(106, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Burnin > 0 Then
                EffectSizeCalculator.WriteFormula(107, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Thinning > 0 Then
                EffectSizeCalculator.WriteFormula(108, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Chains > 0 Then
                EffectSizeCalculator.WriteFormula(109, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Batches > 0 Then
                EffectSizeCalculator.WriteFormula(110, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Blocks > 0 Then
                EffectSizeCalculator.WriteFormula(111, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Passes > 0 Then
                EffectSizeCalculator.WriteFormula(112, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                ' Section 113 is written only inside the Passes branch, and only when Probes is
                ' nonzero.
                If _plotStyle.Probes <> 0 Then
                    EffectSizeCalculator.WriteFormula(113, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
            End If
            If _plotStyle.Reps > 0 Then
                EffectSizeCalculator.WriteFormula(114, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If
            If _plotStyle.Trials > 0 Then
                EffectSizeCalculator.WriteFormula(115, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
            End If

            ' The test sections run in the order of these If statements, not by code value: 3, 5,
            ' 4, 6, 7, 17, 19, 18, 20, 21.
            If _plotStyle.ShowT22 > 1 Then
                If _plotStyle.Phases <> 0 Then
                    EffectSizeCalculator.WriteFormula(3, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Sweeps <> 0 Then
                    EffectSizeCalculator.WriteFormula(5, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Grids <> 0 Then
                    EffectSizeCalculator.WriteFormula(4, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Rounds <> 0 Then
                    EffectSizeCalculator.WriteFormula(6, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Epochs <> 0 Then
                    EffectSizeCalculator.WriteFormula(7, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Draws <> 0 Then
                    EffectSizeCalculator.WriteFormula(17, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Tries <> 0 Then
                    EffectSizeCalculator.WriteFormula(19, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Replicates <> 0 Then
                    EffectSizeCalculator.WriteFormula(18, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Segments <> 0 Then
                    EffectSizeCalculator.WriteFormula(20, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
                If _plotStyle.Regions <> 0 Then
                    EffectSizeCalculator.WriteFormula(21, _plotStyle, _pointSeries, _cellGrid, _label, _headerKind, _rulers)
                End If
            End If

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(835609))

            ' Plots
            If _plotStyle.Slots <> 0 Then
                DrawPlots()
            End If
            ' extraLines has only element 0 unless Lanes is set. In that case element 1 holds a
            ' string-table line.
            If _tickCount > 0 Then
                _headerKind.PictureSizeFlag = 1
                _headerKind.FirstSectionTitle = 1
                ReDim extraLines(0)
                If _plotStyle.Lanes <> 0 Then
                    ReDim extraLines(1)
                    extraLines(1) = StringTable.ReadString(1329026)
                End If
                AutoReportModule.RestoreState(_tickCount, StringTable.ReadString(868140), 1, extraLines, 0, 11, 11, 3, _lines, _bottomEdge, _names, _rulers, _sections, _headerKind)
            End If
            ' The report is finished before the panel's settings report is built.
            FinishReport()
            _panel.BuildProcSettingsReport(1, _headerKind)

' Normal runs end here, and ErrorHandler resumes here too, so the output view is restored on both
' paths.
ExitPoint:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

ErrorHandler:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resume clears the error state and continues at ExitPoint.
            Resume ExitPoint

' Failed checks end here and fall through to End Sub without passing ExitPoint, so
' RestoreOutputView is not called on this path.
ShowError:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_caption)
        End Sub

    End Class
End Namespace
