' Turns one panel's settings into a two-pass control-chart report. BuildChart copies values from
' the panel object array into the class's shared fields, chiefly _xbarParams. It resolves each
' variable spec to a column number, format and last filled row, and composes data-source and title
' text. It then calls the parameterless BuildChart, PlotRangeRows and FillReportNotes with the
' first row-selection settings. Next it reloads the selection from a second set of panel slots and
' runs BuildChart and FillReportNotes again, then writes the header and settings report; failures
' leave through labelled exits that reset the cursor.
Namespace Reporting
    Partial Friend NotInheritable Class ChartLayoutState

        Friend Sub BuildChart(ByRef procedureId As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
            _panelObjects = panelObjects
            _panel = panel
            ' The plotting and parameter structures are initialised before any panel value is
            ' written into them, and the ReDim statements below give _cellValues, _labels and
            ' _rowNotes fresh arrays.
            PlotRenderer.InitializeSymbols(_scatterInput)
            AutoReportModule.InitRuler(_heSettings.TitleRuler)
            XbarChartFunctions.InitializeXbarParams(_xbarParams)
            ReDim _cellValues(6)
            PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)
            ' The wait cursor set here is put back to the default on each of the three exit labels
            ' at the end of the method.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ReDim _labels(2)
            ReDim _rowNotes(1)
            ' The handler covers only statements from here on; a failure in the setup calls above
            ' is not routed to ErrorHandler.
            On Error GoTo ErrorHandler
            _objectCount2 = 1
            _panelTitle = ""
            ' _messages is read later at slots 3 and 37 and at slots 51 to 99 for the numeric
            ' tables parsed further down, so this load must stay ahead of those reads.
            StringTables2.LoadStringTable(procedureId, _messages)
            _xbarParams.RangeChart = 1
            _xbarParams.showCusum = CInt(_panelObjects(54).V(0))
            _xbarParams.CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))
            _xbarParams.CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))
            _xbarParams.CalcRows.rowList = CStr(_panelObjects(166).V(0))
            _xbarParams.CuSumRestart = CInt(SpecialFunctions.ToDouble2(_panelObjects(123).V(0)))
            _xbarParams.CuSumStart = CInt(SpecialFunctions.ToDouble2(_panelObjects(251).V(0)))
            _xbarParams.ShowLowerLimit = CInt(_panelObjects(165).V(0))
            _xbarParams.shownormal = CInt(_panelObjects(125).V(0))
            _xbarParams.normalcount = CInt(SpecialFunctions.ToDouble2(_panelObjects(126).V(0)))
            _xbarParams.showHistoSpecs = CInt(_panelObjects(203).V(0))
            ' CalcRows and ChartRows receive the same method, first row, last row and count from
            ' slots 4, 5, 6 and 163, so on this pass the calculation rows and the charted rows are
            ' the same selection.
            _xbarParams.CalcRows.Method = CInt(_panelObjects(4).V(0))
            _xbarParams.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
            _xbarParams.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
            _xbarParams.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(163).V(0)))
            _xbarParams.ChartRows.Method = CInt(_panelObjects(4).V(0))
            _xbarParams.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
            _xbarParams.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
            _xbarParams.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(163).V(0)))
            _xbarParams.ReportSubTitle = CStr(_panelObjects(42).V(0))
            _xbarParams.PlotSubtitle = CStr(_panelObjects(43).V(0))
            _dataSourceName = ""
            ' Count of non-empty data rows, used as the search limit for every FindLastFilledRow
            ' call until it is recounted further down and finally replaced by the largest last
            ' filled row.
            _footerRowIndex = ProcDataHelpers.GetNonEmptyRowCount()
            _xbarParams.InputType = CInt(_panelObjects(207).V(0))
            _distanceIndex = 0
            _reportTitle = ""
            ' InputType 0 takes data from a response column plus either a subgroup column
            ' (SubgroupType 0) or a fixed subgroup size. Each spec follows one pattern:
            ' ParseSingleIndex gives a provisional column, InitializeFactors resolves the spec
            ' into a factor array and count, and when a factor exists the first one's column,
            ' format and data type replace it and its last filled row is recorded.
            If _xbarParams.InputType = 0 Then
                _xbarParams.RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))
                ReDim _respVarFactors(1)
                ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)
                _respLastRow = 0
                If _respVarCount > 0 Then
                    _xbarParams.RespVar = _respVarFactors(1).Var.VarNo
                    _xbarParams.RespVarFormat = _respVarFactors(1).Var.Format
                    _xbarParams.RespVarDataType = _respVarFactors(1).Var.DataType
                    _respLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.RespVar, _footerRowIndex)
                    ' The response column's label is the provisional report title; for InputType 1
                    ' it is rebuilt later from the stratum factors.
                    _reportTitle = _respVarFactors(1).VarNameLabel
                End If
                _xbarParams.SubgroupType = CInt(_panelObjects(225).V(0))
                If _xbarParams.SubgroupType = 0 Then
                    _xbarParams.SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))
                    ReDim _subgroupVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)
                    _subgroupLastRow = 0
                    If _subgroupVarCount > 0 Then
                        _xbarParams.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                        _xbarParams.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                        _xbarParams.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                        _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.SubgroupVar, _footerRowIndex)
                    End If
                Else
                    _xbarParams.SubgroupSize = CInt(_panelObjects(211).V(0))
                    ' A fixed subgroup size of 1 sets _distanceIndex. Just below, that switches
                    ' the run to InputType 1, and it later makes the column list come from the
                    ' response spec in slot 208 instead of slot 1. Example: InputType 0,
                    ' SubgroupType 1 and SubgroupSize 1 end with InputType 1 and factors read from
                    ' slot 208.
                    If _xbarParams.SubgroupSize = 1 Then
                        _distanceIndex = 1
                    End If
                End If
            End If
            If _distanceIndex = 1 Then
                _xbarParams.InputType = 1
            End If
            _xbarParams.StageType = CInt(_panelObjects(239).V(0))
            _xbarParams.StagesSpecType = CInt(_panelObjects(240).V(0))
            ' StageType 0 means one stage whose rows are chosen by CalcRows.Method. Method 4 reads
            ' a column spec and value from slots 217 and 218, and method 5 reads them from slots
            ' 219 and 220.
            If _xbarParams.StageType = 0 Then
                If _xbarParams.CalcRows.Method = 4 Then
                    _xbarParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                    ReDim _keepOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _xbarParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _xbarParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _xbarParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.KeepRowsCalcOneVar, _footerRowIndex)
                    End If
                    _xbarParams.KeepRowsCalcOneVal = CStr(_panelObjects(218).V(0))
                End If
                If _xbarParams.CalcRows.Method = 5 Then
                    _xbarParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                    ReDim _removeOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _xbarParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _xbarParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _xbarParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.RemoveRowsCalcOneVar, _footerRowIndex)
                    End If
                    _xbarParams.RemoveRowsCalcOneVal = CStr(_panelObjects(220).V(0))
                End If
                ' For InputType 1 only methods 4 and 5 produce a description, and both set
                ' RowKeepMethod to 1; any other method leaves _dataSourceName empty. The text is a
                ' fixed prefix, the column label, a connector that differs between method 4
                ' (946784) and method 5 (946801), and the value formatted with that column's
                ' factor.
                If _xbarParams.InputType = 1 Then
                    Select Case _xbarParams.CalcRows.Method
                        Case 4
                            _xbarParams.CalcRows.RowKeepMethod = 1
                            _dataSourceName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_xbarParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _xbarParams.CalcRows.RowKeepMethod = 1
                            _dataSourceName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_xbarParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                Else
                    ' Methods 0 to 3 build their text from the raw panel strings: method 1 from
                    ' the first and last row slots 5 and 6, and methods 2 and 3 from the count in
                    ' slot 163.
                    Select Case _xbarParams.CalcRows.Method
                        Case 0
                            _dataSourceName = StringTable.ReadString(1018151)
                        Case 1
                            _dataSourceName = StringTable.ReadString(1018190) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                        Case 2
                            _dataSourceName = StringTable.ReadString(1018241) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                        Case 3
                            _dataSourceName = StringTable.ReadString(1018302) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                        Case 4
                            _dataSourceName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_xbarParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _dataSourceName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_xbarParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                End If
            Else
                ' With stages, the row method is replaced: 7 when the stages come from a column
                ' spec (StagesSpecType 0), 6 otherwise. RowKeepMethod from slot 241 adds a column
                ' filter, 1 reading slots 242/243 and 2 reading slots 244/245. Any other value
                ' leaves the generic staged description.
                _xbarParams.CalcRows.RowKeepMethod = CInt(_panelObjects(241).V(0))
                If _xbarParams.StagesSpecType = 0 Then
                    _xbarParams.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    ReDim _stageVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _xbarParams.StageVar = _stageVarFactors(1).Var.VarNo
                        _xbarParams.StageVarFormat = _stageVarFactors(1).Var.Format
                        _xbarParams.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.StageVar, _footerRowIndex)
                    End If
                    _xbarParams.CalcRows.Method = 7
                Else
                    _xbarParams.CalcRows.Method = 6
                End If
                _dataSourceName = StringTable.ReadString(1018361)
                If _xbarParams.CalcRows.RowKeepMethod = 1 Then
                    _xbarParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
                    ReDim _keepMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _xbarParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _xbarParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _xbarParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.KeepRowsCalcMultVar, _footerRowIndex)
                    End If
                    _xbarParams.KeepRowsCalcMultVal = CStr(_panelObjects(243).V(0))
                    _dataSourceName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_xbarParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
                End If
                If _xbarParams.CalcRows.RowKeepMethod = 2 Then
                    _xbarParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
                    ReDim _removeMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _xbarParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _xbarParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _xbarParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.RemoveRowsCalcMultVar, _footerRowIndex)
                    End If
                    _xbarParams.RemoveRowsCalcMultVal = CStr(_panelObjects(245).V(0))
                    _dataSourceName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_xbarParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
                End If
            End If
            _xbarParams.RSpecType = CInt(_panelObjects(233).V(0))
            _xbarParams.RValues = CStr(_panelObjects(234).V(0))
            _xbarParams.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
            _xbarParams.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
            _xbarParams.PrimaryFlag = 1
            _xbarParams.SecondaryFlag = 1
            ' A zero multiplier clears its flag. Example: slot 12 holding 3 and slot 13 holding 0
            ' leave PrimaryFlag 1 and SecondaryFlag 0.
            If _xbarParams.PrimaryMult = 0 Then
                _xbarParams.PrimaryFlag = 0
            End If
            If _xbarParams.SecondaryMult = 0 Then
                _xbarParams.SecondaryFlag = 0
            End If
            _intercept = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))
            _tickLength = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))
            ' Each of slots 33, 34 and 35 is parsed into its paired flag and value field in
            ' _xbarParams.
            ControlChartRules.ParseSpecLimit(_panelObjects(33).V(0), _xbarParams.LowerSpecFlag, _xbarParams.LowerSpec)
            ControlChartRules.ParseSpecLimit(_panelObjects(34).V(0), _xbarParams.UpperSpecFlag, _xbarParams.UpperSpec)
            ControlChartRules.ParseSpecLimit(_panelObjects(35).V(0), _xbarParams.TargetFlag, _xbarParams.Target)
            _stratumCount = CInt(_panelObjects(15).V(0))
            ' Without stages, one fixed mean and one fixed sigma are read. With stages,
            ' ReadPanelRange is called with _footerRowIndex as its row limit and targets
            ' _observedValues and _expectedValues instead.
            If _xbarParams.StageType = 0 Then
                PanelValueReader.ReadPanelCell(36, 37, 38, _xbarParams.FixedMeanInt, _xbarParams.fixedxbar, _panelObjects)
                PanelValueReader.ReadPanelIndexed(_stratumCount, 40, 41, _decimalPlaces, _xbarParams.FixedSigma, _panelObjects)
            Else
                PanelValueReader.ReadPanelRange(1, 36, 37, 38, _xbarParams.FixedMeanInt, _observedValues, _footerRowIndex, _sampleIndex, _panelObjects)
                PanelValueReader.ReadPanelRange(2, _stratumCount, 40, 41, _decimalPlaces, _expectedValues, _footerRowIndex, _iterationCount, _panelObjects)
            End If
            ' These copies keep the first-pass values of FixedMeanInt and _stratumCount, because
            ' both are overwritten before the second pass.
            _maxIterations = _xbarParams.FixedMeanInt
            _stepCount = _stratumCount
            _pageNumber = CInt(SpecialFunctions.ToDouble2(_panelObjects(66).V(0)))
            ' _pageNumber holds a decimal count from slot 66 and sets how many "0" characters end
            ' the label format. Example: 3 gives nine "#" characters, string 260363, then "000". A
            ' value of 0 or less uses string 5922 and no zeros.
            If _pageNumber > 0 Then
                _xbarParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _pageNumber)
            Else
                _xbarParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
            End If
            ' Slot 31 holding zero gives _slopeIndex 0, and any other value gives 1.
            _selectedCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(31).V(0)))
            If _selectedCount = 0 Then
                _slopeIndex = 0
            Else
                _slopeIndex = 1
            End If
            ' These display switches are fixed on whatever the panel holds.
            _xbarParams.ShowMean = 1
            _xbarParams.showtrend = 1
            _xbarParams.showIndData = 1
            _xbarParams.showspecs = 1
            _xbarParams.showzones = 1
            _xbarParams.UseRuns = 1
            _xbarParams.Showruns = 1
            _xbarParams.ShowEwmaXbar = CInt(_panelObjects(51).V(0))
            _xbarParams.ShowMA = CInt(_panelObjects(53).V(0))
            _xbarParams.MaWidth = CInt(SpecialFunctions.ToDouble2(_panelObjects(18).V(0)))
            _xbarParams.ShowEwmaR = CInt(_panelObjects(52).V(0))
            _xbarParams.Ewma = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))
            ChartHelpers.PollForCancel()
            ' The factor is computed only when either EWMA chart is requested. Example: Ewma 0.2
            ' gives 0.2 / 1.8 ≈ 0.111.
            If _xbarParams.ShowEwmaXbar <> 0 Or _xbarParams.ShowEwmaR <> 0 Then
                _xbarParams.EwmaFactor = _xbarParams.Ewma / (2 - _xbarParams.Ewma)
            End If
            _emitSecondNotes = CInt(_panelObjects(48).V(0))
            _emitRowNotes = CInt(_panelObjects(46).V(0))
            _xbarParams.ShowXBARplot = CInt(_panelObjects(49).V(0))
            _xbarParams.ShowHistogram = CInt(_panelObjects(55).V(0))
            _xbarParams.ShowRplot = CInt(_panelObjects(50).V(0))
            _xbarParams.rowvarskip = CInt(SpecialFunctions.ToDouble2(_panelObjects(16).V(0)))
            _xbarParams.showOOClabels = 1
            ' _pageNumber is reused as a counter now that the decimal count has been consumed. The
            ' Double loop steps by 1, storing -3.5, -2.5, … 3.5 in _reportValues(1) to
            ' _reportValues(8).
            _pageNumber = 0
            For _reportTotal = -3.5 To 3.5
                _pageNumber = _pageNumber + 1
                _reportValues(_pageNumber) = _reportTotal
            Next
            ' Both tables fill indices 2 to 25 from the loaded string table, offset by 49 and 74.
            ' Index 2 reads messages 51 and 76, and index 25 reads 74 and 99; indices 0 and 1 are
            ' not written here.
            For _pageNumber = 2 To 25
                _meanFactors(_pageNumber) = SpecialFunctions.ParseDouble(_messages(_pageNumber + 49))
            Next
            For _pageNumber = 2 To 25
                _seriesValues(_pageNumber) = SpecialFunctions.ParseDouble(_messages(_pageNumber + 74))
            Next
            _scatterMaxX = 6.28318530717958
            ListSamples.LoadDefaultSizes(_stratumIndex, 0)
            ' The non-empty rows are recounted before the label and stratum columns are searched.
            _footerRowIndex = ProcDataHelpers.GetNonEmptyRowCount()
            ' The label column's last filled row seeds _printWidth, which the column loop below
            ' raises to the largest last filled row of any column.
            _xbarParams.LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
            ReDim _labelVarFactors(1)
            ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)
            _printWidth = 0
            If _labelVarCount > 0 Then
                _xbarParams.LabelVar = _labelVarFactors(1).Var.VarNo
                _xbarParams.LabelVarFormat = _labelVarFactors(1).Var.Format
                _printWidth = ProcDataHelpers.FindLastFilledRow(_xbarParams.LabelVar, _footerRowIndex)
            End If
            _xbarParams.PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
            ReDim _pointLabelVarFactors(1)
            ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
            _pointLabelLastRow = 0
            If _pointLabelVarCount > 0 Then
                _xbarParams.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
                _xbarParams.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
                _xbarParams.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
                _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.PointLabelVar, _footerRowIndex)
            End If
            ' For InputType 1 the charted columns come from a multi-column spec and NumVars
            ' receives how many it resolved to. A count below 1 ends the run through ErrorExit
            ' with message 37.
            If _xbarParams.InputType = 1 Then
                If _distanceIndex = 1 Then
                    ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _xbarParams.NumVars, _factorsStratum)
                Else
                    ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _xbarParams.NumVars, _factorsStratum)
                End If
                If _xbarParams.NumVars < 1 Then
                    _errorMessage = _messages(37)
                    GoTo ErrorExit
                End If
            End If
            ChartHelpers.PollForCancel()
            _valueCount = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))
            _zeroIndex = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))
            _cursorIndices(1) = 0
            _cursorIndices(2) = 0
            ' Label columns go after the NumVars data columns, LabelVar at NumVars+1 and
            ' PointLabelVar at NumVars+2, and _activeIndex ends on the last one present. Example:
            ' NumVars 3 with both set gives slots 4 and 5 and _activeIndex 5. When both are
            ' present, the point label's sheet info is what stays in _variableInfo for the format
            ' step below.
            If _xbarParams.LabelVar > 0 Then
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _xbarParams.LabelVar, _variableInfo)
                _activeIndex = _xbarParams.NumVars + 1
                _reportRowCount = _activeIndex
                ReDim Preserve _factorsStratum(_activeIndex)
                _factorsStratum(_activeIndex) = _labelVarFactors(1)
            Else
                _activeIndex = _xbarParams.NumVars
            End If
            If _xbarParams.PointLabelVar > 0 Then
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _xbarParams.PointLabelVar, _variableInfo)
                _activeIndex = _xbarParams.NumVars + 2
                _reportColumnCount = _activeIndex
                ReDim Preserve _factorsStratum(_activeIndex)
                _factorsStratum(_activeIndex) = _pointLabelVarFactors(1)
            End If
            ' Slot 0 of the name array holds a fixed caption from message 3 with an empty value;
            ' slots 1 to _activeIndex follow _factorsStratum.
            ReDim _labelNames(_activeIndex)
            ReDim _labelValues(_activeIndex)
            _labelNames(0) = _messages(3)
            _labelValues(0) = ""
            ReDim _valueEntries(_activeIndex)
            _tableRowCount = 0
            _categoryCount = 0
            ' Per column the loop records its display name and variable, keeps the largest column
            ' number in _tableRowCount, and keeps the largest last filled row in _printWidth.
            For _pageNumber = 1 To _activeIndex
                _labelNames(_pageNumber) = ProcDataHelpers.GetVarDisplayName(_factorsStratum(_pageNumber), _stratumIndex, 0)
                _valueEntries(_pageNumber) = _factorsStratum(_pageNumber).Var
                If _tableRowCount < _factorsStratum(_pageNumber).Var.VarNo Then
                    _tableRowCount = _factorsStratum(_pageNumber).Var.VarNo
                End If
                ' _categoryCount becomes 1 when two neighbouring data columns are more than one
                ' column apart, and the NumVars bound keeps label columns out of the test.
                ' Example: columns 2, 3, 4 leave it 0, while columns 2 and 5 set it to 1.
                If _pageNumber <= _xbarParams.NumVars And _pageNumber > 1 Then
                    If Math.Abs(_factorsStratum(_pageNumber).Var.VarNo - _factorsStratum(_pageNumber - 1).Var.VarNo) > 1 Then
                        _categoryCount = 1
                    End If
                End If
                _printCopies = ProcDataHelpers.FindLastFilledRow(_factorsStratum(_pageNumber).Var.VarNo, _footerRowIndex)
                If _printCopies > _printWidth Then
                    _printWidth = _printCopies
                End If
                ChartHelpers.PollForCancel()
            Next
            ' For InputType 0 the row extent comes from the subgroup column or, with a fixed size,
            ' from the response column, replacing the loop's result.
            If _xbarParams.InputType = 0 Then
                If _xbarParams.SubgroupType = 0 Then
                    _printWidth = ProcDataHelpers.FindLastFilledRow(_xbarParams.SubgroupVar, _footerRowIndex)
                Else
                    _printWidth = ProcDataHelpers.FindLastFilledRow(_xbarParams.RespVar, _footerRowIndex)
                End If
            End If
            ' The extent becomes the run's row count and feeds NumRows and RowStop below.
            _footerRowIndex = _printWidth
            If _xbarParams.NumVars = 1 Then
                _categoryCount = 1
            End If
            ' For InputType 1 the title lists every data column name with a separator when the
            ' columns are scattered or single. Otherwise it joins the first and last names with a
            ' connector: columns 2, 3, 4 give first-to-last, and columns 2, 5 are listed in full.
            ' Setting _categoryCount to 1 for NumVars 1 makes a single column titled by its own
            ' name.
            If _xbarParams.InputType = 1 Then
                If _categoryCount = 1 Then
                    _reportTitle = ""
                    For _pageNumber = 1 To _xbarParams.NumVars
                        _reportTitle &= _factorsStratum(_pageNumber).VarNameLabel
                        If _pageNumber < _xbarParams.NumVars Then
                            _reportTitle &= StringTable.ReadString(37484)
                        End If
                    Next
                Else
                    _reportTitle = _factorsStratum(1).VarNameLabel & StringTable.ReadString(1753) & _factorsStratum(_xbarParams.NumVars).VarNameLabel
                End If
            End If
            ' The last slot holds a label column whenever one is present. It is marked as text and
            ' takes the sheet format when that format is non-empty.
            If _xbarParams.LabelVar > 0 Or _xbarParams.PointLabelVar > 0 Then
                _valueEntries(_activeIndex).InternalType = ZENDEZO.Enums._InternalType.Text
                If Len(_variableInfo.Format) > 0 Then
                    _valueEntries(_activeIndex).Format = _variableInfo.Format
                    _valueEntries(_activeIndex).formatflag = 1
                End If
            End If
            _xbarParams.NumRows = _footerRowIndex
            _xbarParams.RowStart = 1
            _xbarParams.RowStop = _xbarParams.NumRows
            ' Slot 45 holding 1 gives ValuePrecision 0, and any other value gives 2.
            ValuePrecision = CInt(_panelObjects(45).V(0))
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If
            ' The order is document reset, report setup and titles, then the first chart pass with
            ' _degreesOfFreedom 1. After each chart step a non-empty _errorMessage ends the run
            ' through ErrorExit.
            AutoReportModule.ResetDocumentState(_heSettings)
            InitializeReport()
            SetReportTitles()
            _degreesOfFreedom = 1
            BuildChart()
            If Len(_errorMessage) > 0 Then
                GoTo ErrorExit
            End If
            PlotRangeRows()
            If Len(_errorMessage) > 0 Then
                GoTo ErrorExit
            End If
            FillReportNotes()
            ' Second pass: the row selection is reloaded by the same logic from other slots: 8, 9,
            ' 10 and 164, then 221 to 224 and 246 to 250. The stage column still comes from slot
            ' 227. Clearing _dataSourceName first leaves it empty for methods that build no text.
            _dataSourceName = ""
            _xbarParams.CalcRows.Method = CInt(_panelObjects(8).V(0))
            _xbarParams.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(9).V(0)))
            _xbarParams.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
            _xbarParams.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(164).V(0)))
            _xbarParams.ChartRows.Method = CInt(_panelObjects(8).V(0))
            _xbarParams.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(9).V(0)))
            _xbarParams.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
            _xbarParams.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(164).V(0)))
            If _xbarParams.StageType = 0 Then
                If _xbarParams.CalcRows.Method = 4 Then
                    _xbarParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
                    ReDim _keepOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _xbarParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _xbarParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _xbarParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.KeepRowsCalcOneVar, _footerRowIndex)
                    End If
                    _xbarParams.KeepRowsCalcOneVal = CStr(_panelObjects(222).V(0))
                End If
                If _xbarParams.CalcRows.Method = 5 Then
                    _xbarParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
                    ReDim _removeOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _xbarParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _xbarParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _xbarParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.RemoveRowsCalcOneVar, _footerRowIndex)
                    End If
                    _xbarParams.RemoveRowsCalcOneVal = CStr(_panelObjects(224).V(0))
                End If
                If _xbarParams.InputType = 1 Then
                    Select Case _xbarParams.CalcRows.Method
                        Case 4
                            _xbarParams.CalcRows.RowKeepMethod = 1
                            _dataSourceName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_xbarParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _xbarParams.CalcRows.RowKeepMethod = 1
                            _dataSourceName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_xbarParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                Else
                    Select Case _xbarParams.CalcRows.Method
                        Case 0
                            _dataSourceName = StringTable.ReadString(1018151)
                        Case 1
                            _dataSourceName = StringTable.ReadString(1018190) & _panelObjects(9).V(0) & StringTable.ReadString(946523) & _panelObjects(10).V(0)
                        Case 2
                            _dataSourceName = StringTable.ReadString(1018241) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                        Case 3
                            _dataSourceName = StringTable.ReadString(1018302) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                        Case 4
                            _dataSourceName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_xbarParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _dataSourceName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_xbarParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select
                End If
            Else
                _xbarParams.CalcRows.RowKeepMethod = CInt(_panelObjects(246).V(0))
                If _xbarParams.StagesSpecType = 0 Then
                    _xbarParams.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    ReDim _stageVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _xbarParams.StageVar = _stageVarFactors(1).Var.VarNo
                        _xbarParams.StageVarFormat = _stageVarFactors(1).Var.Format
                        _xbarParams.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.StageVar, _footerRowIndex)
                    End If
                    _xbarParams.CalcRows.Method = 7
                Else
                    _xbarParams.CalcRows.Method = 6
                End If
                _dataSourceName = StringTable.ReadString(1018361)
                If _xbarParams.CalcRows.RowKeepMethod = 1 Then
                    _xbarParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
                    ReDim _keepMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _xbarParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _xbarParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _xbarParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.KeepRowsCalcMultVar, _footerRowIndex)
                    End If
                    _xbarParams.KeepRowsCalcMultVal = CStr(_panelObjects(248).V(0))
                    _dataSourceName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_xbarParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
                End If
                If _xbarParams.CalcRows.RowKeepMethod = 2 Then
                    _xbarParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
                    ReDim _removeMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _xbarParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _xbarParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _xbarParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParams.RemoveRowsCalcMultVar, _footerRowIndex)
                    End If
                    _xbarParams.RemoveRowsCalcMultVal = CStr(_panelObjects(250).V(0))
                    _dataSourceName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_xbarParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
                End If
            End If
            ' Fixed second-pass values overwrite the panel-derived FixedMeanInt, _decimalPlaces
            ' and _stratumCount and set _degreesOfFreedom to 2; PlotRangeRows is not called on
            ' this pass.
            _xbarParams.FixedMeanInt = 1
            _decimalPlaces = 1
            _stratumCount = 3
            _degreesOfFreedom = 2
            BuildChart()
            If Len(_errorMessage) > 0 Then
                GoTo ErrorExit
            End If
            FillReportNotes()
            ' The header and settings report are written only after both passes finish without a
            ' message.
            ProcDataHelpers.WriteReportHeader(_panel, _heSettings, "")
            _panel.BuildProcSettingsReport(1, _heSettings)
' Normal completion and the error handler both end here, restoring the output view and the cursor.
ExitRoutine:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' A runtime error after the On Error statement shows a generic message and resumes at ExitRoutine,
' so the output view is still restored.
ErrorHandler:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume ExitRoutine
' Checks that set _errorMessage jump here. This path resets the cursor and shows the message, then
' reaches End Sub without passing through ExitRoutine.
ErrorExit:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_errorMessage)
        End Sub

    End Class
End Namespace
