' Builds an Xbar control chart report from the settings a panel form holds in its PanelObjType
' array, and runs the chart calculation twice. The first pass reads row selection from one group
' of panel objects, resolves the X, Y, label and hover-label variables into numbered slots, calls
' ComputeXbarChart with _sortKey 1 and writes notes. The second pass reloads row selection from a
' second group of panel objects, forces FixedMeanInt to 1 and calls ComputeXbarChart with _sortKey
' 2. It then writes row data, the summary, notes, the header and the settings report. Intermediate
' results travel through class fields shared with the other partial-class members, so these fields
' must be filled in the order shown before each ComputeXbarChart call. Runtime errors go to L3,
' and validation failures set _formError and go to L4.
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class XbarChartBuilder3
    Friend Sub BuildXbarChart(ByRef procNumber As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As PanelFrm)
        Dim procCode As Integer = 353
        ' The panel array and form are stored in fields because every later step, and the partial
        ' members called from here, read _panelObjects and _panel rather than the parameters.
        _panelObjects = panelObjs
        _panel = panelForm
        ' These initializers run before any panel value is read, because every later assignment
        ' writes into _plotInput, _headerInfo, _parms or _scatterPlots.
        PlotRenderer.InitializeSymbols(_plotInput)
        AutoReportModule.InitRuler(_headerInfo.TitleRuler)
        XbarChartFunctions.InitializeXbarParams(_parms)
        Dim groupCount As Integer = 1
        ' groupCount is passed as a variable holding 1, so a single scatter plot group is
        ' requested.
        PlotRenderer.CreateScatterPlotGroups(groupCount, _scatterPlots)
        Cursor.Current = Cursors.WaitCursor
        ' ********************************************************* Default Settings *********************************************************
        ' set defaults
        GlobalSettings.UpdateErrorCode = 0
        _parms.Program = Enums.PGM.QCXBAR
        ' _columnHeaders gets three slots, indices 0 to 2.
        _columnHeaders = New String(2) {}
        ' ********************************************************* Main Program Calling Sequence *********************************************************
        On Error GoTo L3
        ' From the On Error statement onward, any runtime error jumps to L3. L3 resets the cursor,
        ' shows a generic error message and resumes at L2, so the output view is still restored
        ' before exit.
        _activeIndex = 1
        _fileName = ""
        ' gather values stored in PanelObject()
        StringTables2.LoadStringTable(procNumber, _noteTexts)
        ' ChartType is fixed at 1 here, so the later ChartType <> 2 test always takes the
        ' X-variable branch in this method.
        _parms.ChartType = 1 '  scatter or line charts only
        _parms.CalcRows.rowList = CStr(_panelObjects(75).V(0))
        _parms.CalcRows.Method = _panelObjects(5).V(0)
        _parms.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
        _parms.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
        _parms.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0)))
        _parms.ChartRows.Method = _panelObjects(5).V(0)
        _parms.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
        _parms.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
        _parms.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0)))
        _parms.ReportSubTitle = CStr(_panelObjects(36).V(0))
        _parms.PlotSubtitle = CStr(_panelObjects(37).V(0))
        ' _dataRowCount starts as the non-empty row count and is the upper bound given to each
        ' FindLastFilledRow lookup in the row-selection block. It is recounted before the
        ' variables are validated.
        _dataRowCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' StageType 0 takes the plain keep/remove path. Any other value takes the staged path,
        ' where CalcRows.Method is replaced by 6 or 7.
        _parms.StageType = _panelObjects(239).V(0)
        _parms.StagesSpecType = _panelObjects(240).V(0)
        If _parms.StageType = 0 Then
            ' use keep/ remove rows
            '  check for actual keep or remove rows method
            '  see if calculation selects rows
            '   if NOT then treat this as chart only for those rows which are usually calculated rows
            '   if yes then treat this as calculation but allow user to override by charting only rows
            If _parms.CalcRows.Method = 4 Then 'vals

                With _parms
                    ' Method 4 keeps rows by one variable's value: panel object 217 names the
                    ' variable and object 218 gives the value. The ParseSingleIndex result is
                    ' replaced by the resolved VarNo whenever InitializeFactors finds a factor, so
                    ' the parsed index survives only when the count is zero.
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0)) ' KeepRowsCalcOneVar
                End With

                ' The factor array has upper bound 1, so slot 1 exists even when no factor is
                ' found. The user note built below reads slot 1 in either case.
                _keepOneVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0
                If _keepOneVarCount > 0 Then
                    _parms.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parms.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parms.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    ' _keepOneLastRow receives FindLastFilledRow's result for the keep variable,
                    ' with _dataRowCount as the limit. It stays 0 when no variable resolved.
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parms.KeepRowsCalcOneVar, _dataRowCount)
                End If

                _parms.KeepRowsCalcOneVal = CStr(_panelObjects(218).V(0))
            End If
            ' Method 5 mirrors method 4 for removal, reading the variable from panel object 219
            ' and the value from object 220. Both tests check the same Method value, so at most
            ' one of the two blocks runs.
            If _parms.CalcRows.Method = 5 Then 'vals

                With _parms
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0)) ' RemoveRowsCalcOneVar
                End With

                _removeOneVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0
                If _removeOneVarCount > 0 Then
                    _parms.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parms.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parms.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parms.RemoveRowsCalcOneVar, _dataRowCount)
                End If

                _parms.RemoveRowsCalcOneVal = CStr(_panelObjects(220).V(0))
            End If
            ' Methods 0 to 3 and values above 5 leave _userNote untouched. Methods 4 and 5 both
            ' set RowKeepMethod to 1. Each builds a note from a string-table prefix, the
            ' variable's label, a second string-table piece that differs between keep and remove,
            ' and the value formatted through the variable's factor.
            Select Case _parms.CalcRows.Method

                Case 0
                    'all rows

                Case 1
                    'all rows

                Case 2
                    'all rows

                Case 3
                    'all rows

                Case 4
                    'vals
                    _parms.CalcRows.RowKeepMethod = 1
                    _userNote = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parms.KeepRowsCalcOneVal, _keepOneVarFactors(1))

                Case 5
                    'vals
                    _parms.CalcRows.RowKeepMethod = 1
                    _userNote = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parms.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                Case Else
                    'cascade rows
            End Select
        Else
            ' Staged path: panel object 241 chooses RowKeepMethod. Value 1 reads a keep variable,
            ' value 2 reads a remove variable, and other values skip both.
            _parms.CalcRows.RowKeepMethod = _panelObjects(241).V(0)
            ' StagesSpecType 0 takes the stage variable from panel object 227 and sets Method 7.
            ' Any other value sets Method 6 without reading a stage variable. Either way, the
            ' Method read from panel object 5 is overridden.
            If _parms.StagesSpecType = 0 Then
                With _parms
                    .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0)) '.StageVar
                End With
                _stageVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                _stageLastRow = 0
                If _stageVarCount > 0 Then
                    _parms.StageVar = _stageVarFactors(1).Var.VarNo
                    _parms.StageVarFormat = _stageVarFactors(1).Var.Format
                    _parms.StageVarDataType = _stageVarFactors(1).Var.DataType
                    _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parms.StageVar, _dataRowCount)
                End If
                _parms.CalcRows.Method = 7
            Else
                _parms.CalcRows.Method = 6
            End If
            ' The staged note is set first and then replaced when a keep or remove variable
            ' applies, so only one note remains for WriteNotes.
            _userNote = StringTable.ReadString(1280456)
            If _parms.CalcRows.RowKeepMethod = 1 Then
                With _parms
                    ' Staged keep-by-value uses panel objects 242 and 243, separate from the
                    ' 217/218 pair of the unstaged path.
                    .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0)) ' KeepRowsCalcMultVar
                End With

                _keepMultVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                _keepMultLastRow = 0
                If _keepMultVarCount > 0 Then
                    _parms.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                    _parms.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                    _parms.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                    _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parms.KeepRowsCalcMultVar, _dataRowCount)
                End If

                _parms.KeepRowsCalcMultVal = CStr(_panelObjects(243).V(0))
                _userNote = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parms.KeepRowsCalcMultVal, _keepMultVarFactors(1))
            End If
            If _parms.CalcRows.RowKeepMethod = 2 Then
                With _parms
                    ' Staged remove-by-value uses panel objects 244 and 245.
                    .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0)) ' RemoveRowsCalcMultVar
                End With

                _removeMultVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                _removeMultLastRow = 0
                If _removeMultVarCount > 0 Then
                    _parms.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                    _parms.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                    _parms.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                    _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parms.RemoveRowsCalcMultVar, _dataRowCount)
                End If

                _parms.RemoveRowsCalcMultVal = CStr(_panelObjects(245).V(0))
                _userNote = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parms.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
            End If

        End If

