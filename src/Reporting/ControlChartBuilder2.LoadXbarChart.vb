' Builds an Xbar control-chart report from a panel of control values, in two passes that share one
' set of fields. It first reads chart options, row-selection rules, stage settings and the data,
' label and point-label variables from the panel objects into _parameters and related fields. It
' then sizes the label arrays and works out how many rows hold data. The first pass sets
' _chartMode to 1, then builds and renders the charts. The second pass re-reads the row-selection
' controls from a different set of panel indexes, fixes the mean and copy settings, sets
' _chartMode to 2, then builds, plots and renders again before writing the report header and
' settings report. Each of the three exit labels returns the cursor to its default.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder2

    ''' <summary>
    ''' Runs the whole report for one panel: iPanel selects the caption table, iObj supplies the
    ''' control values read by fixed index, and iPF is the form used for output at the end.
    ''' </summary>
    Friend Sub LoadXbarChart(ByRef iPanel As Integer, ByRef iObj() As Reporting2.PanelObjType, ByRef iPF As ZENDEZO.PanelFrm)

        ' The panel objects and form are kept in fields because the later build and render calls
        ' take no arguments, and the output calls at the end read Panel.
        _panelObjects = iObj
        Panel = iPF

        ' Symbol, ruler and Xbar defaults are set before any control is read, so values the panel
        ' does not supply keep these defaults; the reads below overwrite the rest.
        PlotRenderer.InitializeSymbols(_scatterInput)
        AutoReportModule.InitRuler(_heatType.TitleRuler)
        XbarChartFunctions.InitializeXbarParams(_parameters)

        ' ReDim with an upper bound of 6 gives seven elements, indexes 0 to 6.
        ReDim _cellValues(6)

        PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)

        ' The wait cursor is set back to the default at PanelExit, PanelError and ErrorExit, so
        ' each way out of the method restores it.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        ' Header names get indexes 0 to 2 and footer names get 0 to 1.
        ReDim _headerNames(2)
        ReDim _footerNames(1)

        ' From here on, any run-time error jumps to PanelError, which shows the error and resumes
        ' at PanelExit so the output view is still restored.
        On Error GoTo PanelError

        _reportPage = 1
        _comment = ""

        ' The caption table loaded for this panel is read later for the no-variables error text,
        ' the label heading and the two factor tables.
        StringTables2.LoadStringTable(iPanel, _captions)

        With _parameters
            ' get control values
            .RangeChart = _panelObjects(14).V(0)
            .showCusum = _panelObjects(54).V(0)
            .CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))
            .CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))

            .CalcRows.rowList = _panelObjects(166).V(0)
            .CuSumRestart = SpecialFunctions.ToDouble2(_panelObjects(123).V(0))
            .CuSumStart = SpecialFunctions.ToDouble2(_panelObjects(251).V(0))

            .ShowLowerLimit = _panelObjects(165).V(0)

            .shownormal = _panelObjects(125).V(0)
            .normalcount = SpecialFunctions.ToDouble2(_panelObjects(126).V(0))
            .showHistoSpecs = _panelObjects(203).V(0)

            ' CalcRows and ChartRows start from the same four controls, 4, 5, 6 and 163, for the
            ' first pass; the second pass refills both from controls 8, 9, 10 and 164.
            .CalcRows.Method = _panelObjects(4).V(0)
            .CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
            .CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            .CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

            .ChartRows.Method = _panelObjects(4).V(0)
            .ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
            .ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            .ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

            .ReportSubTitle = _panelObjects(42).V(0)
            .PlotSubtitle = _panelObjects(43).V(0)

        End With
        ' _designCode stays empty unless a row-selection rule below sets its descriptive text; for
        ' input type 1 with methods 0 to 3 it is left empty.
        _designCode = ""

        ' This first row count bounds the last-filled-row searches below. It is taken again after
        ' the default sizes load, and finally replaced by the largest last filled row found.
        _slabCount = ProcDataHelpers.GetNonEmptyRowCount()
        _parameters.InputType = _panelObjects(207).V(0)

        _notesText = ""

        ' Input type 0 charts one response variable, grouped either by a subgroup variable or by a
        ' fixed subgroup size; input type 1 instead takes a list of variables from control 1
        ' further down.
        If (_parameters.InputType = 0) Then
            With _parameters
                ' ParseSingleIndex gives a first variable index from the text. InitializeFactors
                ' then resolves the same text into factors and a count, and only a count above
                ' zero replaces that index with the resolved variable number, format and data
                ' type.
                .RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))  'variable values
            End With
            ' Sizing to 1 makes element 1 exist before InitializeFactors fills it; element 1 is
            ' the only one read afterward.
            ReDim _respVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)
            _respLastRow = 0  'index for rows with data
            ' When the variable does not resolve, RespVar keeps the index parsed at 74 and
            ' _respLastRow stays 0.
            If _respVarCount > 0 Then  'var is ok
                'update info for summay tabel and the spread (including analysis vars)
                _parameters.RespVar = _respVarFactors(1).Var.VarNo
                _parameters.RespVarFormat = _respVarFactors(1).Var.Format
                _parameters.RespVarDataType = _respVarFactors(1).Var.DataType
                _respLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _slabCount)
                ' For input type 0, _notesText holds the response variable's label; input type 1
                ' builds it from the variable list further down.
                _notesText = _respVarFactors(1).VarNameLabel
            End If

            ' Subgroup type 0 takes subgroups from the variable in control 209; any other value
            ' reads a fixed subgroup size from control 211.
            _parameters.SubgroupType = _panelObjects(225).V(0)
            If (_parameters.SubgroupType = 0) Then
                'optional subgroup variable
                With _parameters
                    .SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))  'variable values
                End With
                ReDim _subgroupVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)
                _subgroupLastRow = 0  'index for rows with data
                If (_subgroupVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                    _parameters.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                    _parameters.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                    _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _slabCount)
                End If
            Else
                'fixed subgroup size
                _parameters.SubgroupSize = _panelObjects(211).V(0)
            End If
        End If
        ' Stage type 0 is the unstaged path, which honours row methods 4 and 5; any other value
        ' takes the staged branch, where the row method is replaced by 6 or 7.
        _parameters.StageType = _panelObjects(239).V(0)
        _parameters.StagesSpecType = _panelObjects(240).V(0)

        If (_parameters.StageType = 0) Then
            'unstaged process
            If (_parameters.CalcRows.Method = 4) Then
                With _parameters
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                End With
                ReDim _keepOneVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0  'index for rows with data
                If _keepOneVarCount > 0 Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _slabCount)
                End If
                _parameters.KeepRowsCalcOneVal = _panelObjects(218).V(0)  'check for only one val
            End If

            ' Methods 4 and 5 exclude each other, so only one of _keepOneVarFactors and
            ' _removeOneVarFactors is filled in a pass.
            If (_parameters.CalcRows.Method = 5) Then
                'exclude row by 1 var=val
                With _parameters
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))  'variable values
                End With
                ReDim _removeOneVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0  'index for rows with data
                If _removeOneVarCount > 0 Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _slabCount)
                End If
                _parameters.RemoveRowsCalcOneVal = _panelObjects(220).V(0)  'check for only one val
            End If

            ' With input type 1, methods 0 to 3 leave _designCode empty and the row keep method
            ' unchanged. Methods 4 and 5 both set RowKeepMethod to 1 and describe the rule as
            ' string-table pieces, the variable label and the formatted value.
            If (_parameters.InputType = 1) Then
                Select Case _parameters.CalcRows.Method
                    Case 0
                    Case 1
                    Case 2
                    Case 3
                    Case 4
                        _parameters.CalcRows.RowKeepMethod = 1
                        ' _keepOneVarFactors(1) is read under the same Method = 4 test that filled
                        ' it at 119.
                        _designCode = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))

                    Case 5
                        ' Method 5 reads element 1 of _removeOneVarFactors, which is filled under
                        ' the same Method = 5 test above.
                        _parameters.CalcRows.RowKeepMethod = 1
                        _designCode = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))

                End Select
            Else
                ' For input type 0, each of methods 0 to 5 gets a description. Methods 1 to 3
                ' splice in the raw control text: with 5 and 40 in controls 5 and 6, method 1
                ' reads as a piece, "5", another piece and "40".
                Select Case _parameters.CalcRows.Method
                    Case 0
                        _designCode = StringTable.ReadString(1018151)
                    Case 1
                        _designCode = StringTable.ReadString(1018190) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                    Case 2
                        _designCode = StringTable.ReadString(1018241) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                    Case 3
                        _designCode = StringTable.ReadString(1018302) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                    Case 4
                        _designCode = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))

                    Case 5
                        _designCode = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                End Select
            End If

        Else
            'add-on code for stages
            _parameters.CalcRows.RowKeepMethod = _panelObjects(241).V(0)
            ' In the staged branch the row keep method comes from control 241, and the row method
            ' read earlier is replaced: 7 when stages come from a variable (spec type 0), 6 when
            ' they come from row numbers.
            If (_parameters.StagesSpecType = 0) Then
                'obtain path table specs from variable
                With _parameters
                    .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))  'variable values
                End With
                ReDim _stageVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                _stageLastRow = 0  'index for rows with data
                If (_stageVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.StageVar = _stageVarFactors(1).Var.VarNo
                    _parameters.StageVarFormat = _stageVarFactors(1).Var.Format
                    _parameters.StageVarDataType = _stageVarFactors(1).Var.DataType
                    _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _slabCount)
                End If
                _parameters.CalcRows.Method = 7
            Else
                'row numbers specifying stage code
                _parameters.CalcRows.Method = 6
            End If
            ' This stage description is kept only when the row keep method is neither 1 nor 2;
            ' those two values overwrite it with the keep or remove rule.
            _designCode = StringTable.ReadString(1018361)

            ' Keep method 1 takes its variable and value from controls 242 and 243, and keep
            ' method 2 from controls 244 and 245; since the method holds one value, at most one of
            ' the two blocks runs.
            If (_parameters.CalcRows.RowKeepMethod = 1) Then
                With _parameters
                    .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
                End With
                ReDim _keepMultVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                _keepMultLastRow = 0  'index for rows with data
                If _keepMultVarCount > 0 Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                    _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _slabCount)
                End If

                _parameters.KeepRowsCalcMultVal = _panelObjects(243).V(0)  'check for only range val

                ' Element 1 is read here even when the variable did not resolve, which relies on
                ' the ReDim above having created it.
                _designCode = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcMultVal, _keepMultVarFactors(1))

            End If

            If (_parameters.CalcRows.RowKeepMethod = 2) Then
                With _parameters
                    .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
                End With
                ReDim _removeMultVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                _removeMultLastRow = 0  'index for rows with data
                If (_removeMultVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                    _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _slabCount)
                End If

                _parameters.RemoveRowsCalcMultVal = _panelObjects(245).V(0)  'check for only range val

                _designCode = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1))

            End If
        End If

        ' R specs, R values and the two limit multipliers are read for staged and unstaged
        ' processes alike.
        _parameters.RSpecType = _panelObjects(233).V(0)
        _parameters.RValues = (_panelObjects(234).V(0))
        _parameters.PrimaryMult = (SpecialFunctions.ToDouble2(_panelObjects(12).V(0)))
        _parameters.SecondaryMult = (SpecialFunctions.ToDouble2(_panelObjects(13).V(0)))
        ' finished reading control values -------------------------------------

        _parameters.PrimaryFlag = 1
        _parameters.SecondaryFlag = 1
        ' A multiplier of 0 turns its limit flag off; any other value, such as 3, leaves the flag
        ' at 1.
        If (_parameters.PrimaryMult = 0) Then _parameters.PrimaryFlag = 0
        If (_parameters.SecondaryMult = 0) Then _parameters.SecondaryFlag = 0

        'get user entered limits
        _mainCoefficient = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))
        _marginRight = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))

        ' Each spec limit text is split into a flag and a value; lower spec, upper spec and target
        ' come from controls 33, 34 and 35.
        ControlChartRules.ParseSpecLimit(_panelObjects(33).V(0), _parameters.LowerSpecFlag, _parameters.LowerSpec)
        ControlChartRules.ParseSpecLimit(_panelObjects(34).V(0), _parameters.UpperSpecFlag, _parameters.UpperSpec)
        ControlChartRules.ParseSpecLimit(_panelObjects(35).V(0), _parameters.TargetFlag, _parameters.Target)

        'number of samples
        _chartMode2 = _panelObjects(15).V(0)
        ' Unstaged charts read one fixed mean and one fixed sigma. Staged charts read ranges into
        ' _spanLengths and _nodeCoordinates, bounded by _slabCount, with their counts returned in
        ' _elementCount and _nodeCount.
        If (_parameters.StageType = 0) Then
            'unstaged
            Call PanelValueReader.ReadPanelCell(36, 37, 38, _parameters.FixedMeanInt, _parameters.fixedxbar, _panelObjects)
            Call PanelValueReader.ReadPanelIndexed(_chartMode2, 40, 41, _printCopies, _parameters.FixedSigma, _panelObjects)
        Else
            Call PanelValueReader.ReadPanelRange(1, 36, 37, 38, _parameters.FixedMeanInt, _spanLengths, _slabCount, _elementCount, _panelObjects)
            Call PanelValueReader.ReadPanelRange(2, _chartMode2, 40, 41, _printCopies, _nodeCoordinates, _slabCount, _nodeCount, _panelObjects)
        End If
        ' These copies are taken because the second pass overwrites FixedMeanInt and _chartMode2
        ' before it builds again.
        _jointCount = _parameters.FixedMeanInt
        _memberCount = _chartMode2

        _pageNumber = SpecialFunctions.ToDouble2(_panelObjects(66).V(0))
        ' A positive count from control 66 appends that many zeros after the fixed part, so 2
        ' gives nine '#' characters, a string-table piece and "00". Zero or less uses a different
        ' fixed piece with no zeros.
        If (_pageNumber > 0) Then
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _pageNumber)
        Else
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
        End If

        _minRank = SpecialFunctions.ToDouble2(_panelObjects(31).V(0))
        ' Control 31 only switches _responseCount between 0 and 1; any nonzero value gives 1.
        If (_minRank = 0) Then
            _responseCount = 0
        Else
            _responseCount = 1
        End If
        ' get values from panel ---------------------------------------------

        _parameters.ShowMean = 1
        _parameters.showtrend = 1  'use grid lines for points in Xbar chart
        _parameters.showIndData = 1  'shows the raw data in the Xbar chart
        _parameters.showspecs = 1  'shows spec limits (if the are given) in the TxBar chart
        _parameters.showzones = 1   'shows C zones on the Xbar plot
        _parameters.UseRuns = 1      'use runs rules R1 - R4 on the Xbar chart
        _parameters.Showruns = 1

        _parameters.ShowEwmaXbar = (_panelObjects(51).V(0))
        _parameters.ShowMA = (_panelObjects(53).V(0))
        _parameters.MaWidth = SpecialFunctions.ToDouble2(_panelObjects(18).V(0))

        _parameters.ShowEwmaR = (_panelObjects(52).V(0))

        _parameters.Ewma = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))

        ChartHelpers.PollForCancel()
        ' The EWMA factor is recomputed only when either EWMA chart is shown; otherwise it keeps
        ' its earlier value. A lambda of 0.2 gives 0.2 / 1.8, about 0.111.
        If (_parameters.ShowEwmaXbar <> 0) Or (_parameters.ShowEwmaR <> 0) Then
            ' Find EwmaFactor(lambda) = (lambda)/(2 - Lambda)
            _parameters.EwmaFactor = _parameters.Ewma / (2 - _parameters.Ewma)
        End If

        _columnOffset = _panelObjects(48).V(0)
        _lineIndex = _panelObjects(46).V(0)

        _parameters.ShowXBARplot = _panelObjects(49).V(0)
        _parameters.ShowHistogram = _panelObjects(55).V(0)
        _parameters.ShowRplot = _panelObjects(50).V(0)
        _parameters.rowvarskip = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))

        _parameters.showOOClabels = 1 ' default setting for showing the labels on out-of-control points on charts
        _pageNumber = 0  'set the initial X axis positions for the out-of-control labels and the red points
        ' The loop writes _targetValues(1) to _targetValues(8) as -3.5, -2.5 and so on up to 3.5.
        ' After the eighth value the threshold reaches 4.5, the loop stops, and _pageNumber is
        ' left at 8.
        _threshold = -3.5
        Do
            _pageNumber += 1
            _targetValues(_pageNumber) = _threshold
            _threshold += 1.0
        Loop Until (_threshold > 3.5)

        ' Both factor tables are filled for indexes 2 to 25 from the caption table: _countFactors
        ' from captions 51 to 74 and _varianceFactors from captions 76 to 99, so index 2 reads
        ' captions 51 and 76.
        For _pageNumber = 2 To 25
            _countFactors(_pageNumber) = SpecialFunctions.ParseDouble(_captions(_pageNumber + 49))
        Next _pageNumber
        For _pageNumber = 2 To 25
            _varianceFactors(_pageNumber) = SpecialFunctions.ParseDouble(_captions(_pageNumber + 74))
        Next _pageNumber

        ' This is 2π to fourteen decimal places.
        _sigmaY = 6.28318530717958
        ' end of get values from panel -------------------------------------------------

        Call ListSamples.LoadDefaultSizes(_segmentCount, 0)
        ' The row count is taken again after the default sizes load; it bounds the variable
        ' searches below until it is replaced by _printWidth.
        _slabCount = ProcDataHelpers.GetNonEmptyRowCount()

        'get the Levels variable
        With _parameters
            .LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
        End With
        ReDim _labelVarFactors(1)
        Call ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)
        ' _printWidth starts at the label variable's last filled row, or 0 without one, and grows
        ' below to the largest last filled row found.
        _printWidth = 0
        If (_labelVarCount > 0) Then
            _parameters.LabelVar = _labelVarFactors(1).Var.VarNo
            _parameters.LabelVarFormat = _labelVarFactors(1).Var.Format
            _printWidth = ProcDataHelpers.FindLastFilledRow(_parameters.LabelVar, _slabCount)
        End If

        'get the (point) Labels variable
        With _parameters
            .PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
        End With
        ReDim _pointLabelVarFactors(1)
        Call ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
        _pointLabelLastRow = 0
        If (_pointLabelVarCount > 0) Then
            _parameters.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
            _parameters.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
            _parameters.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
            _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.PointLabelVar, _slabCount)
        End If

        ' Input type 1 needs at least one variable in control 1. With none, the caption-37 message
        ' is shown through ErrorExit and nothing is built.
        If (_parameters.InputType = 1) Then
            Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _parameters.NumVars, _secondaryLoadFactors)
            If (_parameters.NumVars < 1) Then
                ErrorMessage = _captions(37)
                GoTo ErrorExit
            End If
        End If

        ChartHelpers.PollForCancel()
        _axisCount = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))
        _sectionType = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))
        _rankIndexes(1) = 0
        _rankIndexes(2) = 0

        ' The label variable, if any, is appended to _secondaryLoadFactors at NumVars + 1 and the
        ' point label variable at NumVars + 2, and _labelIndex ends at the last slot used. With 3
        ' variables and both labels it ends at 5; with neither it stays at 3.
        If (_parameters.LabelVar > 0) Then
            'get label width
            Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.LabelVar, _varInfo)
            _labelIndex = _parameters.NumVars + 1
            _orderLimit = _labelIndex

            ReDim Preserve _secondaryLoadFactors(_labelIndex)
            _secondaryLoadFactors(_labelIndex) = _labelVarFactors(1)
        Else
            _labelIndex = _parameters.NumVars
        End If
        If (_parameters.PointLabelVar > 0) Then
            'get Point label width
            Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.PointLabelVar, _varInfo)
            _labelIndex = _parameters.NumVars + 2
            _lastIndex = _labelIndex
            ReDim Preserve _secondaryLoadFactors(_labelIndex)
            _secondaryLoadFactors(_labelIndex) = _pointLabelVarFactors(1)
        End If

        ' These arrays cover indexes 0 to _labelIndex. Index 0 carries caption 3 as a heading with
        ' an empty tag, and the loop fills 1 to _labelIndex.
        ReDim _labelTexts(_labelIndex)
        ReDim _tagNames(_labelIndex)
        _labelTexts(0) = _captions(3)
        _tagNames(0) = ""

        ReDim _valueTypes(_labelIndex)
        ' _supportCount ends as the largest variable number in the list. _sectionCount becomes 1
        ' when any two neighbouring data variables differ by more than 1: numbers 3, 4, 5 leave it
        ' 0, while 3, 4, 7 set it to 1.
        _supportCount = 0
        _sectionCount = 0  'used to indicate var num are sequential (at least before making the rvar the active vae)
        For _pageNumber = 1 To _labelIndex
            _labelTexts(_pageNumber) = ProcDataHelpers.GetVarDisplayName(_secondaryLoadFactors(_pageNumber), _segmentCount, 0)
            _valueTypes(_pageNumber) = _secondaryLoadFactors(_pageNumber).Var
            ' flag to indicate sequential or not
            If (_supportCount < _secondaryLoadFactors(_pageNumber).Var.VarNo) Then _supportCount = _secondaryLoadFactors(_pageNumber).Var.VarNo
            ' Only data variables are compared, so the label slots at NumVars + 1 and NumVars + 2
            ' never change the sequential flag.
            If (_pageNumber <= _parameters.NumVars) And (_pageNumber > 1) Then
                If (Math.Abs(_secondaryLoadFactors(_pageNumber).Var.VarNo - _secondaryLoadFactors(_pageNumber - 1).Var.VarNo) > 1) Then _sectionCount = 1
            End If

            ' _printWidth grows to the largest last filled row over every entry in the list, label
            ' slots included.
            _liveLoadCount = ProcDataHelpers.FindLastFilledRow(_secondaryLoadFactors(_pageNumber).Var.VarNo, _slabCount)
            If (_liveLoadCount > _printWidth) Then _printWidth = _liveLoadCount
            ChartHelpers.PollForCancel()    'stop check (Thread.Sleep(0), pass control to windows)
        Next _pageNumber

        ' For input type 0 the width is replaced: it comes from the subgroup variable when
        ' subgroups come from a variable, otherwise from the response variable.
        If (_parameters.InputType = 0) Then
            If (_parameters.SubgroupType = 0) Then
                _printWidth = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _slabCount)
            Else
                _printWidth = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _slabCount)
            End If
        End If

        ' From here the chart's row count is this width, which becomes NumRows below.
        _slabCount = _printWidth

        ' A single variable is treated as non-sequential, so its name is written alone rather than
        ' as a first-to-last range.
        If (_parameters.NumVars = 1) Then
            _sectionCount = 1
        End If

        If (_parameters.InputType = 1) Then
            ' Non-sequential variables list every name joined by a separator. Sequential ones give
            ' only the first and last names with a different separator between, so variables 3, 4,
            ' 5 print as the names of 3 and 5.
            If (_sectionCount = 1) Then
                ' construct the variable label string
                For _pageNumber = 1 To _parameters.NumVars
                    _notesText = _notesText + _secondaryLoadFactors(_pageNumber).VarNameLabel
                    If (_pageNumber < _parameters.NumVars) Then _notesText = _notesText + StringTable.ReadString(37484)
                Next _pageNumber
            Else
                ' construct the variable label string using a separator between the 1st and last vars
                _notesText = _secondaryLoadFactors(1).VarNameLabel + StringTable.ReadString(1753) + _secondaryLoadFactors(_parameters.NumVars).VarNameLabel
            End If
        End If

        ' The last slot, whichever label it holds, is set to text type. It takes the format from
        ' the last variable info read, when that format is not empty.
        If (_parameters.LabelVar > 0) Or (_parameters.PointLabelVar > 0) Then
            'if using the labels variable or the point labels varable then set the level font to center orientation
            _valueTypes(_labelIndex).InternalType = ZENDEZO.Enums._InternalType.Text
            If (Len(_varInfo.Format) > 0) Then
                'use the labels variable format, if given
                _valueTypes(_labelIndex).Format = _varInfo.Format
                _valueTypes(_labelIndex).formatflag = 1
            End If
        End If

        ' Rows 1 to NumRows are set as defaults here, before the first build.
        _parameters.NumRows = _slabCount
        _parameters.RowStart = 1   'be sure these are deafault values before vaidatiing the panel
        _parameters.RowStop = _parameters.NumRows

        _decimalPlaces = _panelObjects(45).V(0)
        ' Control 45 set to 1 gives 0 decimal places; any other value gives 2.
        If (_decimalPlaces = 1) Then
            _decimalPlaces = 0
        Else
            _decimalPlaces = 2
        End If

        ' The first pass runs in this order: reset the document state, set up the report and
        ' titles, build with _chartMode 1, stop if a message was set, then render.
        Call AutoReportModule.ResetDocumentState(_heatType)

        InitializeReport()

        SetReportTitles()

        _chartMode = 1
        BuildChartData()

        ' A non-empty ErrorMessage after the build sends control to ErrorExit, which skips
        ' rendering and output.
        If Len(ErrorMessage) > 0 Then GoTo ErrorExit
        RenderCharts()

        ' The second pass clears the description and re-reads the row rules from a second set of
        ' controls: 8, 9, 10 and 164 instead of 4, 5, 6 and 163, and 221 to 224 and 246 to 250 for
        ' the keep and remove rules. The stage variable in control 227 is the same as in the first
        ' pass.
        _designCode = ""

        _parameters.CalcRows.Method = _panelObjects(8).V(0)
        _parameters.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
        _parameters.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
        _parameters.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))

        _parameters.ChartRows.Method = _panelObjects(8).V(0)
        _parameters.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
        _parameters.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
        _parameters.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))

        If (_parameters.StageType = 0) Then
            If (_parameters.CalcRows.Method = 4) Then
                With _parameters
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
                End With
                ReDim _keepOneVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0  'index for rows with data
                If _keepOneVarCount > 0 Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _slabCount)
                End If
                _parameters.KeepRowsCalcOneVal = _panelObjects(222).V(0)  'check for only one val
            End If

            If (_parameters.CalcRows.Method = 5) Then
                With _parameters
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
                End With
                ReDim _removeOneVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0  'index for rows with data
                If (_removeOneVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _slabCount)
                End If
                _parameters.RemoveRowsCalcOneVal = _panelObjects(224).V(0)  'check for only one val
            End If

            If (_parameters.InputType = 1) Then
                Select Case _parameters.CalcRows.Method
                    Case 0
                    Case 1
                    Case 2
                    Case 3
                    Case 4
                        _parameters.CalcRows.RowKeepMethod = 1
                        _designCode = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))

                    Case 5
                        _parameters.CalcRows.RowKeepMethod = 1
                        _designCode = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))

                End Select
            Else
                Select Case _parameters.CalcRows.Method
                    Case 0
                        _designCode = StringTable.ReadString(1018151)
                    Case 1
                        ' Method 1 here splices in controls 9 and 10, the second pass's first and
                        ' last rows.
                        _designCode = StringTable.ReadString(1018190) & _panelObjects(9).V(0) & StringTable.ReadString(946523) & _panelObjects(10).V(0)
                    Case 2
                        _designCode = StringTable.ReadString(1018241) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                    Case 3
                        _designCode = StringTable.ReadString(1018302) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                    Case 4
                        _designCode = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))

                    Case 5
                        _designCode = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                End Select
            End If
        Else
            'add-on code for stages
            _parameters.CalcRows.RowKeepMethod = _panelObjects(246).V(0)
            If (_parameters.StagesSpecType = 0) Then
                'obtain path table specs from variable
                With _parameters
                    .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))  'variable values
                End With
                ReDim _stageVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                _stageLastRow = 0  'index for rows with data
                If (_stageVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.StageVar = _stageVarFactors(1).Var.VarNo
                    _parameters.StageVarFormat = _stageVarFactors(1).Var.Format
                    _parameters.StageVarDataType = _stageVarFactors(1).Var.DataType
                    _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _slabCount)
                End If
                _parameters.CalcRows.Method = 7
            Else
                'row numbers specifying stage code
                _parameters.CalcRows.Method = 6
            End If
            _designCode = StringTable.ReadString(1018361)

            If (_parameters.CalcRows.RowKeepMethod = 1) Then
                With _parameters
                    .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))  'variable values
                End With
                ReDim _keepMultVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                _keepMultLastRow = 0  'index for rows with data
                If (_keepMultVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                    _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _slabCount)
                End If
                _parameters.KeepRowsCalcMultVal = _panelObjects(248).V(0)  'check for only range val

                _designCode = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcMultVal, _keepMultVarFactors(1))

            End If

            If (_parameters.CalcRows.RowKeepMethod = 2) Then
                With _parameters
                    .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))  'variable values
                End With
                ReDim _removeMultVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                _removeMultLastRow = 0  'index for rows with data
                If (_removeMultVarCount > 0) Then  'var is ok
                    'update info for summay tabel and the spread (including analysis vars)
                    _parameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                    _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _slabCount)
                End If

                _parameters.RemoveRowsCalcMultVal = _panelObjects(250).V(0)  'check for only range val
                _designCode = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1))

            End If
        End If

        ' The second pass uses FixedMeanInt 1, one copy and _chartMode2 3 whatever was read from
        ' the panel; the panel values survive in _jointCount and _memberCount.
        _parameters.FixedMeanInt = 1
        _printCopies = 1
        _chartMode2 = 3

        ' Only the second pass calls PlotChartPoints, between building and rendering.
        _chartMode = 2
        BuildChartData()
        PlotChartPoints()

        If Len(ErrorMessage) > 0 Then GoTo ErrorExit
        RenderCharts()

        ' output the report
        ProcDataHelpers.WriteReportHeader(Panel, _heatType, "")
        Panel.BuildProcSettingsReport(1, _heatType)

' PanelExit is reached by falling through after output or by resuming from PanelError; both routes
' restore the output view and the cursor.
PanelExit:
        AutoReportModule.RestoreOutputView(True)

        Cursor.Current = Cursors.Default
        Exit Sub

' Resume PanelExit clears the error state and continues at PanelExit, so a run-time error still
' ends with the output view restored.
PanelError:

        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume PanelExit

' ErrorExit shows the message and ends the method at End Sub without passing through PanelExit, so
' RestoreOutputView is not called on this path.
ErrorExit:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorMessage)

    End Sub


End Class
End Namespace
