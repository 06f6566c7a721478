' Reads a chart's settings from indexed PanelObjects slots into _parameters and class fields, then
' runs two computation passes that produce chart notes, plotted points and a report. Each variable
' spec goes through SpecParser.ParseSingleIndex and ProcDataHelpers.InitializeFactors. When a
' first factor is found, it supplies the variable number, format, data type and a last filled row.
' Pass one takes its row selection from slots 4, 5, 6 and 163, runs ComputeChartData with
' _plotMode 1 and calls BuildChartNotes. Pass two reloads the row selection from slots 8, 9, 10
' and 164, forces several fixed values, runs ComputeChartData with _plotMode 2, then calls
' PlotPoints, BuildChartNotes and the report writers. A nonempty ErrorMessage after a compute or
' plot step jumps to DataHandler, and runtime errors after the On Error statement go to
' ErrorHandler.
Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter

    ''' <summary>
    ''' Stores parm in PanelObjects and mfrmp in _panel before anything else, because every later
    ''' read indexes PanelObjects and the final report steps use _panel. N selects the string table
    ''' loaded into _footerLines, whose entries supply a label caption, the no-variables message and
    ''' both coordinate tables.
    ''' </summary>
    Friend Sub LoadChartSettings(ByRef N As Integer, ByRef parm() As Reporting2.PanelObjType, ByRef mfrmp As ZENDEZO.PanelFrm)
        Dim HelpNum As Integer = 321
        PanelObjects = parm
        _panel = mfrmp
        ' These initialisers and the array setups below run before the wait cursor and the On
        ' Error handler are in place, so a failure here is not routed to ErrorHandler.
        PlotRenderer.InitializeSymbols(_scatterInput)
        AutoReportModule.InitRuler(_cursor.TitleRuler)
        XbarChartFunctions.InitializeXbarParams(_parameters)
        ' _rawValues gets seven slots, indices 0 through 6.
        ReDim _rawValues(6)
        PlotRenderer.CreateScatterPlotGroups(1, _scatterPlots)
        ' The wait cursor set here is returned to Default on each of the three exits: ReportExit,
        ' ErrorHandler and DataHandler.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' Captions gets indices 0 to 2 and _rowNotes indices 0 to 1, both freshly allocated so
        ' nothing from an earlier call carries over.
        Captions = New String(2) {}
        _rowNotes = New String(1) {}
        ' Errors from here on jump to ErrorHandler, which shows a message and resumes at
        ' ReportExit so the output view is still restored.
        On Error GoTo ErrorHandler
        SubgroupCount = 1
        Footnote = ""
        ' _footerLines must be loaded before the lookups below: entry 3 fills slot 0 of
        ' LabelValues, entry 37 is the message when no variables are found, and entries 51 to 74
        ' and 76 to 99 fill the coordinate tables.
        StringTables2.LoadStringTable(N, _footerLines)
        _parameters.RangeChart = 0
        _parameters.showCusum = CInt(PanelObjects(54).V(0))
        _parameters.CusumH = SpecialFunctions.ToDouble2(PanelObjects(121).V(0))
        _parameters.CuSumK = SpecialFunctions.ToDouble2(PanelObjects(122).V(0))
        _parameters.CalcRows.rowList = CStr(PanelObjects(166).V(0))
        _parameters.CuSumRestart = CInt(SpecialFunctions.ToDouble2(PanelObjects(123).V(0)))
        _parameters.CuSumStart = CInt(SpecialFunctions.ToDouble2(PanelObjects(251).V(0)))
        _parameters.ShowLowerLimit = CInt(PanelObjects(165).V(0))
        _parameters.shownormal = CInt(PanelObjects(125).V(0))
        _parameters.normalcount = CInt(SpecialFunctions.ToDouble2(PanelObjects(126).V(0)))
        _parameters.showHistoSpecs = CInt(PanelObjects(203).V(0))
        ' CalcRows and ChartRows start identical, both taken from slots 4, 5, 6 and 163 for the
        ' first pass; the second pass reloads both from slots 8, 9, 10 and 164.
        _parameters.CalcRows.Method = CInt(PanelObjects(4).V(0))
        _parameters.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(5).V(0)))
        _parameters.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(6).V(0)))
        _parameters.CalcRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(163).V(0)))
        _parameters.ChartRows.Method = CInt(PanelObjects(4).V(0))
        _parameters.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(5).V(0)))
        _parameters.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(6).V(0)))
        _parameters.ChartRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(163).V(0)))
        _parameters.ReportSubTitle = CStr(PanelObjects(42).V(0))
        _parameters.PlotSubtitle = CStr(PanelObjects(43).V(0))
        ' _dataFilePath holds the row-selection message text built below; it starts empty, so
        ' branches that build no message leave it empty.
        _dataFilePath = ""
        ' This row count is the search bound for every FindLastFilledRow call until it is replaced
        ' by the largest last filled row found.
        _reportColumnsPerPage = ProcDataHelpers.GetNonEmptyRowCount()
        _parameters.InputType = CInt(PanelObjects(207).V(0)) ' Xbar and R input
        ' _scatterTheta is reset so that it becomes 1 only when input type 0 uses a constant
        ' subgroup size of exactly 1.
        _scatterTheta = 0
        _auxiliaryNote = ""
        ' Input type 0 reads one response variable plus either a subgroup variable or a constant
        ' subgroup size.
        If _parameters.InputType = 0 Then
            _parameters.RespVar = SpecParser.ParseSingleIndex(0, PanelObjects(208).V(0))
            ReDim _respVarFactors(1)
            ProcDataHelpers.InitializeFactors(PanelObjects(208).V(0), 0, 0, _respVarCount, _respVarFactors)
            _respLastRow = 0
            ' When the response spec yields no factor, RespVar keeps the ParseSingleIndex result
            ' and _respLastRow stays 0.
            If _respVarCount > 0 Then
                _parameters.RespVar = _respVarFactors(1).Var.VarNo
                _parameters.RespVarFormat = _respVarFactors(1).Var.Format
                _parameters.RespVarDataType = _respVarFactors(1).Var.DataType
                _respLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _reportColumnsPerPage)
                _auxiliaryNote = _respVarFactors(1).VarNameLabel
            End If

            ' SubgroupType chooses between reading a subgroup variable and reading a constant
            ' subgroup size from slot 211.
            _parameters.SubgroupType = CInt(PanelObjects(225).V(0)) ' is Subgroup Var ( or Constant)

            ' With a subgroup variable, the same parse-then-override pattern as the response
            ' applies: the factor's VarNo replaces the parsed index when InitializeFactors finds
            ' one.
            If _parameters.SubgroupType = ZENDEZO.Enums._QCStagesSpecType.Var Then
                _parameters.SubgroupVar = SpecParser.ParseSingleIndex(0, PanelObjects(209).V(0))
                ReDim _subgroupVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(209).V(0), 0, 0, _subgroupVarCount, _subgroupVarFactors)
                _subgroupLastRow = 0
                If _subgroupVarCount > 0 Then
                    _parameters.SubgroupVar = _subgroupVarFactors(1).Var.VarNo
                    _parameters.SubgroupVarFormat = _subgroupVarFactors(1).Var.Format
                    _parameters.SubgroupVarDataType = _subgroupVarFactors(1).Var.DataType
                    _subgroupLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _reportColumnsPerPage)
                End If
            Else
                _parameters.SubgroupSize = CInt(PanelObjects(211).V(0)) ' subgroup size
                ' Example: a constant subgroup size of 1 sets _scatterTheta to 1, which switches
                ' InputType to 1 just below; a size of 5 leaves InputType at 0.
                If _parameters.SubgroupSize = 1 Then _scatterTheta = 1
            End If
        End If
        ' Switching to input type 1 here changes later branches: the row message takes the
        ' input-type-1 form, and the response factors are reread from slot 208 into _factorLevels.
        If _scatterTheta = 1 Then
            'made as varying rows
            _parameters.InputType = 1
        End If
        '/ stage information
        _parameters.StageType = CInt(PanelObjects(239).V(0))
        ' StageType decides between the keep/remove-by-value branch and the staged branch, here
        ' and again in pass two; StagesSpecType only matters in the staged branch.
        _parameters.StagesSpecType = CInt(PanelObjects(240).V(0))
        'get keep remove information if not subsequent stage keep/remove
        If _parameters.StageType = StageType.NotSubsequent Then
            ' Keep and remove are separate If blocks, but they test the same Method value, so at
            ' most one of them runs.
            If _parameters.CalcRows.Method = CalcMethodType.KeepOneRowType Then
                _parameters.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(217).V(0))
                ReDim _keepOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(217).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0
                If _keepOneVarCount > 0 Then
                    _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _reportColumnsPerPage)
                End If
                ' The keep value is stored as a string and is formatted with the factor's settings
                ' by ProcDataHelpers.FormatValue when the message is built.
                _parameters.KeepRowsCalcOneVal = CStr(PanelObjects(218).V(0))
            End If
            If _parameters.CalcRows.Method = CalcMethodType.RemoveOneRowType Then  'remove row value
                _parameters.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(219).V(0))
                ReDim _removeOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(219).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0

                If _removeOneVarCount > 0 Then
                    _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _reportColumnsPerPage)
                End If
                _parameters.RemoveRowsCalcOneVal = CStr(PanelObjects(220).V(0))
            End If
            ' Input type 1 builds a message only for the keep and remove methods, and the four
            ' range methods leave _dataFilePath empty; input type 0 builds one for every listed
            ' method.
            If _parameters.InputType = 1 Then
                Select Case _parameters.CalcRows.Method
                    Case CalcMethodType.AllRows, CalcMethodType.DesignRowRange, CalcMethodType.SpecChartRowsConstant, CalcMethodType.SpecChartRowsFromAllRows
                    Case CalcMethodType.KeepOneRowType
                        ' RowKeepMethod is set only on this input-type-1 path, and the remove case
                        ' below assigns the same keeponevariable value.
                        _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.keeponevariable
                        'create extra message in text
                        _dataFilePath = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(
                            _parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1)
                        )
                    Case CalcMethodType.RemoveOneRowType
                        _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.keeponevariable
                        _dataFilePath = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(
                            _parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1)
                        )
                End Select
            Else
                Select Case _parameters.CalcRows.Method
                    Case CalcMethodType.AllRows
                        _dataFilePath = StringTable.ReadString(1018151)
                    Case CalcMethodType.DesignRowRange
                        ' Example: with slots 5 and 6 holding 10 and 40, the message is the range
                        ' prefix, 10, a string-table entry, then 40. The raw panel values are
                        ' concatenated, not the converted FirstRow and LastRow.
                        _dataFilePath = StringTable.ReadString(1018190) _
                                    & PanelObjects(5).V(0) & StringTable.ReadString(946523) _
                                    & PanelObjects(6).V(0)
                    Case CalcMethodType.SpecChartRowsConstant
                        ' Both row-count methods place the slot 163 value between a
                        ' method-specific prefix and a shared suffix.
                        _dataFilePath = StringTable.ReadString(1018241) _
                                    & PanelObjects(163).V(0) _
                                    & StringTable.ReadString(946911)
                    Case CalcMethodType.SpecChartRowsFromAllRows
                        _dataFilePath = StringTable.ReadString(1018302) _
                                    & PanelObjects(163).V(0) _
                                    & StringTable.ReadString(946911)
                    Case CalcMethodType.KeepOneRowType
                        _dataFilePath = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(
                            _parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1)
                        )

                    Case CalcMethodType.RemoveOneRowType
                        _dataFilePath = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(
                            _parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1)
                        )

                End Select
            End If
        Else
            ' In the staged branch, the keep/remove choice comes from slot 241. The panel's Method
            ' is overridden: it becomes DefineStagesByVariable when stages come from a variable,
            ' and DefineStages otherwise.
            _parameters.CalcRows.RowKeepMethod = CInt(PanelObjects(241).V(0))
            If _parameters.StagesSpecType = ZENDEZO.Enums._QCStagesSpecType.Var Then
                _parameters.StageVar = SpecParser.ParseSingleIndex(0, PanelObjects(227).V(0))
                ReDim _stageVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                _stageLastRow = 0

                If _stageVarCount > 0 Then
                    _parameters.StageVar = _stageVarFactors(1).Var.VarNo
                    _parameters.StageVarFormat = _stageVarFactors(1).Var.Format
                    _parameters.StageVarDataType = _stageVarFactors(1).Var.DataType
                    _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _reportColumnsPerPage)
                End If
                _parameters.CalcRows.Method = CalcMethodType.DefineStagesByVariable
            Else
                _parameters.CalcRows.Method = CalcMethodType.DefineStages
            End If
            ' This is the default staged message; it is replaced below when RowKeepMethod selects
            ' keeping or removing by a variable value.
            _dataFilePath = StringTable.ReadString(1018361)
            If _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.keeponevariable Then
                _parameters.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(242).V(0))
                ReDim _keepMultVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(242).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                _keepMultLastRow = 0

                If _keepMultVarCount > 0 Then
                    _parameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                    _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _reportColumnsPerPage)
                End If
                _parameters.KeepRowsCalcMultVal = CStr(PanelObjects(243).V(0))
                ' When keeping by value, the staged default message is replaced by one built from
                ' the variable's label and its formatted value.
                _dataFilePath = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(
                    _parameters.KeepRowsCalcMultVal, _keepMultVarFactors(1)
                )
            End If
            If _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.RemoveVariable Then  'remove row value
                _parameters.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(244).V(0))
                ReDim _removeMultVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(244).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                _removeMultLastRow = 0

                If _removeMultVarCount > 0 Then
                    _parameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                    _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _reportColumnsPerPage)
                End If
                _parameters.RemoveRowsCalcMultVal = CStr(PanelObjects(245).V(0))
                ' When removing by value, the message uses the removal wording and the remove
                ' variable's formatted value instead.
                _dataFilePath = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(
                    _parameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1)
                )
            End If
        End If
        '/ r specification
        _parameters.RSpecType = CInt(PanelObjects(233).V(0))
        ' rvalues
        _parameters.RValues = CStr(PanelObjects(234).V(0))

        'primary multiple
        _parameters.PrimaryMult = SpecialFunctions.ToDouble2(PanelObjects(12).V(0))
        _parameters.SecondaryMult = SpecialFunctions.ToDouble2(PanelObjects(13).V(0))
        'set the flags if the mult = 0
        _parameters.PrimaryFlag = 1
        _parameters.SecondaryFlag = 1
        If _parameters.PrimaryMult = 0 Then _parameters.PrimaryFlag = 0
        If _parameters.SecondaryMult = 0 Then _parameters.SecondaryFlag = 0

        _gridColumnOffset = SpecialFunctions.ToDouble2(PanelObjects(32).V(0))
        _dataOffset = SpecialFunctions.ToDouble2(PanelObjects(19).V(0))

        ' Each call fills a flag and value pair from one panel slot: the lower spec from 33, the
        ' upper spec from 34 and the target from 35.
        ControlChartRules.SetSpecFlagValue(PanelObjects(33).V(0), _parameters.LowerSpecFlag, _parameters.LowerSpec)
        ControlChartRules.SetSpecFlagValue(PanelObjects(34).V(0), _parameters.UpperSpecFlag, _parameters.UpperSpec)
        ControlChartRules.SetSpecFlagValue(PanelObjects(35).V(0), _parameters.TargetFlag, _parameters.Target)

        ' Example: slot 15 holding 2 makes _scatterNu 3; a value of 0 or below is kept unchanged.
        _scatterNu = CInt(PanelObjects(15).V(0))
        If _scatterNu > 0 Then _scatterNu = _scatterNu + 1

        ' Without subsequent stages, single values are read into FixedMeanInt, fixedxbar,
        ' _histogramWidth and FixedSigma. With stages, the range readers also receive
        ' _reportColumnsPerPage, fill _residualsSeries and _fittedValues, and take _modelDegrees
        ' and _modelIterations.
        If _parameters.StageType = StageType.NotSubsequent Then
            '/ get mean (target and or manual set mean) / pass column to get correct widths
            PanelValueReader.ReadPanelCell(36, 37, 38, _parameters.FixedMeanInt, _parameters.fixedxbar, PanelObjects)

            '/ get rbar (target and or manual set mean)
            PanelValueReader.ReadPanelIndexed(_scatterNu, 40, 41, _histogramWidth, _parameters.FixedSigma, PanelObjects)
        Else
            '/ get mean (target and or manual set mean) / pass column to get correct widths
            PanelValueReader.ReadPanelRange(1, 36, 37, 38, _parameters.FixedMeanInt, _residualsSeries, _reportColumnsPerPage, _modelDegrees, PanelObjects)

            '/ get rbar (target and or manual set mean)
            PanelValueReader.ReadPanelRange(2, _scatterNu, 40, 41, _histogramWidth, _fittedValues, _reportColumnsPerPage, _modelIterations, PanelObjects)
        End If

        ' These copies keep the pass-one FixedMeanInt and _scatterNu, which pass two overwrites
        ' with 1 and 3 before its ComputeChartData call.
        _convergenceCount = _parameters.FixedMeanInt
        _maxIterations = _scatterNu
        'get number of decimal places

        _highlightIndex = CInt(SpecialFunctions.ToDouble2(PanelObjects(66).V(0)))
        ' _highlightIndex briefly holds the decimal count from slot 66. Example: 3 gives nine '#'
        ' characters, a string-table entry, then "000"; 0 or below uses a different string-table
        ' suffix with no zeros.
        If _highlightIndex > 0 Then
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, _highlightIndex)
        Else
            _parameters.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
        End If
        'set options and get plot info
        _offsetCount = CInt(SpecialFunctions.ToDouble2(PanelObjects(31).V(0))) ' number of percent values shown including 0 values
        ' Example: an offset count of zero gives _gridColumnIndex 0; any other count, including a
        ' negative one, gives 1.
        If _offsetCount = 0 Then
            _gridColumnIndex = 0
        Else
            _gridColumnIndex = 1
        End If

        ' These display and run switches are forced on every time rather than read from the panel.
        _parameters.ShowMean = 1
        _parameters.showtrend = 1
        _parameters.showIndData = 1
        _parameters.showspecs = 1
        _parameters.showzones = 1
        _parameters.UseRuns = 1
        _parameters.Showruns = 1

        _parameters.ShowEwmaXbar = CInt(PanelObjects(51).V(0))
        _parameters.ShowMA = CInt(PanelObjects(53).V(0))
        _parameters.MaWidth = CInt(SpecialFunctions.ToDouble2(PanelObjects(18).V(0)))
        _parameters.ShowEwmaR = CInt(PanelObjects(52).V(0))
        _parameters.Ewma = SpecialFunctions.ToDouble2(PanelObjects(17).V(0))
        ChartHelpers.PollForCancel()
        ' The EWMA factor is recomputed only when an EWMA series is shown; otherwise _parameters
        ' keeps its earlier value. Example: Ewma 0.2 gives 0.2 / 1.8, about 0.111.
        If _parameters.ShowEwmaXbar <> 0 Or _parameters.ShowEwmaR <> 0 Then
            _parameters.EwmaFactor = _parameters.Ewma / (2 - _parameters.Ewma)
        End If
        _sectionPageCount = CInt(PanelObjects(48).V(0))
        _rowPlotFlag = CInt(PanelObjects(46).V(0))
        _parameters.ShowXBARplot = CInt(PanelObjects(49).V(0))
        _parameters.ShowHistogram = CInt(PanelObjects(55).V(0))
        _parameters.ShowRplot = CInt(PanelObjects(50).V(0))
        _parameters.rowvarskip = CInt(SpecialFunctions.ToDouble2(PanelObjects(16).V(0)))
        _parameters.showOOClabels = 1

        ' _highlightIndex is reset because it last held the decimal count; here it numbers entries
        ' from 1. With step 1 starting at -3.5, entry 1 gets the first value and each following
        ' entry one more.
        _highlightIndex = 0
        For _auxiliaryShift = -3.5 To 3.5
            _highlightIndex = _highlightIndex + 1
            _auxiliaryRates(_highlightIndex) = _auxiliaryShift
        Next

        '/ get the corresponding z-values for the percent setting
        For _highlightIndex = 2 To 25
            ' Example: index 2 reads _footerLines(51) into _coordinatesY(2) and _footerLines(76)
            ' into _coordinatesX(2); index 25 reads entries 74 and 99. Slots 0 and 1 of both
            ' arrays are not written here.
            _coordinatesY(_highlightIndex) = SpecialFunctions.ParseDouble(_footerLines(_highlightIndex + 49))
        Next
        For _highlightIndex = 2 To 25
            _coordinatesX(_highlightIndex) = SpecialFunctions.ParseDouble(_footerLines(_highlightIndex + 74))
        Next

        _upperLimit = 6.28318530717958
        ' _scatterOmicron, filled here, is passed to GetVarDisplayName when the item labels are
        ' built below.
        ListSamples.LoadDefaultSizes(_scatterOmicron, 0)
        ' The row count is recomputed before the label variables search for their last filled
        ' rows.
        _reportColumnsPerPage = ProcDataHelpers.GetNonEmptyRowCount()
        ' / store label col and decimal places
        _parameters.LabelVar = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
        ReDim _labelVarFactors(1)
        ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, _labelVarCount, _labelVarFactors)
        ' _printFontSize accumulates the largest last filled row over the label variable and every
        ' item in the loop below. It starts at 0, so an absent label variable contributes nothing.
        _printFontSize = 0
        If _labelVarCount > 0 Then
            _parameters.LabelVar = _labelVarFactors(1).Var.VarNo
            _parameters.LabelVarFormat = _labelVarFactors(1).Var.Format
            _printFontSize = ProcDataHelpers.FindLastFilledRow(_parameters.LabelVar, _reportColumnsPerPage)
        End If

        _parameters.PointLabelVar = SpecParser.ParseSingleIndex(0, PanelObjects(228).V(0))
        ReDim _pointLabelVarFactors(1)
        ProcDataHelpers.InitializeFactors(PanelObjects(228).V(0), 0, 0, _pointLabelVarCount, _pointLabelVarFactors)
        _pointLabelLastRow = 0
        If _pointLabelVarCount > 0 Then
            _parameters.PointLabelVar = _pointLabelVarFactors(1).Var.VarNo
            _parameters.PointLabelVarFormat = _pointLabelVarFactors(1).Var.Format
            _parameters.PointLabelVarDataType = _pointLabelVarFactors(1).Var.DataType
            _pointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.PointLabelVar, _reportColumnsPerPage)
        End If

        ' Response factors come from slot 208 when a size-1 constant subgroup turned input type 0
        ' into type 1, and from slot 1 otherwise; NumVars receives the factor count.
        If _parameters.InputType = 1 Then
            If _scatterTheta = 1 Then
                ProcDataHelpers.InitializeFactors(PanelObjects(208).V(0), 0, 0, _parameters.NumVars, _factorLevels)
            Else
                ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, _parameters.NumVars, _factorLevels)
            End If
            ' With no response variables, the run stops through DataHandler with footer entry 37,
            ' before any layout or computation.
            If _parameters.NumVars < 1 Then
                ErrorMessage = _footerLines(37)
                GoTo DataHandler
            End If
        End If
        ChartHelpers.PollForCancel()
        _valueOffset = SpecParser.ParseSingleIndex(0, PanelObjects(56).V(0))
        _fillMode = SpecParser.ParseSingleIndex(0, PanelObjects(57).V(0))

        SeriesIndices(1) = 0
        SeriesIndices(2) = 0
        ' Label items are appended after the NumVars response factors: the label variable at
        ' NumVars + 1 and the point-label variable at NumVars + 2. Example: NumVars 3 with both
        ' present gives LabelIndex 5.
        If _parameters.LabelVar > 0 Then
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.LabelVar, _varInfo)
            ' _auxiliaryIndex remembers the label slot so its type and format can be set after the
            ' loop.
            LabelIndex = _parameters.NumVars + 1
            _auxiliaryIndex = LabelIndex
            ReDim Preserve _factorLevels(LabelIndex)
            _factorLevels(LabelIndex) = _labelVarFactors(1)
        Else
            LabelIndex = _parameters.NumVars
        End If

        If _parameters.PointLabelVar > 0 Then
            ' This overwrites _varInfo, so the format checks for the label and point-label items
            ' below each reload their own variable.
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.PointLabelVar, _varInfo)
            LabelIndex = _parameters.NumVars + 2
            ' _auxiliaryTotal remembers the point-label slot, so its type and format can also be
            ' set after the loop.
            _auxiliaryTotal = LabelIndex
            ReDim Preserve _factorLevels(LabelIndex)
            _factorLevels(LabelIndex) = _pointLabelVarFactors(1)
        End If

        ' LabelValues, _auxiliaryTitles and _valueItems are all sized to LabelIndex. Slot 0 of
        ' LabelValues takes footer entry 3, and the loop fills slots 1 to LabelIndex.
        ReDim LabelValues(LabelIndex)
        ReDim _auxiliaryTitles(LabelIndex)
        LabelValues(0) = _footerLines(3)
        _auxiliaryTitles(0) = ""

        ReDim _valueItems(LabelIndex)
        ' _reportPageIndex ends up holding the largest VarNo among all items. _columnCount becomes
        ' 1 when neighbouring response columns are not adjacent.
        _reportPageIndex = 0
        _columnCount = 0
        For _highlightIndex = 1 To LabelIndex
            LabelValues(_highlightIndex) = ProcDataHelpers.GetVarDisplayName(_factorLevels(_highlightIndex), _scatterOmicron, 0)
            _valueItems(_highlightIndex) = _factorLevels(_highlightIndex).Var
            'find last column
            If _reportPageIndex < _factorLevels(_highlightIndex).Var.VarNo Then _reportPageIndex = _factorLevels(_highlightIndex).Var.VarNo

            ' Only response factors are compared, each with the one before it. Example: VarNos 3,
            ' 4, 5 keep _columnCount at 0; VarNos 3 and 5 differ by 2 and set it to 1.
            If _highlightIndex <= _parameters.NumVars And _highlightIndex > 1 Then
                If Math.Abs(_factorLevels(_highlightIndex).Var.VarNo - _factorLevels(_highlightIndex - 1).Var.VarNo) > 1 Then
                    _columnCount = 1
                End If
            End If
            ' Each item's last filled row raises _printFontSize when it is larger. Example: last
            ' rows 40, 50 and 48 leave it at 50.
            _matrixOrientation = ProcDataHelpers.FindLastFilledRow(_factorLevels(_highlightIndex).Var.VarNo, _reportColumnsPerPage)
            If _matrixOrientation > _printFontSize Then _printFontSize = _matrixOrientation
            ChartHelpers.PollForCancel()
        Next

        ' For input type 0, the maximum from the loop is discarded: the row count comes from the
        ' subgroup variable when one is used, and from the response variable otherwise.
        If _parameters.InputType = 0 Then
            If _parameters.SubgroupType = ZENDEZO.Enums._QCStagesSpecType.Var Then
                _printFontSize = ProcDataHelpers.FindLastFilledRow(_parameters.SubgroupVar, _reportColumnsPerPage)
            Else
                _printFontSize = ProcDataHelpers.FindLastFilledRow(_parameters.RespVar, _reportColumnsPerPage)
            End If
        End If
        ' From here _reportColumnsPerPage holds the derived data row count instead of the sheet
        ' count, and it becomes NumRows below.
        _reportColumnsPerPage = _printFontSize
        ' A single response is treated like a listed set, so its label is written alone instead of
        ' as a first-and-last pair.
        If _parameters.NumVars = 1 Then _columnCount = 1

        If _parameters.InputType = 1 Then
            ' The listed form joins every response label with a string-table entry between them.
            ' The other form joins only the first and last labels.
            If _columnCount = 1 Then
                _auxiliaryNote = ""
                For _highlightIndex = 1 To _parameters.NumVars
                    ' _auxiliaryNote starts empty here, and each response label is appended to
                    ' it.
                    _auxiliaryNote &= _factorLevels(_highlightIndex).VarNameLabel
                    If _highlightIndex < _parameters.NumVars Then _auxiliaryNote &= StringTable.ReadString(37484)
                Next
            Else
                _auxiliaryNote = _factorLevels(1).VarNameLabel & StringTable.ReadString(1753) _
                            & _factorLevels(_parameters.NumVars).VarNameLabel
            End If
        End If

        ' set the label var type and format
        If _parameters.LabelVar > 0 Then
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.LabelVar, _varInfo)
            ' The label item is forced to text. Its format is copied only when the sheet reports a
            ' nonempty one, and formatflag records that it was copied.
            _valueItems(_auxiliaryIndex).InternalType = ZENDEZO.Enums._InternalType.Text
            If Len(_varInfo.Format) > 0 Then
                _valueItems(_auxiliaryIndex).Format = _varInfo.Format
                _valueItems(_auxiliaryIndex).formatflag = 1
            End If
        End If

        ' set the point label var type and format
        If _parameters.PointLabelVar > 0 Then
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _parameters.PointLabelVar, _varInfo)
            ' The point-label item follows the same rule, using the _varInfo just reloaded for its
            ' own variable.
            _valueItems(_auxiliaryTotal).InternalType = ZENDEZO.Enums._InternalType.Text
            If Len(_varInfo.Format) > 0 Then
                _valueItems(_auxiliaryTotal).Format = _varInfo.Format
                _valueItems(_auxiliaryTotal).formatflag = 1
            End If
        End If

        ' Rows 1 to NumRows, where NumRows is the row count derived above.
        _parameters.NumRows = _reportColumnsPerPage
        _parameters.RowStart = 1
        _parameters.RowStop = _parameters.NumRows

        ' Example: slot 45 holding 1 gives ValuePrecision 0; any other value gives 2.
        ValuePrecision = CInt(PanelObjects(45).V(0))
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If
        ' Document state is reset, and the layout and header are prepared, before the first
        ' ComputeChartData pass runs with _plotMode 1.
        AutoReportModule.ResetDocumentState(_cursor)
        PrepareReportLayout()
        FillHeaderInfo()
        _plotMode = 1
        ComputeChartData()
        ' A compute failure leaves ErrorMessage set and skips the pass-one notes.
        If Len(ErrorMessage) > 0 Then
            GoTo DataHandler
        End If
        BuildChartNotes()
        ' Cleared so that pass two starts without the pass-one row message; pass-two branches that
        ' build no message leave it empty.
        _dataFilePath = ""

        ' Pass two rereads the row selection from slots 8, 9, 10 and 164, again into both CalcRows
        ' and ChartRows.
        _parameters.CalcRows.Method = CInt(PanelObjects(8).V(0))
        _parameters.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(9).V(0)))
        _parameters.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(10).V(0)))
        _parameters.CalcRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(164).V(0)))
        _parameters.ChartRows.Method = CInt(PanelObjects(8).V(0))
        _parameters.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(9).V(0)))
        _parameters.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(10).V(0)))
        _parameters.ChartRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(164).V(0)))

        ' Same branching as pass one, but the keep and remove entries come from slots 221 to 224,
        ' and in the staged branch from 246 to 250. The stage variable still comes from slot 227.
        If _parameters.StageType = StageType.NotSubsequent Then
            '/ stage all but subsequent stages
            If _parameters.CalcRows.Method = CalcMethodType.KeepOneRowType Then
                _parameters.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(221).V(0))
                ReDim _keepOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(221).V(0), 0, 0, _keepOneVarCount, _keepOneVarFactors)
                _keepOneLastRow = 0
                If _keepOneVarCount > 0 Then
                    _parameters.KeepRowsCalcOneVar = _keepOneVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcOneVarFormat = _keepOneVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcOneVarDataType = _keepOneVarFactors(1).Var.DataType
                    _keepOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcOneVar, _reportColumnsPerPage)
                End If
                _parameters.KeepRowsCalcOneVal = CStr(PanelObjects(222).V(0))
            End If
            If _parameters.CalcRows.Method = CalcMethodType.RemoveOneRowType Then  'remove row value
                _parameters.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(223).V(0))
                ReDim _removeOneVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(223).V(0), 0, 0, _removeOneVarCount, _removeOneVarFactors)
                _removeOneLastRow = 0
                If _removeOneVarCount > 0 Then
                    _parameters.RemoveRowsCalcOneVar = _removeOneVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcOneVarFormat = _removeOneVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcOneVarDataType = _removeOneVarFactors(1).Var.DataType
                    _removeOneLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcOneVar, _reportColumnsPerPage)
                End If
                _parameters.RemoveRowsCalcOneVal = CStr(PanelObjects(224).V(0))
            End If
            If _parameters.InputType = 1 Then
                Select Case _parameters.CalcRows.Method
                    Case CalcMethodType.AllRows, CalcMethodType.DesignRowRange, CalcMethodType.SpecChartRowsConstant, CalcMethodType.SpecChartRowsFromAllRows
                    Case CalcMethodType.KeepOneRowType
                        _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.keeponevariable
                        _dataFilePath = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(
                            _parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1)
                        )
                    Case CalcMethodType.RemoveOneRowType
                        _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.keeponevariable
                        _dataFilePath = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(
                            _parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1)
                        )
                End Select
            Else
                Select Case _parameters.CalcRows.Method
                    Case CalcMethodType.AllRows
                        _dataFilePath = StringTable.ReadString(1018151)
                    Case CalcMethodType.DesignRowRange
                        _dataFilePath = StringTable.ReadString(1018190) _
                                    & PanelObjects(9).V(0) & StringTable.ReadString(946523) _
                                    & PanelObjects(10).V(0)
                    Case CalcMethodType.SpecChartRowsConstant
                        _dataFilePath = StringTable.ReadString(1018241) _
                                    & PanelObjects(164).V(0) _
                                    & StringTable.ReadString(946911)
                    Case CalcMethodType.SpecChartRowsFromAllRows
                        _dataFilePath = StringTable.ReadString(1018302) _
                                    & PanelObjects(164).V(0) _
                                    & StringTable.ReadString(946911)
                    Case CalcMethodType.KeepOneRowType
                        _dataFilePath = StringTable.ReadString(946769) & _keepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(
                            _parameters.KeepRowsCalcOneVal, _keepOneVarFactors(1)
                        )
                    Case CalcMethodType.RemoveOneRowType
                        _dataFilePath = StringTable.ReadString(946769) & _removeOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(
                            _parameters.RemoveRowsCalcOneVal, _removeOneVarFactors(1)
                        )
                End Select
            End If
        Else
            ' As in pass one, the staged branch replaces the panel Method with the stage
            ' definition type chosen by StagesSpecType.
            _parameters.CalcRows.RowKeepMethod = CInt(PanelObjects(246).V(0))
            If _parameters.StagesSpecType = ZENDEZO.Enums._QCStagesSpecType.Var Then
                _parameters.StageVar = SpecParser.ParseSingleIndex(0, PanelObjects(227).V(0))
                ReDim _stageVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(227).V(0), 0, 0, _stageVarCount, _stageVarFactors)
                _stageLastRow = 0
                If _stageVarCount > 0 Then
                    _parameters.StageVar = _stageVarFactors(1).Var.VarNo
                    _parameters.StageVarFormat = _stageVarFactors(1).Var.Format
                    _parameters.StageVarDataType = _stageVarFactors(1).Var.DataType
                    _stageLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.StageVar, _reportColumnsPerPage)
                End If
                _parameters.CalcRows.Method = CalcMethodType.DefineStagesByVariable
            Else
                _parameters.CalcRows.Method = CalcMethodType.DefineStages
            End If
            _dataFilePath = StringTable.ReadString(1018361)
            If _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.keeponevariable Then
                _parameters.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(247).V(0))
                ReDim _keepMultVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(247).V(0), 0, 0, _keepMultVarCount, _keepMultVarFactors)
                _keepMultLastRow = 0
                If _keepMultVarCount > 0 Then
                    _parameters.KeepRowsCalcMultVar = _keepMultVarFactors(1).Var.VarNo
                    _parameters.KeepRowsCalcMultVarFormat = _keepMultVarFactors(1).Var.Format
                    _parameters.KeepRowsCalcMultVarDataType = _keepMultVarFactors(1).Var.DataType
                    _keepMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.KeepRowsCalcMultVar, _reportColumnsPerPage)
                End If
                _parameters.KeepRowsCalcMultVal = CStr(PanelObjects(248).V(0))
                _dataFilePath = StringTable.ReadString(946769) & _keepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(
                    _parameters.KeepRowsCalcMultVal, _keepMultVarFactors(1)
                )
            End If
            If _parameters.CalcRows.RowKeepMethod = CalcRowSpecType.RemoveVariable Then  'remove row value
                _parameters.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(249).V(0))
                ReDim _removeMultVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(249).V(0), 0, 0, _removeMultVarCount, _removeMultVarFactors)
                _removeMultLastRow = 0
                If _removeMultVarCount > 0 Then
                    _parameters.RemoveRowsCalcMultVar = _removeMultVarFactors(1).Var.VarNo
                    _parameters.RemoveRowsCalcMultVarFormat = _removeMultVarFactors(1).Var.Format
                    _parameters.RemoveRowsCalcMultVarDataType = _removeMultVarFactors(1).Var.DataType
                    _removeMultLastRow = ProcDataHelpers.FindLastFilledRow(_parameters.RemoveRowsCalcMultVar, _reportColumnsPerPage)
                End If
                _parameters.RemoveRowsCalcMultVal = CStr(PanelObjects(250).V(0))
                _dataFilePath = StringTable.ReadString(946769) & _removeMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(
                    _parameters.RemoveRowsCalcMultVal, _removeMultVarFactors(1)
                )
            End If
        End If

        ' Pass two fixes FixedMeanInt at 1, _histogramWidth at 1 and _scatterNu at 3, and uses
        ' _plotMode 2; the pass-one values survive only in _convergenceCount and _maxIterations.
        _parameters.FixedMeanInt = 1
        _histogramWidth = 1
        _scatterNu = 3
        _plotMode = 2
        ComputeChartData()
        ' Points are plotted only after ErrorMessage is checked, so a failed pass-2 compute does
        ' not reach PlotPoints.
        If Len(ErrorMessage) > 0 Then
            GoTo DataHandler
        End If
        PlotPoints()
        ' PlotPoints can also set ErrorMessage, which skips the second notes and the report
        ' output.
        If Len(ErrorMessage) > 0 Then
            GoTo DataHandler
        End If
        BuildChartNotes()
        ' The report header is written before the panel appends its settings report to the same
        ' _cursor.
        ProcDataHelpers.WriteReportHeader(_panel, _cursor, "")
        _panel.BuildProcSettingsReport(1, _cursor)
' Normal completion and ErrorHandler both end here, restoring the output view and then the cursor.
ReportExit:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Resume ReportExit clears the error state and continues at ReportExit, so the output view is
' restored after the message.
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ReportExit
' Reached by GoTo when ErrorMessage is set; it shows that message and ends the Sub without passing
' through ReportExit, so RestoreOutputView is not called on this path.
DataHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorMessage)
    End Sub

End Class
End Namespace
