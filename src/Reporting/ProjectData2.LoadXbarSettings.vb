' Reads the settings of an Xbar/range control-chart analysis from the panel object array into
' _parameters and many class-level fields, then builds the report in two passes that share that
' state. The first pass takes its row selection from panels 4, 5, 6 and 163, sets _modeIndex to 1
' and calls BuildChart and BuildPanelNotes. The second pass reloads the row selection from panels
' 8, 9, 10 and 164, forces the fixed-mean and sigma settings, sets _modeIndex to 2 and calls
' BuildChart, WriteSubgroupRows and BuildPanelNotes. It then writes the report header and the
' settings report. Runtime errors go to a handler that shows a message and resumes at the common
' exit, while validation failures go to endsub with _errorText.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ProjectData2
    ''' <summary>
    ''' Takes the panel objects and form by reference and keeps them in fields, so every helper
    ''' called below (BuildChart, BuildPanelNotes, WriteSubgroupRows) reads the same panel array and
    ''' writes to the same form.
    ''' </summary>
    Friend Sub LoadXbarSettings(ByRef analysisIndex As Integer, ByRef panelObjs() As Reporting2.PanelObjType,
                                ByRef panelForm As ZENDEZO.PanelFrm)
        Dim CurrentSub As Integer = 327

        _panelObjects = panelObjs
        _panelForm = panelForm

        ' Resets the plot symbols, the title ruler and the Xbar parameter block before any panel
        ' value is read, so values from an earlier analysis do not carry over into this one.
        PlotRenderer.InitializeSymbols(_scatterInput)
        AutoReportModule.InitRuler(_docState.TitleRuler)
        XbarChartFunctions.InitializeXbarParams(_parameters)

        ' ReDim without Preserve discards the old contents and leaves seven elements, indices 0
        ' through 6.
        ReDim _rawValues(6)

        PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)

        ' The wait cursor is set back to the default on each of the three exits below: the normal
        ' exit, the error handler and endsub.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        ReDim _labelsA(2)
        ReDim _labelsB(1)

        ' From here on any runtime error, such as a CInt on a panel value that is not numeric,
        ' jumps to CloseVBVarFile. Errors raised before this line are not caught by that handler.
        On Error GoTo CloseVBVarFile

        _resultCount = 1
        _sourceName = ""

        '---------------
        'Get the per-analysis information.
        '---------------

        StringTables2.LoadStringTable(analysisIndex, _captions)

        _parameters.RangeChart = CInt(_panelObjects(14).V(0))           '0=R/subgroup chart, 1=Max-Min, 2=log-sigma
        _parameters.showCusum = CInt(_panelObjects(54).V(0))
        _parameters.CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))           'CUSUM chart multiplier of sigma
        _parameters.CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))           'CUSUM chart multiplier of sigma
        _parameters.CalcRows.rowList = CStr(_panelObjects(166).V(0))               'Calculate limits with string of rows
        _parameters.CuSumRestart = CInt(SpecialFunctions.ToDouble2(_panelObjects(123).V(0)))   'Cusum restarting limit
        _parameters.CuSumStart = CInt(SpecialFunctions.ToDouble2(_panelObjects(251).V(0)))  'Cusum starting limit
        _parameters.ShowLowerLimit = CInt(_panelObjects(165).V(0))    'Show lower control limit (LCL)
        _parameters.shownormal = CInt(_panelObjects(125).V(0))  'Show normal distribution on histogram
        _parameters.normalcount = CInt(SpecialFunctions.ToDouble2(_panelObjects(126).V(0)))   'Number of points in normal distribution
        _parameters.showHistoSpecs = CInt(_panelObjects(203).V(0)) 'Show specifications on histogram

        ' CalcRows and ChartRows are loaded from the same panels, so in this first pass the chart
        ' shows the same rows the limits are calculated on. The second pass repeats this with
        ' panels 8, 9, 10 and 164.
        _parameters.CalcRows.Method = CInt(_panelObjects(4).V(0))
        _parameters.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
        _parameters.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
        _parameters.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(163).V(0)))

        _parameters.ChartRows.Method = CInt(_panelObjects(4).V(0))
        _parameters.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
        _parameters.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
        _parameters.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(163).V(0)))

        _parameters.ReportSubTitle = CStr(_panelObjects(42).V(0))
        _parameters.PlotSubtitle = CStr(_panelObjects(43).V(0))

        _reportTitle = ""
        ' The count of non-empty rows becomes the upper bound that each FindLastFilledRow call
        ' below searches up to.
        _levelD = ProcDataHelpers.GetNonEmptyRowCount()        'rowcount (number of observations)

        _parameters.InputType = CInt(_panelObjects(207).V(0))
        _commentText = ""
        ' InputType 0 takes one response column from panel 208. The subgroups then come from
        ' either a subgroup variable (SubgroupType 0) or a fixed size from panel 211. InputType 1
        ' instead reads a list of variables from panel 1 further down.
        If _parameters.InputType = 0 Then
            ' Each variable setting follows the same pattern. ParseSingleIndex gives a first
            ' index, and InitializeFactors resolves the panel text into a one-slot factor array
            ' and a count. Only when the count is positive are the factor's VarNo, Format and
            ' DataType copied over, and the last filled row of that column is recorded. When the
            ' count is zero, the parsed index stays and the row field stays 0.
            _parameters.RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))
            ReDim _resistanceFactors(1)
            ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _filterMode, _resistanceFactors)
            _fieldWidth = 0
            If _filterMode > 0 Then
                _parameters.RespVar = _resistanceFactors(1).Var.VarNo
                _parameters.RespVarFormat = _resistanceFactors(1).Var.Format
                _parameters.RespVarDataType = _resistanceFactors(1).Var.DataType
                _fieldWidth = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _levelD)
                _commentText = _resistanceFactors(1).VarNameLabel
            End If
            _parameters.SubgroupType = CInt(_panelObjects(225).V(0))
            If _parameters.SubgroupType = 0 Then
                _parameters.SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))
                ReDim _safetyFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _displayMode, _safetyFactors)
                _pageNumber = 0
                If _displayMode > 0 Then
                    _parameters.SubgroupVar = _safetyFactors(1).Var.VarNo
                    _parameters.SubgroupVarFormat = _safetyFactors(1).Var.Format
                    _parameters.SubgroupVarDataType = _safetyFactors(1).Var.DataType
                    _pageNumber = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _levelD)
                End If
            Else
                _parameters.SubgroupSize = CInt(_panelObjects(211).V(0))
            End If
        End If
        _parameters.StageType = CInt(_panelObjects(239).V(0))
        _parameters.StagesSpecType = CInt(_panelObjects(240).V(0))
        ' StageType 0 is a single set, and row selection then follows CalcRows.Method. Method 4
        ' keeps rows whose variable equals a value, and method 5 removes them. Any other StageType
        ' uses the multi-stage branch.
        If _parameters.StageType = 0 Then   '0 = single set
            If _parameters.CalcRows.Method = 4 Then
                _parameters.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                ReDim _windFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _lineStyle, _windFactors)
                _marginTopLines = 0
                If _lineStyle > 0 Then
                    _parameters.KeepRowsCalcOneVar = _windFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _windFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _windFactors(1).Var.DataType
                    _marginTopLines = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _levelD)
                End If
                _parameters.KeepRowsCalcOneVal = CStr(_panelObjects(218).V(0))
            End If
            If _parameters.CalcRows.Method = 5 Then
                _parameters.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                ReDim _snowFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _lineWidthIndex, _snowFactors)
                _marginBottomLines = 0
                If _lineWidthIndex > 0 Then
                    _parameters.RemoveRowsCalcOneVar = _snowFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _snowFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _snowFactors(1).Var.DataType
                    _marginBottomLines = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _levelD)
                End If
                _parameters.RemoveRowsCalcOneVal = CStr(_panelObjects(220).V(0))
            End If
            ' With multi-variable input, methods 0 to 3 leave _reportTitle empty, because it was
            ' set to "" above. Only the keep and remove methods build a title. Both of those set
            ' RowKeepMethod to 1.
            If _parameters.InputType = 1 Then
                Select Case _parameters.CalcRows.Method
                    Case 0, 1, 2, 3
                    Case 4
                        _parameters.CalcRows.RowKeepMethod = 1
                        _reportTitle = StringTable.ReadString(946769) _
                            + _windFactors(1).VarNameLabel _
                            + StringTable.ReadString(946784) _
                            + ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _windFactors(1))
                    Case 5
                        _parameters.CalcRows.RowKeepMethod = 1
                        _reportTitle = StringTable.ReadString(946769) _
                            + _snowFactors(1).VarNameLabel _
                            + StringTable.ReadString(946801) _
                            + ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _snowFactors(1))
                End Select
            Else
                ' For single-column input every method builds a title. Methods 1 to 3 join table
                ' strings with the raw panel values. For example, method 1 with rows 5 and 40
                ' gives the first string, then 5, then the separator string, then 40.
                Select Case _parameters.CalcRows.Method
                    Case 0
                        _reportTitle = StringTable.ReadString(1018151)
                    Case 1
                        _reportTitle = CStr(StringTable.ReadString(1018190) _
                            & _panelObjects(5).V(0) _
                            & StringTable.ReadString(946523) _
                            & _panelObjects(6).V(0))
                    Case 2
                        _reportTitle = CStr(StringTable.ReadString(1018241) _
                            & _panelObjects(163).V(0) _
                            & StringTable.ReadString(946911))
                    Case 3
                        _reportTitle = CStr(StringTable.ReadString(1018302) _
                            & _panelObjects(163).V(0) _
                            & StringTable.ReadString(946911))
                    Case 4
                        _reportTitle = StringTable.ReadString(946769) _
                            + _windFactors(1).VarNameLabel _
                            + StringTable.ReadString(946784) _
                            + ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _windFactors(1))
                    Case 5
                        _reportTitle = StringTable.ReadString(946769) _
                            + _snowFactors(1).VarNameLabel _
                            + StringTable.ReadString(946801) _
                            + ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _snowFactors(1))
                End Select
            End If
        Else
            ' In multi-stage mode the method from panel 4 is replaced. It becomes 7 when a stage
            ' variable is given (StagesSpecType 0) and 6 otherwise, and the keep/remove choice
            ' comes from panel 241.
            _parameters.CalcRows.RowKeepMethod = CInt(_panelObjects(241).V(0)) '1 = keep, 2 = remove
            If _parameters.StagesSpecType = 0 Then  '0 = stage variable
                _parameters.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                ReDim _combinationFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _symbolIndex, _combinationFactors)
                _charCount = 0
                If _symbolIndex > 0 Then
                    _parameters.StageVar = _combinationFactors(1).Var.VarNo
                    _parameters.StageVarFormat = _combinationFactors(1).Var.Format
                    _parameters.StageVarDataType = _combinationFactors(1).Var.DataType
                    _charCount = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _levelD)
                End If
                _parameters.CalcRows.Method = 7
            Else
                _parameters.CalcRows.Method = 6
            End If
            ' This title is the default for multi-stage mode. It is replaced when RowKeepMethod is
            ' 1 or 2, and kept for any other value.
            _reportTitle = StringTable.ReadString(1018361)
            If _parameters.CalcRows.RowKeepMethod = 1 Then   '1 = keep
                _parameters.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
                ReDim _shrinkageFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _gridMode, _shrinkageFactors)
                _copies = 0
                If _gridMode > 0 Then
                    _parameters.KeepRowsCalcMultVar = _shrinkageFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcMultVarFormat = _shrinkageFactors(1).Var.Format
                    _parameters.KeepRowsCalcMultVarDataType = _shrinkageFactors(1).Var.DataType
                    _copies = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _levelD)
                End If
                _parameters.KeepRowsCalcMultVal = CStr(_panelObjects(243).V(0))
                _reportTitle = StringTable.ReadString(946769) _
                    + _shrinkageFactors(1).VarNameLabel _
                    + StringTable.ReadString(946784) _
                    + ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcMultVal, _shrinkageFactors(1))
            End If
            If _parameters.CalcRows.RowKeepMethod = 2 Then   '2 = remove
                _parameters.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
                ReDim _fatigueFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _borderMode, _fatigueFactors)
                _orientation = 0
                If _borderMode > 0 Then
                    _parameters.RemoveRowsCalcMultVar = _fatigueFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcMultVarFormat = _fatigueFactors(1).Var.Format
                    _parameters.RemoveRowsCalcMultVarDataType = _fatigueFactors(1).Var.DataType
                    _orientation = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _levelD)
                End If
                _parameters.RemoveRowsCalcMultVal = CStr(_panelObjects(245).V(0))
                _reportTitle = StringTable.ReadString(946769) _
                    + _fatigueFactors(1).VarNameLabel _
                    + StringTable.ReadString(946801) _
                    + ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcMultVal, _fatigueFactors(1))
            End If
        End If

        _parameters.RSpecType = CInt(_panelObjects(233).V(0))
        _parameters.RValues = CStr(_panelObjects(234).V(0))
        _parameters.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
        _parameters.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
        ' A multiplier of 0 turns its flag off. For example, a PrimaryMult of 3 keeps PrimaryFlag
        ' at 1, and a PrimaryMult of 0 sets it to 0.
        _parameters.PrimaryFlag = 1
        _parameters.SecondaryFlag = 1
        If _parameters.PrimaryMult = 0 Then _parameters.PrimaryFlag = 0
        If _parameters.SecondaryMult = 0 Then _parameters.SecondaryFlag = 0

        _convergenceTol = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))
        _elasticModulus = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))
        '.LSL
        ControlChartRules.ParseSpecLimit(_panelObjects(33).V(0), _parameters.LowerSpecFlag, _parameters.LowerSpec)
        '.USL
        ControlChartRules.ParseSpecLimit(_panelObjects(34).V(0), _parameters.UpperSpecFlag, _parameters.UpperSpec)
        '.Target
        ControlChartRules.ParseSpecLimit(_panelObjects(35).V(0), _parameters.TargetFlag, _parameters.Target)

        ' _countB holds the panel 15 value. It is passed as the leading argument when the sigma
        ' settings are read, and the second pass later overwrites it with 3.
        _countB = CInt(_panelObjects(15).V(0))

        ' A single-set analysis reads one fixed mean and one fixed sigma. Multi-stage analysis
        ' reads ranges of values into _nodalValues and _elementValues, bounded by the row count in
        ' _levelD, and sets _flagA and _flagB.
        If _parameters.StageType = 0 Then
            PanelValueReader.ReadPanelCell(36, 37, 38, _parameters.FixedMeanInt, _parameters.fixedxbar, _panelObjects)
            PanelValueReader.ReadPanelIndexed(_countB, 40, 41, _iterationLimit, _parameters.FixedSigma, _panelObjects)
        Else
            PanelValueReader.ReadPanelRange(1, 36, 37, 38, _parameters.FixedMeanInt, _nodalValues, _levelD, _flagA, _panelObjects)
            PanelValueReader.ReadPanelRange(2, _countB, 40, 41, _iterationLimit, _elementValues, _levelD, _flagB, _panelObjects)
        End If

        ' Copies the fixed-mean flag and _countB as the panels gave them, because the second pass
        ' below replaces both with forced values.
        _flagC = _parameters.FixedMeanInt
        _flagD = _countB

        ' _heCount is reused throughout as a scratch value and loop counter. Here it is the number
        ' of label decimals. For 3 decimals, LabelFmt becomes nine '#' characters, then table
        ' string 260363, then "000". For 0 or fewer decimals, string 5922 follows the nine '#'
        ' characters instead.
        _heCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(66).V(0)))              'number of decimals in label
        If _heCount > 0 Then
            _parameters.LabelFmt = New String("#"c, 9) _
                + StringTable.ReadString(260363) _
                + New String("0"c, _heCount)
        Else
            _parameters.LabelFmt = New String("#"c, 9) + StringTable.ReadString(5922)
        End If

        ' _maxIterations becomes 0 when panel 31 is 0, and 1 for any other value, including
        ' negative ones.
        _codeB = CInt(SpecialFunctions.ToDouble2(_panelObjects(31).V(0)))
        If _codeB = 0 Then
            _maxIterations = 0
        Else
            _maxIterations = 1
        End If

        ' These display options are set to 1 on every run and are not read from the panel.
        _parameters.ShowMean = 1
        _parameters.showtrend = 1
        _parameters.showIndData = 1
        _parameters.showspecs = 1
        _parameters.showzones = 1
        _parameters.UseRuns = 1
        _parameters.Showruns = 1

        _parameters.ShowEwmaXbar = CInt(_panelObjects(51).V(0))    'Show EWMA or not
        _parameters.ShowMA = CInt(_panelObjects(53).V(0))   'Moving average smoothing
        _parameters.MaWidth = CInt(SpecialFunctions.ToDouble2(_panelObjects(18).V(0)))  'Width parameter
        _parameters.ShowEwmaR = CInt(_panelObjects(52).V(0))  'Show EWMA or not on R-chart
        _parameters.Ewma = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))   'Weight for EWMA
        ChartHelpers.PollForCancel()
        ' EwmaFactor is computed only when either EWMA display is on. Otherwise it keeps its
        ' earlier value. For example, an Ewma weight of 0.2 gives 0.2 / 1.8, about 0.1111. A
        ' weight of 2 would divide by zero and produce an infinite Double rather than an error.
        If _parameters.ShowEwmaXbar <> 0 Or _parameters.ShowEwmaR <> 0 Then
            _parameters.EwmaFactor = _parameters.Ewma / (2.0# - _parameters.Ewma)
        End If

        _drawFooters = CInt(_panelObjects(48).V(0))
        _drawRulers = CInt(_panelObjects(46).V(0))

        _parameters.ShowXBARplot = CInt(_panelObjects(49).V(0))
        _parameters.ShowHistogram = CInt(_panelObjects(55).V(0))
        _parameters.ShowRplot = CInt(_panelObjects(50).V(0))

        _parameters.rowvarskip = CInt(SpecialFunctions.ToDouble2(_panelObjects(16).V(0)))
        _parameters.showOOClabels = 1

        _heCount = 0
        ' The loop steps by 1 from -3.5, so _vectorF(1) to _vectorF(8) receive -3.5, -2.5 and so
        ' on up to 3.5, and _focusValue ends at 4.5.
        For _focusValue = -3.5 To 3.5
            _heCount = _heCount + 1
            _vectorF(_heCount) = _focusValue
        Next

        ' Subgroup sizes 2 to 25 map to caption slots 51 to 74. For example, size 2 reads
        ' _captions(51) and size 25 reads _captions(74).
        For _heCount = 2 To 25
            _divisorTable(_heCount) = SpecialFunctions.ParseDouble(_captions(_heCount + 49))
        Next

        ' The same sizes map to caption slots 76 to 99. For example, size 2 reads _captions(76).
        For _heCount = 2 To 25
            _countWeights(_heCount) = SpecialFunctions.ParseDouble(_captions(_heCount + 74))
        Next

        ' A fixed constant, numerically 2π, that is not taken from the panel.
        _stdDeviation = 6.28318530717958

        ListSamples.LoadDefaultSizes(_countC, 0)

        ' Counted again here, so the row bound used for the label and data columns below does not
        ' depend on anything the code above may have changed.
        _levelD = ProcDataHelpers.GetNonEmptyRowCount()        'rowcount (number of observations)

        ' The label column is loaded like the other factors, except that only its VarNo and Format
        ' are copied. _decimalPlaces starts as its last filled row and then becomes the running
        ' maximum over all columns.
        _parameters.LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))             'Label column name or ID number
        ReDim _loadFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _startColumn, _loadFactors)
        _decimalPlaces = 0
        If _startColumn > 0 Then
            _parameters.LabelVar = _loadFactors(1).Var.VarNo
            _parameters.LabelVarFormat = _loadFactors(1).Var.Format
            _decimalPlaces = ProcDataHelpers.FindLastFilledRow(_parameters.LabelVar, _levelD)
        End If

        _parameters.PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
        ReDim _partialFactors(1)
        ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _colorIndex, _partialFactors)
        _lineCount = 0
        If _colorIndex > 0 Then
            _parameters.PointLabelVar = _partialFactors(1).Var.VarNo
            _parameters.PointLabelVarFormat = _partialFactors(1).Var.Format
            _parameters.PointLabelVarDataType = _partialFactors(1).Var.DataType
            _lineCount = ProcDataHelpers.FindLastFilledRow(_parameters.PointLabelVar, _levelD)
        End If

        ' Only multi-variable input reads the variable list from panel 1, and it sets
        ' _parameters.NumVars. If no variable resolves, the caption 37 message is shown through
        ' endsub and no chart is built.
        If _parameters.InputType = 1 Then
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _parameters.NumVars, _extraFactors)
            If _parameters.NumVars < 1 Then
                _errorText = _captions(37)
                GoTo endsub
            End If
        End If

        ChartHelpers.PollForCancel()
        _nodeIndexLimit = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))
        _nodeCount = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))
        _resultIndices(1) = 0
        _resultIndices(2) = 0
        ' The label and point-label factors are added after the data variables. With 3 variables,
        ' the label goes in slot 4 and the point label in slot 5. Because the point label always
        ' uses NumVars + 2, _labelIndex becomes 5 whether or not a label is present.
        If _parameters.LabelVar > 0 Then
            'Collect info on Label
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.LabelVar, _variableInfo)
            _labelIndex = _parameters.NumVars + 1
            _indexD = _labelIndex
            ReDim Preserve _extraFactors(_labelIndex)
            _extraFactors(_labelIndex) = _loadFactors(1)
        Else
            _labelIndex = _parameters.NumVars
        End If
        If _parameters.PointLabelVar > 0 Then            'Collect info on point label
            ' _variableInfo is overwritten here, so when both label columns exist, the format
            ' applied to the last entry below comes from the point-label column.
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.PointLabelVar, _variableInfo)

            _labelIndex = _parameters.NumVars + 2
            _indexE = _labelIndex

            ReDim Preserve _extraFactors(_labelIndex)
            _extraFactors(_labelIndex) = _partialFactors(1)
        End If
        ' These arrays are sized to the final _labelIndex. Slot 0 of _labelNames holds caption 3
        ' and slot 0 of _stringsB is empty, so the variable entries start at 1.
        ReDim _labelNames(_labelIndex)
        ReDim _stringsB(_labelIndex)
        _labelNames(0) = _captions(3)
        _stringsB(0) = ""
        ReDim _valueEntries(_labelIndex)
        _levelA = 0
        _rowCount = 0

        ' For each data variable and label column, this loop records its display name and Var
        ' entry, tracks the highest VarNo in _levelA, and raises _decimalPlaces to the deepest
        ' last filled row.
        For _heCount = 1 To _labelIndex
            _labelNames(_heCount) = ProcDataHelpers.GetVarDisplayName(_extraFactors(_heCount), _countC, 0)         'get variable names
            _valueEntries(_heCount) = _extraFactors(_heCount).Var
            If _levelA < _extraFactors(_heCount).Var.VarNo Then _levelA = _extraFactors(_heCount).Var.VarNo

            'Is it a consecutive set of variables?
            If _heCount <= _parameters.NumVars And _heCount > 1 Then
                If Math.Abs(_extraFactors(_heCount).Var.VarNo - _extraFactors(_heCount - 1).Var.VarNo) > 1 Then _rowCount = 1
            End If
            _printMode = ProcDataHelpers.FindLastFilledRow(_extraFactors(_heCount).Var.VarNo, _levelD)

            If _printMode > _decimalPlaces Then _decimalPlaces = _printMode
            ChartHelpers.PollForCancel()
        Next

        ' For single-column input the row count is replaced by the last filled row of the subgroup
        ' column, or of the response column when a fixed subgroup size is used. This discards the
        ' maximum found in the loop.
        If _parameters.InputType = 0 Then
            If _parameters.SubgroupType = 0 Then
                _decimalPlaces = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _levelD)
            Else
                _decimalPlaces = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _levelD)
            End If
        End If
        ' From here on _levelD is the last data row, not the non-empty count. It sets NumRows and
        ' RowStop below.
        _levelD = _decimalPlaces

        ' A single variable counts as non-consecutive, so the comment below lists its name alone.
        If _parameters.NumVars = 1 Then _rowCount = 1

        ' Non-consecutive variables are listed one by one, joined by table string 37484. A
        ' consecutive run is shown as the first name, table string 1753, then the last name.
        If _parameters.InputType = 1 Then
            If _rowCount = 1 Then
                For _heCount = 1 To _parameters.NumVars
                    _commentText = _commentText + _extraFactors(_heCount).VarNameLabel
                    If _heCount < _parameters.NumVars Then _commentText = _commentText + StringTable.ReadString(37484)
                Next
            Else
                _commentText = _extraFactors(1).VarNameLabel + StringTable.ReadString(1753) + _extraFactors(_parameters.NumVars).VarNameLabel
            End If
        End If
        ' The last entry (label or point label) is marked as text. It takes the sheet format only
        ' when that format is non-empty, and formatflag is set to 1 in that case.
        If _parameters.LabelVar > 0 Or _parameters.PointLabelVar > 0 Then
            _valueEntries(_labelIndex).InternalType = _InternalType.Text
            If Len(_variableInfo.Format) > 0 Then
                _valueEntries(_labelIndex).Format = _variableInfo.Format
                _valueEntries(_labelIndex).formatflag = 1
            End If
        End If

        _parameters.NumRows = _levelD
        _parameters.RowStart = 1
        _parameters.RowStop = _parameters.NumRows

        ' A panel 45 value of 1 gives 0, and every other value gives 2.
        _elementCount = CInt(_panelObjects(45).V(0))
        If _elementCount = 1 Then
            _elementCount = 0
        Else
            _elementCount = 2
        End If

        ' The document state, chart state and title block are prepared before the first
        ' BuildChart. _modeIndex 1 marks this as the first pass for the code it calls.
        AutoReportModule.ResetDocumentState(_docState)

        InitializeChartState()

        SetTitleBlock()
        _modeIndex = 1
        BuildChart()

        ' If the first BuildChart sets _errorText, the method stops before the second pass and
        ' shows that text through endsub.
        If Len(_errorText) > 0 Then GoTo endsub

        BuildPanelNotes()

        ' The second pass clears the title and re-reads the row selection and the keep/remove
        ' settings from a second set of panels (8 to 10, 164 and 221 to 224). The stage variable
        ' still comes from panel 227.
        _reportTitle = ""
        _parameters.CalcRows.Method = CInt(_panelObjects(8).V(0))
        _parameters.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(9).V(0)))
        _parameters.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
        _parameters.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(164).V(0)))

        _parameters.ChartRows.Method = CInt(_panelObjects(8).V(0))
        _parameters.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(9).V(0)))
        _parameters.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
        _parameters.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(164).V(0)))

        If _parameters.StageType = 0 Then         'single stage analysis (entire data)
            If _parameters.CalcRows.Method = 4 Then
                _parameters.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))        'Keep rows by variable value
                ReDim _windFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _lineStyle, _windFactors)
                _marginTopLines = 0
                If _lineStyle > 0 Then
                    _parameters.KeepRowsCalcOneVar = _windFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _windFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _windFactors(1).Var.DataType
                    _marginTopLines = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _levelD)
                End If
                _parameters.KeepRowsCalcOneVal = CStr(_panelObjects(222).V(0))
            End If
            If _parameters.CalcRows.Method = 5 Then
                _parameters.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
                ReDim _snowFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _lineWidthIndex, _snowFactors)
                _marginBottomLines = 0
                If _lineWidthIndex > 0 Then
                    _parameters.RemoveRowsCalcOneVar = _snowFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _snowFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _snowFactors(1).Var.DataType
                    _marginBottomLines = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _levelD)
                End If
                _parameters.RemoveRowsCalcOneVal = CStr(_panelObjects(224).V(0))
            End If
            If _parameters.InputType = 1 Then

                Select Case _parameters.CalcRows.Method
                    Case 0, 1, 2, 3
                    Case 4 ' one value to keep
                        _parameters.CalcRows.RowKeepMethod = 1
                        _reportTitle = StringTable.ReadString(946769) _
                            + _windFactors(1).VarNameLabel _
                            + StringTable.ReadString(946784) _
                            + ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _windFactors(1))
                    Case 5 ' one value to remove
                        _parameters.CalcRows.RowKeepMethod = 1
                        _reportTitle = StringTable.ReadString(946769) _
                                + _snowFactors(1).VarNameLabel _
                                + StringTable.ReadString(946801) _
                                + ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _snowFactors(1))
                End Select
            Else
                Select Case _parameters.CalcRows.Method
                    Case 0
                        _reportTitle = StringTable.ReadString(1018151)
                    Case 1
                        _reportTitle = CStr(StringTable.ReadString(1018190) _
                            & _panelObjects(9).V(0) _
                            & StringTable.ReadString(946523) _
                            & _panelObjects(10).V(0))
                    Case 2
                        _reportTitle = CStr(StringTable.ReadString(1018241) _
                            & _panelObjects(164).V(0) _
                            & StringTable.ReadString(946911))
                    Case 3
                        _reportTitle = CStr(StringTable.ReadString(1018302) _
                            & _panelObjects(164).V(0) _
                            & StringTable.ReadString(946911))
                    Case 4
                        _reportTitle = StringTable.ReadString(946769) _
                            + _windFactors(1).VarNameLabel _
                            + StringTable.ReadString(946784) _
                            + ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _windFactors(1))
                    Case 5
                        _reportTitle = StringTable.ReadString(946769) _
                                + _snowFactors(1).VarNameLabel _
                                + StringTable.ReadString(946801) _
                                + ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _snowFactors(1))
                End Select
            End If

        Else    'Multi-stage analysis
            ' The multi-stage keep/remove choice and its variables come from panels 246 to 250
            ' this time. The method again becomes 7 or 6 depending on StagesSpecType.
            _parameters.CalcRows.RowKeepMethod = CInt(_panelObjects(246).V(0)) '1 = keep, 2 = remove
            If _parameters.StagesSpecType = 0 Then  '0 = stage variable
                _parameters.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                ReDim _combinationFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _symbolIndex, _combinationFactors)
                _charCount = 0
                If _symbolIndex > 0 Then
                    _parameters.StageVar = _combinationFactors(1).Var.VarNo
                    _parameters.StageVarFormat = _combinationFactors(1).Var.Format
                    _parameters.StageVarDataType = _combinationFactors(1).Var.DataType
                    _charCount = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _levelD)
                End If
                _parameters.CalcRows.Method = 7
            Else
                _parameters.CalcRows.Method = 6
            End If
            _reportTitle = StringTable.ReadString(1018361)
            If _parameters.CalcRows.RowKeepMethod = 1 Then   '1 = keep
                _parameters.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
                ReDim _shrinkageFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _gridMode, _shrinkageFactors)
                _copies = 0
                If _gridMode > 0 Then
                    _parameters.KeepRowsCalcMultVar = _shrinkageFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcMultVarFormat = _shrinkageFactors(1).Var.Format
                    _parameters.KeepRowsCalcMultVarDataType = _shrinkageFactors(1).Var.DataType
                    _copies = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _levelD)
                End If
                _parameters.KeepRowsCalcMultVal = CStr(_panelObjects(248).V(0))
                _reportTitle = StringTable.ReadString(946769) _
                    + _shrinkageFactors(1).VarNameLabel _
                    + StringTable.ReadString(946784) _
                    + ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcMultVal, _shrinkageFactors(1))
            End If
            If _parameters.CalcRows.RowKeepMethod = 2 Then   '2 = remove
                _parameters.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
                ReDim _fatigueFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _borderMode, _fatigueFactors)
                _orientation = 0
                If _borderMode > 0 Then
                    _parameters.RemoveRowsCalcMultVar = _fatigueFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcMultVarFormat = _fatigueFactors(1).Var.Format
                    _parameters.RemoveRowsCalcMultVarDataType = _fatigueFactors(1).Var.DataType
                    _orientation = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _levelD)
                End If
                _parameters.RemoveRowsCalcMultVal = CStr(_panelObjects(250).V(0))
                _reportTitle = StringTable.ReadString(946769) _
                    + _fatigueFactors(1).VarNameLabel _
                    + StringTable.ReadString(946801) _
                    + ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcMultVal, _fatigueFactors(1))
            End If
        End If

        ' These forced values replace the panel values for the second BuildChart. The panel values
        ' are still kept in _flagC and _flagD.
        _parameters.FixedMeanInt = 1
        _iterationLimit = 1
        _countB = 3
        _modeIndex = 2
        BuildChart()

        ' Subgroup rows are written only after the second chart. An error text set by that step
        ' skips the notes and the report output.
        WriteSubgroupRows()
        If Len(_errorText) > 0 Then GoTo endsub

        BuildPanelNotes()

        ' The header and the settings report are written last, after both passes have filled
        ' _docState.
        ProcDataHelpers.WriteReportHeader(_panelForm, _docState, "")

        _panelForm.BuildProcSettingsReport(1, _docState)
2200:

        ' Reached both by normal flow and by Resume 2200 from the error handler. This is where the
        ' output view is restored.
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

' The handler for runtime errors. It shows a general error message and then resumes at 2200, so
' the output view is restored and the method exits normally.
CloseVBVarFile:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume 2200

' Reached by GoTo when _errorText is set. It shows that text and ends the method without the
' RestoreOutputView call made at 2200.
endsub:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_errorText)

    End Sub

End Class
End Namespace
