' Loads an Xbar control-chart setup from a panel's array of setting objects into the shared
' _parameters record and this builder's fields, then produces the report in two recalculation
' passes. Each setting is read from element 0 of a fixed slot in that array, and each chosen
' variable is turned into a factor array plus the last filled row of its column. The first pass
' takes row selection from one group of slots and runs RecalculateChart in mode 1, then
' BuildNotes. The second pass reloads row selection from another group of slots, pins some
' counters, and runs mode 2 with WriteSubgroupRows before writing the header and the settings
' report. Runtime errors show a message and resume at the restore step; a non-empty _errorMessage
' shows a fatal message and returns.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ChartBuilder2
	''' <summary>
	''' The caller's panel object array and form are kept in fields, so every later read goes
	''' through _panelObjects and _panel. m is passed only to the string-table loader that fills
	''' _messages.
	''' </summary>
	Friend Sub LoadXbarSettings(ByRef m As Integer, ByRef DTypes() As Reporting2.PanelObjType, ByRef Frm2 As ZENDEZO.PanelFrm)

        Dim i As Integer = 324

        ' Only the array reference is stored. Every setting read below indexes this array, so it
        ' must already hold the panel's values, with a usable V(0) in every slot the method reads.
        _panelObjects = DTypes
        _panel = Frm2

        ' These calls reset the scatter symbols, the title ruler and the Xbar parameter record
        ' before any setting is read, so values from an earlier run cannot carry over.
        PlotRenderer.InitializeSymbols(_scatterInput)
        AutoReportModule.InitRuler(_heSettings.TitleRuler)
        XbarChartFunctions.InitializeXbarParams(_parameters)

        ' Seven cells, indices 0 to 6.
        _cellValues = New Object(6) {}
        PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)
        ' The wait cursor is put back to the default on each of the three exits: the normal end,
        ' the error handler and the fatal-message path.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        _factorNames = New String(2) {}
        _levelNames = New String(1) {}
        ' The handler is armed only from this point on, so a failure in the initialisation above
        ' is not caught by ErrHandler.
        On Error GoTo ErrHandler

        _evaluationCount = 1
        _exportFormat = ""
        '
        StringTables2.LoadStringTable(m, _messages)
        '
        _parameters.RangeChart = 0
        _parameters.showCusum = _panelObjects(54).V(0)
        _parameters.CusumH = SpecialFunctions.ToDouble2(_panelObjects(121).V(0))
        _parameters.CuSumK = SpecialFunctions.ToDouble2(_panelObjects(122).V(0))
        ' The row list is stored in CalcRows only; ChartRows gets no copy of it.
        _parameters.CalcRows.rowList = _panelObjects(166).V(0)
        _parameters.CuSumRestart = SpecialFunctions.ToDouble2(_panelObjects(123).V(0))
        _parameters.CuSumStart = SpecialFunctions.ToDouble2(_panelObjects(251).V(0))
        '
        _parameters.ShowLowerLimit = _panelObjects(165).V(0)
        _parameters.shownormal = _panelObjects(125).V(0)
        _parameters.normalcount = SpecialFunctions.ToDouble2(_panelObjects(126).V(0))
        _parameters.showHistoSpecs = _panelObjects(203).V(0)
        _parameters.CalcRows.Method = _panelObjects(4).V(0)

        _parameters.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
        _parameters.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
        _parameters.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))
        ' ChartRows is filled from the same slots as CalcRows (4, 5, 6 and 163), so in this pass
        ' both selections describe the same rows.
        _parameters.ChartRows.Method = _panelObjects(4).V(0)
        _parameters.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(5).V(0))
        _parameters.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
        _parameters.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(163).V(0))
        _parameters.ReportSubTitle = _panelObjects(42).V(0)
        _parameters.PlotSubtitle = _panelObjects(43).V(0)
        ' _fileName starts empty. If no branch below sets it, for example with input type 1 and
        ' method 0 to 3, it stays empty.
        _fileName = ""
        ' The non-empty row count is the search limit for each FindLastFilledRow call that
        ' follows.
        _pageNumber = ProcDataHelpers.GetNonEmptyRowCount()
        _parameters.InputType = _panelObjects(207).V(0)
        _normalityTestIndex = 0
        _formulaText = ""
        ' Input type 0 reads one response column and a subgroup definition from the panel. Other
        ' input types take their variables from a list further down.
        If _parameters.InputType = 0 Then

            With _parameters
                ' Each variable block follows the same pattern. ParseSingleIndex gives a first
                ' index. InitializeFactors then fills a two-slot factor array and a count. If the
                ' count is positive, entry 1 overrides the index and supplies the format, data
                ' type and last filled row. If the count is zero, the parsed index stays and the
                ' last row stays 0.
                .RespVar = SpecParser.ParseSingleIndex(0, _panelObjects(208).V(0))
                _respVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)

                _respLastRow = 0
                If _respVarCount > 0 Then
                    _parameters.RespVar = _respVarFactors(1).Var.VarNo
                    _parameters.RespVarFormat = _respVarFactors(1).Var.Format
                    _parameters.RespVarDataType = _respVarFactors(1).Var.DataType

                    _respLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _pageNumber)

                    ' When a response variable is present, its label starts the formula text.
                    ' Later code may extend this text.
                    _formulaText = _respVarFactors(1).VarNameLabel
                End If

            End With

            _parameters.SubgroupType = _panelObjects(225).V(0)
            ' Subgroup type 0 means subgroups come from a variable's values. Any other value means
            ' a fixed subgroup size from slot 211.
            If _parameters.SubgroupType = 0 Then

                With _parameters
                    .SubgroupVar = SpecParser.ParseSingleIndex(0, _panelObjects(209).V(0))
                    _subgroupVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)
                    _subgroupLastRow = 0
                    If _subgroupVarCount > 0 Then
                        _parameters.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                        _parameters.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                        _parameters.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                        _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _pageNumber)
                    End If

                End With

            Else
                _parameters.SubgroupSize = _panelObjects(211).V(0)
                If _parameters.SubgroupSize = 1 Then _normalityTestIndex = 1
            End If
        End If
        If _normalityTestIndex = 1 Then _parameters.InputType = 1

        _parameters.StageType = _panelObjects(239).V(0)
        _parameters.StagesSpecType = _panelObjects(240).V(0)
        ' Stage type 0 handles unstaged row selection; methods 4 and 5 need a filter variable and
        ' a value. Any other stage type goes through the staged branch below.
        If _parameters.StageType = 0 Then
            If _parameters.CalcRows.Method = 4 Then

                With _parameters
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
                    _keepOneVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _pageNumber)
                    End If

                End With

                _parameters.KeepRowsCalcOneVal = _panelObjects(218).V(0)
            End If
            If _parameters.CalcRows.Method = 5 Then

                With _parameters
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
                    _removeOneVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _pageNumber)
                    End If

                End With

                _parameters.RemoveRowsCalcOneVal = _panelObjects(220).V(0)
            End If
            ' For input type 1 only methods 4 and 5 build a description, and both set
            ' RowKeepMethod to 1. The jump then skips the general description switch below, so
            ' methods 0 to 3 leave _fileName empty.
            If _parameters.InputType = 1 Then

                Select Case _parameters.CalcRows.Method
                    Case 0

                    Case 1

                    Case 2

                    Case 3

                    Case 4
                        _parameters.CalcRows.RowKeepMethod = 1
                        _fileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                    Case 5
                        _parameters.CalcRows.RowKeepMethod = 1
                        _fileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    Case Else

                End Select
                GoTo skiphere2
            End If

            Select Case _parameters.CalcRows.Method
                Case 0
                    _fileName = StringTable.ReadString(1018151)
                Case 1
                    ' Method 1 places the raw first-row and last-row panel values between two
                    ' table strings. Methods 2 and 3 instead place the N value from slot 163.
                    _fileName = StringTable.ReadString(1018190) & _panelObjects(5).V(0) & StringTable.ReadString(946523) & _panelObjects(6).V(0)
                Case 2
                    _fileName = StringTable.ReadString(1018241) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                Case 3
                    _fileName = StringTable.ReadString(1018302) & _panelObjects(163).V(0) & StringTable.ReadString(946911)
                Case 4
                    _fileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                Case 5
                    _fileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
            End Select
        Else
            ' In the staged branch, RowKeepMethod comes straight from slot 241. The method code
            ' becomes 7 when the stages come from a variable and 6 otherwise.
            _parameters.CalcRows.RowKeepMethod = _panelObjects(241).V(0)
            If _parameters.StagesSpecType = 0 Then

                With _parameters
                    .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    _stageVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _parameters.StageVar = _stageVarFactors(1).Var.VarNo
                        _parameters.StageVarFormat = _stageVarFactors(1).Var.Format
                        _parameters.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _pageNumber)
                    End If

                End With

                _parameters.CalcRows.Method = 7
            Else
                _parameters.CalcRows.Method = 6
            End If
            ' This is the default staged description. A keep (1) or remove (2) filter below
            ' replaces it with the filter variable's label and its formatted value.
            _fileName = StringTable.ReadString(1018361)
            If _parameters.CalcRows.RowKeepMethod = 1 Then

                With _parameters
                    .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
                    _keepMultVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _parameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _parameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _parameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _pageNumber)
                    End If

                End With

                _parameters.KeepRowsCalcMultVal = _panelObjects(243).V(0)
                _fileName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcMultVal, _keepMultVarFactors(1))
            End If
            If _parameters.CalcRows.RowKeepMethod = 2 Then

                With _parameters
                    .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
                    _removeMultVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _parameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _parameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _parameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _pageNumber)
                    End If

                End With

                _parameters.RemoveRowsCalcMultVal = _panelObjects(245).V(0)
                _fileName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
            End If
        End If
skiphere2:
        _parameters.RSpecType = _panelObjects(233).V(0)
        _parameters.RValues = _panelObjects(234).V(0)

        ' A zero multiplier clears its flag, so the two flags below end up as 1 only for non-zero
        ' multipliers.
        _parameters.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
        _parameters.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
        _parameters.PrimaryFlag = 1
        _parameters.SecondaryFlag = 1
        If _parameters.PrimaryMult = 0 Then _parameters.PrimaryFlag = 0
        If _parameters.SecondaryMult = 0 Then _parameters.SecondaryFlag = 0

        _dfDenominator = SpecialFunctions.ToDouble2(_panelObjects(32).V(0))
        _lineThickness = SpecialFunctions.ToDouble2(_panelObjects(19).V(0))
        ' Each ParseSpecValue call fills a flag and a value from one panel text: the lower limit,
        ' the upper limit, then the target.
        ControlChartRules.ParseSpecValue(_panelObjects(33).V(0), _parameters.LowerSpecFlag, _parameters.LowerSpec)
        ControlChartRules.ParseSpecValue(_panelObjects(34).V(0), _parameters.UpperSpecFlag, _parameters.UpperSpec)
        ControlChartRules.ParseSpecValue(_panelObjects(35).V(0), _parameters.TargetFlag, _parameters.Target)
        _sampleRunCount = _panelObjects(15).V(0)

        ' A positive count is raised by one, so 3 becomes 4. A count of zero or less is kept as it
        ' is.
        If _sampleRunCount > 0 Then _sampleRunCount = _sampleRunCount + 1

        ' Unstaged charts read single fixed mean and sigma entries. Staged charts read ranges into
        ' _fitValues and _errorValues, bounded by _pageNumber, and those calls also return
        ' _startRow and _endRow.
        If _parameters.StageType = 0 Then
            PanelValueReader.ReadPanelCell(36, 37, 38, _parameters.FixedMeanInt, _parameters.fixedxbar, _panelObjects)
            PanelValueReader.ReadPanelIndexed(_sampleRunCount, 40, 41, _maxIterations, _parameters.FixedSigma, _panelObjects)
        Else
            PanelValueReader.ReadPanelRange(1, 36, 37, 38, _parameters.FixedMeanInt, _fitValues, _pageNumber, _startRow, _panelObjects)
            PanelValueReader.ReadPanelRange(2, _sampleRunCount, 40, 41, _maxIterations, _errorValues, _pageNumber, _endRow, _panelObjects)
        End If

        ' These copies keep the panel-derived values, because FixedMeanInt and _sampleRunCount are
        ' overwritten before the second pass.
        _startColumn = _parameters.FixedMeanInt
        _endColumn = _sampleRunCount

        _panelIndex = SpecialFunctions.ToDouble2(_panelObjects(66).V(0))
        If _panelIndex > 0 Then
            ' The format is nine '#' characters, then a table string, then one '0' per decimal
            ' from slot 66. A value of 2 gives "#########", the table string, then "00".
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _panelIndex)
        Else
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
        End If

        _activeColumn = SpecialFunctions.ToDouble2(_panelObjects(31).V(0))
        ' _sampleCountA becomes 0 when slot 31 is zero and 1 for any other value.
        If _activeColumn = 0 Then _sampleCountA = 0 Else _sampleCountA = 1
        _parameters.ShowMean = 1
        'QCXbar chart options
        _parameters.showtrend = 1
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
        ChartHelpers.PollForCancel()
        If _parameters.ShowEwmaXbar <> 0 Or _parameters.ShowEwmaR <> 0 Then
            ' The factor is w/(2-w) for the EWMA weight w. For w = 0.2 it is 0.2/1.8, about 0.111.
            ' It is computed only when an EWMA plot is turned on, so a weight of 2 is divided by
            ' zero only in that case.
            _parameters.EwmaFactor = _parameters.Ewma / (2 - _parameters.Ewma)
        End If
        _sectionStep = _panelObjects(48).V(0)
        _sectionEnd = _panelObjects(46).V(0)
        _parameters.ShowXBARplot = _panelObjects(49).V(0)
        _parameters.ShowHistogram = _panelObjects(55).V(0)
        _parameters.ShowRplot = _panelObjects(50).V(0)
        _parameters.rowvarskip = SpecialFunctions.ToDouble2(_panelObjects(16).V(0))
        _parameters.showOOClabels = 1
        _panelIndex = 0
        ' The loop steps by the default 1, from -3.5 to 3.5. It stores the eight values -3.5, -2.5
        ' up to 3.5 in _startValues(1) to _startValues(8), which leaves _panelIndex at 8.
        For _stepSize = -3.5 To 3.5
            _panelIndex = _panelIndex + 1
            _startValues(_panelIndex) = _stepSize
        Next
        ' Indices 2 to 25 come from _messages 51 to 74; index 2 reads message 51. DfTable below
        ' reads messages 76 to 99 the same way.
        For _panelIndex = 2 To 25
            CountMeans(_panelIndex) = SpecialFunctions.ParseDouble(_messages(_panelIndex + 49))
        Next
        For _panelIndex = 2 To 25
            DfTable(_panelIndex) = SpecialFunctions.ParseDouble(_messages(_panelIndex + 74))
        Next

        ' This is 2 times pi.
        _gridOriginY = 2 * 3.14159265358979
        ListSamples.LoadDefaultSizes(_pairCount, 0)
        '
        '   Setup variable selection variable lists
        '
        _pageNumber = ProcDataHelpers.GetNonEmptyRowCount()

        With _parameters
            .LabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
            _labelVarFactors = New Factors.FactorType(1) {}
            ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)
            ' _printCopies starts as the label column's last filled row, or 0. The variable loop
            ' below raises it to the largest last filled row of any variable.
            _printCopies = 0
            If _labelVarCount > 0 Then
                _parameters.LabelVar = _labelVarFactors(1).Var.VarNo
                _parameters.LabelVarFormat = _labelVarFactors(1).Var.Format
                _printCopies = ProcDataHelpers.FindLastFilledRow(_parameters.LabelVar, _pageNumber)
            End If
        End With
        With _parameters
            .PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
            _pointLabelVarFactors = New Factors.FactorType(1) {}
            ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
            _pointLabelLastRow = 0
            If _pointLabelVarCount > 0 Then
                _parameters.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
                _parameters.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
                _parameters.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
                _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.PointLabelVar, _pageNumber)
            End If

        End With

        If _parameters.InputType = 1 Then
            If _normalityTestIndex = 1 Then
                ' When the subgroup size is 1, the response slot supplies the variable list.
                ' Otherwise the list comes from slot 1. The count goes straight into NumVars.
                ProcDataHelpers.InitializeFactors(_panelObjects(208).V(0), 0, 0, _parameters.NumVars, _allFactors)
            Else
                ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _parameters.NumVars, _allFactors)
            End If
            ' An empty variable list sets message 37 as the error and takes the fatal path without
            ' computing anything.
            If _parameters.NumVars < 1 Then
                _errorMessage = _messages(37)
                GoTo cliperror
            End If
        End If
        ChartHelpers.PollForCancel()
        _matrixRank = SpecParser.ParseSingleIndex(0, _panelObjects(56).V(0))

        _modeIndex = SpecParser.ParseSingleIndex(0, _panelObjects(57).V(0))

        _cellOrder(1) = 0
        _cellOrder(2) = 0

        ' Label variables go after the data variables in _allFactors: the row label at NumVars+1
        ' and the point label at NumVars+2. _labelIndex ends as the highest slot used, or NumVars
        ' when neither is set.
        If _parameters.LabelVar > 0 Then 'put labels on last row of variable list
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.LabelVar, _varInfo)
            _labelIndex = _parameters.NumVars + 1
            _retryCount = _labelIndex
            ' ReDim Preserve keeps the data-variable factors already in the array while adding the
            ' label slot.
            ReDim Preserve _allFactors(_labelIndex)
            _allFactors(_labelIndex) = _labelVarFactors(1)

        Else
            _labelIndex = _parameters.NumVars

        End If
        If _parameters.PointLabelVar > 0 Then 'put labels on last row of variable list
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.PointLabelVar, _varInfo)
            _labelIndex = _parameters.NumVars + 2
            _timeoutSeconds = _labelIndex
            ReDim Preserve _allFactors(_labelIndex)
            _allFactors(_labelIndex) = _pointLabelVarFactors(1)
        End If
        ' Both arrays have _labelIndex+1 entries. Entry 0 holds message 3 with an empty code, and
        ' the loop fills entries 1 to _labelIndex.
        ReDim _categoryNames(_labelIndex)
        ReDim _categoryCodes(_labelIndex)
        _categoryNames(0) = _messages(3)
        _categoryCodes(0) = ""

        ReDim _valueLevels(_labelIndex)
        _decimalDigits = 0
        _rowCount = 0
        For _panelIndex = 1 To _labelIndex
            _categoryNames(_panelIndex) = ProcDataHelpers.GetVarDisplayName(_allFactors(_panelIndex), _pairCount, 0)

            _valueLevels(_panelIndex) = _allFactors(_panelIndex).Var
            ' _decimalDigits ends as the largest column number among all listed factors, labels
            ' included.
            If _decimalDigits < _allFactors(_panelIndex).Var.VarNo Then _decimalDigits = _allFactors(_panelIndex).Var.VarNo
            ' _rowCount becomes 1 when two neighbouring data variables are more than one column
            ' apart. Columns 3, 4 and 5 leave it at 0; columns 3 and 5 set it to 1.
            If _panelIndex <= _parameters.NumVars And _panelIndex > 1 Then
                If Math.Abs(_allFactors(_panelIndex).Var.VarNo - _allFactors(_panelIndex - 1).Var.VarNo) > 1 Then _rowCount = 1
            End If

            _colorIndex = ProcDataHelpers.FindLastFilledRow(_allFactors(_panelIndex).Var.VarNo, _pageNumber)
            If _colorIndex > _printCopies Then _printCopies = _colorIndex
            ChartHelpers.PollForCancel()
        Next
        ' For input type 0, the row limit comes only from the subgroup column, or from the
        ' response column when the subgroup size is fixed. This replaces the maximum found in the
        ' loop.
        If _parameters.InputType = 0 Then

            If _parameters.SubgroupType = 0 Then
                _printCopies = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _pageNumber)
            Else
                _printCopies = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _pageNumber)
            End If

        End If
        ' From here on, _pageNumber means the last data row to use, and it becomes NumRows below.
        _pageNumber = _printCopies
        ' A single variable is always named on its own rather than written as a range.
        If _parameters.NumVars = 1 Then _rowCount = 1


        If _parameters.InputType = 1 Then

            ' Variables that are not next to each other are listed in full with a separator string
            ' between the names. Adjacent columns are written as the first and last names joined
            ' by a range string.
            If _rowCount = 1 Then
                For _panelIndex = 1 To _parameters.NumVars
                    _formulaText = _formulaText & _allFactors(_panelIndex).VarNameLabel
                    If _panelIndex < _parameters.NumVars Then _formulaText = _formulaText & StringTable.ReadString(37484)
                Next

            Else
                _formulaText = _allFactors(1).VarNameLabel & StringTable.ReadString(1753) & _allFactors(_parameters.NumVars).VarNameLabel
            End If
        End If

        ' The last label slot is treated as text. _varInfo holds whatever the most recent
        ' ReadVarInfoFromActiveSheet call returned, which is the point label when it is set. Its
        ' format is copied only when it is not empty.
        If _parameters.LabelVar > 0 Or _parameters.PointLabelVar > 0 Then
            _valueLevels(_labelIndex).InternalType = _InternalType.Text
            If Len(_varInfo.Format) > 0 Then
                _valueLevels(_labelIndex).Format = _varInfo.Format
                _valueLevels(_labelIndex).formatflag = 1
            End If
        End If
        _parameters.NumRows = _pageNumber
        _parameters.RowStart = 1
        _parameters.RowStop = _parameters.NumRows
        ValuePrecision = _panelObjects(45).V(0)
        ' A panel value of 1 gives precision 0; any other value gives 2.
        If ValuePrecision = 1 Then ValuePrecision = 0 Else ValuePrecision = 2

        ' Document and chart state are reset and the title is set before the first pass.
        ' _reportMode 1 selects the first recalculation mode.
        AutoReportModule.ResetDocumentState(_heSettings)

        ResetChartState()
        SetReportTitle()
        _reportMode = 1
        RecalculateChart()
        ' RecalculateChart reports failure through _errorMessage, so this check must run before
        ' BuildNotes.
        If Len(_errorMessage) > 0 Then GoTo cliperror
        BuildNotes()
        ' _fileName is cleared so the second pass builds its own row-selection description.
        _fileName = ""


        ' The second pass takes row selection from slots 8, 9, 10 and 164, and its filter
        ' variables from slots 221 to 224 and 246 to 250. The branch logic is the same as in the
        ' first pass.
        _parameters.CalcRows.Method = _panelObjects(8).V(0)

        _parameters.CalcRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
        _parameters.CalcRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
        _parameters.CalcRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))
        _parameters.ChartRows.Method = _panelObjects(8).V(0)

        _parameters.ChartRows.FirstRow = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
        _parameters.ChartRows.LastRow = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
        _parameters.ChartRows.N = SpecialFunctions.ToDouble2(_panelObjects(164).V(0))

        If _parameters.StageType = 0 Then
            If _parameters.CalcRows.Method = 4 Then
                With _parameters
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
                    _keepOneVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                    _keepOneLastRow = 0
                    If _keepOneVarCount > 0 Then
                        _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                        _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                        _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                        _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _pageNumber)
                    End If

                End With

                _parameters.KeepRowsCalcOneVal = _panelObjects(222).V(0)
            End If
            If _parameters.CalcRows.Method = 5 Then

                With _parameters
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
                    _removeOneVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                    _removeOneLastRow = 0
                    If _removeOneVarCount > 0 Then
                        _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                        _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                        _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                        _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _pageNumber)
                    End If

                End With

                _parameters.RemoveRowsCalcOneVal = _panelObjects(224).V(0)
            End If
            If _parameters.InputType = 1 Then

                Select Case _parameters.CalcRows.Method
                    Case 0

                    Case 1

                    Case 2

                    Case 3

                    Case 4
                        _parameters.CalcRows.RowKeepMethod = 1
                        _fileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                    Case 5
                        _parameters.CalcRows.RowKeepMethod = 1
                        _fileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                    Case Else

                End Select
                GoTo skiphere3
            End If

            Select Case _parameters.CalcRows.Method
                Case 0
                    _fileName = StringTable.ReadString(1018151)
                Case 1
                    ' Method 1 here places the raw panel values from slots 9 and 10. Methods 2 and
                    ' 3 place the value from slot 164.
                    _fileName = StringTable.ReadString(1018190) & _panelObjects(9).V(0) & StringTable.ReadString(946523) & _panelObjects(10).V(0)
                Case 2
                    _fileName = StringTable.ReadString(1018241) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                Case 3
                    _fileName = StringTable.ReadString(1018302) & _panelObjects(164).V(0) & StringTable.ReadString(946911)
                Case 4
                    _fileName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))
                Case 5
                    _fileName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
            End Select
        Else
            ' The staged setup repeats the first pass, except that RowKeepMethod comes from slot
            ' 246. The stage variable is read again from slot 227, the same slot as before.
            _parameters.CalcRows.RowKeepMethod = _panelObjects(246).V(0)
            If _parameters.StagesSpecType = 0 Then

                With _parameters
                    .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
                    _stageVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                    _stageLastRow = 0
                    If _stageVarCount > 0 Then
                        _parameters.StageVar = _stageVarFactors(1).Var.VarNo
                        _parameters.StageVarFormat = _stageVarFactors(1).Var.Format
                        _parameters.StageVarDataType = _stageVarFactors(1).Var.DataType
                        _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _pageNumber)
                    End If

                End With

                _parameters.CalcRows.Method = 7
            Else
                _parameters.CalcRows.Method = 6
            End If
            _fileName = StringTable.ReadString(1018361)
            If _parameters.CalcRows.RowKeepMethod = 1 Then

                With _parameters
                    .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
                    _keepMultVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                    _keepMultLastRow = 0
                    If _keepMultVarCount > 0 Then
                        _parameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                        _parameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                        _parameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                        _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _pageNumber)

                    End If

                End With
                _parameters.KeepRowsCalcMultVal = _panelObjects(248).V(0)
                _fileName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parameters.KeepRowsCalcMultVal, _keepMultVarFactors(1))
            End If
            If _parameters.CalcRows.RowKeepMethod = 2 Then

                With _parameters
                    .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
                    _removeMultVarFactors = New Factors.FactorType(1) {}
                    ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                    _removeMultLastRow = 0
                    If _removeMultVarCount > 0 Then
                        _parameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                        _parameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                        _parameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                        _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _pageNumber)

                    End If

                End With

                _parameters.RemoveRowsCalcMultVal = _panelObjects(250).V(0)
                _fileName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
            End If
        End If
skiphere3:

        ' These counters are fixed at 1, 1 and 3 for mode 2. The panel-derived values survive only
        ' in _startColumn and _endColumn.
        _parameters.FixedMeanInt = 1
        _maxIterations = 1
        _sampleRunCount = 3
        _reportMode = 2

        RecalculateChart()
        ' The error check comes after WriteSubgroupRows, so the subgroup rows are written even
        ' when mode 2 sets _errorMessage.
        WriteSubgroupRows()

        If Len(_errorMessage) > 0 Then GoTo cliperror

        BuildNotes()
        ' The header and the panel's settings report are written only after both passes succeed.
        ProcDataHelpers.WriteReportHeader(_panel, _heSettings, "")
        _panel.BuildProcSettingsReport(1, _heSettings)
69:
        ' Both the normal path and Resume 69 from the error handler arrive here, so the output
        ' view is restored in both cases.
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
ErrHandler: 'Gets here if missing data file, group, variable
        ' Resume 69 clears the error and continues at the restore step. The fatal path below does
        ' not pass through it.
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume 69
cliperror:
        ' This path is reached when the variable list is empty or a pass set _errorMessage. It
        ' shows that text and returns without restoring the output view.
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_errorMessage)

    End Sub


End Class
End Namespace
