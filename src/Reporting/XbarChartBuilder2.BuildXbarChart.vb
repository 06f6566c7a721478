' Builds an X-bar control chart report from the settings panel, whose entries are read by fixed
' index from Spec into _chartParams and other class fields. The work runs in two passes. The first
' pass takes row selection and filters from one group of entries, picks the data, label and
' point-label variables, then calls BuildChartData and CreateTables. The second pass reloads row
' selection and filters from another group of entries, forces the fixed-mean flag on, and calls
' BuildChartData, WriteSubgroupRows, ShowPlotIfRequested and CreateTables before writing the
' report header. Runtime errors go to ErrorHandler. Missing variables, or a non-empty
' _errorMessage after a build step, go to Errorexit.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class XbarChartBuilder2
   Friend Sub BuildXbarChart(ByRef NumVars As Integer, ByRef Spec As Reporting2.PanelObjType(), ByRef PanelFrm As ZENDEZO.PanelFrm)
      '
      ' This is the central routine used to provide the computational
      ' steps necessary to implement the X-bar control chart. It calls
      ' a number of other routines. This one mostly just sequences them.
      '
      _panelObjects = Spec
      ' The panel array and form are kept in fields so the helper routines called later in this
      ' routine use the same panel and form.
      _panelForm = PanelFrm
      Call PlotRenderer.InitializeSymbols(_scatPlotInput)
      Call AutoReportModule.InitRuler(_heInput.TitleRuler)
      Call XbarChartFunctions.InitializeXbarParams(_chartParams)
      Dim TestMask As Integer = 1
      Call PlotRenderer.CreateScatterPlotGroups(TestMask, _scatterPlots)
      Cursor.Current = Cursors.WaitCursor
      GlobalSettings.UpdateErrorCode = 0

      _chartParams.Program = 1

      ReDim _factorNames(2)
      ' Only runtime errors raised from here on reach ErrorHandler. An error in the setup lines
      ' above goes back to the caller.
      On Error GoTo ErrorHandler
      ' Starts at 1 while the run is in progress. _errorMessage is not cleared here, so the checks
      ' after BuildChartData see whatever it holds after each call.
      _errorCode = 1
      _statusMessage = ""
      Call StringTables2.LoadStringTable(NumVars, _labelNames)

      ' ChartType is fixed at 0 here, so the ChartType <> 2 test further down always passes and a
      ' size variable is always required.
      _chartParams.ChartType = 0

      ' The first pass takes its row selection from panel entries 5, 6, 7 and 73. CalcRows and
      ' ChartRows receive the same four values, so both select the same rows in this pass.
      _chartParams.CalcRows.rowList = CStr(_panelObjects(75).V(0))
      _chartParams.CalcRows.Method = CInt(_panelObjects(5).V(0))
      _chartParams.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
      _chartParams.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
      _chartParams.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0)))

      _chartParams.ChartRows.Method = CInt(_panelObjects(5).V(0))
      _chartParams.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
      _chartParams.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
      _chartParams.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(73).V(0)))


      _chartParams.ReportSubTitle = CStr(_panelObjects(36).V(0))
      _chartParams.PlotSubtitle = CStr(_panelObjects(37).V(0))

      _dataRowCount = ProcDataHelpers.GetNonEmptyRowCount()

      _chartParams.StageType = CInt(_panelObjects(239).V(0))
      _chartParams.StagesSpecType = CInt(_panelObjects(240).V(0))  'both rows and variables can be specified

      ' StageType 0 means no stages, so at most one keep filter or one remove filter applies. Any
      ' other StageType uses the staged branch with its own keep or remove settings.
      If _chartParams.StageType = 0 Then
         If _chartParams.CalcRows.Method = 4 Then
            ' ParseSingleIndex gives a first column number. It is replaced by the factor's VarNo
            ' only when InitializeFactors resolves at least one variable.
            _chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(217).V(0))
            ReDim _keepOneVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
            _keepOneLastRow = 0
            If _keepOneVarCount > 0 Then
               _chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
               _chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
               _chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
               ' Stays 0 when no filter variable was given; otherwise the last filled row of that
               ' column, bounded by _dataRowCount.
               _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _dataRowCount)
            End If
            ' The match value is read even when no filter variable was resolved.
            _chartParams.KeepRowsCalcOneVal = CStr(_panelObjects(218).V(0))
         End If
         ' this removes rows whose value matches RemoveRowsCalcOneVal
         If _chartParams.CalcRows.Method = 5 Then
            _chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(219).V(0))
            ReDim _removeOneVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
            _removeOneLastRow = 0
            If _removeOneVarCount > 0 Then
               _chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
               _chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
               _chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
               _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _dataRowCount)
            End If
            _chartParams.RemoveRowsCalcOneVal = CStr(_panelObjects(220).V(0))
         End If


         ' Methods 0 to 3 need no extra setup here. Methods 4 and 5 both set RowKeepMethod to 1
         ' and build a report name from string-table text, the variable's label and the value
         ' formatted through that variable's factor.
         Select Case _chartParams.CalcRows.Method
            Case 0 'All
            Case 1 'Specified List
            Case 2 'First N Actual
            Case 3 'Last N Actual
            Case 4 'One variable and one value
               _chartParams.CalcRows.RowKeepMethod = 1
               _reportName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))
            Case 5 'exactly one variable and one value
               _chartParams.CalcRows.RowKeepMethod = 1
               _reportName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))
         End Select
      Else
         _chartParams.CalcRows.RowKeepMethod = CInt(_panelObjects(241).V(0)) 'state whether we are keeping some subgroups or removing some subgroups
         ' StagesSpecType 0 means stages come from a variable (entry 227) and sets Method 7. Any
         ' other value sets Method 6 and reads no stage variable.
         If _chartParams.StagesSpecType = 0 Then
            _chartParams.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
            ReDim _stageVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
            _stageLastRow = 0
            If _stageVarCount > 0 Then
               _chartParams.StageVar = _stageVarFactors(1).Var.VarNo
               _chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
               _chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
               _stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _dataRowCount)
            End If
            _chartParams.CalcRows.Method = 7
         Else
            _chartParams.CalcRows.Method = 6
         End If

         _reportName = StringTable.ReadString(1280456)
         If _chartParams.CalcRows.RowKeepMethod = 1 Then
            _chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(242).V(0))
            ReDim _keepMultVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
            _keepMultLastRow = 0
            If _keepMultVarCount > 0 Then
               _chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
               _chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
               _chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
               _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _dataRowCount)
            End If
            _chartParams.KeepRowsCalcMultVal = CStr(_panelObjects(243).V(0))

            _reportName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))
         End If

         If _chartParams.CalcRows.RowKeepMethod = 2 Then
            _chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(244).V(0))
            ReDim _removeMultVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
            _removeMultLastRow = 0
            If _removeMultVarCount > 0 Then
               _chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
               _chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
               _chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
               _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _dataRowCount)
            End If
            _chartParams.RemoveRowsCalcMultVal = CStr(_panelObjects(245).V(0))
            _reportName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
         End If
      End If


      ' A multiplier of exactly zero turns off its flag. For example, entry 13 = 3 and entry 14 =
      ' 0 give PrimaryFlag 1 and SecondaryFlag 0.
      _chartParams.PrimaryMult = SpecialFunctions.ToDouble2(_panelObjects(13).V(0))
      _chartParams.SecondaryMult = SpecialFunctions.ToDouble2(_panelObjects(14).V(0))
      _chartParams.PrimaryFlag = 1
      _chartParams.SecondaryFlag = 1
      If _chartParams.PrimaryMult = 0.0 Then _chartParams.PrimaryFlag = 0
      If _chartParams.SecondaryMult = 0.0 Then _chartParams.SecondaryFlag = 0


      _tolerance = SpecialFunctions.ToDouble2(_panelObjects(30).V(0))
      ' SetNum fills a flag and a value from one panel entry, once for the lower spec limit and
      ' once for the upper.
      Call ControlChartRules.SetNum(_panelObjects(31).V(0), _chartParams.LowerSpecFlag, _chartParams.LowerSpec)
      Call ControlChartRules.SetNum(_panelObjects(32).V(0), _chartParams.UpperSpecFlag, _chartParams.UpperSpec)

      ' The cancel poll runs between the longer steps of this routine.
      Call ChartHelpers.PollForCancel()
      ' Without stages a single fixed mean is read; with stages a range of values is read into
      ' _effectValues, bounded by _dataRowCount.
      If _chartParams.StageType = 0 Then
         Call PanelValueReader.ReadPanelCell(33, 34, 35, _chartParams.FixedMeanInt, _chartParams.fixedxbar, _panelObjects)
      Else
         Call PanelValueReader.ReadPanelRange(1, 33, 34, 35, _chartParams.FixedMeanInt, _effectValues, _dataRowCount, _effectCount, _panelObjects)
      End If
      _panelFixedMeanInt = _chartParams.FixedMeanInt

      ' _predictorIndex briefly holds a decimal-place count. For example, 3 gives nine '#'
      ' characters, the string-table text and then "000". Values of zero or below use the other
      ' string-table entry instead.
      _predictorIndex = CInt(SpecialFunctions.ToDouble2(_panelObjects(46).V(0))) 'Added 2/16/2006
      If _predictorIndex > 0 Then
         _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _predictorIndex)
      Else
         _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
      End If
      _responseIndex = CInt(SpecialFunctions.ToDouble2(_panelObjects(29).V(0)))

      _chartParams.ShowMean = 1
      _chartParams.showtrend = 1
      _chartParams.showspecs = 1
      _chartParams.showzones = 1
      _chartParams.UseRuns = 1
      _chartParams.Showruns = 1
      _addPoints = CInt(_panelObjects(61).V(0))

      _groupIndex = CInt(_panelObjects(40).V(0))

      _chartParams.ShowXBARplot = CInt(_panelObjects(62).V(0))

      ' _predictorIndex is reused from here on, first as the counter for the loop below and then
      ' as the factor count returned by InitializeFactors and as a loop index. Moving code across
      ' these uses changes its meaning.
      _predictorIndex = 0

      ' The loop steps by 1 from -3.5 to 3.5 and writes one entry of _calculatedValues per step,
      ' starting at index 1. _calculatedValues must already be large enough to hold them.
      For _upperSpec = -3.5 To 3.5
         _predictorIndex = _predictorIndex + 1
         _calculatedValues(_predictorIndex) = _upperSpec
      Next

      _lowerSpec = 6.28318530717958
      Call ListSamples.LoadDefaultSizes(_levelCount, 0)
      ' _primaryFactors holds the data variables from slot 1. It is grown later for the label and
      ' point-label slots. _secondaryFactors is scratch space that each InitializeFactors call
      ' below refills.
      ReDim _primaryFactors(3), _secondaryFactors(1)
      _chartParams.NumVars = 0
      ' Restarts from the full row count so that only the data variables below narrow it. The
      ' filter last-rows found earlier used the count before this reset.
      _dataRowCount = ProcDataHelpers.GetNonEmptyRowCount() 'Reset Number of Rows
      Call ChartHelpers.PollForCancel()

      If _chartParams.ChartType <> 2 Then
         ' Panel entry 1 names the size variable. When it resolves, it takes slot 1 and NumVars
         ' becomes 1.
         Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _predictorIndex, _secondaryFactors)
         If _predictorIndex >= 1 Then
            _chartParams.NumVars = 1
            _primaryFactors(1) = _secondaryFactors(1)
            _sizeVar = _primaryFactors(1).Var.VarNo
            ' Each data variable narrows _dataRowCount to its own last filled row, so the row count
            ' used afterwards is bounded by every variable chosen so far.
            _dataRowCount = ProcDataHelpers.FindLastFilledRow(_sizeVar, _dataRowCount)
            Call ChartHelpers.PollForCancel()
         End If


         ' A zero size-variable column ends the run with a fatal message through Errorexit.
         If _sizeVar = 0 Then
            _errorMessage = StringTable.ReadString(949514)
            GoTo Errorexit
         End If
      End If

      ' Panel entry 2 names the count variable. It takes the next slot, so with a size variable
      ' present it lands in slot 2 and NumVars becomes 2.
      Call ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _predictorIndex, _secondaryFactors)
      If _predictorIndex >= 1 Then
         _chartParams.NumVars = _chartParams.NumVars + 1
         _primaryFactors(_chartParams.NumVars) = _secondaryFactors(1)
         _countVar = _primaryFactors(_chartParams.NumVars).Var.VarNo
         _dataRowCount = ProcDataHelpers.FindLastFilledRow(_countVar, _dataRowCount)
         Call ChartHelpers.PollForCancel()
      End If

      If _countVar = 0 Then
         _errorMessage = StringTable.ReadString(949593)
         GoTo Errorexit
      End If

      ' The label variable from panel entry 3 is optional. Its last row is bounded by the row
      ' count already narrowed by the data variables.
      Call ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _labelVarCount, _secondaryFactors)
      If _labelVarCount > 0 Then
         _chartParams.LabelVar = _secondaryFactors(1).Var.VarNo
         _chartParams.LabelVarFormat = _secondaryFactors(1).Var.Format
         _labelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.LabelVar, _dataRowCount)
         Call ChartHelpers.PollForCancel()
      End If


      ' The point-label variable from entry 228 is optional and is resolved the same way as the
      ' filter variables.
      _chartParams.PointLabelVar = SpecParser.ParseSingleIndex(0, _panelObjects(228).V(0))
      ReDim _pointLabelVarFactors(1)
      Call ProcDataHelpers.InitializeFactors(_panelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
      _pointLabelLastRow = 0
      If _pointLabelVarCount > 0 Then
         _chartParams.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
         _chartParams.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
         _chartParams.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
         _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelVar, _dataRowCount)
      End If

      ' Ends the run when no data variable was resolved.
      If _chartParams.NumVars < 1 Then
         _errorMessage = StringTable.ReadString(835158)
         GoTo Errorexit
      End If


      _trendDirection = SpecParser.ParseSingleIndex(0, _panelObjects(72).V(0))
      _labelCount = 0
      ' The label variable always goes directly after the data variables, at slot NumVars + 1;
      ' with two data variables it sits at index 3. _labelVarSlot keeps that slot for the
      ' text-type change below.
      If _chartParams.LabelVar > 0 Then
         _lastVarSlot = _chartParams.NumVars + 1
         _labelVarSlot = _lastVarSlot
         ReDim Preserve _primaryFactors(_lastVarSlot)
         _primaryFactors(_lastVarSlot) = _secondaryFactors(1)
      Else
         _lastVarSlot = _chartParams.NumVars
      End If

      If _chartParams.PointLabelVar > 0 Then
         Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, _varInfo)

         ' The point label variable always takes slot NumVars + 2, whether or not a label variable
         ' is present; with two data variables it sits at index 4 and _lastVarSlot becomes 4.
         _lastVarSlot = _chartParams.NumVars + 2
         _pointLabelVarSlot = _lastVarSlot
         ReDim Preserve _primaryFactors(_lastVarSlot)
         _primaryFactors(_lastVarSlot) = _pointLabelVarFactors(1)

      End If
      ' Index 0 of both arrays is a header entry; variables fill 1 to _lastVarSlot.
      ReDim _labelValues(_lastVarSlot), _anovaRowNames(_lastVarSlot)
      _labelValues(0) = StringTable.ReadString(904914)
      _anovaRowNames(0) = ""
      ReDim _primaryValues(_lastVarSlot)

      ' The loop leaves _passCount as the largest column number among slots 1 to _lastVarSlot. It
      ' sets _outlierCount to 1 when two neighbouring data slots differ by more than one column:
      ' columns 4 and 5 keep it 0, columns 4 and 7 set it to 1. Label slots are not compared.
      _passCount = 0
      _outlierCount = 0
      For _predictorIndex = 1 To _lastVarSlot
         _labelValues(_predictorIndex) = ProcDataHelpers.GetVarDisplayName(_primaryFactors(_predictorIndex), _levelCount, 0)

         _primaryValues(_predictorIndex) = _primaryFactors(_predictorIndex).Var


         If _passCount < _primaryFactors(_predictorIndex).Var.VarNo Then _passCount = _primaryFactors(_predictorIndex).Var.VarNo


         If _predictorIndex <= _chartParams.NumVars And _predictorIndex > 1 Then
            If Abs(_primaryFactors(_predictorIndex).Var.VarNo - _primaryFactors(_predictorIndex - 1).Var.VarNo) > 1 Then
               _outlierCount = 1
            End If
         End If
      Next
      Call ChartHelpers.PollForCancel()

      ' Change Type to text for the label variable
      If _chartParams.LabelVar > 0 Then
         ' The variable's format is used only when it is non-empty. Otherwise the slot keeps the
         ' format copied in the loop above.
         Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.LabelVar, _varInfo)
         _primaryValues(_labelVarSlot).InternalType = ZENDEZO.Enums._InternalType.Text
         If Len(_varInfo.Format) > 0 Then
            _primaryValues(_labelVarSlot).Format = _varInfo.Format
            _primaryValues(_labelVarSlot).formatflag = 1
         End If
      End If
      ' Change Type to text for the PointLabel variable
      If _chartParams.PointLabelVar > 0 Then
         Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, _varInfo)
         _primaryValues(_pointLabelVarSlot).InternalType = ZENDEZO.Enums._InternalType.Text
         If Len(_varInfo.Format) > 0 Then
            _primaryValues(_pointLabelVarSlot).Format = _varInfo.Format
            _primaryValues(_pointLabelVarSlot).formatflag = 1
         End If
      End If


      ' The chart covers rows 1 to the narrowed row count.
      _chartParams.NumRows = _dataRowCount
      _chartParams.RowStart = 1
      _chartParams.RowStop = _chartParams.NumRows
      ' A panel value of 1 gives 0, and any other value, such as 0 or 2, gives 2.
      ValuePrecision = CInt(_panelObjects(39).V(0))
      If ValuePrecision = 1 Then  '1 represents parameteric control charts
         ValuePrecision = 0
      Else
         ValuePrecision = 2
      End If
      ' The document state, plots and titles are set up before the first BuildChartData call.
      Call AutoReportModule.ResetDocumentState(_heInput)
      Call InitPlots()
      Call SetReportTitles()

      _anovaTableCount = 1
      Call BuildChartData()
      ' A message left by BuildChartData stops the run before any tables are created.
      If Len(_errorMessage) > 0 Then GoTo Errorexit
      _runLength = 1
      _cycleCount = 1
      Call CreateTables()
      ' Cleared so the second pass sets a report name only where one of its filters applies.
      _reportName = ""

      ' The second pass takes its row selection from panel entries 9, 10, 11 and 74. The filter
      ' entries are 221 to 224 and 246 to 250, while the stage variable is still read from entry
      ' 227.
      _chartParams.CalcRows.Method = CInt(_panelObjects(9).V(0))
      _chartParams.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
      _chartParams.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
      _chartParams.CalcRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))

      _chartParams.ChartRows.Method = CInt(_panelObjects(9).V(0))
      _chartParams.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
      _chartParams.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(_panelObjects(11).V(0)))
      _chartParams.ChartRows.N = CInt(SpecialFunctions.ToDouble2(_panelObjects(74).V(0)))


      If _chartParams.StageType = 0 Then
         If _chartParams.CalcRows.Method = 4 Then
            _chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(221).V(0))
            ReDim _keepOneVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
            _keepOneLastRow = 0
            If _keepOneVarCount > 0 Then
               _chartParams.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
               _chartParams.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
               _chartParams.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
               _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, _dataRowCount)
            End If
            _chartParams.KeepRowsCalcOneVal = CStr(_panelObjects(222).V(0))
         End If
         ' this removes rows whose value matches RemoveRowsCalcOneVal
         If _chartParams.CalcRows.Method = 5 Then

            _chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, _panelObjects(223).V(0))
            ReDim _removeOneVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
            _removeOneLastRow = 0
            If _removeOneVarCount > 0 Then
               _chartParams.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
               _chartParams.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
               _chartParams.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
               _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, _dataRowCount)
            End If
            _chartParams.RemoveRowsCalcOneVal = CStr(_panelObjects(224).V(0))
         End If
         ' Unlike the first pass, cases 4 and 5 here only build the report name and leave
         ' RowKeepMethod unchanged.
         Select Case _chartParams.CalcRows.Method
            Case 0 'All
            Case 1 'Specified List
            Case 2 'First N Actual
            Case 3 'Last N Actual
            Case 4 'One variable and one value
               _reportName = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, _keepOneVarFactors(1))

            Case 5 'exactly one variable and one value
               _reportName = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, _removeOneVarFactors(1))

         End Select
      Else
         _chartParams.CalcRows.RowKeepMethod = CInt(_panelObjects(246).V(0)) 'state whether we are keeping some subgroups or removing some subgroups
         If _chartParams.StagesSpecType = 0 Then
            _chartParams.StageVar = SpecParser.ParseSingleIndex(0, _panelObjects(227).V(0))
            ReDim _stageVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
            _stageLastRow = 0
            If _stageVarCount > 0 Then
               _chartParams.StageVar = _stageVarFactors(1).Var.VarNo
               _chartParams.StageVarFormat = _stageVarFactors(1).Var.Format
               _chartParams.StageVarDataType = _stageVarFactors(1).Var.DataType
               _stageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, _dataRowCount)
            End If
            _chartParams.CalcRows.Method = 7
         Else
            _chartParams.CalcRows.Method = 6
         End If

         _reportName = StringTable.ReadString(1280456)

         If _chartParams.CalcRows.RowKeepMethod = 1 Then
            _chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(247).V(0))
            ReDim _keepMultVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
            _keepMultLastRow = 0
            If _keepMultVarCount > 0 Then
               _chartParams.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
               _chartParams.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
               _chartParams.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
               _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, _dataRowCount)
            End If
            _chartParams.KeepRowsCalcMultVal = CStr(_panelObjects(248).V(0))
            _reportName = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, _keepMultVarFactors(1))

         End If

         If _chartParams.CalcRows.RowKeepMethod = 2 Then
            _chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, _panelObjects(249).V(0))
            ReDim _removeMultVarFactors(1)
            Call ProcDataHelpers.InitializeFactors(_panelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
            _removeMultLastRow = 0
            If _removeMultVarCount > 0 Then
               _chartParams.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
               _chartParams.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
               _chartParams.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
               _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, _dataRowCount)
            End If
            _chartParams.RemoveRowsCalcMultVal = CStr(_panelObjects(250).V(0))
            _reportName = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, _removeMultVarFactors(1))
         End If
      End If

      ' Forces the fixed-mean flag on for the second pass whatever the panel held; the panel's own
      ' value was saved in _panelFixedMeanInt earlier.
      _chartParams.FixedMeanInt = 1
      _anovaTableCount = 2
      Call BuildChartData()
      If Len(_errorMessage) > 0 Then GoTo Errorexit
      _runLength = 1
      ' Subgroup rows are written only after the second build, and only when that build left no
      ' message.
      Call WriteSubgroupRows()
      If Len(_errorMessage) > 0 Then GoTo Errorexit

      Call ShowPlotIfRequested()
      Call CreateTables()

      Call ProcDataHelpers.WriteReportHeader(_panelForm, _heInput, "")
      Call _panelForm.BuildProcSettingsReport(1, _heInput)

' Reached after a successful run and, through Resume, after ErrorHandler. It restores the output
' view and the normal cursor.
Finish:
      Call AutoReportModule.RestoreOutputView(True)
      Cursor.Current = Cursors.Default
      Exit Sub

ErrorHandler:
      Cursor.Current = Cursors.Default
      Call SeriesModule.ShowErrorMessage()

      Resume Finish
' Reached from the validation checks and the _errorMessage tests. It shows _errorMessage as a
' fatal message and ends the routine without passing through Finish.
Errorexit:

      Cursor.Current = Cursors.Default
      Call SeriesModule.ShowFatalMessage(_errorMessage)
   End Sub

End Class

End Namespace
