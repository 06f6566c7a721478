' Reads the settings of a control-chart panel and builds a mean-and-range chart from them in two
' passes over the same sheet data. BuildXbarChart copies each panel object's first value into the
' fields of _xbarParameters: row selection, stage setup, multipliers, spec limits, the fixed mean
' and the chosen variables. It then calls BuildChartData and PlotSetUp once with _decimalWidth 1.
' Next it rereads the row-selection settings from a second set of panel objects and calls
' BuildChartData, PrepareSubgroupData and PlotSetUp again with _decimalWidth 2. All state passes
' between these calls through class fields, so the order of assignments before each call matters.
Namespace Reporting
  Partial Friend NotInheritable Class ChartDataBuilder

    ''' <summary>
    ''' Reads panel settings into _xbarParameters and class fields, checks that the needed variables
    ''' exist, then builds both chart passes and the settings report. Every exit goes through a
    ''' label: Finish after success or after an error, and ShowMessage when a variable is missing.
    ''' </summary>
    Friend Sub BuildXbarChart(ByRef PDSIdNum As Integer, _
                              ByRef PanObj() As Reporting2.PanelObjType, _
                              ByRef Frm As ZENDEZO.PanelFrm)

      ' Stores the panel array and form in fields, so other methods of this class reach the same
      ' objects without parameters.
      _panelObjects = PanObj
      _panelForm = Frm

      PlotRenderer.InitializeSymbols(_scatterInput)
      AutoReportModule.InitRuler(_histogramType.TitleRuler)
      XbarChartFunctions.InitializeXbarParams(_xbarParameters)
      PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)

      ' The wait cursor is set here, and each of the three exit labels sets Cursors.Default again.
      Cursor.Current = Cursors.WaitCursor
      GlobalSettings.UpdateErrorCode = 0
      _xbarParameters.Program = 1
      ReDim _headerLabels(2)

      ' The handler covers only the statements from here on, so errors in the setup calls above
      ' are not routed to ErrorHandler.
      On Error GoTo ErrorHandler

      _activeIndex = 1
      _selectedName = ""
      ' Loads the string table for PDSIdNum into _labels before any panel value is read.
      StringTables2.LoadStringTable(PDSIdNum, _labels)

      _xbarParameters.ChartType = 2 ' mean & r

      ' This first pass reads its row settings from panel objects 5, 6, 7, 73 and 75. The second
      ' pass, further down, uses 9, 10, 11 and 74 instead.
      _xbarParameters.CalcRows.rowList = CStr(_panelObjects(75).V(0)) ' "RowList" obj
      _xbarParameters.CalcRows.Method = CInt(_panelObjects(5).V(0)) ' method obj
      _xbarParameters.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
      _xbarParameters.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
      _xbarParameters.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0))) '"NinRowSet"

      ' ChartRows gets the same method, first row, last row and N as CalcRows for this pass.
      _xbarParameters.ChartRows.Method = CInt(_panelObjects(5).V(0)) ' method obj
      _xbarParameters.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
      _xbarParameters.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
      _xbarParameters.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0))) '"NinRowSet"

      _xbarParameters.ReportSubTitle = CStr(_panelObjects(36).V(0)) 'report subtitle
      _xbarParameters.PlotSubtitle = CStr(_panelObjects(37).V(0)) ' Plot subtitle
      ' Row count of the sheet's non-empty rows, which bounds each FindLastFilledRow search below.
      _visibleCount = ProcDataHelpers.GetNonEmptyRowCount()

      _xbarParameters.StageType = CInt(_panelObjects(239).V(0)) ' stage settings
      _xbarParameters.StagesSpecType = CInt(_panelObjects(240).V(0)) ' auto or specified stages

      ' With StageType 0, rows are chosen by CalcRows.Method and only methods 4 and 5 need a
      ' filter variable. Any other StageType forces Method to 6 or 7 and uses the multi-row keep
      ' or remove settings instead.
      If _xbarParameters.StageType = 0 Then
        If _xbarParameters.CalcRows.Method = 4 Then
          ' Same pattern as the keep branch: the parsed index is a fallback that is overwritten
          ' only when InitializeFactors finds at least one variable.
          _xbarParameters.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
          ReDim _keepOneVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)

          _keepOneLastRow = 0

          ' Format and data type are taken only when a variable was found; otherwise the index
          ' parsed above stays and _keepOneLastRow stays 0.
          If _keepOneVarCount > 0 Then
            _xbarParameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
            _xbarParameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
            _xbarParameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType

            _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.KeepRowsCalcOneVar, _visibleCount)
          End If
          _xbarParameters.KeepRowsCalcOneVal = CStr(_panelObjects(218).V(0))
        End If

        If _xbarParameters.CalcRows.Method = 5 Then
          _xbarParameters.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
          ReDim _removeOneVarFactors(1)
          'First find the number of vars in the object.
          ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)

          _removeOneLastRow = 0

          If _removeOneVarCount > 0 Then
            _xbarParameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
            _xbarParameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
            _xbarParameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType

            _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.RemoveRowsCalcOneVar, _visibleCount)
          End If
          _xbarParameters.RemoveRowsCalcOneVal = CStr(_panelObjects(220).V(0))
        End If

        ' Methods 0 to 3 leave _outputPath unchanged. Methods 4 and 5 set RowKeepMethod to 1 and
        ' build _outputPath from two string-table pieces, the filter variable's label and its
        ' formatted value. That factor array was resized to one element in the matching If above,
        ' so slot 1 exists.
        Select Case _xbarParameters.CalcRows.Method

          Case 0 To 3
            ' do nothing

          Case 4
            _xbarParameters.CalcRows.RowKeepMethod = 1
            _outputPath = StringTable.ReadString(946769) & _
              _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & _
              ProcDataHelpers.FormatValue(_xbarParameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))

          Case 5
            _xbarParameters.CalcRows.RowKeepMethod = 1
            _outputPath = StringTable.ReadString(946769) & _
              _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & _
              ProcDataHelpers.FormatValue(_xbarParameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))

        End Select

      Else
        ' A RowKeepMethod of 1 or 2 selects the keep or remove filter below. Any other value
        ' leaves _outputPath as the stage caption set below.
        _xbarParameters.CalcRows.RowKeepMethod = CInt(_panelObjects(241).V(0))

        ' StagesSpecType 0 takes stages from a variable and forces Method 7. Any other value
        ' forces Method 6 and reads no stage variable.
        If _xbarParameters.StagesSpecType = 0 Then
          ' auto
          _xbarParameters.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
          ReDim _stageVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)

          _stageLastRow = 0

          If _stageVarCount > 0 Then
            _xbarParameters.StageVar = _stageVarFactors(1).Var.VarNo
            _xbarParameters.StageVarFormat = _stageVarFactors(1).Var.Format
            _xbarParameters.StageVarDataType = _stageVarFactors(1).Var.DataType

            _stageLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.StageVar, _visibleCount)
          End If
          _xbarParameters.CalcRows.Method = 7
        Else
          ' specified stages
          _xbarParameters.CalcRows.Method = 6
        End If

        ' Default caption for staged charts. It is replaced only when a keep or remove filter is
        ' active.
        _outputPath = StringTable.ReadString(949487)

        If _xbarParameters.CalcRows.RowKeepMethod = 1 Then
          _xbarParameters.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
          ReDim _keepMultVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)

          _keepMultLastRow = 0

          If _keepMultVarCount > 0 Then
            _xbarParameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
            _xbarParameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
            _xbarParameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType

            _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.KeepRowsCalcMultVar, _visibleCount)
          End If

          _xbarParameters.KeepRowsCalcMultVal = CStr(_panelObjects(243).V(0))

          _outputPath = StringTable.ReadString(946769) & _
            _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & _
            ProcDataHelpers.FormatValue(_xbarParameters.KeepRowsCalcMultVal, _keepMultVarFactors(1))
        End If

        If _xbarParameters.CalcRows.RowKeepMethod = 2 Then
          _xbarParameters.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
          ReDim _removeMultVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)

          _removeMultLastRow = 0

          If _removeMultVarCount > 0 Then
            _xbarParameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
            _xbarParameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
            _xbarParameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType

            _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.RemoveRowsCalcMultVar, _visibleCount)
          End If

          _xbarParameters.RemoveRowsCalcMultVal = CStr(_panelObjects(245).V(0))

          _outputPath = StringTable.ReadString(946769) & _
            _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & _
            ProcDataHelpers.FormatValue(_xbarParameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
        End If
      End If

      ' A multiplier of 0 turns off its flag. For example, a primary value of 0 and a secondary
      ' value of 2 give PrimaryFlag 0 and SecondaryFlag 1.
      _xbarParameters.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
      _xbarParameters.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(14).V(0))

      _xbarParameters.PrimaryFlag = 1
      _xbarParameters.SecondaryFlag = 1

      If _xbarParameters.PrimaryMult = 0 Then _xbarParameters.PrimaryFlag = 0
      If _xbarParameters.SecondaryMult = 0 Then _xbarParameters.SecondaryFlag = 0

      _scaleFactor = SpecialFunctions.ToDouble2(_panelObjects(30).V(0))
      ' ReadSpecLimit fills the flag and limit ByRef from panel objects 31 (lower) and 32 (upper).
      ControlChartRules.ReadSpecLimit(_panelObjects(31).V(0), _xbarParameters.LowerSpecFlag, _xbarParameters.LowerSpec)
      ControlChartRules.ReadSpecLimit(_panelObjects(32).V(0), _xbarParameters.UpperSpecFlag, _xbarParameters.UpperSpec)

      ' Gives the user a chance to cancel between the settings phase and the reading of variables.
      ChartHelpers.PollForCancel()

      ' Without stages, one fixed-mean cell is read into fixedxbar. With stages, a range sized by
      ' _visibleCount and _tableColumns is read into _lowerBounds instead.
      If _xbarParameters.StageType = 0 Then
        PanelValueReader.ReadPanelCell(33, 34, 35, _xbarParameters.FixedMeanInt, _xbarParameters.fixedxbar, _panelObjects)
      Else
        PanelValueReader.ReadPanelRange(1, 33, 34, 35, _xbarParameters.FixedMeanInt, _lowerBounds, _
          _visibleCount, _tableColumns, _panelObjects)
      End If

      ' Saves the FixedMeanInt read from the panel before the second pass overwrites it with 1.
      _upperIndex = _xbarParameters.FixedMeanInt

      ' _columnIndexY holds a digit count here and is reused later as a loop counter and as a
      ' variable count, so its value depends on the last assignment.
      _columnIndexY = CInt(SpecialFunctions.ToDouble2(_panelObjects(46).V(0)))
      If _columnIndexY > 0 Then
        ' The format is nine "#" characters, a string-table separator, then one "0" per digit. For
        ' example, a value of 3 gives three trailing zeros.
        _xbarParameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _columnIndexY)
      Else
        _xbarParameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
      End If

      _columnIndexX = CInt(SpecialFunctions.ToDouble2(_panelObjects(29).V(0)))

      _xbarParameters.ShowMean = 1    ' these always on for this program.
      _xbarParameters.showtrend = 1
      _xbarParameters.showspecs = 1
      _xbarParameters.showzones = 1

      _xbarParameters.UseRuns = 1
      _xbarParameters.Showruns = 1

      ' Read zones.
      _maxIterations = CInt(_panelObjects(61).V(0))

      'Read moving ranges.
      _iterationLimit = CInt(_panelObjects(40).V(0))

      _xbarParameters.ShowXBARplot = CInt(_panelObjects(62).V(0))

      _columnIndexY = 0
      ' The loop steps by 1 from -3.5, so it stores the eight values -3.5, -2.5 … 3.5 in
      ' _coefficients(1) to _coefficients(8).
      For _thresholdValue = -3.5 To 3.5
        _columnIndexY += 1
        _coefficients(_columnIndexY) = _thresholdValue
      Next

      _referenceLine = 6.28318530717958

      ' _exportFormat is filled here and is used later when GetVarDisplayName builds the column
      ' names.
      ListSamples.LoadDefaultSizes(_exportFormat, 0)

      ' _factorsA collects the chosen variables from slot 1 and is enlarged with ReDim Preserve
      ' when label columns are added. _factorsB(1) receives each InitializeFactors result in turn.
      ReDim _factorsA(3)
      ReDim _factorsB(1)

      _xbarParameters.NumVars = 0 ' set to 0 before determining

      ' Restores the full row count before each selected variable narrows it through
      ' FindLastFilledRow.
      _visibleCount = ProcDataHelpers.GetNonEmptyRowCount()

      ChartHelpers.PollForCancel()

      If _xbarParameters.ChartType <> 2 Then
        'Variables for Stat Box.
        ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _columnIndexY, _factorsB)

        If _columnIndexY >= 1 Then

          _xbarParameters.NumVars = 1

          _factorsA(1) = _factorsB(1)

          _selectedIndex = _factorsA(1).Var.VarNo

          _visibleCount = ProcDataHelpers.FindLastFilledRow(_selectedIndex, _visibleCount)

          ChartHelpers.PollForCancel()

        End If
        ' exit if no variables.
        If _selectedIndex = 0 Then
          _dataSourceName = StringTable.ReadString(949514)
          GoTo ShowMessage
        End If

      End If

      'Variables for IBox.
      ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _columnIndexY, _factorsB)

      If _columnIndexY >= 1 Then
        _xbarParameters.NumVars += 1
        _factorsA(_xbarParameters.NumVars) = _factorsB(1)
        _endRow = _factorsA(_xbarParameters.NumVars).Var.VarNo

        ' The row count is narrowed to this variable's last filled row, and that value later
        ' becomes NumRows.
        _visibleCount = ProcDataHelpers.FindLastFilledRow(_endRow, _visibleCount)

        ChartHelpers.PollForCancel()

      End If
      ' exit if no variables.
      If _endRow = 0 Then
        _dataSourceName = StringTable.ReadString(949593)
        GoTo ShowMessage
      End If

      'Variables for labels.
      ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _labelVarCount, _factorsB)

      If _labelVarCount > 0 Then

        _xbarParameters.LabelVar = _factorsB(1).Var.VarNo
        _xbarParameters.LabelVarFormat = _factorsB(1).Var.Format

        ' Label rows are measured separately. _visibleCount is not narrowed by the label variable.
        _labelLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.LabelVar, _visibleCount)

        ChartHelpers.PollForCancel()

      End If

      'Point Labels
      _xbarParameters.PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
      ReDim _pointLabelVarFactors(1)

      ' The point-label variable uses its own factor array, so _factorsB still holds the label
      ' variable.
      ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)

      _pointLabelLastRow = 0

      If _pointLabelVarCount > 0 Then
        _xbarParameters.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
        _xbarParameters.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
        _xbarParameters.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType

        _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.PointLabelVar, _visibleCount)

      End If

      'Exit if insufficient number of variables.
      If _xbarParameters.NumVars < 1 Then
        _dataSourceName = StringTable.ReadString(835158)
        GoTo ShowMessage
      End If

      ' Parsed from panel object 72 before the output columns are laid out.
      _cellCount = SpecParser.ParseSingleIndex(0, _panelObjects(72).V(0))

      _rangeCount = 0 'initialize
      ' Column layout: value variables take slots 1 to NumVars, the label variable takes NumVars+1
      ' and the point label takes NumVars+2. _decimalPlaces ends as the highest slot used. For
      ' example, one variable with both labels gives 3.
      If _xbarParameters.LabelVar > 0 Then

        _decimalPlaces = _xbarParameters.NumVars + 1

        _resultCount = _decimalPlaces

        ReDim Preserve _factorsA(_decimalPlaces)

        _factorsA(_decimalPlaces) = _factorsB(1)

      Else

        _decimalPlaces = _xbarParameters.NumVars

      End If

      'Add factors for PointLabelVars
      If _xbarParameters.PointLabelVar > 0 Then

        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _xbarParameters.PointLabelVar, _variableInfo)

        ' The point-label slot is always NumVars+2. With no label variable, slot NumVars+1 keeps
        ' the default from ReDim Preserve.
        _decimalPlaces = _xbarParameters.NumVars + 2
        _resultOffset = _decimalPlaces

        ReDim Preserve _factorsA(_decimalPlaces)

        _factorsA(_decimalPlaces) = _pointLabelVarFactors(1)

      End If

      ' Slot 0 of the footer and header arrays holds a fixed string-table caption and an empty
      ' header. Slots 1 to _decimalPlaces follow the layout above.
      ReDim _footerLabels(_decimalPlaces)

      ReDim _columnHeaders(_decimalPlaces)

      _footerLabels(0) = StringTable.ReadString(904914)
      _columnHeaders(0) = ""

      ReDim _values(_decimalPlaces)

      _flagMask = 0
      _resultCode = 0

      ' Fills a display name and the Var record for each column. _flagMask ends as the largest
      ' VarNo among all columns.
      For _columnIndexY = 1 To _decimalPlaces

        _footerLabels(_columnIndexY) = _
          ProcDataHelpers.GetVarDisplayName(_factorsA(_columnIndexY), _exportFormat, 0)

        _values(_columnIndexY) = _factorsA(_columnIndexY).Var

        If _flagMask < _factorsA(_columnIndexY).Var.VarNo Then
          _flagMask = _factorsA(_columnIndexY).Var.VarNo
        End If

        ' Only adjacent value columns are compared, not label columns. A VarNo gap larger than 1
        ' sets _resultCode to 1. For example, variables 4 and 7 give a gap of 3.
        If _columnIndexY <= _xbarParameters.NumVars And _columnIndexY > 1 Then
          If Math.Abs(_factorsA(_columnIndexY).Var.VarNo - _factorsA(_columnIndexY - 1).Var.VarNo) > 1 Then
            _resultCode = 1
          End If
        End If

      Next

      ChartHelpers.PollForCancel()

      If _xbarParameters.LabelVar > 0 Then

        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _xbarParameters.LabelVar, _variableInfo)

        ' The label column is always typed as text. Its format and formatflag are set only when
        ' the sheet gives a non-empty format.
        _values(_resultCount).InternalType = ZENDEZO.Enums._InternalType.Text
        If Len(_variableInfo.Format) > 0 Then
          _values(_resultCount).Format = _variableInfo.Format
          _values(_resultCount).formatflag = 1
        End If

      End If

      'Add Point Label.
      If _xbarParameters.PointLabelVar > 0 Then
        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _xbarParameters.PointLabelVar, _variableInfo)
        _values(_resultOffset).InternalType = ZENDEZO.Enums._InternalType.Text
        If Len(_variableInfo.Format) > 0 Then
          _values(_resultOffset).Format = _variableInfo.Format
          _values(_resultOffset).formatflag = 1
        End If
      End If

      'Load number of observations
      _xbarParameters.NumRows = _visibleCount
      _xbarParameters.RowStart = 1 ' Set to one in case not set later.
      _xbarParameters.RowStop = _xbarParameters.NumRows

      ValuePrecision = CInt(_panelObjects(39).V(0))

      ' A setting of 1 gives 0 decimals. Any other value gives 2.
      If ValuePrecision = 1 Then
        ValuePrecision = 0
      Else '2
        ValuePrecision = 2
      End If

      ' Document state and plot and line defaults are reset once, before the first BuildChartData,
      ' so both passes draw into the same prepared output.
      AutoReportModule.ResetDocumentState(_histogramType)
      PlotInit()
      LineInit()

      ' _decimalWidth tells BuildChartData which pass runs: 1 here and 2 for the second pass
      ' below.
      _decimalWidth = 1
      BuildChartData()
      ' Exit if variables turn up missing.
      If Len(_dataSourceName) > 0 Then GoTo ShowMessage

      _subgroupCount = 1
      _subgroupSize = 1
      PlotSetUp()

      ' Cleared so the second pass's caption starts empty. Methods 0 to 3 leave it that way.
      _outputPath = ""

      ' The second pass rereads the row settings from panel objects 9, 10, 11 and 74, and its
      ' filters from 221 to 224 and 246 to 250. The stage variable still comes from 227.
      _xbarParameters.CalcRows.Method = CInt(_panelObjects(9).V(0))
      _xbarParameters.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
      _xbarParameters.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
      _xbarParameters.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))
      _xbarParameters.ChartRows.Method = CInt(_panelObjects(9).V(0))
      _xbarParameters.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
      _xbarParameters.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
      _xbarParameters.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

      If _xbarParameters.StageType = 0 Then

        If _xbarParameters.CalcRows.Method = 4 Then
          _xbarParameters.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
          ReDim _keepOneVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)

          _keepOneLastRow = 0

          If _keepOneVarCount > 0 Then
            _xbarParameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
            _xbarParameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
            _xbarParameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType

            _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.KeepRowsCalcOneVar, _visibleCount)
          End If
          _xbarParameters.KeepRowsCalcOneVal = CStr(_panelObjects(222).V(0))
        End If

        If _xbarParameters.CalcRows.Method = 5 Then
          _xbarParameters.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
          ReDim _removeOneVarFactors(1)
          'First find the number of vars in the object.
          ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)

          _removeOneLastRow = 0

          If _removeOneVarCount > 0 Then
            _xbarParameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
            _xbarParameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
            _xbarParameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType

            _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.RemoveRowsCalcOneVar, _visibleCount)
          End If
          _xbarParameters.RemoveRowsCalcOneVal = CStr(_panelObjects(224).V(0))
        End If

        ' Unlike the first pass, this Select does not set RowKeepMethod. It only builds the
        ' caption for methods 4 and 5.
        Select Case _xbarParameters.CalcRows.Method

          Case 0 To 3
            ' do nothing

          Case 4
            _outputPath = StringTable.ReadString(946769) & _
              _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & _
              ProcDataHelpers.FormatValue(_xbarParameters.KeepRowsCalcOneVal, _keepOneVarFactors(1))

          Case 5
            _outputPath = StringTable.ReadString(946769) & _
              _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & _
              ProcDataHelpers.FormatValue(_xbarParameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1))

        End Select

      Else
        _xbarParameters.CalcRows.RowKeepMethod = CInt(_panelObjects(246).V(0))

        If _xbarParameters.StagesSpecType = 0 Then
          ' auto
          _xbarParameters.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
          ReDim _stageVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)

          _stageLastRow = 0

          If _stageVarCount > 0 Then
            _xbarParameters.StageVar = _stageVarFactors(1).Var.VarNo
            _xbarParameters.StageVarFormat = _stageVarFactors(1).Var.Format
            _xbarParameters.StageVarDataType = _stageVarFactors(1).Var.DataType

            _stageLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.StageVar, _visibleCount)
          End If
          _xbarParameters.CalcRows.Method = 7
        Else
          ' specified stages
          _xbarParameters.CalcRows.Method = 6
        End If

        _outputPath = StringTable.ReadString(949487)

        If _xbarParameters.CalcRows.RowKeepMethod = 1 Then
          _xbarParameters.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
          ReDim _keepMultVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)

          _keepMultLastRow = 0

          If _keepMultVarCount > 0 Then
            _xbarParameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
            _xbarParameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
            _xbarParameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType

            _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.KeepRowsCalcMultVar, _visibleCount)
          End If

          _xbarParameters.KeepRowsCalcMultVal = CStr(_panelObjects(248).V(0))

          _outputPath = StringTable.ReadString(946769) & _
            _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & _
            ProcDataHelpers.FormatValue(_xbarParameters.KeepRowsCalcMultVal, _keepMultVarFactors(1))
        End If

        If _xbarParameters.CalcRows.RowKeepMethod = 2 Then
          _xbarParameters.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
          ReDim _removeMultVarFactors(1)

          ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)

          _removeMultLastRow = 0

          If _removeMultVarCount > 0 Then
            _xbarParameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
            _xbarParameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
            _xbarParameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType

            _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_xbarParameters.RemoveRowsCalcMultVar, _visibleCount)
          End If

          _xbarParameters.RemoveRowsCalcMultVal = CStr(_panelObjects(250).V(0))

          _outputPath = StringTable.ReadString(946769) & _
            _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & _
            ProcDataHelpers.FormatValue(_xbarParameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
        End If
      End If

      ' Overrides the value read from the panel for the second pass only. The original was kept in
      ' _upperIndex.
      _xbarParameters.FixedMeanInt = 1 ' Set so can use variable.

      'Load data relating to points plotted in R chart.
      _decimalWidth = 2
      BuildChartData()
      ' Exit if variables turn up missing.
      If Len(_dataSourceName) > 0 Then GoTo ShowMessage

      _subgroupCount = 1
      ' The second pass prepares subgroup data before PlotSetUp, while the first pass set
      ' _subgroupSize directly.
      PrepareSubgroupData()
      PlotSetUp()

      ' The settings report is built only after both passes have succeeded.
      _panelForm.BuildProcSettingsReport(1, _histogramType)

Finish:
      ' Reached after success and after an error. It restores the output view and the default
      ' cursor.
      AutoReportModule.RestoreOutputView(True)
      Cursor.Current = Cursors.Default
      Exit Sub

ErrorHandler:
      Cursor.Current = Cursors.Default
      ' Resume Finish clears the error and continues at Finish, so cleanup still runs.
      SeriesModule.ShowErrorMessage()
      Resume Finish

' Reached by GoTo when a required variable is missing. It shows the message stored in
' _dataSourceName and then leaves the method.
ShowMessage:
      Cursor.Current = Cursors.Default
      SeriesModule.ShowFatalMessage(_dataSourceName)

    End Sub

  End Class
End Namespace
