' Reads a control-chart dialog's settings from the panel-object array into the shared _chartParams
' structure and many class fields, then builds and renders the charts in two passes. The first
' pass uses the calculation-row settings from one group of panel slots, calls BuildChartData and
' RenderCharts, and stops early if an error message has been set. The second pass reloads the
' row-selection settings from a second group of slots, forces fixed mean and sigma settings,
' builds and renders again, and adds the report header and settings report. Runtime errors after
' setup go to a shared recovery path, and a missing variable list goes to a fatal-message path;
' both reset the wait cursor.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Namespace Reporting

    Partial Friend NotInheritable Class ControlChartBuilder3

        ''' <summary>
        ''' Panel values are read as _panelObjects(k).V(0) throughout. The array reference and the
        ''' form are stored in fields so that BuildChartData, RenderCharts and the other class
        ''' members can read them after this method has assigned them.
        ''' </summary>
        Friend Sub LoadChartSettings(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)

            Dim i As Integer

            i = 326
            ' Main panel subroutine
            _panelObjects = panelObjects
            _panel = panelForm

            ' These setup calls run before the On Error handler is set, so a failure here reaches
            ' the caller instead of going to Recover.
            Call PlotRenderer.InitializeSymbols(_scatterInput)

            Call AutoReportModule.InitRuler(_heterogeneityKind.TitleRuler)

            Call XbarChartFunctions.InitializeXbarParams(_chartParams)

            ' ReDim with an upper bound of 6 gives indices 0 to 6. The bounds 2 and 1 further down
            ' give three and two slots.
            ReDim _rawValues(6)

            Call PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0

            ReDim _axisLabels(2)

            ReDim _rowNames(1)

            ' From here on, any runtime error goes to Recover. Recover restores the default
            ' cursor, shows the error, and resumes at Errorexit, which restores the output view.
            On Error GoTo Recover

            _iterationLimit = 1

            _footerText = ""

            ' _messages is filled from the string table for this procedure id. Indexes 3, 37, 51
            ' to 74 and 76 to 99 are read from it later in this method.
            Call StringTables2.LoadStringTable(procedureId, _messages)

            ' When slot 15 holds 1, RangeChart is forced to 1 and slot 14 is ignored. Slot 15 is
            ' also copied into _bandCount further down.
            If _panelObjects(15).V(0) = 1 Then
                _chartParams.RangeChart = 1
            Else
                _chartParams.RangeChart = _panelObjects(14).V(0)
            End If

            _chartParams.showCusum = _panelObjects(54).V(0)
            _chartParams.CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))
            _chartParams.CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))
            ' Only CalcRows receives this row list. ChartRows does not get one here.
            _chartParams.CalcRows.rowList = _panelObjects(166).V(0)
            _chartParams.CuSumRestart = SpecialFunctions.ToDouble2(_panelObjects(123).V(0))
            _chartParams.CuSumStart = SpecialFunctions.ToDouble2(_panelObjects(251).V(0))
            _chartParams.ShowLowerLimit = _panelObjects(165).V(0)

            _chartParams.shownormal = _panelObjects(125).V(0)
            _chartParams.normalcount = SpecialFunctions.ToDouble2(_panelObjects(126).V(0))

            _chartParams.showHistoSpecs = _panelObjects(203).V(0)

            ' Set Up calculation rows preferences
            _chartParams.CalcRows.Method = _panelObjects(4).V(0)
            _chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
            _chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            _chartParams.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

            ' ChartRows copies the same four slots as CalcRows. The stage branch later changes
            ' only CalcRows.Method to 6 or 7, so the two structures can differ after that.
            _chartParams.ChartRows.Method = _panelObjects(4).V(0)
            _chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
            _chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
            _chartParams.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))

            _chartParams.ReportSubTitle = _panelObjects(42).V(0)
            _chartParams.PlotSubtitle = _panelObjects(43).V(0)

            ' _baseLabel starts empty, so input type 1 with methods 0 to 3 keeps it empty.
            _baseLabel = ""

            ' This value is only an upper limit for the FindLastFilledRow calls below. It is
            ' recomputed after LoadDefaultSizes and later replaced by the largest last-filled row
            ' found.
            _lastColumn = ProcDataHelpers.GetNonEmptyRowCount()

            _chartParams.InputType = _panelObjects(207).V(0)
            _formulaText = ""
            ' For input type 0 (a single response column), this block resolves the response
            ' variable and possibly a subgroup variable. Other input types skip it, and their
            ' variable list is read from slot 1 further down.
            If _chartParams.InputType = 0 Then
                With _chartParams
                    ' The parsed index is only a fallback. If InitializeFactors returns at least
                    ' one factor, the first factor's VarNo, format and data type replace it. The
                    ' same pattern is used for every variable slot below.
                    .RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))
                End With
                ReDim _respVarFactors(1)
                Call ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)

                ' The last row is reset to 0 first, so it stays 0 when no response factor is
                ' found.
                _respLastRow = 0
                If _respVarCount > 0 Then
                    _chartParams.RespVar = _respVarFactors(1).Var.VarNo
                    _chartParams.RespVarFormat = _respVarFactors(1).Var.Format
                    _chartParams.RespVarDataType = _respVarFactors(1).Var.DataType
                    _respLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, _lastColumn)
                    ' For input type 0, the formula text is the response variable's label. For
                    ' input type 1 it is built from the variable list after the main loop.
                    _formulaText = _respVarFactors(1).VarNameLabel
                End If

                _chartParams.SubgroupType = _panelObjects(225).V(0)

                ' Subgroup type 0 takes subgroups from a variable column. Any other type reads a
                ' fixed subgroup size from slot 211 instead.
                If _chartParams.SubgroupType = 0 Then
                    With _chartParams
                        .SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))
                    End With
                    ReDim _subgroupVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)
                    _subgroupLastRow = 0
                    If _subgroupVarCount > 0 Then
                        _chartParams.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                        _chartParams.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                        _chartParams.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                        _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, _lastColumn)
                    End If
                Else
                    _chartParams.SubgroupSize = _panelObjects(211).V(0)
                End If

            End If

            _chartParams.StageType = _panelObjects(239).V(0)

            _chartParams.StagesSpecType = _panelObjects(240).V(0)

            ' Stage type 0 means no stages. In that case CalcRows.Method selects the row filter:
            ' method 4 keeps the rows that match a value of one variable, and method 5 removes
            ' them.
            If _chartParams.StageType = 0 Then

                If _chartParams.CalcRows.Method = 4 Then
                    With _chartParams
                        .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                    End With
                    ReDim _keepOneVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _lastColumn)
                    End If

                    ' The compare value is stored raw. It is formatted later with the factor's own
                    ' format when the label is built.
                    _chartParams.KeepRowsCalcOneVal = _panelObjects(218).V(0)
                End If

                If _chartParams.CalcRows.Method = 5 Then
                    With _chartParams
                        .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                    End With
                    ReDim _removeOneVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _lastColumn)
                    End If

                    _chartParams.RemoveRowsCalcOneVal = _panelObjects(220).V(0)
                End If

                ' check for no data array
                If _chartParams.InputType = 1 Then

                    ' Methods 0 to 3 intentionally leave _baseLabel empty for input type 1. Both
                    ' methods 4 and 5 set RowKeepMethod to 1.
                    Select Case _chartParams.CalcRows.Method
                        Case 0, 1, 2, 3
                        Case 4
                            _chartParams.CalcRows.RowKeepMethod = 1
                            ' _keepOneVarFactors(1) exists here because Method 4 already
                            ' re-dimensioned it above. Likewise, Method 5 re-dimensioned
                            ' _removeOneVarFactors.
                            _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select

                Else

                    ' This branch runs for every input type other than 1. Each method gets its own
                    ' label from the string table; methods 1 to 3 add the raw panel values. For
                    ' example, method 1 with slots 5 and 6 holding 10 and 50 concatenates the
                    ' prefix, 10, the separator and 50.
                    Select Case _chartParams.CalcRows.Method
                        Case 0
                            _baseLabel = StringTable.ReadString(1018151)
                        Case 1
                            _baseLabel = StringTable.ReadString(1018190) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                        Case 2
                            _baseLabel = StringTable.ReadString(1018241) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                        Case 3
                            _baseLabel = StringTable.ReadString(1018302) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                        Case 4
                            _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select

                End If

            Else 'Stage rows method
                ' In the stage path, RowKeepMethod comes from the panel: 1 filters through a
                ' keep-rows variable and 2 through a remove-rows variable. With any other value,
                ' the stage label set below stays.
                _chartParams.CalcRows.RowKeepMethod = _panelObjects(241).V(0)

                If _chartParams.StagesSpecType = 0 Then 'var
                    With _chartParams
                        .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    End With
                    ReDim _stageVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _chartParams.StageVar = _stageVarFactors(1).Var.VarNo
                        _chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
                        _chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _lastColumn)
                    End If
                    ' CalcRows.Method is overwritten here: 7 when stages come from a variable, and
                    ' 6 for the every-kth option. The values 4 and 5 read from the panel are not
                    ' used in this path.
                    _chartParams.CalcRows.Method = 7

                Else 'every kth

                    _chartParams.CalcRows.Method = 6
                End If

                ' This is the default stage label. It is replaced when a keep or remove filter
                ' applies, and if both conditions matched, the remove label would win because it
                ' is written last.
                _baseLabel = StringTable.ReadString(1018361)

                If _chartParams.CalcRows.RowKeepMethod = 1 Then
                    With _chartParams
                        .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
                    End With
                    ReDim _keepMultVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _lastColumn)
                    End If

                    _chartParams.KeepRowsCalcMultVal = _panelObjects(243).V(0)
                    ' This reads _keepMultVarFactors(1) without checking _keepMultVarCount. The
                    ' ReDim just above guarantees that element 1 exists even when no factor was
                    ' found.
                    _baseLabel = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
                End If

                If _chartParams.CalcRows.RowKeepMethod = 2 Then
                    With _chartParams
                        .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
                    End With
                    ReDim _removeMultVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _lastColumn)
                    End If

                    _chartParams.RemoveRowsCalcMultVal = _panelObjects(245).V(0)
                    _baseLabel = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))

                End If

            End If

            _chartParams.RSpecType = _panelObjects(233).V(0)
            _chartParams.RValues = _panelObjects(234).V(0)
            _chartParams.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
            _chartParams.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
            ' Both limit lines start enabled. A multiplier of exactly 0 turns its limit off. For
            ' example, slot 13 holding 0 sets SecondaryFlag to 0 while the primary limit stays on.
            _chartParams.PrimaryFlag = 1 ' default primary limit flag on
            _chartParams.SecondaryFlag = 1
            If _chartParams.PrimaryMult = 0.0# Then
                _chartParams.PrimaryFlag = 0
            End If
            If _chartParams.SecondaryMult = 0.0# Then
                _chartParams.SecondaryFlag = 0
            End If

            _lowerBound = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))

            _yOffset = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))

            ' Each ParseSpecValue call fills a flag and a value pair from one panel string. The
            ' three calls handle the lower spec, the upper spec and the target.
            Call ControlChartRules.ParseSpecValue(_panelObjects(33).V(0), _chartParams.LowerSpecFlag, _chartParams.LowerSpec)

            Call ControlChartRules.ParseSpecValue(_panelObjects(34).V(0), _chartParams.UpperSpecFlag, _chartParams.UpperSpec)

            Call ControlChartRules.ParseSpecValue(_panelObjects(35).V(0), _chartParams.TargetFlag, _chartParams.Target)

            _bandCount = _panelObjects(15).V(0)

            If _chartParams.StageType = 0 Then

                ' Without stages, a single fixed mean and a single fixed sigma are read. With
                ' stages, the ReadPanelRange calls fill the per-stage bound arrays, using
                ' _lastColumn as the row limit.
                Call PanelValueReader.ReadPanelCell(36, 37, 38, _chartParams.FixedMeanInt, _chartParams.fixedxbar, _panelObjects)

                Call PanelValueReader.ReadPanelIndexed(_bandCount, 40, 41, _precisionDigits, _chartParams.FixedSigma, _panelObjects)

            Else
                ' limits rules
                Call PanelValueReader.ReadPanelRange(1, 36, 37, 38, _chartParams.FixedMeanInt, _lowerBounds, _lastColumn, _sortMode, _panelObjects)

                Call PanelValueReader.ReadPanelRange(2, _bandCount, 40, 41, _precisionDigits, _upperBounds, _lastColumn, _sortOrder, _panelObjects)
            End If

            ' These fields keep the first-pass FixedMeanInt and _bandCount, because the second
            ' pass overwrites both before it calls BuildChartData again.
            _displayMode = _chartParams.FixedMeanInt
            _exportMode = _bandCount
            _rawIndex = SpecialFunctions.ToDouble2(_panelObjects(66).V(0))
            ' The axis label format is nine '#' characters, then a string-table piece, then one
            ' '0' per decimal place. For example, 3 decimals gives "#########" plus the piece plus
            ' "000". A value of 0 or less uses a different fixed suffix.
            If _rawIndex > 0 Then ' set up x axis formatting
                _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _rawIndex)
            Else
                _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
            End If

            _fixedCount = SpecialFunctions.ToDouble2(_panelObjects(31).V(0))
            ' _upperBoundIndex is a 0/1 switch. It is 0 only when slot 31 converts to exactly 0.
            If _fixedCount = 0 Then
                _upperBoundIndex = 0
            Else
                _upperBoundIndex = 1
            End If

            ' define all the local graphic option flags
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

            Call ChartHelpers.PollForCancel()

            ' The factor is λ/(2−λ) for the EWMA weight λ, and it is computed only when an EWMA
            ' plot is requested. For example, λ = 0.2 gives 0.2 / 1.8 ≈ 0.111.
            If _chartParams.ShowEwmaXbar <> 0 Or _chartParams.ShowEwmaR <> 0 Then
                _chartParams.EwmaFactor = _chartParams.Ewma / (2 - _chartParams.Ewma)
            End If

            _currentRow = _panelObjects(48).V(0)

            _pageIndex = _panelObjects(46).V(0)

            _chartParams.ShowXBARplot = _panelObjects(49).V(0)

            _chartParams.ShowHistogram = _panelObjects(55).V(0)

            _chartParams.ShowRplot = _panelObjects(50).V(0)

            _chartParams.rowvarskip = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))

            _chartParams.showOOClabels = 1

            'Z values on plot tics
            _rawIndex = 0
            ' The loop runs at least once and stores 8 values in _momentumVector(1) to (8): -3.5,
            ' -2.5, -1.5, -0.5, 0.5, 1.5, 2.5, 3.5. It stops when the step to 4.5 exceeds the
            ' bound. _rawIndex is reused as the counter, so its earlier decimal-place value is
            ' lost.
            _learningRate = -3.5
            Do
                _rawIndex = _rawIndex + 1
                _momentumVector(_rawIndex) = _learningRate
                _learningRate = _learningRate + 1
            Loop While _learningRate <= 3.5

            'Z values on plot for grids
            For _rawIndex = 2 To 25
                ' Indexes 2 to 25 map to message entries 51 to 74. For example, index 2 reads
                ' _messages(51) and index 25 reads _messages(74). Index 1 of the target array is
                ' not written.
                _sampleSizeFactors(_rawIndex) = SpecialFunctions.ParseDouble(_messages(_rawIndex + 49))
            Next _rawIndex

            'Z values on plot for grids
            For _rawIndex = 2 To 25
                ' The same index range maps to message entries 76 to 99: index 2 reads
                ' _messages(76) and index 25 reads _messages(99).
                _dataValues(_rawIndex) = SpecialFunctions.ParseDouble(_messages(_rawIndex + 74))
            Next _rawIndex

            ' The literal equals 2π written out to double precision.
            _skewnessValue = 6.28318530717958

            Call ListSamples.LoadDefaultSizes(_dataStartIndex, 0)

            ' The row limit is recomputed after LoadDefaultSizes, and the label lookups below use
            ' the new value.
            _lastColumn = ProcDataHelpers.GetNonEmptyRowCount()

            With _chartParams
                .LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
            End With
            ReDim _labelVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)

            ' _printWidth collects the largest last-filled row among the label and data columns.
            ' It becomes the row count at the end of the loop below.
            _printWidth = 0
            If _labelVarCount > 0 Then
                _chartParams.LabelVar = _labelVarFactors(1).Var.VarNo
                _chartParams.LabelVarFormat = _labelVarFactors(1).Var.Format

                _printWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.LabelVar, _lastColumn)
            End If

            With _chartParams
                .PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
            End With
            ReDim _pointLabelVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)

            _pointLabelLastRow = 0
            If _pointLabelVarCount > 0 Then
                _chartParams.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
                _chartParams.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
                _chartParams.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
                _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelVar, _lastColumn)
            End If

            With _chartParams
                .PointLabelUpperVar = SpecParser.ParseSingleIndex(0, _panelObjects(252).V(0))
            End With
            ReDim _pointLabelUpperVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(252).V(0), 0, 0, _pointLabelUpperVarCount, _pointLabelUpperVarFactors)
            _pointLabelUpperLastRow = 0
            If _pointLabelUpperVarCount > 0 Then
                _chartParams.PointLabelUpperVar = _pointLabelUpperVarFactors(1).Var.VarNo
                _chartParams.PointLabelUpperVarFormat = _pointLabelUpperVarFactors(1).Var.Format
                _chartParams.PointLabelUpperVarDataType = _pointLabelUpperVarFactors(1).Var.DataType
                _pointLabelUpperLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelUpperVar, _lastColumn)
            End If

            ' Input type 1 requires at least one variable in slot 1. With none, the message at
            ' index 37 is shown and the method ends through PrintOutEnd, which does not call
            ' RestoreOutputView.
            If _chartParams.InputType = 1 Then

                Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _chartParams.NumVars, _factorLevels)

                If _chartParams.NumVars < 1 Then
                    _errorMessage = _messages(37)
                    GoTo PrintOutEnd
                End If
            End If

            Call ChartHelpers.PollForCancel()

            _resultCount = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))

            _subgroupCount = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))

            _orderIndexes(1) = 0
            _orderIndexes(2) = 0
            If _chartParams.LabelVar > 0 Then
                Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.LabelVar, _variableInfo)
                ' Extra label columns are placed after the NumVars data columns. For example, with
                ' 4 data variables, a label variable alone gives a width of 5. Any point-label
                ' variable raises the width to 7, and its factor goes into slot 7.
                _columnWidth = _chartParams.NumVars + 1
                _errorCode = _columnWidth
                ReDim Preserve _factorLevels(_columnWidth)
                _factorLevels(_columnWidth) = _labelVarFactors(1)
            Else
                _columnWidth = _chartParams.NumVars
            End If
            ' All ReadVarInfoFromActiveSheet calls write into the same _variableInfo. After this
            ' block it holds the info of the last variable read, which is the upper point-label
            ' variable when both are set.
            If _chartParams.PointLabelVar > 0 Or _chartParams.PointLabelUpperVar > 0 Then
                If _chartParams.PointLabelVar > 0 Then
                    Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, _variableInfo)
                End If
                If _chartParams.PointLabelUpperVar > 0 Then
                    Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelUpperVar, _variableInfo)
                End If

                _columnWidth = _chartParams.NumVars + 3
                _warningCount = _columnWidth - 1
                _maxRetries = _columnWidth

                ' ReDim Preserve keeps the data factors, and the label factor when one was stored,
                ' while the array grows to the new width.
                ReDim Preserve _factorLevels(_columnWidth)
                If _chartParams.PointLabelVar > 0 Then
                    _factorLevels(_columnWidth) = _pointLabelVarFactors(1)
                Else
                    _factorLevels(_columnWidth) = _pointLabelUpperVarFactors(1)
                End If
            End If

            ' Index 0 of each array is a header slot: one message text and an empty variable name.
            ' Columns 1 to _columnWidth follow it.
            ReDim _labelTexts(_columnWidth)
            ReDim _variableNames(_columnWidth)

            _labelTexts(0) = _messages(3)

            _variableNames(0) = ""

            ReDim _cellValueTypes(_columnWidth)

            _firstRow = 0

            _rowCount = 0

            ' For each column, the loop stores its display name and type, keeps the largest VarNo
            ' in _firstRow, and raises _printWidth to the column's last filled row.
            For _rawIndex = 1 To _columnWidth

                _labelTexts(_rawIndex) = ProcDataHelpers.GetVarDisplayName(_factorLevels(_rawIndex), _dataStartIndex, 0)

                _cellValueTypes(_rawIndex) = _factorLevels(_rawIndex).Var
                If _firstRow < _factorLevels(_rawIndex).Var.VarNo Then _firstRow = _factorLevels(_rawIndex).Var.VarNo

                ' Only data columns are checked for gaps. VarNos 3, 4, 6 contain a gap of 2, so
                ' _rowCount becomes 1. With 3, 4, 5 it stays 0.
                If _rawIndex <= _chartParams.NumVars And _rawIndex > 1 Then
                    If System.Math.Abs(_factorLevels(_rawIndex).Var.VarNo - _factorLevels(_rawIndex - 1).Var.VarNo) > 1 Then
                        _rowCount = 1 'means not continuous input data
                    End If
                End If

                _selectedIndex = ProcDataHelpers.FindLastFilledRow(_factorLevels(_rawIndex).Var.VarNo, _lastColumn)

                If _selectedIndex > _printWidth Then
                    _printWidth = _selectedIndex
                End If
                Call ChartHelpers.PollForCancel()
            Next _rawIndex

            ' For input type 0, the row count comes only from the subgroup column when there is
            ' one, or otherwise from the response column. The maximum found in the loop is
            ' discarded.
            If _chartParams.InputType = 0 Then
                If _chartParams.SubgroupType = 0 Then
                    _printWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, _lastColumn)
                Else
                    _printWidth = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, _lastColumn)
                End If
            End If
            _lastColumn = _printWidth

            ' A single variable is treated like a non-contiguous list, so the formula names that
            ' one variable.
            If _chartParams.NumVars = 1 Then
                _rowCount = 1
            End If

            If _chartParams.InputType = 1 Then
                ' Non-contiguous lists join every name with a separator, for example A, C, F,
                ' which gives "A<sep>C<sep>F". A contiguous block is written as the first name, a
                ' range separator and the last name.
                If _rowCount = 1 Then
                    For _rawIndex = 1 To _chartParams.NumVars
                        _formulaText = _formulaText & _factorLevels(_rawIndex).VarNameLabel
                        If _rawIndex < _chartParams.NumVars Then
                            _formulaText = _formulaText & StringTable.ReadString(37484)
                        End If
                    Next _rawIndex
                Else
                    _formulaText = _factorLevels(1).VarNameLabel & StringTable.ReadString(1753) & _factorLevels(_chartParams.NumVars).VarNameLabel
                End If
            End If

            ' The last column holds labels, so it is typed as text. It takes the format of the
            ' last variable read into _variableInfo only when that format is non-empty.
            If _chartParams.LabelVar > 0 Or _chartParams.PointLabelVar > 0 Or _chartParams.PointLabelUpperVar > 0 Then
                _cellValueTypes(_columnWidth).InternalType = ZENDEZO.Enums._InternalType.Text
                If Len(_variableInfo.Format) > 0 Then
                    _cellValueTypes(_columnWidth).Format = _variableInfo.Format
                    _cellValueTypes(_columnWidth).formatflag = 1
                End If
            End If
            ' determine number of rows for each variable
            _chartParams.NumRows = _lastColumn

            _chartParams.RowStart = 1
            _chartParams.RowStop = _chartParams.NumRows

            ValuePrecision = _panelObjects(45).V(0)

            ' A panel value of 1 selects 0 decimal places. Every other value selects 2.
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If

            ' First pass: the document state is reset and the layout and titles are set before any
            ' chart data is built. Only a non-empty _errorMessage after BuildChartData stops the
            ' method before rendering.
            Call AutoReportModule.ResetDocumentState(_heterogeneityKind)
            Call SetupChartLayout()
            Call SetTitleLines()

            _dimensionCount = 1

            Call BuildChartData()
            If Len(_errorMessage) > 0 Then GoTo PrintOutEnd

            Call RenderCharts()

            _baseLabel = ""

            ' Second pass: the row-selection settings are reloaded from slots 8, 9, 10 and 164 in
            ' place of 4, 5, 6 and 163. The label is rebuilt from the empty string set above.
            _chartParams.CalcRows.Method = _panelObjects(8).V(0)
            _chartParams.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
            _chartParams.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
            _chartParams.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))

            _chartParams.ChartRows.Method = _panelObjects(8).V(0)
            _chartParams.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
            _chartParams.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
            _chartParams.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))

            If _chartParams.StageType = 0 Then

                ' The filter variables for this pass come from slots 221 to 224 in place of 217 to
                ' 220. The fields they fill are the same, so the first-pass values are
                ' overwritten.
                If _chartParams.CalcRows.Method = 4 Then
                    With _chartParams
                        .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
                    End With
                    ReDim _keepOneVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _lastColumn)
                    End If

                    _chartParams.KeepRowsCalcOneVal = _panelObjects(222).V(0)
                End If
                If _chartParams.CalcRows.Method = 5 Then
                    With _chartParams
                        .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
                    End With
                    ReDim _removeOneVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _lastColumn)
                    End If

                    _chartParams.RemoveRowsCalcOneVal = _panelObjects(224).V(0)
                End If
                ' check for no data array
                If _chartParams.InputType = 1 Then

                    ' These label choices match the first pass, but methods 1 to 3 use the second
                    ' group of panel slots.
                    Select Case _chartParams.CalcRows.Method
                        Case 0, 1, 2, 3

                        Case 4
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _chartParams.CalcRows.RowKeepMethod = 1
                            _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select

                Else

                    Select Case _chartParams.CalcRows.Method
                        Case 0
                            _baseLabel = StringTable.ReadString(1018151)
                        Case 1
                            _baseLabel = StringTable.ReadString(1018190) & _panelObjects(9).V(0) & StringTable.ReadString(946523) & _panelObjects(10).V(0)
                        Case 2
                            _baseLabel = StringTable.ReadString(1018241) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                        Case 3
                            _baseLabel = StringTable.ReadString(1018302) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                        Case 4
                            _baseLabel = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                        Case 5
                            _baseLabel = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    End Select

                End If
            Else

                ' The stage path of this pass takes its keep mode from slot 246 and its filters
                ' from slots 247 to 250. It reuses the stage variable in slot 227.
                _chartParams.CalcRows.RowKeepMethod = _panelObjects(246).V(0)
                If _chartParams.StagesSpecType = 0 Then 'var

                    With _chartParams
                        .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    End With
                    ReDim _stageVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)

                    _stageLastRow = 0

                    If _stageVarCount > 0 Then
                        _chartParams.StageVar = _stageVarFactors(1).Var.VarNo
                        _chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
                        _chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType

                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _lastColumn)
                    End If
                    _chartParams.CalcRows.Method = 7

                Else

                    _chartParams.CalcRows.Method = 6
                End If

                _baseLabel = StringTable.ReadString(1018361)

                ' keep rows using restrictive factors
                If _chartParams.CalcRows.RowKeepMethod = 1 Then
                    With _chartParams
                        .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
                    End With
                    ReDim _keepMultVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)

                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _lastColumn)
                    End If

                    _chartParams.KeepRowsCalcMultVal = _panelObjects(248).V(0)
                    _baseLabel = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
                End If
                If _chartParams.CalcRows.RowKeepMethod = 2 Then
                    With _chartParams
                        .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
                    End With
                    ReDim _removeMultVarFactors(1)
                    Call ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _lastColumn)
                    End If

                    _chartParams.RemoveRowsCalcMultVal = _panelObjects(250).V(0)
                    _baseLabel = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
                End If
            End If

            ' The second pass always uses a fixed mean and sigma setting of 1 and a band count of
            ' 3, whatever the panel held. _dimensionCount = 2 marks this build as the second one.
            _chartParams.FixedMeanInt = 1
            _precisionDigits = 1

            _bandCount = 3
            _dimensionCount = 2
            Call BuildChartData()
            ' ReportXbarValues runs before the error check, so it runs even when BuildChartData
            ' set an error message.
            Call ReportXbarValues()

            If Len(_errorMessage) > 0 Then GoTo PrintOutEnd

            Call RenderCharts()

            ' The header and the settings report are written only after the second pass has
            ' rendered.
            Call ProcDataHelpers.WriteReportHeader(_panel, _heterogeneityKind, "")

            _panel.BuildProcSettingsReport(1, _heterogeneityKind)

' Errorexit is reached both on success and after Recover. It restores the output view and the
' cursor.
Errorexit:
            Call AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Exit Sub

' Resume Errorexit clears the error state before the cleanup runs.
Recover:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call SeriesModule.ShowErrorMessage()

            Resume Errorexit

' PrintOutEnd resets the cursor and shows _errorMessage, then leaves through End Sub without
' passing through Errorexit.
PrintOutEnd:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call SeriesModule.ShowFatalMessage(_errorMessage)

        End Sub

    End Class

End Namespace
