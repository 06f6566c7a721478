' Reads a constrained nonlinear fit's settings from the panel's object array. It builds a
' parameter table from blocks of panel slots and loads the filtered data rows into a matrix.
' Categorical parameters are expanded into one dummy per non-reference level, and the solver runs
' on the matrix. Report sections are written from the results. All work is shared through the
' class's fields (_settings, _matrix, _printState and others), which the Write and Configure
' methods called at the end read. Validation failures store a message and jump to label 100,
' runtime errors jump to OutOfMemory100, and both finish at AllDone.
Namespace Reporting
Partial Friend NotInheritable Class PlotReport

    ''' <summary>
    ''' The panel array and form are stored in fields first because every later step, and the helper
    ''' methods called at the end, read them through _panelObjects and _panel; MAXROW is only passed
    ''' on to the string-table loader.
    ''' </summary>
    Friend Sub RunBetaFit(ByRef MAXROW As Integer, ByRef PVS() As Reporting2.PanelObjType, ByRef PanelFrm As ZENDEZO.PanelFrm)

        _panelObjects = PVS
        _panel = PanelFrm

        AutoReportModule.InitRuler(_printState.TitleRuler)
        PlotRenderer.InitializeSymbols(_scatterInput)

        Dim Variable() As Double

        ' Work arrays are re-created on each run; _dataPoints gets four entries (0 to 3), which
        ' are filled as separate series after the fit.
        PlotRenderer.CreateScatterPlotGroups(0, _scatterPlots)
        ReDim _cellValues(GlobalSettings.FirstRowIndex)
        ReDim _valueKinds(GlobalSettings.FirstRowIndex)
        ReDim _dataPoints(3)
        ReDim _paths(1)
        ReDim _sectionList(1)
        ReDim _rulers(15)
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        _settings.EpsZero = 1.192093E-07
        ' MaxXVarNos fixes the group range at 0 to 14, so every per-group array below has fifteen
        ' entries and group names come from panel slots 386 through 400.
        _settings.MaxXVarNos = 14
        _settings.MaxXVarN = 4
        ' From here on, any runtime error, including a failed ReDim, transfers to OutOfMemory100
        ' instead of propagating to the caller.
        On Error GoTo OutOfMemory100
        StringTables2.LoadStringTable(MAXROW, _columnNames)
        ReDim _settings.GroupNames(_settings.MaxXVarNos)

        For _loopIndex = 0 To _settings.MaxXVarNos
            _settings.GroupNames(_loopIndex) = CStr(_panelObjects(386 + _loopIndex).V(0))
        Next

        ' The panel stores 1 or another value; 1 becomes 0 and anything else becomes 2, and the
        ' result is passed to each BuildDigitPattern call below.
        _noneFlag = CInt(_panelObjects(353).V(0))
        If _noneFlag = 1 Then
            _noneFlag = 0
        Else
            _noneFlag = 2
        End If

        _settings.XBoundsText = CStr(_panelObjects(366).V(0)) : _settings.YBoundsText = CStr(_panelObjects(367).V(0)) : _settings.XYBoundsText = CStr(_panelObjects(368).V(0))

        _highIndex = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0))

        _reportName = ProcDataHelpers.FormatValueLabel(GlobalSettings.PrimaryFontInfo, 0, 0, _highIndex)

        _decimalFormat = ListSamples.BuildDigitPattern(_panelObjects(352).V(0), _noneFlag)
        _numberFormat = ListSamples.BuildDigitPattern(_panelObjects(354).V(0), _noneFlag)
        _sheetName = ListSamples.BuildDigitPattern(_panelObjects(437).V(0), _noneFlag)

        _baseline = GlobalSettings.ChartScale

        ' The coverage is entered as a percent and kept as a fraction, e.g. 95 becomes 0.95; kinds
        ' 4 and 7 multiply it back by 100 to embed 95 in their label texts.
        _settings.CoverageRatio = SpecialFunctions.ToDouble2(_panelObjects(412).V(0)) / 100
        _settings.FitKind = CInt(_panelObjects(409).V(0))
        ' FitKind picks the three label strings for the fit; a value outside 0 to 7 matches no
        ' case and leaves the names as they were.
        Select Case _settings.FitKind
            Case 0
                _settings.ChiName = StringTable.ReadString(1146262) : _settings.FName = StringTable.ReadString(571003) : _settings.ProbName = StringTable.ReadString(1146331)
            Case 1
                _settings.ChiName = StringTable.ReadString(1146374) : _settings.FName = StringTable.ReadString(1143131) : _settings.ProbName = StringTable.ReadString(1143084)
            Case 2
                _settings.ChiName = StringTable.ReadString(1146439) : _settings.FName = StringTable.ReadString(1143187) : _settings.ProbName = StringTable.ReadString(1143140)
            Case 3
                _settings.ChiName = StringTable.ReadString(1146504) : _settings.FName = StringTable.ReadString(1143245) : _settings.ProbName = StringTable.ReadString(1143200)
            Case 4
                _settings.ChiName = StringTable.ReadString(1146567) & CStr(_settings.CoverageRatio * 100) & StringTable.ReadString(1143258) : _settings.FName = StringTable.ReadString(1143317) : _settings.ProbName = CStr(_settings.CoverageRatio * 100) & StringTable.ReadString(1143258)
            Case 5
                _settings.ChiName = StringTable.ReadString(1146586) : _settings.FName = StringTable.ReadString(1143357) : _settings.ProbName = StringTable.ReadString(1143326)
            Case 6
                _settings.ChiName = StringTable.ReadString(1146635) : _settings.FName = StringTable.ReadString(1143393) : _settings.ProbName = StringTable.ReadString(1143364)
            Case 7
                _settings.ChiName = StringTable.ReadString(1146567) & CStr(_settings.CoverageRatio * 100) & StringTable.ReadString(1143400) : _settings.FName = StringTable.ReadString(1143443) : _settings.ProbName = CStr(_settings.CoverageRatio * 100) & StringTable.ReadString(1143400)
        End Select

        _meanValue = SpecialFunctions.ToDouble2(_panelObjects(381).V(0))
        ' CheckBounds may set _outputPrefix; any non-empty result aborts the run through label 100
        ' before the remaining settings are read.
        TextBuilder.CheckBounds(_meanValue, _isBusy, _outputPrefix)
        If _outputPrefix <> "" Then GoTo 100

        ' Kinds 1 to 4 take degrees of freedom from slot 410, all other kinds from slot 411.
        Select Case _settings.FitKind
            Case 1, 2, 3, 4
                _settings.DegreesOfFreedom = SpecialFunctions.ToDouble2(_panelObjects(410).V(0))
            Case Else
                _settings.DegreesOfFreedom = SpecialFunctions.ToDouble2(_panelObjects(411).V(0))
        End Select
        _settings.MaxIterations = CInt(SpecialFunctions.ToDouble2(_panelObjects(403).V(0))) : _settings.RSquaredEps = SpecialFunctions.ToDouble2(_panelObjects(405).V(0))
        _settings.MaxFunctionCalls = CInt(SpecialFunctions.ToDouble2(_panelObjects(404).V(0))) : _settings.LikelihoodEps = SpecialFunctions.ToDouble2(_panelObjects(407).V(0))
        _settings.GradientEps = SpecialFunctions.ToDouble2(_panelObjects(406).V(0))
        _settings.VcLimit = SpecialFunctions.ToDouble2(_panelObjects(346).V(0)) : _settings.BcLimit = SpecialFunctions.ToDouble2(_panelObjects(347).V(0))
        _settings.GammaLimit = SpecialFunctions.ToDouble2(_panelObjects(348).V(0)) : _settings.WeightLimit = SpecialFunctions.ToDouble2(_panelObjects(349).V(0))

        ' Each limit is range-checked in turn and the first failure wins: the three upper limits
        ' must lie in [1e-9, 1000], WeightLimit in [0, 100]; a failing value stores its own
        ' message and aborts.
        If _settings.VcLimit < 0.000000001 Or _settings.VcLimit > 1000.0 Then _outputPrefix = GlobalSettings.UpdateMessages(578) : GoTo 100
        If _settings.GammaLimit < 0.000000001 Or _settings.GammaLimit > 1000.0 Then _outputPrefix = GlobalSettings.UpdateMessages(579) : GoTo 100
        If _settings.BcLimit < 0.000000001 Or _settings.BcLimit > 1000.0 Then _outputPrefix = GlobalSettings.UpdateMessages(580) : GoTo 100
        If _settings.WeightLimit < 0.0 Or _settings.WeightLimit > 100.0 Then _outputPrefix = GlobalSettings.UpdateMessages(581) : GoTo 100

        _settings.MinimumCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(350).V(0))) : _settings.IterationReport = CInt(SpecialFunctions.ToDouble2(_panelObjects(369).V(0)))

        ' These flags are only read here; they decide near the end which optional report sections
        ' (header, values, sequence, beta table, flagged rows, primary and secondary
        ' configuration) are produced.
        _itemCount = CInt(_panelObjects(361).V(0))
        _maxIterations = CInt(_panelObjects(355).V(0))
        _settings.ShowValuesReport = CInt(_panelObjects(356).V(0))
        _groupIndex = CInt(_panelObjects(357).V(0))
        _footerRows = CInt(_panelObjects(358).V(0))
        _cellIndex = CInt(_panelObjects(435).V(0))
        _pageNumber = CInt(_panelObjects(359).V(0))
        _headerRows = CInt(_panelObjects(436).V(0))
        _modeZeroEnabled = CInt(_panelObjects(362).V(0))
        _modeOneEnabled = CInt(_panelObjects(364).V(0))
        _showPlotTwo = CInt(_panelObjects(363).V(0))
        _tolerancePercent = SpecialFunctions.ToDouble2(_panelObjects(365).V(0))

        ' _rulerCount starts as the capacity of Betas, _pageHeight counts parameters added so far,
        ' and _pageWidth is the panel slot of the current block's spec text.
        _rulerCount = 30
        ReDim _settings.Betas(_rulerCount + 1)
        _pageHeight = 0 : _pageWidth = 3

        ' The loop visits slots 3, 7, 11 up to 343, which is 86 blocks of four slots: group at
        ' w-1, spec text at w, type at w+1 and bounds text at w+2. A block whose spec text is
        ' blank adds nothing.
        Do
            _exportPath = Trim(CStr(_panelObjects(_pageWidth).V(0)))
            If Len(_exportPath) > 0 Then
                _colorIndex = CInt(_panelObjects(_pageWidth - 1).V(0))
                _lineStyle = CInt(_panelObjects(_pageWidth + 1).V(0))
                ' Type 1 blocks build their factors with BuildFactors and all other types with
                ' InitializeFactors; either way _decimals receives the factor count and _factors
                ' the factors, indexed from 1.
                If _lineStyle = 1 Then
                    SpecParser.BuildFactors(_panelObjects(_pageWidth).V(0), 0, 0, _decimals, _factors)
                Else
                    ProcDataHelpers.InitializeFactors(_panelObjects(_pageWidth).V(0), 0, 0, _decimals, _factors)
                End If
                _dateFormat = Trim(CStr(_panelObjects(_pageWidth + 2).V(0)))
                ' A bounds text equal to a particular keyword, compared in upper case, is replaced
                ' by the default bounds text read earlier from slots 366 to 368: type 0 takes the
                ' first, type 1 the second and any other type the third.
                If UCase(_dateFormat) = StringTable.ReadString(1143450) Then
                    Select Case _lineStyle
                        Case 0 : _dateFormat = _settings.XBoundsText
                        Case 1 : _dateFormat = _settings.YBoundsText
                        Case Else : _dateFormat = _settings.XYBoundsText
                    End Select
                End If

                ' The bounds must split into exactly three parts (lower, start, upper); any other
                ' count sets _firstColumn to 15 so label 100 shows the offending bounds text.
                _lastColumn = SeriesModule.NormalizeAndSplit(_dateFormat, _titles)
                If _lastColumn <> 3 Then _firstColumn = 15 : GoTo 100

                ' The lower and upper parts may each be one of two keywords, mapped to -1e9 and
                ' 1e9; otherwise they are parsed as numbers, while the start part is always
                ' parsed.
                If _titles(1) = StringTable.ReadString(951252) Then
                    _stepSize = -1.0E+09
                ElseIf _titles(1) = StringTable.ReadString(2942) Then
                    _stepSize = 1.0E+09
                Else
                    _stepSize = SpecialFunctions.ParseDouble(_titles(1))
                End If
                If _titles(3) = StringTable.ReadString(951252) Then
                    _maxValue = -1.0E+09
                ElseIf _titles(3) = StringTable.ReadString(2942) Then
                    _maxValue = 1.0E+09
                Else
                    _maxValue = SpecialFunctions.ParseDouble(_titles(3))
                End If
                _minValue = SpecialFunctions.ParseDouble(_titles(2))
                ' Reversed bounds are swapped, and a start outside them falls back to the
                ' midpoint. For example, "5, 20, 1" becomes lower 1 and upper 5, and since 20 is
                ' out of range the start becomes 3.
                If _stepSize > _maxValue Then SpecialFunctions.Swap(_maxValue, _stepSize)
                If _minValue < _stepSize Or _minValue > _maxValue Then _minValue = (_maxValue + _stepSize) / 2

                ' Capacity grows in steps of 20 until it exceeds the needed count, e.g. 28
                ' parameters plus 5 new ones need 33, so 30 becomes 50; Preserve keeps the entries
                ' already filled.
                If (_pageHeight + _decimals) > _rulerCount Then
                    Do
                        _rulerCount = _rulerCount + 20
                    Loop Until _rulerCount > (_pageHeight + _decimals)
                    ReDim Preserve _settings.Betas(_rulerCount + 1)
                End If
                ' Every factor in the block becomes its own parameter with the block's group, type
                ' and bounds; parameters are numbered contiguously from 1, and BetaName carries
                ' that number so it can later be swapped for the fitted value in label text.
                For _markerSize = 1 To _decimals
                    _pageHeight = _pageHeight + 1
                    With _settings.Betas(_pageHeight)
                        .Group = _colorIndex
                        .Type = _lineStyle
                        .BetaName = StringTable.ReadString(2942) & CStr(_pageHeight)
                        .XVar = _factors(_markerSize).Clone
                        .LowerBound = _stepSize
                        .Beta = _minValue
                        .StartValue = _minValue
                        .UpperBound = _maxValue
                        ' The display name is the group's name from slot 386 plus Group, followed
                        ' by a suffix; Name then gets a type-specific ending and NameType a
                        ' type-specific label.
                        .Name = Trim(CStr(_panelObjects(386 + .Group).V(0))) & StringTable.ReadString(50523)
                        .NameComp = Trim(CStr(_panelObjects(386 + .Group).V(0)))
                        Select Case .Type
                            Case 0 : .Name = .Name & StringTable.ReadString(834332) : .NameType = StringTable.ReadString(1146682)
                            Case 1 : .Name = .Name & StringTable.ReadString(1143467) : .NameType = StringTable.ReadString(1146703)
                            Case Else : .Name = .Name & StringTable.ReadString(971145) : .NameType = StringTable.ReadString(1146730)
                        End Select
                        .FixedBound = 1
                    End With
                Next
            End If
            _pageWidth = _pageWidth + 4
        Loop While _pageWidth <= 343

        ' From here _rulerCount and VariableCount hold the actual parameter count rather than the
        ' capacity; a scan that found no parameters aborts with a message.
        _rulerCount = _pageHeight : _settings.VariableCount = _pageHeight
        If _pageHeight = 0 Then
            _outputPrefix = StringTable.ReadString(1143480) : GoTo 100
        End If

        ' Slot 1's spec supplies the response, appended after the parameters, so Betas(1) to
        ' Betas(VariableCount - 1) are parameters and Betas(VariableCount) is the response. The
        ' extra element allocated as capacity + 1 guarantees that index exists.
        ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _decimals, _factors)
        _settings.VariableCount = _settings.VariableCount + 1
        _settings.Betas(_settings.VariableCount).XVar = _factors(1).Clone

        ReDim Variable(_settings.RowCount)
        ' The non-empty row count bounds the per-variable search for the last filled row below.
        _gridLines = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim _valueKinds(_settings.VariableCount)
        _settings.RowCount = 0

        ' Each variable's VarNo is recorded for row loading; type 1 variables are reset with Fixed
        ' = 2 and marked as text-or-numeric. RowCount ends as the largest last filled row over all
        ' variables.
        For _loopIndex = 1 To _settings.VariableCount
            With _settings.Betas(_loopIndex)
                _valueKinds(_loopIndex).VarNo = .XVar.Var.VarNo
                If .Type = 1 Then
                    .XVar.Fixed = 2
                    ProcDataHelpers.ResetVariable(.XVar)
                    _valueKinds(_loopIndex).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                End If
                _labelPosition = ProcDataHelpers.FindLastFilledRow(.XVar.Var.VarNo, _gridLines)
                If _labelPosition > _settings.RowCount Then _settings.RowCount = _labelPosition
            End With
        Next

        ChartHelpers.PollForCancel()
        ' The data must have more rows than variables, the response included; otherwise the run
        ' aborts before any matrix is allocated.
        If _settings.RowCount <= _settings.VariableCount Then
            _outputPrefix = StringTable.ReadString(1143543) : GoTo 100
        End If

        ' _matrix is indexed by variable (1 to VariableCount) and then by kept row; its last
        ' variable row holds the response.
        ReDim _matrix(_settings.VariableCount, _settings.RowCount)
        ReDim _expected(_settings.RowCount)
        ReDim _observed(_settings.RowCount)
        ReDim _settings.RowIds(_settings.RowCount)
        _seriesCount = 0
        _threshold = 0

        ' Only rows passing the filter are loaded, with a cancel poll every 100 rows. A load
        ' reporting 0 in _endIndex keeps the row with a positive id. A load reporting 1 while the
        ' response is flagged missing keeps it with the negated row id. Other rows are dropped.
        For _pointIndex = 1 To _settings.RowCount
            If _pointIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(_pointIndex, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(_pointIndex, _settings.VariableCount, _valueKinds, _cellValues, _endIndex)
                If _endIndex = 0 Then
                    _seriesCount = _seriesCount + 1
                    _settings.RowIds(_seriesCount) = _pointIndex
                    For _loopIndex = 1 To _settings.VariableCount
                        With _settings.Betas(_loopIndex)
                            If .Type = 1 Then
                                ' For type 1 variables the cell value is registered as a level and
                                ' the matrix temporarily stores that level's index in _startIndex;
                                ' the index is converted to a value after all rows are loaded.
                                ModelFitting.AddUniqueObject(_cellValues(.XVar.Var.VarNo), .XVar.Var.DataType, .XVar.NumCs, .XVar.C, _startIndex)
                                _matrix(_loopIndex, _seriesCount) = _startIndex
                            Else
                                _matrix(_loopIndex, _seriesCount) = CDbl(_cellValues(.XVar.Var.VarNo))
                            End If
                        End With
                    Next
                    ' The sum of squared responses is taken over rows with a positive id only,
                    ' e.g. responses 2 and 3 give 13.
                    _threshold = _threshold + _matrix(_settings.VariableCount, _seriesCount) * _matrix(_settings.VariableCount, _seriesCount)
                ElseIf _endIndex = 1 And _valueKinds(_settings.VariableCount).IsMissing Then
                    _seriesCount = _seriesCount + 1
                    _settings.RowIds(_seriesCount) = -_pointIndex
                    For _loopIndex = 1 To _settings.VariableCount
                        With _settings.Betas(_loopIndex)
                            If .Type = 1 Then
                                ModelFitting.AddUniqueObject(_cellValues(.XVar.Var.VarNo), .XVar.Var.DataType, .XVar.NumCs, .XVar.C, _startIndex)
                                _matrix(_loopIndex, _seriesCount) = _startIndex
                            Else
                                _matrix(_loopIndex, _seriesCount) = CDbl(_cellValues(.XVar.Var.VarNo))
                            End If
                        End With
                    Next
                End If
            End If
        Next

        ChartHelpers.PollForCancel()
        ' At least VariableCount + 1 rows must be kept, or the fit is refused.
        If _seriesCount <= _settings.VariableCount Then
            _outputPrefix = StringTable.ReadString(1143843) : GoTo 100
        End If

        ' RowCount is reduced to the number of kept rows, so every later loop reads only the
        ' filled columns of _matrix and RowIds.
        If _seriesCount < _settings.RowCount Then
            ReDim Preserve _matrix(_settings.VariableCount, _settings.RowCount)
            ReDim Preserve _settings.RowIds(_settings.RowCount)
            _settings.RowCount = _seriesCount
        End If

        ' ExpandedCount is the number of fitted columns: a type 1 variable with C_Type 4 adds one,
        ' other type 1 variables add NumCs - 1 (one per non-reference level, e.g. 4 levels give
        ' 3), and each other variable before the response adds one.
        _settings.ExpandedCount = 0
        For _loopIndex = 1 To _settings.VariableCount
            With _settings.Betas(_loopIndex)
                If .Type = 1 Then
                    ' PrepareFactor runs before C_Type, NumCs and CIS are read for the variable,
                    ' here and in the conversion loop that follows.
                    NonlinearSolver.PrepareFactor(.XVar)
                    If .XVar.C_Type = 4 Then _settings.ExpandedCount = _settings.ExpandedCount + 1 Else _settings.ExpandedCount = _settings.ExpandedCount + (.XVar.NumCs - 1)
                ElseIf _loopIndex < _settings.VariableCount Then
                    _settings.ExpandedCount = _settings.ExpandedCount + 1
                End If
            End With
        Next

        ' The level indexes stored during loading are replaced by the CIS entry for that index, so
        ' from here type 1 columns hold per-level values rather than positions.
        For _loopIndex = 1 To _settings.VariableCount
            With _settings.Betas(_loopIndex)
                If .Type = 1 Then
                    For _columnCount = 1 To _settings.RowCount
                        _matrix(_loopIndex, _columnCount) = .XVar.CIS(CInt(_matrix(_loopIndex, _columnCount)))
                    Next
                End If
            End With
        Next

        ' ExpandedBetas holds one clone per fitted column. VIndex points back to the source
        ' variable. Dummies record their level in Discrete, and their label gets the level value
        ' appended with one form for numeric text and another for other text. BetaName is
        ' renumbered by expanded position.
        ReDim _settings.ExpandedBetas(_settings.ExpandedCount)
        _pageHeight = 0
        For _loopIndex = 1 To _settings.VariableCount - 1
            If _settings.Betas(_loopIndex).Type = 1 Then
                If _settings.Betas(_loopIndex).XVar.C_Type = 4 Then
                    _pageHeight = _pageHeight + 1
                    With _settings.ExpandedBetas(_pageHeight)
                        _settings.ExpandedBetas(_pageHeight) = _settings.Betas(_loopIndex).Clone
                        '   convert to dummies
                        .Discrete = .XVar.RefIndex
                        .VIndex = _loopIndex

                        _displayName = ProcDataHelpers.FormatValue(.XVar.C(.XVar.RefIndex), .XVar.Var.VarNo)

                        If IsNumeric(_displayName) Then .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(241810) & _displayName Else .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(1144209) & _displayName & StringTable.ReadString(388185)

                        .BetaName = StringTable.ReadString(2942) & CStr(_pageHeight)
                    End With
                Else
                    For _markerSize = 1 To _settings.Betas(_loopIndex).XVar.NumCs
                        If _markerSize <> _settings.Betas(_loopIndex).XVar.RefIndex Then
                            _pageHeight = _pageHeight + 1
                            With _settings.ExpandedBetas(_pageHeight)
                                _settings.ExpandedBetas(_pageHeight) = _settings.Betas(_loopIndex).Clone
                                '   convert to dummies
                                .Discrete = _markerSize
                                .VIndex = _loopIndex

                                _displayName = ProcDataHelpers.FormatValue(.XVar.C(_markerSize), .XVar.Var.VarNo)

                                If IsNumeric(_displayName) Then .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(241810) & _displayName Else .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(1144209) & _displayName & StringTable.ReadString(388185)
                                .BetaName = StringTable.ReadString(2942) & CStr(_pageHeight)
                            End With
                        End If
                    Next
                End If
            Else
                _pageHeight = _pageHeight + 1
                _settings.ExpandedBetas(_pageHeight) = _settings.Betas(_loopIndex).Clone
                With _settings.ExpandedBetas(_pageHeight)
                    .VIndex = _loopIndex
                    .BetaName = StringTable.ReadString(2942) & CStr(_pageHeight)
                End With
            End If
        Next

        ' RunProcessing signals failure by leaving a message in _outputPrefix, checked right
        ' after.
        RunProcessing()

        If Len(_outputPrefix) > 0 Then GoTo 100

        ChartHelpers.PollForCancel()
        AutoReportModule.ResetDocumentState(_printState)

        WriteRulerData()

        _printState.Ptt.Title = StringTable.ReadString(1146749) : _printState.Ptt.Line1a = StringTable.ReadString(1146812)
        _printState.Ptt.Line1b = _reportName

        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1

        ' The solver receives the settings and the data matrix and fills _yValues, _labels and
        ' _caption; any text it leaves in Notes aborts the report with that text.
        NonlinearSolver.RunConstrainedFit(_settings, _panel, _matrix, _yValues, _labels, _caption)

        If Len(_settings.Notes) > 0 Then _outputPrefix = _settings.Notes : GoTo 100

        ' Kind 0 takes the fit value from _yValues at BestIndex; every other kind runs the
        ' iteration search instead.
        If _settings.FitKind > 0 Then
            NonlinearSolver.RunSearchIterations(_settings, _panel, _matrix, _iterTypes, _baseValues)
        Else
            _settings.FitValue = _yValues(_settings.BestIndex)
        End If

        ' The objective is evaluated once per kept row to fill _observed and _expected at that
        ' row's position.
        For _pointIndex = 1 To _settings.RowCount
            If _pointIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
            NonlinearSolver.EvaluateObjective(1, _pointIndex, _settings, _matrix, _observed(_pointIndex), _expected(_pointIndex))
        Next

        For _loopIndex = 0 To 3
            ReDim _dataPoints(_loopIndex).Coefficients(_settings.RowCount)
        Next

        _seriesIndex = 0
        For _columnCount = 1 To _settings.RowCount
            ' Rows where either _expected or the response equals -1.7E+308 are skipped, and the
            ' survivors are packed from 1. The four series are the response, _observed, their
            ' ratio (0 when the response is 0) and the ratio's absolute percent deviation from 1.
            ' For example, response 4 and _observed 5 give 1.25 and 25.
            If _expected(_columnCount) <> -1.7E+308 And _matrix(_settings.VariableCount, _columnCount) <> -1.7E+308 Then
                _seriesIndex = _seriesIndex + 1
                If _matrix(_settings.VariableCount, _columnCount) <> 0 Then
                    _deviation = _observed(_columnCount) / _matrix(_settings.VariableCount, _columnCount)
                Else
                    _deviation = 0
                End If
                _dataPoints(0).Coefficients(_seriesIndex) = _matrix(_settings.VariableCount, _columnCount)
                _dataPoints(1).Coefficients(_seriesIndex) = _observed(_columnCount)
                _dataPoints(2).Coefficients(_seriesIndex) = _deviation
                _dataPoints(3).Coefficients(_seriesIndex) = Math.Abs(_deviation - 1) * 100
            End If
        Next

        ' Summary statistics need at least two points; each series gets the point count as Dof
        ' first.
        If _seriesIndex >= 2 Then
            For _loopIndex = 0 To 3
                _dataPoints(_loopIndex).Dof = _seriesIndex
                NonlinearSolver.ComputeSummaryStats(_dataPoints(_loopIndex))
            Next
        End If

        ' Builds the y-axis label per group. Type 2 and type 1 parameters are joined into _notes
        ' (modes 1 and 2), type 0 into _axisNames (mode 3), and each group's two parts are
        ' combined into _titles with mode 0.
        ReDim _titles(_settings.MaxXVarNos)
        ReDim _notes(_settings.MaxXVarNos)
        ReDim _axisNames(_settings.MaxXVarNos)
        ReDim _pageIndexes(_settings.MaxXVarNos)
        _unitText = StringTable.ReadString(956993)
        For _loopIndex = 0 To _settings.MaxXVarNos
            _titles(_loopIndex) = StringTable.ReadString(956993)
            _notes(_loopIndex) = StringTable.ReadString(956993)
            _axisNames(_loopIndex) = StringTable.ReadString(956993)
        Next

        For _loopIndex = 1 To _settings.ExpandedCount
            With _settings.ExpandedBetas(_loopIndex)
                ' _pageIndexes marks every group that has at least one fitted column; the marks
                ' later decide which group names enter GroupTitle.
                _pageIndexes(.Group) = 1
                _displayName = Trim(.XVar.VarNameLabel)
                ' Each parameter's placeholder is its BetaName between delimiters, with every
                ' occurrence of the suffix added to parameter names in the block loop removed.
                _footerText = StringTable.ReadString(37525) & .BetaName & StringTable.ReadString(37224)
                ListSamples.RemoveAllOccurrences(_footerText, StringTable.ReadString(50523))
                Select Case .Type
                    Case 2
                        NonlinearSolver.JoinLabelsSpaced(1, _notes(.Group), _displayName, _footerText)
                    Case 1
                        NonlinearSolver.JoinLabelsSpaced(2, _notes(.Group), _displayName, _footerText)
                    Case 0
                        NonlinearSolver.JoinLabelsSpaced(3, _axisNames(.Group), _displayName, _footerText)
                End Select
            End With
        Next

        For _loopIndex = 0 To _settings.MaxXVarNos
            NonlinearSolver.JoinLabelsSpaced(0, _notes(_loopIndex), _axisNames(_loopIndex), _titles(_loopIndex))
        Next

        ' Groups 1 to 14 are chained in order, each wrapped by delimiter strings. If group 0 has
        ' text, it is put in front of the chain, or used alone when no other group has text.
        For _loopIndex = 1 To _settings.MaxXVarNos
            If _titles(_loopIndex) <> StringTable.ReadString(956993) Then
                If _unitText = StringTable.ReadString(956993) Then
                    _unitText = StringTable.ReadString(37525) & _titles(_loopIndex) & StringTable.ReadString(37224)
                Else
                    _unitText = _unitText & StringTable.ReadString(954573) & _titles(_loopIndex) & StringTable.ReadString(37224)
                End If
            End If
        Next
        If _titles(0) <> StringTable.ReadString(956993) Then
            If _unitText = StringTable.ReadString(956993) Then
                _unitText = _titles(0)
            Else
                _unitText = _titles(0) & StringTable.ReadString(559263) & _unitText & StringTable.ReadString(37224)
            End If
        End If
        _yAxisLabel = _unitText

        ' Each bracketed BetaName in the label is replaced by the bracketed current Beta value, so
        ' the y-axis label shows numbers in place of parameter names.
        For _loopIndex = 1 To _settings.ExpandedCount
            With _settings.ExpandedBetas(_loopIndex)
                _subtitleText = StringTable.ReadString(37525) & CStr(.Beta) & StringTable.ReadString(37224)
                _footerText = StringTable.ReadString(37525) & .BetaName & StringTable.ReadString(37224)
                _yAxisLabel = ListSamples.ReplaceWithMode(0, _yAxisLabel, _footerText, _subtitleText)
            End With
        Next

        ' The legend text is built the same way with JoinLabelsBracketed and different joining
        ' strings; the Beta values substituted at the end are formatted with the pattern built
        ' from slot 437.
        ReDim _seriesNames(_settings.MaxXVarNos)
        ReDim _captions(_settings.MaxXVarNos)
        ReDim _units(_settings.MaxXVarNos)
        ReDim _columnIndexes(_settings.MaxXVarNos)
        _formatText = StringTable.ReadString(956993)
        For _loopIndex = 0 To _settings.MaxXVarNos
            _seriesNames(_loopIndex) = StringTable.ReadString(956993)
            _captions(_loopIndex) = StringTable.ReadString(956993)
            _units(_loopIndex) = StringTable.ReadString(956993)
        Next

        For _loopIndex = 1 To _settings.ExpandedCount
            With _settings.ExpandedBetas(_loopIndex)
                _columnIndexes(.Group) = 1
                _sourceName = Trim(.XVar.VarNameLabel)
                _fileName = StringTable.ReadString(37525) & .BetaName & StringTable.ReadString(37224)
                ListSamples.RemoveAllOccurrences(_fileName, StringTable.ReadString(50523))
                Select Case .Type
                    Case 2
                        NonlinearSolver.JoinLabelsBracketed(1, _captions(.Group), _sourceName, _fileName)
                    Case 1
                        NonlinearSolver.JoinLabelsBracketed(2, _captions(.Group), _sourceName, _fileName)
                    Case 0
                        NonlinearSolver.JoinLabelsBracketed(3, _units(.Group), _sourceName, _fileName)
                End Select
            End With
        Next

        For _loopIndex = 0 To _settings.MaxXVarNos
            NonlinearSolver.JoinLabelsBracketed(0, _captions(_loopIndex), _units(_loopIndex), _seriesNames(_loopIndex))
        Next

        For _loopIndex = 1 To _settings.MaxXVarNos
            If _seriesNames(_loopIndex) <> StringTable.ReadString(956993) Then
                If _formatText = StringTable.ReadString(956993) Then
                    _formatText = StringTable.ReadString(37525) & _seriesNames(_loopIndex) & StringTable.ReadString(37224)
                Else
                    _formatText = _formatText & StringTable.ReadString(1146847) & _seriesNames(_loopIndex) & StringTable.ReadString(37224)
                End If
            End If
        Next
        If _seriesNames(0) <> StringTable.ReadString(956993) Then
            If _formatText = StringTable.ReadString(956993) Then
                _formatText = _seriesNames(0)
            Else
                _formatText = _seriesNames(0) & StringTable.ReadString(1146856) & _formatText & StringTable.ReadString(37224)
            End If
        End If
        _legendText = _formatText

        For _loopIndex = 1 To _settings.ExpandedCount
            With _settings.ExpandedBetas(_loopIndex)
                _xAxisLabel = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(.Beta, _sheetName) & StringTable.ReadString(37224)
                _fileName = StringTable.ReadString(37525) & .BetaName & StringTable.ReadString(37224)
                _legendText = ListSamples.ReplaceWithMode(0, _legendText, _fileName, _xAxisLabel)
            End With
        Next

        ' GroupTitle starts with group 0's name if that group is used. The first used group from 1
        ' to 14 is preceded by the opening delimiter and later ones by a separator, and the
        ' closing delimiter is always appended.
        If _pageIndexes(0) = 1 Then
            _settings.GroupTitle = _settings.GroupNames(0)
        Else
            _settings.GroupTitle = ""
        End If
        _titleText = StringTable.ReadString(37525)
        For _loopIndex = 1 To _settings.MaxXVarNos
            If _pageIndexes(_loopIndex) = 1 Then
                _settings.GroupTitle = _settings.GroupTitle & _titleText & _settings.GroupNames(_loopIndex)
                _titleText = StringTable.ReadString(293499)
            End If
        Next
        _settings.GroupTitle = _settings.GroupTitle & StringTable.ReadString(37224)

        ' Optional sections run in this fixed order, each gated by a flag read at the start; the
        ' sequence section also needs at least one iteration.
        If _maxIterations <> 0 Then WriteHeader()
        If _settings.ShowValuesReport = 1 Then WriteValues()
        If _groupIndex = 1 And _settings.IterationCount > 0 Then WriteSequence()
        If _footerRows <> 0 Then WriteBetaTable()
        If _cellIndex <> 0 Then WriteFlaggedRows()
        If _headerRows <> 0 Then ConfigurePrimary()
        If _pageNumber <> 0 Then ConfigureSecondary()

        ' The deviation report is written three times with _plotMode 2, then 0, then 1, and the
        ' mode must be set before each call because the report reads it from the field.
        WriteSummaryTable()
        _plotMode = 2
        WriteDeviationReport()
        _plotMode = 0
        WriteDeviationReport()
        _plotMode = 1
        WriteDeviationReport()

        ComputeSeries()

        ChartHelpers.PollForCancel()
        ' The settings report is built last, after all result sections have been written to
        ' _printState.
        _panel.BuildProcSettingsReport(1, _printState)

AllDone:
        ' Common exit for success, validation failure and runtime error: the output view is
        ' restored and the cursor reset on every path.
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default

        Exit Sub

' Runtime errors show a generic message; Resume AllDone both clears the error state and continues
' at the common exit, which a plain GoTo would not do.
OutOfMemory100:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()

        Resume AllDone

100:
        ' Validation failures arrive here with their message in _outputPrefix; _firstColumn = 15
        ' instead marks a bounds text that did not split into three parts, shown after a fixed
        ' prefix.
        Cursor.Current = Cursors.Default

        If _firstColumn = 15 Then
            SeriesModule.ShowFatalMessage(StringTable.ReadString(1144263) & _dateFormat)
            GoTo AllDone
        End If
        SeriesModule.ShowFatalMessage(_outputPrefix)
        GoTo AllDone

    End Sub

End Class
End Namespace
