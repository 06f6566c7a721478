' Builds an X-bar control chart report from the settings held in a panel object array, in two
' passes that share the class fields. Pass one reads the row-selection and variable settings from
' the panel cells and resolves each chosen variable to a column. It then sizes the label arrays
' and runs CalculateChartData and BuildReport with _reportMode 1. Pass two rereads a second set of
' row-selection cells, forces fixed mean, data-column and rule-set values, and runs
' CalculateChartData, PlotPoints and BuildReport with _reportMode 2 before writing the header and
' settings report. A non-empty _dataFilePath after a check aborts to the fatal-message exit.
Namespace Reporting

    Partial Friend NotInheritable Class ChartCalculator2

        ''' <summary>
        ''' Entry point for the X-bar report. Every value it needs comes from PanelArray(i).V(0) for
        ''' fixed cell indexes, and every result is left in class fields that the called chart
        ''' methods read. No value is returned. A failure either shows a message through the error
        ''' handler or jumps to label 20 with a message in _dataFilePath.
        ''' </summary>
        Friend Sub BuildXbarChart(ByRef ErrorNum As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef AStartUp As ZENDEZO.PanelFrm)
            ' Arrays are reference types, so this field and the caller's PanelArray point at the
            ' same array. Any later write through _panelObjects is seen by the caller.
            _panelObjects = PanelArray
            _panel = AStartUp

            ' These setup calls run before On Error is installed, so an exception raised here
            ' leaves the method without passing through ErrorHandler.
            PlotRenderer.InitializeSymbols(_scatterInput)
            AutoReportModule.InitRuler(_headerInfo.TitleRuler)
            XbarChartFunctions.InitializeXbarParams(_chartParams)
            ' ReDim gives upper bound 6, which is seven slots, 0 through 6. Any previous contents
            ' are discarded.
            ReDim _extraValues(6)
            PlotRenderer.CreateScatterPlotGroups(1, _scatterSeries)

            ' The wait cursor is set back to Cursors.Default on each exit below: the normal end at
            ' label 10, the error handler, and label 20.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ReDim _labels(2), _rowTitles(1)

            ' From here on a runtime error jumps to ErrorHandler. That handler resumes at label
            ' 10, so the output view is still restored after an error.
            On Error GoTo ErrorHandler
            _bootstrapRuns = 1

            _exportFileName = ""
            StringTables2.LoadStringTable(ErrorNum, _messages)
            _chartParams.RangeChart = _panelObjects(14).V(0)
            _chartParams.showCusum = _panelObjects(54).V(0)

            _chartParams.CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))
            _chartParams.CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))
            _chartParams.CalcRows.rowList = _panelObjects(166).V(0)
            _chartParams.CuSumRestart = SpecialFunctions.ToDouble2(_panelObjects(123).V(0))
            _chartParams.CuSumStart = SpecialFunctions.ToDouble2(_panelObjects(251).V(0))
            _chartParams.ShowLowerLimit = _panelObjects(165).V(0)
            _chartParams.shownormal = _panelObjects(125).V(0)
            _chartParams.normalcount = SpecialFunctions.ToDouble2(_panelObjects(126).V(0))

            _chartParams.showHistoSpecs = _panelObjects(203).V(0)

            ' CalcRows and ChartRows receive identical values from the same cells, so in pass one
            ' the rows charted match the rows used in the calculations.
            _chartParams.CalcRows.Method = _panelObjects(4).V(0)
            _chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
            _chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            _chartParams.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

            _chartParams.ChartRows.Method = _panelObjects(4).V(0)
            _chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
            _chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            _chartParams.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

            _chartParams.ReportSubTitle = _panelObjects(42).V(0)
            _chartParams.PlotSubtitle = _panelObjects(43).V(0)

            _outputFileName = ""

            ' Count of non-empty rows. Each FindLastFilledRow call below receives it, until it is
            ' replaced by _printWidth before NumRows is set.
            _interactionCount = ProcDataHelpers.GetNonEmptyRowCount()

            'Get variables

            _chartParams.InputType = _panelObjects(207).V(0)

            _modelFormula = ""
            ' InputType 0 takes the response and subgroup columns from the panel. InputType 1 is
            ' the batch path, which resolves its variables later from cell 1 into
            ' _thresholdFactors.
            If _chartParams.InputType = 0 Then      'List Columns or Text Files
                ' Each variable is resolved with the same pattern. ParseSingleIndex gives a first
                ' index, and InitializeFactors then fills a count and a one-based factor array.
                ' Only when the count is positive are the index, format and data type replaced by
                ' those of factor 1, and the last filled row looked up. With a count of 0 the
                ' parsed index stays, and the last-row field stays 0.
                _chartParams.RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))
                ReDim _respVarFactors(1)

                ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)
                _respLastRow = 0
                If _respVarCount > 0 Then
                    _chartParams.RespVar = _respVarFactors(1).Var.VarNo
                    _chartParams.RespVarFormat = _respVarFactors(1).Var.Format
                    _chartParams.RespVarDataType = _respVarFactors(1).Var.DataType
                    _respLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, _interactionCount)
                    _modelFormula = _respVarFactors(1).VarNameLabel
                End If

                ' SubgroupType 0 takes subgroups from a column. Any other value uses the fixed
                ' SubgroupSize from cell 211, and no subgroup column is resolved.
                _chartParams.SubgroupType = _panelObjects(225).V(0)
                If _chartParams.SubgroupType = 0 Then
                    _chartParams.SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))
                    ReDim _subgroupVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)
                    _subgroupLastRow = 0
                    If _subgroupVarCount > 0 Then
                        _chartParams.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                        _chartParams.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                        _chartParams.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                        _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, _interactionCount)
                    End If
                Else
                    _chartParams.SubgroupSize = _panelObjects(211).V(0)
                End If
            End If

            ' StageType 0 takes the single-stage branch, where CalcRows.Method selects rows. Any
            ' other value takes the multi-stage branch, which overwrites Method with 6 or 7.
            _chartParams.StageType = _panelObjects(239).V(0)        'whether staged data or not
            _chartParams.StagesSpecType = _panelObjects(240).V(0)
            If _chartParams.StageType = 0 Then      'using stages

                ' Methods 4 and 5 are the only methods that resolve a filter column here. The
                ' matching Case 4 and Case 5 branches below read factor 1 of the array that is
                ' ReDim'd in that branch.
                If _chartParams.CalcRows.Method = 4 Then     'set 1 subgroup
                    _chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                    ReDim _keepOneVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _interactionCount)
                    End If
                    _chartParams.KeepRowsCalcOneVal = _panelObjects(218).V(0)
                End If

                If _chartParams.CalcRows.Method = 5 Then         'remove 1 subgroup
                    _chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                    ReDim _removeOneVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _interactionCount)
                    End If
                    _chartParams.RemoveRowsCalcOneVal = _panelObjects(220).V(0)
                End If

                ' In batch mode, methods 0 to 3 leave _outputFileName as the empty string set
                ' earlier. Methods 4 and 5 both set RowKeepMethod to 1 and build the name from the
                ' filter variable's label and its formatted value.
                If _chartParams.InputType = 1 Then        'batch
                    Select Case _chartParams.CalcRows.Method
                        Case 0, 1, 2, 3
                        Case 4  'single
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _outputFileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5   'remove single
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _outputFileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                Else        'non batch
                    ' Outside batch mode every method from 0 to 5 builds a text description.
                    ' Ranges use the raw cells 5 and 6, and counts use the raw cell 163, all
                    ' concatenated without formatting.
                    Select Case _chartParams.CalcRows.Method
                        Case 0  'all rows
                            _outputFileName = StringTable.ReadString(1018151)
                        Case 1  'range
                            _outputFileName = StringTable.ReadString(1018190) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                        Case 2  'Use last n rows
                            _outputFileName = StringTable.ReadString(1018241) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                        Case 3  'Use first n rows
                            _outputFileName = StringTable.ReadString(1018302) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                        Case 4  'single
                            _outputFileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5   'remove single
                            _outputFileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                End If
            Else      'multiple stages

                ' In the multi-stage branch the row filter comes from RowKeepMethod in cell 241
                ' rather than from CalcRows.Method.
                _chartParams.CalcRows.RowKeepMethod = _panelObjects(241).V(0)

                If _chartParams.StagesSpecType = 0 Then                'using a variable
                    _chartParams.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    ReDim _stageVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _chartParams.StageVar = _stageVarFactors(1).Var.VarNo
                        _chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
                        _chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _interactionCount)
                    End If

                    ' Method 7 marks stages that come from a column, and method 6 marks stages
                    ' specified the other way. Either value replaces the one read from cell 4.
                    _chartParams.CalcRows.Method = 7
                Else
                    _chartParams.CalcRows.Method = 6
                End If

                ' This default description is replaced when RowKeepMethod is 1 or 2, so a keep or
                ' remove filter wins over the stages text.
                _outputFileName = StringTable.ReadString(1018361)    ' chart consecutive stages

                If _chartParams.CalcRows.RowKeepMethod = 1 Then       'keep based on variable
                    _chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
                    ReDim _keepMultVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _interactionCount)
                    End If
                    _chartParams.KeepRowsCalcMultVal = _panelObjects(243).V(0)

                    _outputFileName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))

                End If
                If _chartParams.CalcRows.RowKeepMethod = 2 Then       'remove based on variable
                    _chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
                    ReDim _removeMultVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _interactionCount)
                    End If

                    _chartParams.RemoveRowsCalcMultVal = _panelObjects(245).V(0)

                    _outputFileName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))

                End If

            End If

            'Specs
            _chartParams.RSpecType = _panelObjects(233).V(0)
            ' After the shared Specs comment, each spec reads a separate panel cell.
            _chartParams.RValues = _panelObjects(234).V(0)

            _chartParams.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
            _chartParams.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
            ' A flag is 1 unless its multiplier parses to exactly 0.0. For example, a primary
            ' multiplier of 3 keeps PrimaryFlag at 1, and a multiplier of 0 clears it to 0.
            _chartParams.PrimaryFlag = 1
            _chartParams.SecondaryFlag = 1
            If _chartParams.PrimaryMult = 0.0 Then _chartParams.PrimaryFlag = 0
            If _chartParams.SecondaryMult = 0.0 Then _chartParams.SecondaryFlag = 0
            _pValue = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))
            _lineWidth = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))
            ' ParseSpecInput fills a flag and a value for each of the lower spec, the upper spec
            ' and the target, each from its own cell.
            ControlChartRules.ParseSpecInput(_panelObjects(33).V(0), _chartParams.LowerSpecFlag, _chartParams.LowerSpec)
            ControlChartRules.ParseSpecInput(_panelObjects(34).V(0), _chartParams.UpperSpecFlag, _chartParams.UpperSpec)
            ControlChartRules.ParseSpecInput(_panelObjects(35).V(0), _chartParams.TargetFlag, _chartParams.Target)

            'Sigma/Mean Chart
            _ruleSet = _panelObjects(15).V(0)

            ' A single-stage chart reads one fixed mean and one sigma entry. A staged chart fills
            ' the _subgroupMeans and _subgroupRanges arrays over _interactionCount rows instead.
            If _chartParams.StageType = 0 Then
                PanelValueReader.ReadPanelCell(36, 37, 38, _chartParams.FixedMeanInt, _chartParams.fixedxbar, _panelObjects)
                PanelValueReader.ReadPanelIndexed(_ruleSet, 40, 41, _dataColumnIndex, _chartParams.FixedSigma, _panelObjects)
            Else
                PanelValueReader.ReadPanelRange(1, 36, 37, 38, _chartParams.FixedMeanInt, _subgroupMeans, _interactionCount, _trialCount, _panelObjects)
                PanelValueReader.ReadPanelRange(2, _ruleSet, 40, 41, _dataColumnIndex, _subgroupRanges, _interactionCount, _replicateCount, _panelObjects)
            End If
            ' These keep the pass-one FixedMeanInt and rule set, because pass two overwrites
            ' FixedMeanInt and _ruleSet before its CalculateChartData call.
            _blockCount = _chartParams.FixedMeanInt
            _runCount = _ruleSet

            'Label Format
            _headerRowCount = SpecialFunctions.ToDouble2(_panelObjects(66).V(0))
            ' The format is nine '#' characters, then a string-table piece, then one '0' for each
            ' requested digit. For example, a cell value of 3 ends the format with "000". A value
            ' of 0 or less uses the other string-table suffix and adds no zeros.
            If _headerRowCount > 0 Then
                _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _headerRowCount)
            Else
                _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
            End If
            _columnOffset = SpecialFunctions.ToDouble2(_panelObjects(31).V(0))
            ' _testIndex is 0 when the offset cell parses to 0, and 1 for any other value,
            ' including negatives.
            If _columnOffset = 0 Then
                _testIndex = 0
            Else
                _testIndex = 1
            End If

            ' These display options are always switched on. Only the EWMA, moving-average, plot
            ' and histogram options come from the panel.
            _chartParams.ShowMean = 1
            _chartParams.showtrend = 1
            _chartParams.showIndData = 1
            _chartParams.showspecs = 1
            _chartParams.showzones = 1
            _chartParams.UseRuns = 1
            _chartParams.Showruns = 1
            _chartParams.ShowEwmaXbar = _panelObjects(51).V(0)
            _chartParams.ShowMA = _panelObjects(53).V(0)
            _chartParams.MaWidth = SpecialFunctions.ToDouble2(_panelObjects(18).V(0))
            _chartParams.ShowEwmaR = _panelObjects(52).V(0)
            _chartParams.Ewma = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))

            ChartHelpers.PollForCancel()

            ' This factor is computed only when either EWMA option is on, otherwise EwmaFactor
            ' keeps whatever value InitializeXbarParams left in it. For example, Ewma 0.2 gives
            ' 0.2 / 1.8, about 0.1111.
            If _chartParams.ShowEwmaXbar <> 0 Or _chartParams.ShowEwmaR <> 0 Then _chartParams.EwmaFactor = _chartParams.Ewma / (2.0 - _chartParams.Ewma)

            _sectionStartIndex = _panelObjects(48).V(0)
            _sectionHeight = _panelObjects(46).V(0)
            _chartParams.ShowXBARplot = _panelObjects(49).V(0)
            _chartParams.ShowHistogram = _panelObjects(55).V(0)
            _chartParams.ShowRplot = _panelObjects(50).V(0)
            _chartParams.rowvarskip = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))
            _chartParams.showOOClabels = 1

            _headerRowCount = 0
            ' _headerRowCount is reused as a counter from 0, so the stepped values from -3.5 up to
            ' 3.5 fill _bootstrapSamples from index 1 upward.
            For _bootstrapSeed = -3.5 To 3.5
                _headerRowCount += 1
                _bootstrapSamples(_headerRowCount) = _bootstrapSeed
            Next

            ' Index i is read from message i + 49, so index 2 reads message 51 and index 25 reads
            ' message 74. The loop in the next block reads messages 76 to 99 the same way.
            For _headerRowCount = 2 To 25
                _meanTable(_headerRowCount) = SpecialFunctions.ParseDouble(_messages(_headerRowCount + 49))
            Next

            For _headerRowCount = 2 To 25
                _sampleValues(_headerRowCount) = SpecialFunctions.ParseDouble(_messages(_headerRowCount + 74))
            Next

            _scaleY = 6.28318530717958

            ListSamples.LoadDefaultSizes(_thresholdCount, 0)
            ' The row count is taken again at this point. The label variables below are looked up
            ' against this count.
            _interactionCount = ProcDataHelpers.GetNonEmptyRowCount()

            ' The observation label column. With none given, _printWidth starts at 0 and only the
            ' data columns in the next loop can raise it.
            _chartParams.LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
            ReDim _labelVarFactors(1)

            ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)
            _printWidth = 0
            If _labelVarCount > 0 Then
                _chartParams.LabelVar = _labelVarFactors(1).Var.VarNo
                _chartParams.LabelVarFormat = _labelVarFactors(1).Var.Format
                _printWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.LabelVar, _interactionCount)
            End If

            _chartParams.PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
            ReDim _pointLabelVarFactors(1)

            ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
            _pointLabelLastRow = 0
            If _pointLabelVarCount > 0 Then
                _chartParams.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
                _chartParams.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
                _chartParams.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
                _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelVar, _interactionCount)
            End If

            ' Batch input resolves all data columns from cell 1 into _thresholdFactors. If no
            ' column resolves, message 37 becomes the fatal text, and control jumps straight to
            ' label 20 without calculating anything.
            If _chartParams.InputType = 1 Then        'batch
                ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _chartParams.NumVars, _thresholdFactors)
                If _chartParams.NumVars < 1 Then
                    _dataFilePath = _messages(37)
                    GoTo 20
                End If
            End If

            ChartHelpers.PollForCancel()

            _hatRank = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))
            _stepLimit = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))
            _pointCounts(1) = 0
            _pointCounts(2) = 0

            ' _cellIndex is the last column slot used for the listing. Label columns are appended
            ' after the NumVars data columns. For example, with NumVars 3 and both labels, the
            ' label goes to slot 4 and the point label to slot 5, and _cellIndex ends at 5.
            If _chartParams.LabelVar > 0 Then
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.LabelVar, _variableInfo)
                _cellIndex = _chartParams.NumVars + 1
                _exportCount = _cellIndex
                ReDim Preserve _thresholdFactors(_cellIndex)
                _thresholdFactors(_cellIndex) = _labelVarFactors(1)
            Else
                _cellIndex = _chartParams.NumVars
            End If
            ' The point label always goes into slot NumVars + 2. Slot NumVars + 1 holds the label
            ' factor only when a label variable was also given. _variableInfo is overwritten here,
            ' so the format applied below comes from the point label whenever one exists.
            If _chartParams.PointLabelVar > 0 Then
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, _variableInfo)
                _cellIndex = _chartParams.NumVars + 2
                _exportIndex = _cellIndex
                ReDim Preserve _thresholdFactors(_cellIndex)
                _thresholdFactors(_cellIndex) = _pointLabelVarFactors(1)
            End If

            ' Index 0 of each array is the observation heading column. Indexes 1 to _cellIndex
            ' follow _thresholdFactors one to one.
            ReDim _labelValues(_cellIndex), _termLabels(_cellIndex)

            _labelValues(0) = _messages(3) 'Obs label heading
            _termLabels(0) = ""
            ReDim _valueItems(_cellIndex)

            _levelCount = 0
            _columnCount = 0

            ' This single pass gathers several things. It fills the headings and value items,
            ' keeps the largest column number in _levelCount, and sets _columnCount to 1 when
            ' adjacent data columns differ by more than one. It also raises _printWidth to the
            ' largest last filled row. For example, columns 3, 4 and 7 set _columnCount to 1,
            ' because 7 minus 4 is 3.
            For _headerRowCount = 1 To _cellIndex
                _labelValues(_headerRowCount) = ProcDataHelpers.GetVarDisplayName(_thresholdFactors(_headerRowCount), _thresholdCount, 0)
                _valueItems(_headerRowCount) = _thresholdFactors(_headerRowCount).Var
                If _levelCount < _thresholdFactors(_headerRowCount).Var.VarNo Then
                    _levelCount = _thresholdFactors(_headerRowCount).Var.VarNo
                End If
                If _headerRowCount <= _chartParams.NumVars And _headerRowCount > 1 Then
                    If Math.Abs(_thresholdFactors(_headerRowCount).Var.VarNo - _thresholdFactors(_headerRowCount - 1).Var.VarNo) > 1 Then
                        _columnCount = 1
                    End If
                End If
                _decimalPlaces = ProcDataHelpers.FindLastFilledRow(_thresholdFactors(_headerRowCount).Var.VarNo, _interactionCount)
                If _decimalPlaces > _printWidth Then _printWidth = _decimalPlaces
                ChartHelpers.PollForCancel()
            Next

            ' For list input the row span comes only from the subgroup column, or from the
            ' response column when subgroups have a fixed size. This replaces the maximum found in
            ' the loop.
            If _chartParams.InputType = 0 Then
                If _chartParams.SubgroupType = 0 Then
                    _printWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, _interactionCount)
                Else
                    _printWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, _interactionCount)
                End If
            End If
            _interactionCount = _printWidth

            ' A single column counts as non-contiguous, so its model formula is just its own name.
            If _chartParams.NumVars = 1 Then _columnCount = 1

            If _chartParams.InputType = 1 Then
                ' Non-contiguous columns are all listed, joined by a separator string. Contiguous
                ' columns give only the first and last names around a different string. For
                ' example, columns 3, 4 and 5 produce the names of columns 3 and 5.
                If _columnCount = 1 Then
                    For _headerRowCount = 1 To _chartParams.NumVars
                        _modelFormula &= _thresholdFactors(_headerRowCount).VarNameLabel
                        If _headerRowCount < _chartParams.NumVars Then
                            _modelFormula &= StringTable.ReadString(37484)
                        End If
                    Next
                Else
                    _modelFormula = _thresholdFactors(1).VarNameLabel & StringTable.ReadString(1753) & _thresholdFactors(_chartParams.NumVars).VarNameLabel
                End If
            End If

            ' Only the last slot, _cellIndex, is switched to text. With only a label variable that
            ' slot is the label column. The format is copied only when it is non-empty.
            If _chartParams.LabelVar > 0 Or _chartParams.PointLabelVar > 0 Then
                _valueItems(_cellIndex).InternalType = ZENDEZO.Enums._InternalType.Text
                If Len(_variableInfo.Format) > 0 Then
                    _valueItems(_cellIndex).Format = _variableInfo.Format
                    _valueItems(_cellIndex).formatflag = 1
                End If
            End If

            ' The chart covers rows 1 to NumRows, where NumRows is the row span worked out above.
            _chartParams.NumRows = _interactionCount
            _chartParams.RowStart = 1
            _chartParams.RowStop = _chartParams.NumRows

            ValuePrecision = _panelObjects(45).V(0)
            ' A panel value of 1 gives precision 0. Any other value gives 2.
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If

            ' The document state is reset before the title and print titles are created, so both
            ' are written into a fresh report.
            AutoReportModule.ResetDocumentState(_headerInfo)
            CreateChartTitle()
            SetPrintTitles()

            ' In pass one, a non-empty _dataFilePath after CalculateChartData counts as a failure
            ' and skips the report.
            _reportMode = 1
            CalculateChartData()
            If Len(_dataFilePath) > 0 Then GoTo 20
            BuildReport()

            _outputFileName = ""

            'Get list of row numbers to use in calculations
            _chartParams.CalcRows.Method = _panelObjects(8).V(0)
            _chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
            _chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
            _chartParams.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))
            _chartParams.ChartRows.Method = _panelObjects(8).V(0)
            _chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
            _chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
            _chartParams.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))

            ' This mirrors the pass-1 selection but reads the pass-2 cells: 221 to 224 and 246 to
            ' 250. The stage variable is read from cell 227 in both passes.
            If _chartParams.StageType = 0 Then      'using stages

                If _chartParams.CalcRows.Method = 4 Then     'set 1 subgroup
                    _chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
                    ReDim _keepOneVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _interactionCount)
                    End If
                    _chartParams.KeepRowsCalcOneVal = _panelObjects(222).V(0)
                End If

                If _chartParams.CalcRows.Method = 5 Then         'remove 1 subgroup
                    _chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
                    ReDim _removeOneVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _interactionCount)
                    End If
                    _chartParams.RemoveRowsCalcOneVal = _panelObjects(224).V(0)
                End If

                If _chartParams.InputType = 1 Then        'batch
                    Select Case _chartParams.CalcRows.Method
                        Case 0, 1, 2, 3
                        Case 4  'single
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _outputFileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5   'remove single
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _outputFileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                Else        'non batch
                    Select Case _chartParams.CalcRows.Method
                        Case 0  'all rows
                            _outputFileName = StringTable.ReadString(1018151)
                        Case 1  'range
                            _outputFileName = StringTable.ReadString(1018190) & _panelObjects(9).V(0) & StringTable.ReadString(946523) & _panelObjects(10).V(0)
                        Case 2  'Use last n rows
                            _outputFileName = StringTable.ReadString(1018241) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                        Case 3  'Use first n rows
                            _outputFileName = StringTable.ReadString(1018302) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                        Case 4  'single
                            _outputFileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5   'remove single
                            _outputFileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                End If
            Else      'multiple stages

                ' The multi-stage filter comes from cell 246 in this pass.
                _chartParams.CalcRows.RowKeepMethod = _panelObjects(246).V(0)

                If _chartParams.StagesSpecType = 0 Then                'using a variable
                    _chartParams.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    ReDim _stageVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _chartParams.StageVar = _stageVarFactors(1).Var.VarNo
                        _chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
                        _chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _interactionCount)
                    End If

                    _chartParams.CalcRows.Method = 7
                Else
                    _chartParams.CalcRows.Method = 6
                End If

                _outputFileName = StringTable.ReadString(1018361)    ' chart consecutive stages

                If _chartParams.CalcRows.RowKeepMethod = 1 Then       'keep based on variable
                    _chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
                    ReDim _keepMultVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _interactionCount)
                    End If
                    _chartParams.KeepRowsCalcMultVal = _panelObjects(248).V(0)

                    _outputFileName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))

                End If
                If _chartParams.CalcRows.RowKeepMethod = 2 Then       'remove based on variable
                    _chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
                    ReDim _removeMultVarFactors(1)

                    ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _interactionCount)
                    End If

                    _chartParams.RemoveRowsCalcMultVal = _panelObjects(250).V(0)

                    _outputFileName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))

                End If

            End If

            ' These fixed values replace the pass-one mean setting, data column and rule set
            ' before the second calculation. The pass-one values survive only in _blockCount and
            ' _runCount.
            _chartParams.FixedMeanInt = 1
            _dataColumnIndex = 1
            _ruleSet = 3
            _reportMode = 2

            ' Each of CalculateChartData and PlotPoints can set _dataFilePath. Both are followed
            ' by the same abort check, so BuildReport runs only when neither reported a failure.
            CalculateChartData()
            If Len(_dataFilePath) > 0 Then GoTo 20
            PlotPoints()

            If Len(_dataFilePath) > 0 Then GoTo 20
            BuildReport()
            ' The header and the settings report are written only after both passes have
            ' succeeded.
            ProcDataHelpers.WriteReportHeader(_panel, _headerInfo, "")
            _panel.BuildProcSettingsReport(1, _headerInfo)

10:         AutoReportModule.RestoreOutputView(True)
            ' The normal path ends here, and so does the error path after Resume 10.
            Cursor.Current = Cursors.Default

            Exit Sub

ErrorHandler:   'Error handler
            ' The cursor is reset before the message box appears. Resume clears the error and
            ' continues at label 10, which restores the output view.
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume 10

20:
            ' The fatal exit shows the text held in _dataFilePath. It does not call
            ' RestoreOutputView, and it ends the method by falling through to End Sub.
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_dataFilePath)

        End Sub

    End Class

End Namespace
