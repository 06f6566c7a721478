' Copies the settings held in a panel object array into the chart parameter block `_parameters`
' and into the fields of BarChartReport, resolves the worksheet variables those settings name, and
' then renders the report in two passes. Each variable setting is handled the same way:
' ParseSingleIndex gives a first index, InitializeFactors turns it into factor records, and when
' at least one factor is found, that record's number, format and type replace the index, and
' FindLastFilledRow measures its column. The longest column found sets the chart row range. The
' code then calls InitializeOutput, SetPlotTitles and BuildChart, overrides the fixed-mean and
' subset settings, builds again and draws the range charts. Runtime errors go through ErrHandler
' to StopProc, while a setup problem recorded in `_footerText` ends at StopProc2 with a fatal
' message.
Namespace Reporting
Partial Friend NotInheritable Class BarChartReport

    Friend Sub LoadParameters(ByRef messageId As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
        Dim j As Integer

        _panelObjects = panelObjects
        _panel = panelForm

        ' These initializers run before any panel value is copied. Any field they set that is
        ' assigned again below therefore ends up holding the panel value.
        PlotRenderer.InitializeSymbols(_scatterInput)

        AutoReportModule.InitRuler(_headerType.TitleRuler)
        XbarChartFunctions.InitializeXbarParams(_parameters)

        ' ReDim with no Preserve discards earlier contents and gives index 0 to 6. The header and
        ' footer arrays below are reset the same way, to 0–2 and 0–1.
        ReDim _cellValues(6)

        j = 1
        PlotRenderer.CreateScatterPlotGroups(j, _scatterPlots)

        ' The wait cursor is put back to Cursors.Default on every exit path: StopProc, ErrHandler
        ' and StopProc2 each reset it.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        ReDim _headerLabels(2)
        ReDim _footerLabels(1)

        ' The trap is installed only here, so an error raised by the setup calls above goes to the
        ' caller instead of reaching ErrHandler.
        On Error GoTo ErrHandler

        _cursorIndex = 1

        _cursorLabel = ""

        StringTables2.LoadStringTable(messageId, _categoryNames)

        ' When panel entry 15 holds 1, RangeChart is forced to 1 and entry 14 is ignored. The same
        ' entry 15 is copied into `_histogramIndex` further down.
        If _panelObjects(15).V(0) = 1 Then
            _parameters.RangeChart = 1
        Else
            _parameters.RangeChart = _panelObjects(14).V(0)
        End If
        _parameters.showCusum = _panelObjects(54).V(0)
        _parameters.CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))
        _parameters.CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))
        _parameters.CalcRows.rowList = _panelObjects(166).V(0)
        _parameters.CuSumRestart = SpecialFunctions.ToDouble2(_panelObjects(123).V(0))
        _parameters.CuSumStart = SpecialFunctions.ToDouble2(_panelObjects(251).V(0))
        _parameters.ShowLowerLimit = _panelObjects(165).V(0)
        _parameters.shownormal = _panelObjects(125).V(0)
        _parameters.normalcount = SpecialFunctions.ToDouble2(_panelObjects(126).V(0))
        _parameters.showHistoSpecs = _panelObjects(203).V(0)

        ' CalcRows and ChartRows are filled from the same four entries (4, 5, 6 and 163), so the
        ' rows used for calculation and the rows charted start out identical.
        _parameters.CalcRows.Method = _panelObjects(4).V(0)
        _parameters.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
        _parameters.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
        _parameters.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

        _parameters.ChartRows.Method = _panelObjects(4).V(0)
        _parameters.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
        _parameters.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
        _parameters.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

        _parameters.ReportSubTitle = _panelObjects(42).V(0)
        _parameters.PlotSubtitle = _panelObjects(43).V(0)

        _baseLabel = ""

        ' The non-empty row count is the search bound passed to each FindLastFilledRow call. It is
        ' read again before the label variables are resolved, and is finally replaced by the
        ' longest column found.
        _topOffset = ProcDataHelpers.GetNonEmptyRowCount()
        _chartVariant = _panelObjects(207).V(0)

        ' Variant 2 becomes input type 0, with subgroup type 1 and subgroup size 1 set below, and
        ' reads a different pair of string-table entries for `_backupPath` and `_logPath`. Any
        ' other variant value is used directly as the input type.
        If _chartVariant = 2 Then
            _parameters.InputType = 0
            _backupPath = StringTable.ReadString(328259)
            _logPath = StringTable.ReadString(828391)
        Else
            _parameters.InputType = _chartVariant
            _backupPath = StringTable.ReadString(89439)
            _logPath = StringTable.ReadString(85120)
        End If

        _fileName = ""
        'Response Variable
        If _parameters.InputType = 0 Then
            With _parameters
                .RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))
            End With
            ' The variable fields are copied only when InitializeFactors reports at least one
            ' factor. Otherwise RespVar keeps the parsed index and _respLastRow stays 0.
            ReDim _respVarFactors(1)
            ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)

            _respLastRow = 0
            If _respVarCount > 0 Then
                _parameters.RespVar = _respVarFactors(1).Var.VarNo
                _parameters.RespVarFormat = _respVarFactors(1).Var.Format
                _parameters.RespVarDataType = _respVarFactors(1).Var.DataType
                _respLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _topOffset)
                _fileName = _respVarFactors(1).VarNameLabel
            End If
            ' With variant 2 the subgroup type is 1, so control reaches the ElseIf and sets a
            ' subgroup size of 1.
            If _chartVariant = 2 Then
                _parameters.SubgroupType = 1
            Else
                _parameters.SubgroupType = _panelObjects(225).V(0)
            End If
            ' Subgroup type 0 resolves a subgroup variable from entry 209, with the same fallback
            ' rule as the response variable. Any other type uses a fixed size taken from entry
            ' 211, except under variant 2.
            If _parameters.SubgroupType = 0 Then
                With _parameters
                    .SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))
                End With
                ReDim _subgroupVarFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)

                _subgroupLastRow = 0
                If _subgroupVarCount > 0 Then
                    _parameters.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                    _parameters.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                    _parameters.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                    _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _topOffset)
                End If
            ElseIf _chartVariant = 2 Then
                _parameters.SubgroupSize = 1
            Else
                _parameters.SubgroupSize = _panelObjects(211).V(0)
            End If
        End If

        _parameters.StageType = 0

        _parameters.StagesSpecType = _panelObjects(240).V(0)

        If _parameters.StageType = 0 Then
            ' Calculation method 4 resolves a keep-rows variable from entry 217 and its value from
            ' entry 218. Method 5 resolves a remove-rows variable from entry 219 and its value
            ' from entry 220. Each factor array is sized to index 1 before InitializeFactors runs.
            If _parameters.CalcRows.Method = 4 Then
                With _parameters
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                End With
                ReDim _keepOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0
                If _keepOneVarCount > 0 Then
                    _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _topOffset)
                End If
                _parameters.KeepRowsCalcOneVal = _panelObjects(218).V(0)
            End If
            If _parameters.CalcRows.Method = 5 Then
                With _parameters
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                End With
                ReDim _removeOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0
                If _removeOneVarCount > 0 Then
                    _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _topOffset)
                End If
                _parameters.RemoveRowsCalcOneVal = _panelObjects(220).V(0)
            End If
            ' For input type 1, methods 0 to 3 leave `_baseLabel` empty, and only the keep and
            ' remove methods describe the row filter. For other input types every method from 0 to
            ' 5 builds a label. For example, method 1 puts `_backupPath` and the raw text of
            ' entries 5 and 6 between fixed strings, while methods 2 and 3 quote entry 163.
            If _parameters.InputType = 1 Then
                Select Case _parameters.CalcRows.Method
                    Case 0
                    Case 1
                    Case 2
                    Case 3
                    Case 4
                        ' This uses _keepOneVarFactors(1), which was sized just above under the same method
                        ' 4 condition. Likewise _removeOneVarFactors(1) is used only for method 5.
                        _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                    Case 5
                        _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                End Select
            Else
                Select Case _parameters.CalcRows.Method
                    Case 0
                        _baseLabel = StringTable.ReadString(946836) & _backupPath
                    Case 1
                        _baseLabel = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(946855) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                    Case 2
                        _baseLabel = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(946878) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                    Case 3
                        _baseLabel = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(946924) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                    Case 4
                        _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                    Case 5
                        _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                End Select
            End If
        End If

        _parameters.RSpecType = _panelObjects(233).V(0)
        _parameters.RValues = _panelObjects(234).V(0)

        _parameters.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
        _parameters.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))

        ' Each flag starts at 1 and drops to 0 only when its multiplier converts to exactly 0. For
        ' example, a primary entry of "3" keeps PrimaryFlag at 1, and "0" clears it.
        _parameters.PrimaryFlag = 1
        _parameters.SecondaryFlag = 1
        If _parameters.PrimaryMult = 0 Then _parameters.PrimaryFlag = 0
        If _parameters.SecondaryMult = 0 Then _parameters.SecondaryFlag = 0

        'xbar chart
        _intercept = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))
        Threshold = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))

        ' Each call fills one flag and value pair from one panel entry: lower spec from 33, upper
        ' spec from 34, and target from 35.
        ControlChartRules.ParseSpecLimit(_panelObjects(33).V(0), _parameters.LowerSpecFlag, _parameters.LowerSpec)
        ControlChartRules.ParseSpecLimit(_panelObjects(34).V(0), _parameters.UpperSpecFlag, _parameters.UpperSpec)
        ControlChartRules.ParseSpecLimit(_panelObjects(35).V(0), _parameters.TargetFlag, _parameters.Target)

        _histogramIndex = _panelObjects(15).V(0)

        If _parameters.StageType = 0 Then
            ' Entries 36–38 fill FixedMeanInt and fixedxbar. `_histogramIndex` (taken from entry
            ' 15) is used with entries 40 and 41 to fill UseFixedMean and FixedSigma.
            PanelValueReader.ReadPanelCell(36, 37, 38, _parameters.FixedMeanInt, _parameters.fixedxbar, _panelObjects)
            PanelValueReader.ReadPanelIndexed(_histogramIndex, 40, 41, UseFixedMean, _parameters.FixedSigma, _panelObjects)
        Else
            PanelValueReader.ReadPanelRange(1, 36, 37, 38, _parameters.FixedMeanInt, _observationsA, _topOffset, _stepIndex, _panelObjects)
            PanelValueReader.ReadPanelRange(2, _histogramIndex, 40, 41, UseFixedMean, _observationsB, _topOffset, _iterationCount, _panelObjects)
        End If

        ' These copies keep the values in effect for the first pass. FixedMeanInt and
        ' `_histogramIndex` are overwritten before the second BuildChart.
        _maxIterations = _parameters.FixedMeanInt
        _retryCount = _histogramIndex

        ' `_pageCount` briefly holds a decimal count here. For example, 3 gives nine '#'
        ' characters, then a string-table separator, then "000". A count of 0 or less uses a
        ' different string-table suffix with no zeros.
        _pageCount = SpecialFunctions.ToDouble2(_panelObjects(66).V(0))
        If _pageCount > 0 Then
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _pageCount)
        Else
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
        End If

        ' `_sampleTotal` becomes a 0/1 flag and is 0 only when entry 31 converts to 0.
        _selectedIndex = SpecialFunctions.ToDouble2(_panelObjects(31).V(0))

        If _selectedIndex = 0 Then
            _sampleTotal = 0
        Else
            _sampleTotal = 1
        End If

        'Mean chart
        _parameters.ShowMean = 1
        'Trend Chart Mean
        _parameters.showtrend = 1
        ' These display switches are set to 1 whatever the panel holds. The EWMA, moving-average,
        ' capability and plot switches that follow are taken from panel entries.
        _parameters.showIndData = 1
        _parameters.showspecs = 1
        _parameters.showzones = 1
        _parameters.UseRuns = 1
        _parameters.Showruns = 1

        _parameters.ShowEwmaXbar = _panelObjects(51).V(0)
        _parameters.ShowMA = _panelObjects(53).V(0)
        _parameters.MaWidth = SpecialFunctions.ToDouble2(_panelObjects(18).V(0))
        _parameters.ShowEwmaR = _panelObjects(52).V(0)
        _parameters.Ewma = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))
        ' PollForCancel is called between stages here and inside the factor loop below.
        ChartHelpers.PollForCancel()
        ' For example, an Ewma of 0.2 gives an EwmaFactor of 0.2 / 1.8 ≈ 0.111. When neither EWMA
        ' display is on, EwmaFactor is left as it was.
        If _parameters.ShowEwmaXbar <> 0 Or _parameters.ShowEwmaR <> 0 Then _parameters.EwmaFactor = _parameters.Ewma / (2 - _parameters.Ewma)
        _parameters.showCap = _panelObjects(47).V(0)              ' set if want to show capability panel
        _cursorY = _panelObjects(253).V(0)
        _sectionLength = _panelObjects(46).V(0)
        _parameters.ShowXBARplot = _panelObjects(49).V(0)
        _parameters.ShowHistogram = _panelObjects(55).V(0)
        _parameters.ShowRplot = _panelObjects(50).V(0)
        _parameters.rowvarskip = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))

        _parameters.showOOClabels = 1

        ' `_pageCount` is reset and used as a counter. The loop stores consecutive values stepping
        ' by 1 from -3.5 into `_elapsedSeries` starting at index 1, and leaves `_pageCount` equal
        ' to the number stored.
        _pageCount = 0
        For _elapsedTime = -3.5 To 3.5
            _pageCount += 1
            _elapsedSeries(_pageCount) = _elapsedTime
        Next

        ' Index k from 2 to 25 reads string entry k + 49. For example, `_rangeFactors(2)` comes
        ' from entry 51 and `_rangeFactors(25)` from entry 74.
        For _pageCount = 2 To 25
            _rangeFactors(_pageCount) = SpecialFunctions.ParseDouble(_categoryNames(_pageCount + 49))
        Next

        For _pageCount = 2 To 25
            ' The offset here is 74, so `_subgroupMeans(2..25)` come from entries 76 to 99.
            _subgroupMeans(_pageCount) = SpecialFunctions.ParseDouble(_categoryNames(_pageCount + 74))
        Next
        _varianceValue = 6.28318530717958

        Call ListSamples.LoadDefaultSizes(_histogramMax, 0)

        ' The row bound is read again so that the label and point-label columns are measured
        ' against the current count.
        _topOffset = ProcDataHelpers.GetNonEmptyRowCount()
        'Id variable
        With _parameters
            .LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
        End With
        ReDim _labelVarFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)

        ' `_printCopies` starts as the label column's last filled row and grows in the factor loop
        ' to the longest column seen.
        _printCopies = 0
        If _labelVarCount > 0 Then
            _parameters.LabelVar = _labelVarFactors(1).Var.VarNo
            _parameters.LabelVarFormat = _labelVarFactors(1).Var.Format
            _printCopies = ProcDataHelpers.FindLastFilledRow(_parameters.LabelVar, _topOffset)
        End If

        'PointLabelVar
        With _parameters
            .PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
        End With
        ReDim _pointLabelVarFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)

        _pointLabelLastRow = 0
        If _pointLabelVarCount > 0 Then
            _parameters.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
            _parameters.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
            _parameters.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
            _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.PointLabelVar, _topOffset)
        End If

        ' For input type 1 the response columns come from entry 1 and fill NumVars and
        ' `_factorsO`. With no columns, string entry 37 becomes the footer text and control jumps
        ' straight to StopProc2, which does not call RestoreOutputView.
        If _parameters.InputType = 1 Then
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _parameters.NumVars, _factorsO)

            If _parameters.NumVars < 1 Then
                _footerText = _categoryNames(37)
                GoTo StopProc2
            End If
        End If

        ChartHelpers.PollForCancel()

        _transformIndex = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))
        _bandCount = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))

        _rowOrder(1) = 0
        _rowOrder(2) = 0

        ' The factor list is extended so response columns take indices 1 to NumVars, the label
        ' variable takes NumVars + 1, and the point-label variable takes NumVars + 2. For example,
        ' with 3 responses and both label kinds, `_exclusionCount` is 5. When both are present,
        ' `_varInfo` ends up holding the point-label information, because the second read replaces
        ' the first.
        If _parameters.LabelVar > 0 Then
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.LabelVar, _varInfo)
            _exclusionCount = _parameters.NumVars + 1
            ReDim Preserve _factorsO(_exclusionCount)
            _factorsO(_exclusionCount) = _labelVarFactors(1)
        Else
            _exclusionCount = _parameters.NumVars
        End If

        If _parameters.PointLabelVar > 0 Then
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.PointLabelVar, _varInfo)
            _exclusionCount = _parameters.NumVars + 2
            ReDim Preserve _factorsO(_exclusionCount)
            _factorsO(_exclusionCount) = _pointLabelVarFactors(1)
        End If

        ' Index 0 of the series arrays holds a fixed heading from string entry 3 and an empty
        ' label. Indices 1 to `_exclusionCount` mirror `_factorsO`.
        ReDim _seriesNames(_exclusionCount)
        ReDim _seriesLabels(_exclusionCount)

        _seriesNames(0) = _categoryNames(3)
        _seriesLabels(0) = ""
        ReDim _valueItems(_exclusionCount)
        _columnWidth = 0
        _columnCount = 0
        ' The loop goes over every factor, label slots included. It collects display names and
        ' variable records, tracks the largest variable number in `_columnWidth`, and tracks the
        ' longest column in `_printCopies`.
        For _pageCount = 1 To _exclusionCount
            _seriesNames(_pageCount) = ProcDataHelpers.GetVarDisplayName(_factorsO(_pageCount), _histogramMax, 0)

            _valueItems(_pageCount) = _factorsO(_pageCount).Var
            'Find Maximum Variable Number
            If _columnWidth < _factorsO(_pageCount).Var.VarNo Then _columnWidth = _factorsO(_pageCount).Var.VarNo
            'Test for missing variable numbers in Response Variables
            If _pageCount <= _parameters.NumVars And _pageCount > 1 Then
                ' Among the response columns only, any step of more than 1 between neighbouring
                ' variable numbers sets `_columnCount` to 1. For example, numbers 3, 4, 7 set it,
                ' while 3, 4, 5 leave it at 0.
                If Math.Abs(_factorsO(_pageCount).Var.VarNo - _factorsO(_pageCount - 1).Var.VarNo) > 1 Then
                    _columnCount = 1
                End If
            End If
            _precision = ProcDataHelpers.FindLastFilledRow(_factorsO(_pageCount).Var.VarNo, _topOffset)
            If _precision > _printCopies Then _printCopies = _precision
            ChartHelpers.PollForCancel()
        Next

        ' For input type 0 the row count is taken from the subgroup column, or from the response
        ' column when subgroups have a fixed size. This replaces the maximum found in the loop.
        If _parameters.InputType = 0 Then
            If _parameters.SubgroupType = 0 Then
                _printCopies = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _topOffset)
            Else
                _printCopies = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _topOffset)
            End If
        End If

        _topOffset = _printCopies
        ' A single response column is handled like a non-contiguous set, so its name is written
        ' out in full.
        If _parameters.NumVars = 1 Then _columnCount = 1

        ' Non-contiguous columns are joined one by one with a separator string. Contiguous ones
        ' are shortened to the first name, a range string and the last name. For example,
        ' variables 2, 3, 4 give "first", the range string, then "last".
        If _parameters.InputType = 1 Then
            If _columnCount = 1 Then
                For _pageCount = 1 To _parameters.NumVars
                    _fileName = _fileName & _factorsO(_pageCount).VarNameLabel
                    If _pageCount < _parameters.NumVars Then
                        _fileName = _fileName & StringTable.ReadString(37484)
                    End If
                Next
            Else
                _fileName = _factorsO(1).VarNameLabel & StringTable.ReadString(1753) & _factorsO(_parameters.NumVars).VarNameLabel
            End If
        End If

        ' The last slot holds the point-label variable if present, otherwise the label variable.
        ' It is marked as text and takes the format from the last `_varInfo` read, but only when
        ' that format is non-empty.
        If _parameters.LabelVar > 0 Or _parameters.PointLabelVar > 0 Then
            _valueItems(_exclusionCount).InternalType = ZENDEZO.Enums._InternalType.Text
            If Len(_varInfo.Format) > 0 Then
                _valueItems(_exclusionCount).Format = _varInfo.Format
                _valueItems(_exclusionCount).formatflag = 1
            End If
        End If

        'Copy row specs to global variables
        _parameters.NumRows = _topOffset
        ' The chart covers rows 1 to NumRows, where NumRows is the final row count worked out
        ' above.
        _parameters.RowStart = 1
        _parameters.RowStop = _parameters.NumRows

        'call row panel Same worksheet or new spreadsheet
        ValuePrecision = _panelObjects(45).V(0)
        ' Panel entry 45 equal to 1 gives a precision of 0. Any other value gives 2.
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If

        ' Output must be reset and initialized and the titles set before the first BuildChart.
        ' `_subsetCount` = 1 marks that first pass.
        AutoReportModule.ResetDocumentState(_headerType)

        InitializeOutput()

        SetPlotTitles()
        _subsetCount = 1
        BuildChart()

        ' A non-empty `_footerText` after the first build restores the output view and then shows
        ' the fatal message. The second pass is skipped.
        If Len(_footerText) > 0 Then AutoReportModule.RestoreOutputView(True) : GoTo StopProc2
        'Make Left Text Identifiers
        MakeLeftTextIdentifiers()

        ' The filter label is rebuilt the same way as before the first pass, except that method 0
        ' for non-type-1 input also appends string entry 50523.
        _baseLabel = ""

        If _parameters.StageType = 0 Then
            If _parameters.CalcRows.Method = 4 Then
                With _parameters
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                End With
                ReDim _keepOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0
                If _keepOneVarCount > 0 Then
                    _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _topOffset)
                End If
                _parameters.KeepRowsCalcOneVal = _panelObjects(218).V(0)
            End If
            If _parameters.CalcRows.Method = 5 Then
                With _parameters
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                End With
                ReDim _removeOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0
                If _removeOneVarCount > 0 Then
                    _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _topOffset)
                End If
                _parameters.RemoveRowsCalcOneVal = _panelObjects(220).V(0)
            End If
            If _parameters.InputType = 1 Then
                Select Case _parameters.CalcRows.Method
                    Case 0
                    Case 1
                    Case 2
                    Case 3
                    Case 4
                        _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                    Case 5
                        _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                End Select
            Else
                Select Case _parameters.CalcRows.Method
                    Case 0
                        _baseLabel = StringTable.ReadString(946836) & _backupPath & StringTable.ReadString(50523)
                    Case 1
                        _baseLabel = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(946855) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                    Case 2
                        _baseLabel = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(946878) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                    Case 3
                        _baseLabel = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(946924) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                    Case 4
                        _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                    Case 5
                        _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                End Select
            End If
        End If

        ' These overrides apply only to the second pass. Their first-pass values were saved
        ' earlier into `_maxIterations` and `_retryCount`.
        _parameters.FixedMeanInt = 1
        UseFixedMean = 1
        _histogramIndex = 3
        _subsetCount = 2

        BuildChart()

        ' The range charts are drawn only after the second build has completed.
        PlotRangeCharts()

        If Len(_footerText) > 0 Then AutoReportModule.RestoreOutputView(True) : GoTo StopProc2
        MakeLeftTextIdentifiers()

        ' The report header and the settings report are written only when both passes finish with
        ' no footer text.
        ProcDataHelpers.WriteReportHeader(_panel, _headerType, "")

        _panel.BuildProcSettingsReport(1, _headerType)

' Reached at normal completion, and also by Resume from ErrHandler, so the output view is restored
' on both paths.
StopProc:

        AutoReportModule.RestoreOutputView(True)

        Cursor.Current = Cursors.Default

        ' Exit Sub stops the normal path from running on into ErrHandler.
        Exit Sub
ErrHandler:
        Cursor.Current = Cursors.Default
        ' After the generic error message, Resume StopProc clears the error and continues at
        ' StopProc, so the view is restored and the cursor reset.
        SeriesModule.ShowErrorMessage()
        Resume StopProc

' Reached only by GoTo when `_footerText` holds a message. It shows that text as a fatal message
' and then falls through to End Sub.
StopProc2:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_footerText)

    End Sub
End Class
End Namespace