L0:     ' get other plot parms

        ' A zero multiplier switches the matching flag off, while any non-zero value, negative
        ' included, leaves it at 1. For example, 0 in panel object 14 gives SecondaryFlag 0 while
        ' PrimaryFlag keeps its own test.
        _parms.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
        _parms.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(14).V(0))

        _parms.PrimaryFlag = 1
        _parms.SecondaryFlag = 1

        If _parms.PrimaryMult = 0.0# Then
            _parms.PrimaryFlag = 0
        End If
        If _parms.SecondaryMult = 0.0# Then
            _parms.SecondaryFlag = 0
        End If
        _thresholdValue = SpecialFunctions.ToDouble2(_panelObjects(30).V(0))

        ' ParseSpecLimit fills a flag and a value for each limit: the lower limit from panel
        ' object 31 and the upper from object 32.
        ControlChartRules.ParseSpecLimit(_panelObjects(31).V(0), _parms.LowerSpecFlag, _parms.LowerSpec)

        ControlChartRules.ParseSpecLimit(_panelObjects(32).V(0), _parms.UpperSpecFlag, _parms.UpperSpec)

        ChartHelpers.PollForCancel()

        ' Unstaged charts read one fixed mean into fixedxbar. Staged charts read a range into
        ' _markerValues, bounded by _dataRowCount and passed _passCount. Both forms read panel
        ' objects 33 to 35 and write FixedMeanInt.
        If _parms.StageType = 0 Then
            PanelValueReader.ReadPanelCell(33, 34, 35, _parms.FixedMeanInt, _parms.fixedxbar, _panelObjects)
        Else
            PanelValueReader.ReadPanelRange(1, 33, 34, 35, _parms.FixedMeanInt, _markerValues, _dataRowCount, _passCount, _panelObjects)
        End If
        ' The panel's fixed-mean setting is saved here because the second pass at 528 overwrites
        ' FixedMeanInt with 1; read _panelFixedMeanInt, not FixedMeanInt, for the user's original choice.
        _panelFixedMeanInt = _parms.FixedMeanInt
        ' Panel object 46 sets the count of trailing zeros in LabelFmt. The format is nine '#'
        ' characters, a string-table piece, then _tickCount zeros, so 3 ends in "000". A value of
        ' 0 or less uses a different string-table ending with no added zeros.
        _tickCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(46).V(0)))
        If _tickCount > 0 Then
            _parms.LabelFmt = New String("#", 9) & StringTable.ReadString(260363) & New String("0", _tickCount)
        Else
            _parms.LabelFmt = New String("#", 9) & StringTable.ReadString(5922)
        End If
        _gapCount = CInt(SpecialFunctions.ToDouble2(_panelObjects(29).V(0)))

        ' Mean, trend, specs, zones and runs are switched on unconditionally; no panel object
        ' controls them in this method.
        _parms.ShowMean = 1
        _parms.showtrend = 1
        _parms.showspecs = 1
        _parms.showzones = 1
        _parms.UseRuns = 1

        _parms.Showruns = 1
        _addPoints = CInt(_panelObjects(61).V(0)) ' add points flag
        _lineCount = CInt(_panelObjects(40).V(0))
        _parms.ShowXBARplot = CInt(_panelObjects(62).V(0)) ' Added for version 112

        ' _tickCount is reused as a plain counter. The loop stores -3.5, -2.5 and so on up to 3.5
        ' into _subgroupMeans(1) through (8), leaving _tickCount at 8 and _xMaximum at 4.5.
        ' _subgroupMeans therefore needs an upper bound of at least 8.
        _tickCount = 0
        _xMaximum = -3.5
        Do
            _tickCount += 1
            _subgroupMeans(_tickCount) = _xMaximum
            _xMaximum += 1
        Loop While _xMaximum <= 3.5
        _xMinimum = 6.28318530717958
        ListSamples.LoadDefaultSizes(_scaleMode, 0)
        ' _factorsA starts with upper bound 3, so X, Y and label fit without resizing. _factorsB
        ' is one-slot scratch space, and each lookup reads its slot 1 after InitializeFactors.
        _factorsA = New Factors.FactorType(3) {}
        _factorsB = New Factors.FactorType(1) {}
        ' ********************************************************* Validate Parms ****************************************************

        'gather the variables.for example formatquery=1,listvar

        _parms.NumVars = 0

        ' The recount resets _dataRowCount before the X and Y lookups below replace it.
        _dataRowCount = ProcDataHelpers.GetNonEmptyRowCount()

        ChartHelpers.PollForCancel()

        If _parms.ChartType <> 2 Then
            ' just a regular scatter or line plot
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _tickCount, _factorsB)

            ' Panel object 1 supplies the X variable, and _tickCount now holds the factor count. A
            ' found variable takes slot 1, and FindLastFilledRow's result for it becomes the new
            ' _dataRowCount.
            If _tickCount >= 1 Then
                _parms.NumVars = 1
                _factorsA(1) = _factorsB(1)
                _sizeVar = _factorsA(1).Var.VarNo
                _dataRowCount = ProcDataHelpers.FindLastFilledRow(_sizeVar, _dataRowCount)

                ChartHelpers.PollForCancel()
            End If

            ' _sizeVar 0 means no X column was resolved, so the chart is abandoned with a
            ' message.
            If _sizeVar = 0 Then
                _formError = StringTable.ReadString(949514)
                GoTo L4
            End If
        End If

        ' Panel object 2 supplies the Y variable, appended at NumVars + 1 (slot 2 when X exists).
        ' Its lookup is bounded by the row count the X lookup left, and the result replaces
        ' _dataRowCount again.
        ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _tickCount, _factorsB)

        If _tickCount >= 1 Then
            _parms.NumVars += 1
            _factorsA(_parms.NumVars) = _factorsB(1)

            _countVar = _factorsA(_parms.NumVars).Var.VarNo
            _dataRowCount = ProcDataHelpers.FindLastFilledRow(_countVar, _dataRowCount)

            ChartHelpers.PollForCancel()

        End If

        ' A missing Y variable stops the report through L4 with its own string-table message.
        If _countVar = 0 Then
            _formError = StringTable.ReadString(949593)
            GoTo L4
        End If

        ' Panel object 3 supplies the optional label variable. _factorsB keeps this entry until
        ' the slot assignment further down copies it.
        ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _labelVarCount, _factorsB)

        If _labelVarCount > 0 Then
            _parms.LabelVar = _factorsB(1).Var.VarNo
            _parms.LabelVarFormat = _factorsB(1).Var.Format
            _labelLastRow = ProcDataHelpers.FindLastFilledRow(_parms.LabelVar, _dataRowCount)

            ChartHelpers.PollForCancel()

        End If

        With _parms
            ' The hover label from panel object 228 gets its own factor array rather than
            ' _factorsB, so the label entry still waiting in _factorsB is not overwritten.
            .PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0)) '.HoverLabel
        End With

        _pointLabelVarFactors = New Factors.FactorType(1) {}
        ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
        _pointLabelLastRow = 0
        If _pointLabelVarCount > 0 Then
            _parms.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
            _parms.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
            _parms.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
            _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_parms.PointLabelVar, _dataRowCount)
        End If


        ' Each of the three validation exits sets a different string-table message in _formError
        ' before jumping to L4.
        If _parms.NumVars < 1 Then
            _formError = StringTable.ReadString(835158)
            GoTo L4
        End If

        With Me
            ' _filterMode takes the parsed index of panel object 72 directly, without an
            ' InitializeFactors lookup.
            ._filterMode = SpecParser.ParseSingleIndex(0, _panelObjects(72).V(0)) '.RepOutPath
        End With

        ' set up dim and load for points
        ' ********************************************************* Set Up Points To Be Charted ****************************************************
        _seriesCount = 0
        ' _factorsB still holds the label variable parsed from panel object 3. It is appended at
        ' NumVars + 1, and _labelVarSlot remembers that slot. _lastVarSlot always ends as the highest
        ' filled slot of _factorsA.
        If _parms.LabelVar > 0 Then
            _lastVarSlot = _parms.NumVars + 1
            _labelVarSlot = _lastVarSlot
            ReDim Preserve _factorsA(_lastVarSlot)
            _factorsA(_lastVarSlot) = _factorsB(1)
        Else
            _lastVarSlot = _parms.NumVars
        End If
        '
        If _parms.PointLabelVar > 0 Then
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parms.PointLabelVar, _varInfo)

            ' The hover label goes at NumVars + 2, and _pointLabelVarSlot remembers that slot. For
            ' example, with X and Y this is slot 4.
            _lastVarSlot = _parms.NumVars + 2
            _pointLabelVarSlot = _lastVarSlot
            ReDim Preserve _factorsA(_lastVarSlot)
            _factorsA(_lastVarSlot) = _pointLabelVarFactors(1)
        End If

        ' The label, export-name and value arrays are sized to the highest slot. Index 0 holds a
        ' string-table header label and an empty export name, and the variables occupy slots 1
        ' upward.
        ReDim _labelTexts(_lastVarSlot)
        ReDim _exportNames(_lastVarSlot)
        _labelTexts(0) = StringTable.ReadString(904914)
        _exportNames(0) = ""
        ReDim _valueItems(_lastVarSlot)
        'note plotting relies on z var as well.


        _gridLines = 0
        _rulerCount = 0
        ' Each slot's display name and Var record are copied. _gridLines ends as the largest VarNo
        ' over all slots, label slots included. _rulerCount becomes 1 when two neighbouring data
        ' variables have VarNo values more than 1 apart. For example, 3 and 7 differ by 4 and give
        ' 1, while 3 and 4 leave it 0.
        For _tickCount = 1 To _lastVarSlot
            _labelTexts(_tickCount) = ProcDataHelpers.GetVarDisplayName(_factorsA(_tickCount), _scaleMode, 0)
            _valueItems(_tickCount) = _factorsA(_tickCount).Var
            If _gridLines < _factorsA(_tickCount).Var.VarNo Then
                _gridLines = _factorsA(_tickCount).Var.VarNo
            End If
            ' Only slots 2 through NumVars are compared, so label and hover slots never affect
            ' _rulerCount.
            If _tickCount <= _parms.NumVars And _tickCount > 1 Then
                If Math.Abs(_factorsA(_tickCount).Var.VarNo - _factorsA(_tickCount - 1).Var.VarNo) > 1 Then
                    _rulerCount = 1
                End If
            End If
        Next _tickCount
        ChartHelpers.PollForCancel()

        If _parms.LabelVar > 0 Then
            ' The label's value item is set to Text and takes the format stored for its variable
            ' on the active sheet; formatflag becomes 1 only when that format is non-empty.
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parms.LabelVar, _varInfo)
            _valueItems(_labelVarSlot).InternalType = Enums._InternalType.Text
            If Len(_varInfo.Format) > 0 Then
                _valueItems(_labelVarSlot).Format = _varInfo.Format
                _valueItems(_labelVarSlot).formatflag = 1
            End If
        End If
        If _parms.PointLabelVar > 0 Then
            ' _varInfo is read again for the hover variable because the label lookup just above
            ' overwrote it.
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parms.PointLabelVar, _varInfo)
            _valueItems(_pointLabelVarSlot).InternalType = Enums._InternalType.Text ' add for hover
            If Len(_varInfo.Format) > 0 Then
                _valueItems(_pointLabelVarSlot).Format = _varInfo.Format
                _valueItems(_pointLabelVarSlot).formatflag = 1
            End If
        End If
        '
        _parms.NumRows = _dataRowCount
        ' The row range runs from 1 to the _dataRowCount left by the X and Y lookups.
        _parms.RowStart = 1
        _parms.RowStop = _parms.NumRows
        ' get data and select rows
        _missingRowsSetting = _panelObjects(39).V(0) ' remove rows containing missing Y data
        ' Panel object 39 equal to 1 maps to deleting rows across all variables. Any other value,
        ' 0 included, deletes only within the selected variables.
        If _missingRowsSetting = 1 Then
            _missingRowsSetting = Enums._MissingRowsSettings.Delete_Rows_All_Variables
        Else
            _missingRowsSetting = Enums._MissingRowsSettings.Delete_Rows_Only_In_Selected_Variables
        End If

        ' The document and chart state are reset, and titles are set, before the first
        ' calculation.
        AutoReportModule.ResetDocumentState(_headerInfo)
        '
        ResetChartState()
        SetReportTitles()
        _sortKey = 1
        ' First calculation pass, with _sortKey 1 and the panel's own FixedMeanInt. If
        ' ComputeXbarChart sets _formError, the report ends through L4 before any notes are
        ' written.
        ComputeXbarChart()
        If Len(_formError) > 0 Then GoTo L4
        _dataSource = 1
        _legendPosition = 1
        ' First-pass notes are written with the _userNote built from the first row selection. The
        ' note is cleared right after so the second pass starts empty.
        WriteNotes()

        _userNote = ""
        ' Second-pass row selection reads panel objects 9, 10, 11 and 74 the same way and copies
        ' them into both CalcRows and ChartRows.
        _parms.CalcRows.Method = _panelObjects(9).V(0)
        _parms.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
        _parms.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
        _parms.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
        _parms.ChartRows.Method = _panelObjects(9).V(0)
        _parms.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
        _parms.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
        _parms.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

        ' ********************************************************* Main Program Calling Sequence *********************************************************
        ' make selections and calculate

        If _parms.StageType = 0 Then

            ' Second-pass keep uses panel objects 221 and 222, and remove uses 223 and 224. This
            ' unstaged branch does not assign RowKeepMethod, so it keeps the value the first pass
            ' left.
            If _parms.CalcRows.Method = 4 Then 'vals
                With _parms
                    .KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0)) ' KeepRowsCalcOneVar
                End With

                _keepOneVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0
                If _keepOneVarCount > 0 Then
                    _parms.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parms.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parms.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parms.KeepRowsCalcOneVar, _dataRowCount)
                End If

                _parms.KeepRowsCalcOneVal = CStr(_panelObjects(222).V(0))
            End If
            If _parms.CalcRows.Method = 5 Then 'vals
                With _parms
                    .RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0)) ' RemoveRowsCalcOneVar
                End With

                _removeOneVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0
                If _removeOneVarCount > 0 Then
                    _parms.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parms.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parms.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parms.RemoveRowsCalcOneVar, _dataRowCount)
                End If

                _parms.RemoveRowsCalcOneVal = CStr(_panelObjects(224).V(0))
            End If
            Select Case _parms.CalcRows.Method

                Case 0
                    'all rows

                Case 1
                    'all rows

                Case 2
                    'all rows

                Case 3
                    'all rows

                Case 4
                    'vals

                    _userNote = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parms.KeepRowsCalcOneVal, _keepOneVarFactors(1))

                Case 5
                    'vals

                    _userNote = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parms.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
                Case Else
                    'cascade rows
            End Select
        Else
            ' The staged second pass reads RowKeepMethod from panel object 246 but takes the stage
            ' variable from object 227 again, so both passes share one stage variable.
            _parms.CalcRows.RowKeepMethod = _panelObjects(246).V(0)
            If _parms.StagesSpecType = 0 Then
                With _parms
                    .StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0)) '.StageVar
                End With
                _stageVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                _stageLastRow = 0
                If _stageVarCount > 0 Then
                    _parms.StageVar = _stageVarFactors(1).Var.VarNo
                    _parms.StageVarFormat = _stageVarFactors(1).Var.Format
                    _parms.StageVarDataType = _stageVarFactors(1).Var.DataType
                    _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parms.StageVar, _dataRowCount)
                End If
                _parms.CalcRows.Method = 7
            Else
                _parms.CalcRows.Method = 6
            End If
            _userNote = StringTable.ReadString(1280456)
            If _parms.CalcRows.RowKeepMethod = 1 Then
                With _parms
                    ' Staged second-pass keep uses panel objects 247 and 248, and remove uses 249
                    ' and 250.
                    .KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0)) ' KeepRowsCalcMultVar
                End With

                _keepMultVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                _keepMultLastRow = 0
                If _keepMultVarCount > 0 Then
                    _parms.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                    _parms.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                    _parms.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                    _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parms.KeepRowsCalcMultVar, _dataRowCount)
                End If

                _parms.KeepRowsCalcMultVal = CStr(_panelObjects(248).V(0))
                _userNote = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_parms.KeepRowsCalcMultVal, _keepMultVarFactors(1))
            End If
            If _parms.CalcRows.RowKeepMethod = 2 Then
                With _parms
                    .RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0)) ' RemoveRowsCalcMultVar
                End With

                _removeMultVarFactors = New Factors.FactorType(1) {}
                ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                _removeMultLastRow = 0
                If _removeMultVarCount > 0 Then
                    _parms.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                    _parms.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                    _parms.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                    _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parms.RemoveRowsCalcMultVar, _dataRowCount)
                End If

                _parms.RemoveRowsCalcMultVal = CStr(_panelObjects(250).V(0))
                _userNote = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_parms.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
            End If
        End If
L1:     ' calculate limits and find outliers
        _parms.FixedMeanInt = 1
        _sortKey = 2
        ' The second calculation runs with _sortKey 2. After it, row data, summary, notes, header
        ' and settings report are written in that order. An error from ComputeXbarChart or
        ' WriteRowData jumps to L4 before any later writer runs.
        ComputeXbarChart()
        If Len(_formError) > 0 Then GoTo L4
        _dataSource = 1

        WriteRowData()
        If Len(_formError) > 0 Then GoTo L4
        WriteSummaryReport()
        WriteNotes()
        ProcDataHelpers.WriteReportHeader(_panel, _headerInfo, "")
        _panel.BuildProcSettingsReport(1, _headerInfo)

        ' ********************************************************* Exit ****************************************************
L2:
        ' The normal exit and the L3 error path both end here, restoring the output view and the
        ' default cursor.
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
L3:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resume L2 clears the error state and continues at L2, so the output view is restored
        ' after a runtime error too.
        Resume L2


' Validation failures arrive with _formError set. This path shows the message and reaches End Sub
' without passing L2, so RestoreOutputView is not called on it.
L4:     Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_formError)

    End Sub
End Class
End Namespace
