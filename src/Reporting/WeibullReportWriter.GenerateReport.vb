' Reads the report panel's settings into shared class state, checks them, loads the data, fits a
' Weibull model to each group and writes the report sections and plots. GenerateReport copies
' panel values into Dataset, Parms and private flag fields, which the Write*, Build* and plot
' helpers read afterwards without parameters. The helpers must run in a fixed order: LoadPanelData
' before the row-sized arrays are allocated, SetModelCode before any fit, and every group's fit
' before its sections are written. If the method selection is outside 1 to 8, a comparison branch
' fits every enabled estimation method for each group and stores the results in SurvivalGrid.
' Validation failures put text in ReportTitle and jump to ShowError. Runtime errors go to
' ErrorHandler.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting

    Partial Friend NotInheritable Class WeibullReportWriter

        ''' <summary>
        ''' Reads the panel settings, fits the Weibull model for each group and writes the report sections and plots.
        ''' </summary>
        Friend Sub GenerateReport(ByRef saveFlag As Integer, ByRef frmObjType() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
            ' Keeps the panel settings and the form in class fields, so the helpers called later
            ' (LoadPanelData, WriteWeibullReport, BuildLinePlots and the others) can read them
            ' directly.
            PanelObjects = frmObjType
            Panel = panelForm
            AutoReportModule.InitRuler(CurrentHeType.TitleRuler)
            LabelSetup.InitializeLinePlotParms(Parms)
            ' Eight is the number of estimation-method codes. GroupSizes, TimeIndexes and the
            ' first dimension of _rowXValues and _rowYValues are indexed by method code 0..8, not
            ' by panel order.
            ColumnsUsed = 8
            ReDim GroupSizes(ColumnsUsed)
            ReDim RowValues(6)
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' There is one two-element caption array for each of the four plot kinds. Each is
            ' passed by reference, together with its own counter, to the plot builders and later
            ' to SyncState.
            ReDim _axisTitles(2)
            ReDim _axisLabels(2)
            ReDim _legendLabels(2)
            ReDim _legendTitles(2)
            ' From here on a runtime error goes to ErrorHandler, which shows a generic message and
            ' then runs CleanUp. Validation failures take the separate ShowError path.
            On Error GoTo ErrorHandler
            ' Labels supplies the message texts used by the ShowError branches and the progress
            ' lines written to the notes box.
            StringTables2.LoadStringTable(saveFlag, Labels)
            ' These counters are class fields that keep their values between runs, so they are
            ' reset before any plotting starts.
            LineStyle = 0
            StartRow = 0
            PointCounter = 0
            _plotCount = 0
            SeriesIndex = 0

            ' Significance level
            _significanceLevel = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
            ' ValidateAlpha signals a problem by leaving text in ReportTitle. A non-empty
            ' ReportTitle is the error signal this method checks after each validating call.
            TextBuilder.ValidateAlpha(_significanceLevel, _isTwoSided, ReportTitle)
            If ReportTitle <> "" Then GoTo ShowError

            ' Percentiles
            Dataset.DegreesOfFreedom = SeriesModule.BuildSequence(1, CStr(PanelObjects(10).V(0)), Dataset.Predictions, 1.0E-300, 100.0)
            For PointIndex = 1 To Dataset.DegreesOfFreedom
                Dataset.Predictions(PointIndex) = Dataset.Predictions(PointIndex) / 100.0
            Next

            ' The second list is parsed the same way, but only the first four values are kept. The
            ' count is clamped to 4 before the conversion loop, so with six values entered only
            ' ResidualValues(1..4) are divided by 100.
            Dataset.NumPredictors = SeriesModule.BuildSequence(1, CStr(PanelObjects(35).V(0)), Dataset.ResidualValues, 1.0E-300, 100.0)
            If Dataset.NumPredictors > 4 Then
                Dataset.NumPredictors = 4
            End If
            For PointIndex = 1 To Dataset.NumPredictors
                Dataset.ResidualValues(PointIndex) = Dataset.ResidualValues(PointIndex) / 100.0
            Next

            ' Each entry is placed by method code, not by panel item order: panel item 174 enables
            ' code 4 and item 176 enables code 7. A non-zero entry makes that method take part in
            ' the comparison branch.
            GroupSizes(1) = CInt(PanelObjects(178).V(0))
            GroupSizes(2) = CInt(PanelObjects(179).V(0))
            GroupSizes(3) = CInt(PanelObjects(180).V(0))
            GroupSizes(4) = CInt(PanelObjects(174).V(0))
            GroupSizes(5) = CInt(PanelObjects(175).V(0))
            GroupSizes(6) = CInt(PanelObjects(177).V(0))
            GroupSizes(7) = CInt(PanelObjects(176).V(0))
            GroupSizes(8) = CInt(PanelObjects(181).V(0))

            ' Estimation method
            ItemCount = CInt(PanelObjects(160).V(0))
            ' Each case sets Dataset.FirstRow, the method code used by SetModelCode and the
            ' fitter, and the labels for the shape and scale rows. Case numbers and codes differ:
            ' case 3 gives code 7 and case 4 gives code 6. Any other value sets SampleCount2 to 1,
            ' which selects the comparison of all enabled methods.
            Select Case ItemCount
                Case 1
                    SampleCount2 = 0
                    Dataset.FirstRow = 4
                    _shapeRowLabel = StringTable.ReadString(1050775)
                    _scaleRowLabel = StringTable.ReadString(1050794)
                Case 2
                    SampleCount2 = 0
                    Dataset.FirstRow = 5
                    _shapeRowLabel = StringTable.ReadString(1050775)
                    _scaleRowLabel = StringTable.ReadString(1050794)
                Case 3
                    SampleCount2 = 0
                    Dataset.FirstRow = 7
                    _shapeRowLabel = StringTable.ReadString(1050775)
                    _scaleRowLabel = StringTable.ReadString(1050794)
                Case 4
                    SampleCount2 = 0
                    Dataset.FirstRow = 6
                    _shapeRowLabel = StringTable.ReadString(1050775)
                    _scaleRowLabel = StringTable.ReadString(1050794)
                Case 5
                    SampleCount2 = 0
                    Dataset.FirstRow = 1
                    _shapeRowLabel = StringTable.ReadString(1050813)
                    _scaleRowLabel = StringTable.ReadString(1050832)
                Case 6
                    SampleCount2 = 0
                    Dataset.FirstRow = 2
                    _shapeRowLabel = StringTable.ReadString(1050813)
                    _scaleRowLabel = StringTable.ReadString(1050832)
                Case 7
                    SampleCount2 = 0
                    Dataset.FirstRow = 3
                    _shapeRowLabel = StringTable.ReadString(1050851)
                    _scaleRowLabel = StringTable.ReadString(1050794)
                Case 8
                    SampleCount2 = 0
                    Dataset.FirstRow = 8
                    _shapeRowLabel = StringTable.ReadString(1050876)
                    _scaleRowLabel = StringTable.ReadString(1050895)
                Case Else
                    SampleCount2 = 1
            End Select

            ' Titles
            SpecParser.ParseDistTitle("", DistTitle, StringTable.ReadString(630060))
            SpecParser.ParseDistTitle("", SummaryTitle, StringTable.ReadString(225716))
            SpecParser.ParseDistTitle("", TitleDistribution, StringTable.ReadString(938451))
            SpecParser.ParseDistTitle("", AxisTitle, StringTable.ReadString(226341))
            SpecParser.ParseDistTitle("", LegendTitle, StringTable.ReadString(226861))
            SpecParser.ParseDistTitle("", Subtitle, StringTable.ReadString(879580))

            Dataset.ShowLegend = CInt(PanelObjects(36).V(0))
            Dataset.XMin = SpecialFunctions.ToDouble2(PanelObjects(37).V(0))
            Dataset.ShowGrid = CInt(PanelObjects(38).V(0))
            Dataset.GroupCount = CInt(PanelObjects(6).V(0))
            ' The panel value minus one. For example, 101 gives 100, which later sets the column
            ' count of the survival-grid matrices and the spacing divisor.
            Parms.NumSurvivors = CInt(SpecialFunctions.ToDouble2(PanelObjects(17).V(0)) - 1.0)
            ListSamples.AppendPanelPadding(18, PanelObjects, Dataset.Footnote)
            ListSamples.AppendPanelPadding(50, PanelObjects, ValueFormat2)
            ListSamples.AppendPanelPadding(173, PanelObjects, ValueFormat)

            ' Calls a Strings member, looked up late-bound by a name taken from the string table,
            ' on panel item 171 and trims the result. Text containing the marker string gives 0.
            ' Numeric text is converted. Any other text leaves Dataset.VarianceValue unchanged
            ' from its earlier value.
            HeaderText = Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {PanelObjects(171).V(0)}, Nothing, Nothing, Nothing)))
            If InStr(HeaderText, StringTable.ReadString(566673)) > 0 Then
                Dataset.VarianceValue = 0.0
            ElseIf IsNumeric(HeaderText) Then
                Dataset.VarianceValue = CDbl(HeaderText)
            End If

            ' The same late-bound conversion is applied to panel item 153 for Dataset.Maximum.
            ' Non-numeric text without the marker leaves the earlier value in place.
            HeaderText = Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {PanelObjects(153).V(0)}, Nothing, Nothing, Nothing)))
            If InStr(HeaderText, StringTable.ReadString(566673)) > 0 Then
                Dataset.Maximum = 0.0
            ElseIf IsNumeric(HeaderText) Then
                Dataset.Maximum = CDbl(HeaderText)
            End If

            ' A non-numeric panel entry, including an empty one, falls back to 1.0.
            If IsNumeric(PanelObjects(152).V(0)) Then
                Dataset.Median = CDbl(PanelObjects(152).V(0))
            Else
                Dataset.Median = 1.0
            End If

            ' Values outside the range (0, 0.1] are replaced by 0.00001. For example, 0.05 is
            ' kept, while both -1 and 0.2 become 0.00001.
            Dataset.MeanValue = SpecialFunctions.ToDouble2(PanelObjects(154).V(0))
            If Dataset.MeanValue <= 0.0 Then
                Dataset.MeanValue = 0.00001
            ElseIf Dataset.MeanValue > 0.1 Then
                Dataset.MeanValue = 0.00001
            End If

            ' Values at or below zero become 0.5, values above 1 become 0.4, and values in between
            ' are kept, so 0.3 stays 0.3.
            Dataset.Offset4 = SpecialFunctions.ToDouble2(PanelObjects(162).V(0))
            If Dataset.Offset4 <= 0.0 Then
                Dataset.Offset4 = 0.5
            ElseIf Dataset.Offset4 > 1.0 Then
                Dataset.Offset4 = 0.4
            End If

            Dataset.Columns = CInt(SpecialFunctions.ToDouble2(PanelObjects(166).V(0)))
            Dataset.YMax = SpecialFunctions.ToDouble2(PanelObjects(168).V(0))
            Dataset.LabelCount = CInt(SpecialFunctions.ToDouble2(PanelObjects(167).V(0)))
            Dataset.Spacing = SpecialFunctions.ToDouble2(PanelObjects(170).V(0))
            Dataset.YMin = SpecialFunctions.ToDouble2(PanelObjects(169).V(0))
            Dataset.XLabel = Trim(CStr(PanelObjects(156).V(0)))
            Dataset.YLabel = Trim(CStr(PanelObjects(157).V(0)))
            Dataset.TitleText = Trim(CStr(PanelObjects(158).V(0)))
            Dataset.SubTitle = Trim(CStr(PanelObjects(159).V(0)))
            Dataset.Frequency = CInt(SpecialFunctions.ToDouble2(PanelObjects(161).V(0)))
            Dataset.Alpha7 = SpecialFunctions.ToDouble2(PanelObjects(2).V(0))
            Dataset.Epsilon = SpecialFunctions.ToDouble2(PanelObjects(13).V(0))
            Parms.PlotSubtitle = ""
            Dataset.Sign = CInt(SpecialFunctions.ToDouble2(PanelObjects(12).V(0)))
            ' The panel's index is stored one higher, so a panel value of 0 becomes 1.
            Dataset.Index3 = CInt(PanelObjects(69).V(0) + 1)
            Dataset.Count12 = CInt(PanelObjects(15).V(0))

            ' Report and plot options
            _showBounds = CInt(PanelObjects(9).V(0))
            ShowDetails = CInt(PanelObjects(225).V(0))
            _fillStyle = CInt(PanelObjects(34).V(0))
            _showCensorSummary = CInt(PanelObjects(66).V(0))
            _showMleNotes = CInt(PanelObjects(68).V(0))
            _showWeibullReport = CInt(PanelObjects(59).V(0))
            ShowSurvival = CInt(PanelObjects(60).V(0))
            WriteEnabled = CInt(PanelObjects(61).V(0))
            _markerSize = CInt(PanelObjects(62).V(0))
            _maxSections = CInt(PanelObjects(33).V(0))
            ' Equals 1 whenever _maxSections plus _markerSize is non-zero. For example, 1 and 0
            ' give 1, and 0 and 0 give 0.
            _showParameters = _maxSections + _markerSize
            If _showParameters <> 0 Then
                _showParameters = 1
            End If
            _pageMarginLeft = CInt(PanelObjects(24).V(0))
            _sectionIndex = CInt(PanelObjects(25).V(0))
            _showGroupScatterPlots = CInt(PanelObjects(70).V(0))
            _showPooledSurvivalPlot = CInt(PanelObjects(21).V(0))
            _borderStyle = CInt(PanelObjects(64).V(0))
            _pageHeight = CInt(PanelObjects(65).V(0))
            _pageWidth = CInt(PanelObjects(172).V(0))
            ' Applies a Math member, named by a string-table entry and bound at run time, to panel
            ' item 26. Near the end a zero result selects PictureSizeFlag 12 for every plot kind.
            Dataset.MaxIterations = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(26).V(0)}, Nothing, Nothing, Nothing))
            _scatPlotSecondary.TrendLine = CInt(PanelObjects(126).V(0))
            _scatPlotSecondary.ResidLine = CInt(PanelObjects(127).V(0))
            ListSamples.LoadDefaultSizes(_variableLabelIndex, Dataset.Replicates)
            Dataset.Weight4 = 0.0000001
            Dataset.FirstIndex = 50

            ' Threshold specification
            Dataset.Heading = Trim(CStr(PanelObjects(7).V(0)))
            ReDim ColumnNames(1)
            ' The threshold text is split on spaces and the token count decides its meaning. With
            ' one token, the keyword (compared in upper case) gives ValueCount 2 with LowerBound
            ' 0, and a number gives a fixed threshold in Dataset.StdDev. With two tokens, the
            ' first must be the keyword and the second a number, which becomes LowerBound.
            ' Anything else is reported with Labels(23).
            PointIndex = SeriesModule.SplitOnSpaces(Dataset.Heading, ColumnNames)
            Select Case PointIndex
                Case 1
                    If UCase(Dataset.Heading) = StringTable.ReadString(1050914) Then
                        Dataset.ValueCount = 2
                        Dataset.LowerBound = 0.0
                    ElseIf IsNumeric(Dataset.Heading) Then
                        Dataset.StdDev = SpecialFunctions.ParseDouble(Dataset.Heading)
                        ' A numeric threshold of zero gives ValueCount 0, and any other number
                        ' gives 1. For example, "5" gives StdDev 5 and ValueCount 1.
                        If Dataset.StdDev = 0.0 Then
                            Dataset.ValueCount = 0
                        Else
                            Dataset.ValueCount = 1
                        End If
                    Else
                        ReportTitle = Labels(23)
                        GoTo ShowError
                    End If
                Case 2
                    If UCase(ColumnNames(1)) = StringTable.ReadString(1050914) Then
                        Dataset.ValueCount = 2
                        If IsNumeric(ColumnNames(2)) Then
                            Dataset.LowerBound = SpecialFunctions.ParseDouble(ColumnNames(2))
                        Else
                            ReportTitle = Labels(23)
                            GoTo ShowError
                        End If
                    Else
                        ReportTitle = Labels(23)
                        GoTo ShowError
                    End If
                Case Else
                    ReportTitle = Labels(23)
                    GoTo ShowError
            End Select

            ' Confidence level
            Dataset.UpperBound = SpecialFunctions.ToDouble2(PanelObjects(8).V(0))
            ' The prefix shows 100*(1-UpperBound) in a string-table format, and ConfidenceLevel is
            ' the two-sided standard normal quantile. For example, UpperBound 0.05 gives 95 and
            ' about 1.96.
            ReportPrefix = Format(100.0 * (1.0 - Dataset.UpperBound), StringTable.ReadString(921568))
            Dataset.ConfidenceLevel = DistributionFunctions.NormalQuantile(1.0 - Dataset.UpperBound / 2.0)

            ValuePrecision = CInt(PanelObjects(19).V(0))
            ' A panel choice of 1 gives zero decimals, and every other choice gives two.
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If

            ' Variables
            ReDim SecondaryFactors(1)
            ReDim _factors(4)
            Dataset.ShowTable = 0
            ' InitializeFactors writes the number of factors it found into Dataset.ShowTable, and
            ' zero is an error. Only the first factor is cloned into _factors(1). From then on
            ' ShowTable is the highest filled slot, and each later variable is appended after it.
            ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, Dataset.ShowTable, SecondaryFactors)
            If Dataset.ShowTable = 0 Then
                ReportTitle = Labels(22)
                GoTo ShowError
            End If
            _factors(1) = CType(SecondaryFactors(1).Clone(), Reporting.Factors.FactorType)

            MaxIndex = 0
            ReDim SecondaryFactors(1)
            ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, MaxIndex, SecondaryFactors)
            ' If no grouping variable is selected, per-group plot choices are moved to their
            ' pooled counterparts. _sectionIndex replaces _pageMarginLeft, and _showPooledSurvivalPlot replaces
            ' _showGroupScatterPlots, so per-group scatter plots are not drawn.
            If MaxIndex > 0 Then
                ' The grouping variable is forced to TextOrNumeric before cloning. Its slot number
                ' goes to Dataset.Order and its variable number to SeriesCount. Both are 0 when no
                ' grouping variable is chosen.
                Dataset.ShowTable = Dataset.ShowTable + 1
                SecondaryFactors(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                _factors(Dataset.ShowTable) = CType(SecondaryFactors(1).Clone(), Reporting.Factors.FactorType)
                SeriesCount = SecondaryFactors(1).Var.VarNo
                CellClassifier.SetFactorDefaults(_factors(Dataset.ShowTable))
                Dataset.Order = Dataset.ShowTable
            Else
                If _sectionIndex = 1 Or _pageMarginLeft = 1 Then
                    _sectionIndex = 1
                    _pageMarginLeft = 0
                End If
                If _showPooledSurvivalPlot = 1 Or _showGroupScatterPlots = 1 Then
                    _showPooledSurvivalPlot = 1
                    _showGroupScatterPlots = 0
                End If
                Dataset.Order = 0
                SeriesCount = 0
            End If

            MaxIndex = 0
            ReDim SecondaryFactors(1)
            ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, MaxIndex, SecondaryFactors)
            If MaxIndex > 0 Then
                Dataset.ShowTable = Dataset.ShowTable + 1
                ' The variable from panel item 3 has its variable number kept in Dataset.Kind and
                ' its slot in CurrentStep. The loop below marks whichever slot has that variable
                ' number as Text.
                _factors(Dataset.ShowTable) = CType(SecondaryFactors(1).Clone(), Reporting.Factors.FactorType)
                Dataset.Kind = SecondaryFactors(1).Var.VarNo
                CurrentStep = Dataset.ShowTable
            Else
                CurrentStep = 0
                Dataset.Kind = 0
            End If

            LoopLimit = 0
            Dim extraFactors(1) As Reporting.Factors.FactorType
            ProcDataHelpers.InitializeFactors(PanelObjects(155).V(0), 0, 0, LoopLimit, extraFactors)
            If LoopLimit > 0 Then
                Dataset.ShowTable = Dataset.ShowTable + 1
                ' _factors starts with five slots (0..4), so ReDim Preserve grows it, keeping the
                ' earlier clones, when a slot beyond them is needed.
                ReDim Preserve _factors(Dataset.ShowTable)
                _factors(Dataset.ShowTable) = CType(extraFactors(1).Clone(), Reporting.Factors.FactorType)
                Dataset.Decimals = extraFactors(1).Var.VarNo
            Else
                Dataset.Decimals = 0
            End If

            CheckCount = 0
            ReDim Factors(1)
            ProcDataHelpers.InitializeFactors(PanelObjects(5).V(0), 0, 0, CheckCount, Factors)
            If CheckCount > 0 Then
                Dataset.ShowTable = Dataset.ShowTable + 1
                ' This is the same append pattern for the last optional variable. Its variable
                ' number goes to Dataset.Method, or 0 when none is chosen.
                ReDim Preserve _factors(Dataset.ShowTable)
                _factors(Dataset.ShowTable) = CType(Factors(1).Clone(), Reporting.Factors.FactorType)
                Dataset.Method = Factors(1).Var.VarNo
            Else
                Dataset.Method = 0
            End If

            ' Display names and variable records are sized to the final slot count.
            ' Dataset.ShowPlot ends as the largest variable number among them; for example,
            ' variable numbers 3, 7 and 5 give 7.
            ReDim ShapeLabels(Dataset.ShowTable)
            ReDim _values(Dataset.ShowTable)
            Dataset.ShowPlot = 0
            For PointIndex = 1 To Dataset.ShowTable
                ShapeLabels(PointIndex) = ProcDataHelpers.GetVarDisplayName(_factors(PointIndex), _variableLabelIndex, 0)
                _values(PointIndex) = _factors(PointIndex).Var
                If _values(PointIndex).VarNo = Dataset.Kind Then
                    _values(PointIndex).InternalType = ZENDEZO.Enums._InternalType.Text
                End If
                If Dataset.ShowPlot < _factors(PointIndex).Var.VarNo Then
                    Dataset.ShowPlot = _factors(PointIndex).Var.VarNo
                End If
            Next

            ' These four counters are the plot counts for the four plot kinds. The builders
            ' increment them, and each kind's captions are synced only if its counter is above
            ' zero.
            OptionFlags = 0
            ColumnOffset = 0
            RowOffset = 0
            PageCount = 0
            ' The document state, rulers and titles are set up before LoadPanelData reads the
            ' rows. LoadPanelData reports failure through ReportTitle, which is checked right
            ' after.
            AutoReportModule.ResetDocumentState(CurrentHeType)
            WriteRulers()
            SetPttTitles()
            ChartHelpers.PollForCancel()
            LoadPanelData()
            If Len(ReportTitle) > 0 Then GoTo ShowError
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(53))

            ' These arrays depend on Dataset.RowCount, which is known only after LoadPanelData.
            ' The first dimension of the X/Y arrays holds method codes 0..8, and TimeIndexes keeps
            ' a running row count for each code.
            ReDim _rowXValues(ColumnsUsed, Dataset.RowCount)
            ReDim _rowYValues(ColumnsUsed, Dataset.RowCount)
            ReDim SeriesIndexes(Dataset.RowCount)
            ReDim TimeValues(Dataset.RowCount)
            ReDim TimeIndexes(ColumnsUsed)
            For ItemCount = 0 To ColumnsUsed
                TimeIndexes(ItemCount) = 0
            Next

            ' This is the single-method branch. InitializeOptions can still reject settings
            ' through ReportTitle, and SetModelCode applies the code chosen in Dataset.FirstRow
            ' before any fit.
            If SampleCount2 = 0 Then
                InitializeOptions()
                If ReportTitle <> "" Then GoTo ShowError
                ChartHelpers.PollForCancel()
                WeibullFitter.SetModelCode(Dataset)

                ' The bound matrices are allocated only when an option reads them. Row 0 is seeded
                ' with Dataset.Estimates, and the rest is left to ComputeConfidenceBounds during
                ' the group loop.
                If _showBounds <> 0 Or ShowDetails <> 0 Or EndRow <> 0 Or EndColumn <> 0 Or MarkerStyle <> 0 Then
                    ReDim DataMatrix(Dataset.LastRow, Dataset.Iterations)
                    ReDim PlotY(Dataset.LastRow, Dataset.Iterations)
                    ReDim PlotZ(Dataset.LastRow, Dataset.Iterations)
                    ReDim _scaleMatrix(Dataset.LastRow, Dataset.Iterations)
                    For SurvivorIndex = 1 To Dataset.Iterations
                        DataMatrix(0, SurvivorIndex) = Dataset.Estimates(SurvivorIndex)
                    Next
                End If

                If _pageWidth <> 0 Or _pageHeight <> 0 Then
                    ReDim Matrix1(Dataset.LastRow, Parms.NumSurvivors)
                    ReDim ProbabilityMatrix(Dataset.LastRow, Parms.NumSurvivors)
                    ReDim ErrorMatrix(Dataset.LastRow, Parms.NumSurvivors)
                    ReDim ResidualMatrix(Dataset.LastRow, Parms.NumSurvivors)
                    ' Row 0 of Matrix1 gets evenly spaced values from 0 to Kappa. The running
                    ' value starts at minus one step, so the first entry is 0. For example, Kappa
                    ' 10 and NumSurvivors 6 give 0, 2, 4, 6, 8, 10.
                    StdDev = Dataset.Kappa / (Parms.NumSurvivors - 1.0)
                    _varianceLimit = -StdDev
                    Dataset.Threshold2 = 0.0
                    For SurvivorIndex = 1 To Parms.NumSurvivors
                        _varianceLimit += StdDev
                        Matrix1(0, SurvivorIndex) = _varianceLimit
                    Next
                End If

                ' Fit each group
                ItemCount = Dataset.FirstRow
                For GroupIndex = 1 To Dataset.LastRow
                    ' Dataset.ColumnCount tells the statistics, fitting and writing helpers which
                    ' group is current. Every per-group loop in this method sets it first.
                    Dataset.ColumnCount = GroupIndex
                    WeibullFitter2.ComputeGroupStatistics(Dataset, DataRows, WeibullRowsCopy)
                    ' Ratio becomes the smallest of the three minimum censor times, skipping any
                    ' equal to -1.7E+308. If the fixed threshold is at or above that minimum, both
                    ' thresholds are set to 0.999 times it. For example, StdDev 12 with minimum 10
                    ' gives 9.99, and StdDev 8 gives 8.
                    Ratio = 1.7E+308
                    With Dataset.Groups(GroupIndex)
                        ' Counts the group's failure-, interval- and left-censored rows. A group
                        ' where this is zero is skipped for threshold estimation, collection and
                        ' fitting.
                        BetaValue = .NumFailCensorRows + .NumIntCensorRows + .NumLeftCensorRows
                        If .TMinFCensor <> -1.7E+308 Then
                            If .TMinFCensor < Ratio Then
                                Ratio = .TMinFCensor
                            End If
                        End If
                        If .TMinLCensor <> -1.7E+308 Then
                            If .TMinLCensor < Ratio Then
                                Ratio = .TMinLCensor
                            End If
                        End If
                        If .TMinICensor <> -1.7E+308 Then
                            If .TMinICensor < Ratio Then
                                Ratio = .TMinICensor
                            End If
                        End If
                        If Dataset.StdDev >= Ratio Then
                            .wPP.Threshold.Value = Ratio * 0.999
                            .wMLE.Threshold.Value = Ratio * 0.999
                        Else
                            .wPP.Threshold.Value = Dataset.StdDev
                            .wMLE.Threshold.Value = Dataset.StdDev
                        End If
                    End With

                    If BetaValue > 0.0 Then
                        ' The threshold is estimated first. Then every row with non-zero Censor
                        ' and Count of at least 1 is added under the method code. TimeIndexes
                        ' keeps counting across groups, and SeriesIndexes records which group each
                        ' collected row came from.
                        WeibullCalculator.EstimateThreshold(Dataset, WeibullRowsCopy, Panel)
                        For SurvivorIndex = 1 To Dataset.Groups(GroupIndex).N
                            With WeibullRowsCopy(SurvivorIndex)
                                If .Censor <> 0 Then
                                    If .Count >= 1.0 Then
                                        TimeIndexes(ItemCount) += 1
                                        _rowXValues(ItemCount, TimeIndexes(ItemCount)) = .X
                                        _rowYValues(ItemCount, TimeIndexes(ItemCount)) = .Y
                                        SeriesIndexes(TimeIndexes(ItemCount)) = GroupIndex
                                        TimeValues(TimeIndexes(ItemCount)) = .Count
                                    End If
                                End If
                            End With
                        Next
                        ' Fitting follows threshold estimation. Each bound call fills the matrices
                        ' allocated above: the first for _showBounds or EndRow, and the second for
                        ' the survival grid when _pageWidth is set.
                        WeibullFitter.FitParameters(Dataset, WeibullRowsCopy, Panel)
                        If _showBounds <> 0 Or EndRow <> 0 Then
                            WeibullCalculator.ComputeConfidenceBounds(Dataset.Iterations, DataMatrix, PlotY, PlotZ, _scaleMatrix, WeibullRowsCopy, Dataset)
                        End If
                        If _pageWidth <> 0 Then
                            WeibullCalculator.ComputeConfidenceBounds(Parms.NumSurvivors, Matrix1, ProbabilityMatrix, ErrorMatrix, ResidualMatrix, WeibullRowsCopy, Dataset)
                        End If
                    End If
                    ChartHelpers.PollForCancel()
                Next

                ' These run only after every group has been fitted, because they work on the
                ' results of all groups together.
                ComputeSurvivalGrid()
                ChartHelpers.PollForCancel()
                InitializeCensorTimes()
                ChartHelpers.PollForCancel()
                GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(33))
                ' This is read again from the panel, so any change made to _showCensorSummary during
                ' fitting does not affect which sections are written.
                _showCensorSummary = CInt(PanelObjects(66).V(0))
                ChartHelpers.PollForCancel()

                ' Report sections
                For GroupIndex = 1 To Dataset.LastRow
                    Dataset.ColumnCount = GroupIndex
                    If _showCensorSummary <> 0 Then
                        AutoReportModule.WriteSectionList(88, 88, _rulerIndex, _sectionLists)
                        WriteCensorSummary()
                    End If
                    If _showWeibullReport <> 0 Then
                        AutoReportModule.WriteSectionList(2, 2, _rulerIndex, _sectionLists)
                        WriteWeibullReport()
                    End If
                    If _showMleNotes <> 0 Then
                        AutoReportModule.WriteSectionList(83, 68, _rulerIndex, _sectionLists)
                        WriteMleNotes()
                    End If
                    If ShowSurvival <> 0 Or MarkerStyle <> 0 Then
                        AutoReportModule.WriteSectionList(68, 68, _rulerIndex, _sectionLists)
                        WriteSurvivalReport()
                    End If
                    If _showBounds <> 0 Or EndRow <> 0 Then
                        AutoReportModule.WriteSectionList(82, 82, _rulerIndex, _sectionLists)
                        WriteReport2()
                    End If
                    If ShowDetails <> 0 Or EndColumn <> 0 Then
                        AutoReportModule.WriteSectionList(82, 82, _rulerIndex, _sectionLists)
                        BuildReport()
                    End If
                    If _maxSections <> 0 Then
                        ' _reportMode picks the variant that WriteWeibullReport2 writes: 1 for the
                        ' _maxSections section and 0 for the _markerSize section. Both can be
                        ' written for the same group.
                        _reportMode = 1
                        AutoReportModule.WriteSectionList(72, 72, _rulerIndex, _sectionLists)
                        WriteWeibullReport2()
                    End If
                    If _markerSize <> 0 Or _firstOption <> 0 Then
                        _reportMode = 0
                        AutoReportModule.WriteSectionList(71, 71, _rulerIndex, _sectionLists)
                        WriteWeibullReport2()
                    End If
                    If WriteEnabled <> 0 Or ChartRequested <> 0 Then
                        AutoReportModule.WriteSectionList(69, 69, _rulerIndex, _sectionLists)
                        WriteReport3()
                    End If
                    If _fillStyle <> 0 Then
                        AutoReportModule.WriteSectionList(83, 83, _rulerIndex, _sectionLists)
                        WriteReport()
                    End If
                Next
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(46))

                ' Plots
                If _pageMarginLeft <> 0 Or _sectionIndex <> 0 Then
                    If _borderStyle <> 0 Then
                        BuildLinePlots(KMPlotFileModule.PlotKind.YTickMarks, OptionFlags, _axisTitles)
                    End If
                    If _pageHeight <> 0 Then
                        BuildLinePlots(KMPlotFileModule.PlotKind.XGridLines, ColumnOffset, _axisLabels)
                    End If
                    If _pageWidth <> 0 Then
                        BuildLinePlots(KMPlotFileModule.PlotKind.YGridLines, RowOffset, _legendLabels)
                    End If
                End If
                ' Scatter plots are drawn once per group, with ColumnCount selecting the group.
                ' The pooled survival plot is drawn once for all groups.
                If _showGroupScatterPlots <> 0 Then
                    For GroupIndex = 1 To Dataset.LastRow
                        Dataset.ColumnCount = GroupIndex
                        RunScatterPlot(PageCount, _legendTitles)
                    Next
                End If
                If _showPooledSurvivalPlot <> 0 Then
                    PlotSurvivalPooled(PageCount, _legendTitles)
                End If

                ' Each plot kind with at least one plot gets its captions synced under a
                ' string-table title. PictureSizeFlag is 12 when MaxIterations is zero and 0
                ' otherwise.
                If OptionFlags > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(OptionFlags, StringTable.ReadString(1050927), 36, 84, 3, _axisTitles, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                If ColumnOffset > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(ColumnOffset, StringTable.ReadString(627206), 36, 84, 3, _axisLabels, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                If RowOffset > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(RowOffset, StringTable.ReadString(629575), 36, 84, 3, _legendLabels, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                If PageCount > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(PageCount, StringTable.ReadString(951017), 36, 84, 3, _legendTitles, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                ' Only the single-method branch writes this report header.
                ProcDataHelpers.WriteReportHeader(Panel, CurrentHeType, "")
                ChartHelpers.PollForCancel()
            Else
                ' Compare all estimation methods
                ReDim SurvivalGrid(Dataset.LastRow, ColumnsUsed, 4)
                For GroupIndex = 1 To Dataset.LastRow
                    Dataset.ColumnCount = GroupIndex
                    WeibullFitter2.ComputeGroupStatistics(Dataset, DataRows, WeibullRowsCopy)
                    Ratio = 1.7E+308
                    With Dataset.Groups(GroupIndex)
                        ' The same threshold clamp as in the single-method branch is applied once
                        ' per group, before any method is fitted.
                        BetaValue = .NumFailCensorRows + .NumIntCensorRows + .NumLeftCensorRows
                        If .TMinFCensor <> -1.7E+308 Then
                            If .TMinFCensor < Ratio Then
                                Ratio = .TMinFCensor
                            End If
                        End If
                        If .TMinLCensor <> -1.7E+308 Then
                            If .TMinLCensor < Ratio Then
                                Ratio = .TMinLCensor
                            End If
                        End If
                        If .TMinICensor <> -1.7E+308 Then
                            If .TMinICensor < Ratio Then
                                Ratio = .TMinICensor
                            End If
                        End If
                        If Dataset.StdDev >= Ratio Then
                            .wPP.Threshold.Value = Ratio * 0.999
                            .wMLE.Threshold.Value = Ratio * 0.999
                        Else
                            .wPP.Threshold.Value = Dataset.StdDev
                            .wMLE.Threshold.Value = Dataset.StdDev
                        End If
                    End With

                    If BetaValue > 0.0 Then
                        For GroupCount = 1 To ColumnsUsed
                            ' Each character of a string-table entry is parsed as a method code,
                            ' which fixes the order the methods are visited in. A method is fitted
                            ' only when its GroupSizes entry is non-zero. Dataset.FirstRow and
                            ' SetModelCode are reset before each fit.
                            ItemCount = CInt(SpecialFunctions.ParseDouble(Mid(StringTable.ReadString(1050954), GroupCount, 1)))
                            If GroupSizes(ItemCount) <> 0 Then
                                Dataset.FirstRow = ItemCount
                                WeibullFitter.SetModelCode(Dataset)
                                WeibullCalculator.EstimateThreshold(Dataset, WeibullRowsCopy, Panel)
                                For SurvivorIndex = 1 To Dataset.Groups(GroupIndex).N
                                    With WeibullRowsCopy(SurvivorIndex)
                                        If .Censor <> 0 Then
                                            If .Count >= 1.0 Then
                                                TimeIndexes(ItemCount) += 1
                                                _rowXValues(ItemCount, TimeIndexes(ItemCount)) = .X
                                                _rowYValues(ItemCount, TimeIndexes(ItemCount)) = .Y
                                                SeriesIndexes(TimeIndexes(ItemCount)) = GroupIndex
                                                TimeValues(TimeIndexes(ItemCount)) = .Count
                                            End If
                                        End If
                                    End With
                                Next
                                WeibullFitter.FitParameters(Dataset, WeibullRowsCopy, Panel)
                                ' Results are read from Dataset.Groups right after FitParameters,
                                ' before the next method overwrites them.
                                SurvivalGrid(GroupIndex, ItemCount, 0) = Dataset.Groups(GroupIndex).LogLikelihood
                                SurvivalGrid(GroupIndex, ItemCount, 1) = Dataset.Groups(GroupIndex).wMLE.Shape.Value
                                SurvivalGrid(GroupIndex, ItemCount, 2) = Dataset.Groups(GroupIndex).wMLE.Scale.Value
                                SurvivalGrid(GroupIndex, ItemCount, 4) = Dataset.Groups(GroupIndex).wMLE.Threshold.Value
                                ' With per-group scatter plots on, one plot is drawn for each
                                ' method of each group, rather than one for each group.
                                If _showGroupScatterPlots <> 0 Then
                                    RunScatterPlot(PageCount, _legendTitles)
                                End If
                            End If
                        Next
                    End If
                Next

                ' One pooled plot is drawn for each enabled method, visited in the same
                ' string-table order. Dataset.FirstRow tells the plotter which method to use and
                ' ends at the last enabled code.
                If _showPooledSurvivalPlot <> 0 Then
                    For GroupCount = 1 To ColumnsUsed
                        ItemCount = CInt(SpecialFunctions.ParseDouble(Mid(StringTable.ReadString(1050954), GroupCount, 1)))
                        If GroupSizes(ItemCount) <> 0 Then
                            Dataset.FirstRow = ItemCount
                            PlotSurvivalPooled(PageCount, _legendTitles)
                        End If
                    Next
                End If

                GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(33))
                _showCensorSummary = CInt(PanelObjects(66).V(0))
                ChartHelpers.PollForCancel()
                ' Here all censor summaries are written first, then every group's failure summary,
                ' rather than grouping sections by group.
                For GroupIndex = 1 To Dataset.LastRow
                    Dataset.ColumnCount = GroupIndex
                    If _showCensorSummary <> 0 Then
                        AutoReportModule.WriteSectionList(88, 88, _rulerIndex, _sectionLists)
                        WriteCensorSummary()
                    End If
                Next
                For GroupIndex = 1 To Dataset.LastRow
                    Dataset.ColumnCount = GroupIndex
                    AutoReportModule.WriteSectionList(15, 15, _rulerIndex, _sectionLists)
                    WriteFailureSummary()
                Next

                ' Captions for each plot kind are synced as in the single-method branch.
                If OptionFlags > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(OptionFlags, StringTable.ReadString(1050927), 36, 84, 3, _axisTitles, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                If ColumnOffset > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(ColumnOffset, StringTable.ReadString(627206), 36, 84, 3, _axisLabels, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                If RowOffset > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(RowOffset, StringTable.ReadString(629575), 36, 84, 3, _legendLabels, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
                If PageCount > 0 Then
                    If Dataset.MaxIterations = 0 Then
                        CurrentHeType.PictureSizeFlag = 12
                    Else
                        CurrentHeType.PictureSizeFlag = 0
                    End If
                    CurrentHeType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(PageCount, StringTable.ReadString(951017), 36, 84, 3, _legendTitles, _rulerIndex, Labels, Rulers, _sectionLists, CurrentHeType)
                End If
            End If

            ' Both branches end by reading the section list and building the settings report.
            ChartHelpers.PollForCancel()
            AutoReportModule.ReadSectionList(0, _rulerIndex, _sectionLists, Labels)
            Panel.BuildProcSettingsReport(1, CurrentHeType)

CleanUp:
            ' CleanUp is reached after normal completion and, through Resume, after ErrorHandler.
            ' It restores the output view and the cursor.
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

ErrorHandler:
            ' ErrorHandler covers runtime errors after the On Error statement. It shows a generic
            ' message and resumes at CleanUp.
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume CleanUp

ShowError:
            ' ShowError is reached only by GoTo, with ReportTitle holding the message. It shows
            ' that text and ends the method without passing through CleanUp.
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(ReportTitle)
        End Sub

    End Class

End Namespace
