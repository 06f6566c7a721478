' Reads chart settings from the panel's object array into the shared _chartParams structure and
' builder fields, then builds the report in two passes. Each variable setting is turned into a
' factor record, and the row where that variable's data ends is found. The first pass selects rows
' using panel objects 4 to 6 and 163, with SampleSize 1. The second pass re-reads row selection
' from objects 8 to 10 and 164, forces a few fields, and calls PopulateChartData before building
' again. A non-empty ReportTitle ends the run at L4, and runtime errors go through L3 back to L2.
Option Strict Off
Option Explicit On

Namespace Reporting

    Partial Friend NotInheritable Class ControlChartBuilder

        ''' <summary>
        ''' All three arguments are ByRef, and PanelObjects takes the caller's array reference, so
        ''' settings are read straight from the caller's panel objects. Every value is read from
        ''' element V(0) of a numbered panel object.
        ''' </summary>
        Friend Sub LoadXbarSettings(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef parentForm As ZENDEZO.PanelFrm)

            ' PanelObjects and _panel must be assigned first, because every later read and the
            ' final settings report go through them.
            PanelObjects = panelObjs
            _panel = parentForm
            ' Symbols, the title ruler, default chart parameters, value slots and one scatter plot
            ' group are prepared before any setting is read. Later assignments overwrite the
            ' defaults that InitializeXbarParams puts into _chartParams.
            PlotRenderer.InitializeSymbols(ScatterInput)
            AutoReportModule.InitRuler(HeaderStyle.TitleRuler)
            XbarChartFunctions.InitializeXbarParams(_chartParams)
            ReDim Values(6)
            PlotRenderer.CreateScatterPlotGroups(1, ScatterPlots)
            ' The wait cursor is set before the error handler is armed. Each exit path below (L2,
            ' L3 and L4) sets it back to Cursors.Default.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ReDim Headers(2)
            ReDim Footers(1)
            ' From here on, a runtime error jumps to L3. Code above this line runs without this
            ' handler.
            On Error GoTo L3
            Bucket = 1
            Key = ""
            ' This loads the message table into _messages. It must run before the MeanWeights and
            ' SampleWeights loops and before the Names(0) and ReportTitle lookups, because all of
            ' them index into _messages.
            StringTables2.LoadStringTable(procId, _messages)
            _chartParams.RangeChart = 1
            _chartParams.showCusum = CInt(PanelObjects(54).V(0))
            _chartParams.CusumH = SpecialFunctions.ToDouble2(PanelObjects(121).V(0))
            _chartParams.CuSumK = SpecialFunctions.ToDouble2(PanelObjects(122).V(0))
            _chartParams.CalcRows.rowList = CStr(PanelObjects(166).V(0))
            _chartParams.CuSumRestart = CInt(SpecialFunctions.ToDouble2(PanelObjects(123).V(0)))
            _chartParams.CuSumStart = CInt(SpecialFunctions.ToDouble2(PanelObjects(251).V(0)))
            _chartParams.ShowLowerLimit = CInt(PanelObjects(165).V(0))
            _chartParams.shownormal = CInt(PanelObjects(125).V(0))
            _chartParams.normalcount = CInt(SpecialFunctions.ToDouble2(PanelObjects(126).V(0)))
            _chartParams.showHistoSpecs = CInt(PanelObjects(203).V(0))
            ' CalcRows and ChartRows are loaded from the same four panel objects (4, 5, 6 and
            ' 163), so on this pass both row selections start out identical.
            _chartParams.CalcRows.Method = CInt(PanelObjects(4).V(0))
            _chartParams.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(5).V(0)))
            _chartParams.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(6).V(0)))
            _chartParams.CalcRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(163).V(0)))
            _chartParams.ChartRows.Method = CInt(PanelObjects(4).V(0))
            _chartParams.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(5).V(0)))
            _chartParams.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(6).V(0)))
            _chartParams.ChartRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(163).V(0)))
            _chartParams.ReportSubTitle = CStr(PanelObjects(42).V(0))
            _chartParams.PlotSubtitle = CStr(PanelObjects(43).V(0))
            CalcRowsText = ""
            ' This row count bounds every FindLastFilledRow call until it is recomputed after the
            ' plot settings are read.
            DataRowCount = ProcDataHelpers.GetNonEmptyRowCount()
            _chartParams.InputType = CInt(PanelObjects(207).V(0))
            Harmonic = 0
            Label = ""

            ' InputType 0 means a single response variable plus subgroups. Subgroups come either
            ' from a subgroup variable (SubgroupType 0) or from a fixed size read from panel
            ' object 211.
            If _chartParams.InputType = 0 Then
                _chartParams.RespVar = SpecParser.ParseSingleIndex(0, PanelObjects(208).V(0))
                ReDim RespVarFactors(1)
                ProcDataHelpers.InitializeFactors(PanelObjects(208).V(0), 0, 0, RespVarCount, RespVarFactors)
                RespLastRow = 0
                ' InitializeFactors returns the number of parsed factors in RespVarCount.
                ' RespVarFactors(1) is read only when that count is positive; otherwise RespVar
                ' keeps the index from ParseSingleIndex.
                If RespVarCount > 0 Then
                    _chartParams.RespVar = RespVarFactors(1).Var.VarNo
                    _chartParams.RespVarFormat = RespVarFactors(1).Var.Format
                    _chartParams.RespVarDataType = RespVarFactors(1).Var.DataType
                    RespLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, DataRowCount)
                    Label = RespVarFactors(1).VarNameLabel
                End If
                ' The subgroup variable is resolved only when SubgroupType is 0. Otherwise the
                ' fixed SubgroupSize is used.
                _chartParams.SubgroupType = CInt(PanelObjects(225).V(0))
                If _chartParams.SubgroupType = 0 Then
                    _chartParams.SubgroupVar = SpecParser.ParseSingleIndex(0, PanelObjects(209).V(0))
                    ReDim SubgroupVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(209).V(0), 0, 0, SubgroupVarCount, SubgroupVarFactors)
                    SubgroupLastRow = 0
                    If SubgroupVarCount > 0 Then
                        _chartParams.SubgroupVar = SubgroupVarFactors(1).Var.VarNo
                        _chartParams.SubgroupVarFormat = SubgroupVarFactors(1).Var.Format
                        _chartParams.SubgroupVarDataType = SubgroupVarFactors(1).Var.DataType
                        SubgroupLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, DataRowCount)
                    End If
                Else
                    _chartParams.SubgroupSize = CInt(PanelObjects(211).V(0))
                    ' A fixed subgroup size of exactly 1 sets Harmonic. For example, SubgroupType
                    ' 1 with size 1 gives Harmonic = 1, and the run then continues as InputType 1.
                    If _chartParams.SubgroupSize = 1 Then
                        Harmonic = 1
                    End If
                End If
            End If

            ' When Harmonic is 1, the run switches to InputType 1. The variable list is then built
            ' from the response setting (object 208) instead of object 1, as the InputType 1 block
            ' further down shows.
            If Harmonic = 1 Then
                _chartParams.InputType = 1
            End If

            _chartParams.StageType = CInt(PanelObjects(239).V(0))
            _chartParams.StagesSpecType = CInt(PanelObjects(240).V(0))

            ' StageType 0 uses the single-chart row methods 0 to 5. Any other value selects staged
            ' rows and sets CalcRows.Method to 6 or 7.
            If _chartParams.StageType = 0 Then
                ' Method 4 keeps the rows where one variable equals a value. The variable comes
                ' from object 217 and the value from object 218. Method 5 below removes such rows,
                ' using objects 219 and 220.
                If _chartParams.CalcRows.Method = 4 Then
                    _chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(217).V(0))
                    ReDim KeepOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(217).V(0), 0, 0, KeepOneVarCount, KeepOneVarFactors)
                    KeepOneLastRow = 0
                    If KeepOneVarCount > 0 Then
                        _chartParams.KeepRowsCalcOneVar = KeepOneVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcOneVarFormat = KeepOneVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcOneVarDataType = KeepOneVarFactors(1).Var.DataType
                        KeepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, DataRowCount)
                    End If
                    _chartParams.KeepRowsCalcOneVal = CStr(PanelObjects(218).V(0))
                End If
                If _chartParams.CalcRows.Method = 5 Then
                    _chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(219).V(0))
                    ReDim RemoveOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(219).V(0), 0, 0, RemoveOneVarCount, RemoveOneVarFactors)
                    RemoveOneLastRow = 0
                    If RemoveOneVarCount > 0 Then
                        _chartParams.RemoveRowsCalcOneVar = RemoveOneVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcOneVarFormat = RemoveOneVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcOneVarDataType = RemoveOneVarFactors(1).Var.DataType
                        RemoveOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, DataRowCount)
                    End If
                    _chartParams.RemoveRowsCalcOneVal = CStr(PanelObjects(220).V(0))
                End If
                ' With InputType 1, only methods 4 and 5 set RowKeepMethod to 1 and write a
                ' description. Methods 0 to 3 leave CalcRowsText empty.
                If _chartParams.InputType = 1 Then
                    Select Case _chartParams.CalcRows.Method
                        Case 4
                            _chartParams.CalcRows.RowKeepMethod = 1
                            CalcRowsText = StringTable.ReadString(946769) & KeepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
                        Case 5
                            _chartParams.CalcRows.RowKeepMethod = 1
                            CalcRowsText = StringTable.ReadString(946769) & RemoveOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
                    End Select
                Else
                    ' For InputType 0, each method from 0 to 5 gets its own description built from
                    ' string table entries and the raw panel values. Any other method value leaves
                    ' CalcRowsText empty.
                    Select Case _chartParams.CalcRows.Method
                        Case 0
                            CalcRowsText = StringTable.ReadString(1018151)
                        Case 1
                            ' Method 1 puts the raw first-row and last-row panel values between
                            ' two string table entries. For example, objects 5 and 6 holding 10
                            ' and 40 place 10 and 40 in the text as they are, not their CInt
                            ' forms.
                            CalcRowsText = CStr(StringTable.ReadString(1018190) & PanelObjects(5).V(0) & StringTable.ReadString(946523) & PanelObjects(6).V(0))
                        Case 2
                            ' Methods 2 and 3 both insert the count N from object 163. They differ
                            ' only in the leading string table entry.
                            CalcRowsText = CStr(StringTable.ReadString(1018241) & PanelObjects(163).V(0) & StringTable.ReadString(946911))
                        Case 3
                            CalcRowsText = CStr(StringTable.ReadString(1018302) & PanelObjects(163).V(0) & StringTable.ReadString(946911))
                        Case 4
                            CalcRowsText = StringTable.ReadString(946769) & KeepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
                        Case 5
                            CalcRowsText = StringTable.ReadString(946769) & RemoveOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
                    End Select
                End If
            Else
                ' With stages, RowKeepMethod is read from object 241. The value 1 keeps rows
                ' matching one variable, and the value 2 removes them.
                _chartParams.CalcRows.RowKeepMethod = CInt(PanelObjects(241).V(0))
                ' StagesSpecType 0 means the stages come from a stage variable (object 227) and
                ' sets Method 7. Any other spec type sets Method 6 without reading a stage
                ' variable.
                If _chartParams.StagesSpecType = 0 Then
                    _chartParams.StageVar = SpecParser.ParseSingleIndex(0, PanelObjects(227).V(0))
                    ReDim StageVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(227).V(0), 0, 0, StageVarCount, StageVarFactors)
                    StageLastRow = 0
                    If StageVarCount > 0 Then
                        _chartParams.StageVar = StageVarFactors(1).Var.VarNo
                        _chartParams.StageVarFormat = StageVarFactors(1).Var.Format
                        _chartParams.StageVarDataType = StageVarFactors(1).Var.DataType
                        StageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, DataRowCount)
                    End If
                    _chartParams.CalcRows.Method = 7
                Else
                    _chartParams.CalcRows.Method = 6
                End If
                ' This is the default staged description. It is replaced only when RowKeepMethod
                ' is 1 or 2.
                CalcRowsText = StringTable.ReadString(1018361)
                If _chartParams.CalcRows.RowKeepMethod = 1 Then
                    _chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(242).V(0))
                    ReDim KeepMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(242).V(0), 0, 0, KeepMultVarCount, KeepMultVarFactors)
                    KeepMultLastRow = 0
                    If KeepMultVarCount > 0 Then
                        _chartParams.KeepRowsCalcMultVar = KeepMultVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcMultVarFormat = KeepMultVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcMultVarDataType = KeepMultVarFactors(1).Var.DataType
                        KeepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, DataRowCount)
                    End If
                    _chartParams.KeepRowsCalcMultVal = CStr(PanelObjects(243).V(0))
                    ' KeepMultVarFactors(1).VarNameLabel is read here whether or not
                    ' InitializeFactors returned a positive count.
                    CalcRowsText = StringTable.ReadString(946769) & KeepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, KeepMultVarFactors(1))
                End If
                If _chartParams.CalcRows.RowKeepMethod = 2 Then
                    _chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(244).V(0))
                    ReDim RemoveMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(244).V(0), 0, 0, RemoveMultVarCount, RemoveMultVarFactors)
                    RemoveMultLastRow = 0
                    If RemoveMultVarCount > 0 Then
                        _chartParams.RemoveRowsCalcMultVar = RemoveMultVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcMultVarFormat = RemoveMultVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcMultVarDataType = RemoveMultVarFactors(1).Var.DataType
                        RemoveMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, DataRowCount)
                    End If
                    _chartParams.RemoveRowsCalcMultVal = CStr(PanelObjects(245).V(0))
                    CalcRowsText = StringTable.ReadString(946769) & RemoveMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, RemoveMultVarFactors(1))
                End If
            End If

            ' From here down, spec limits, multipliers, fixed values and display switches are read
            ' the same way for staged and unstaged runs.
            _chartParams.RSpecType = CInt(PanelObjects(233).V(0))
            _chartParams.RValues = CStr(PanelObjects(234).V(0))
            _chartParams.PrimaryMult = SpecialFunctions.ToDouble2(PanelObjects(12).V(0))
            _chartParams.SecondaryMult = SpecialFunctions.ToDouble2(PanelObjects(13).V(0))
            ' A multiplier of 0 turns off its flag. For example, PrimaryMult 3 with SecondaryMult
            ' 0 gives PrimaryFlag 1 and SecondaryFlag 0.
            _chartParams.PrimaryFlag = 1
            _chartParams.SecondaryFlag = 1
            If _chartParams.PrimaryMult = 0 Then
                _chartParams.PrimaryFlag = 0
            End If
            If _chartParams.SecondaryMult = 0 Then
                _chartParams.SecondaryFlag = 0
            End If
            Exponent = SpecialFunctions.ToDouble2(PanelObjects(32).V(0))
            LabelOffset = SpecialFunctions.ToDouble2(PanelObjects(19).V(0))
            ' ParseSpecLimit fills a flag and a value through ByRef for each of the lower spec,
            ' upper spec and target settings.
            ControlChartRules.ParseSpecLimit(PanelObjects(33).V(0), _chartParams.LowerSpecFlag, _chartParams.LowerSpec)
            ControlChartRules.ParseSpecLimit(PanelObjects(34).V(0), _chartParams.UpperSpecFlag, _chartParams.UpperSpec)
            ControlChartRules.ParseSpecLimit(PanelObjects(35).V(0), _chartParams.TargetFlag, _chartParams.Target)
            ' Generation holds object 15 and is passed as the first index to the fixed sigma
            ' readers below.
            Generation = CInt(PanelObjects(15).V(0))

            ' Without stages, one fixed mean and one fixed sigma are read. With stages, per-row
            ' ranges are read, limited by DataRowCount.
            If _chartParams.StageType = 0 Then
                PanelValueReader.ReadPanelCell(36, 37, 38, _chartParams.FixedMeanInt, _chartParams.fixedxbar, PanelObjects)
                PanelValueReader.ReadPanelIndexed(Generation, 40, 41, PageCount, _chartParams.FixedSigma, PanelObjects)
            Else
                ' The staged readers take extra selectors (1 for mean, 2 for sigma) and fill the
                ' Residuals and Predictions arrays. Their counts come back in IterationLimit and
                ' ConvergenceCount.
                PanelValueReader.ReadPanelRange(1, 36, 37, 38, _chartParams.FixedMeanInt, Residuals, DataRowCount, IterationLimit, PanelObjects)
                PanelValueReader.ReadPanelRange(2, Generation, 40, 41, PageCount, Predictions, DataRowCount, ConvergenceCount, PanelObjects)
            End If

            ' These capture FixedMeanInt and Generation as they stand after the first read. The
            ' second pass overwrites both fields, but not these two copies.
            StartIndex = _chartParams.FixedMeanInt
            EndIndex = Generation
            ' Object 66 sets the number of decimal places in the label format. For example, 3
            ' gives nine '#' characters, then string table entry 260363, then "000". A value of 0
            ' or less uses entry 5922 in place of the separator and zeros.
            PanelIndex = CInt(SpecialFunctions.ToDouble2(PanelObjects(66).V(0)))
            If PanelIndex > 0 Then
                _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, PanelIndex)
            Else
                _chartParams.LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
            End If
            ' Any non-zero rank sets Direction to 1, and zero sets it to 0.
            Rank = CInt(SpecialFunctions.ToDouble2(PanelObjects(31).V(0)))
            If Rank = 0 Then
                Direction = 0
            Else
                Direction = 1
            End If
            ' These display switches are fixed on. Only the switches below come from the panel.
            _chartParams.ShowMean = 1
            _chartParams.showtrend = 1
            _chartParams.showIndData = 1
            _chartParams.showspecs = 1
            _chartParams.showzones = 1
            _chartParams.UseRuns = 1
            _chartParams.Showruns = 1
            _chartParams.ShowEwmaXbar = CInt(PanelObjects(51).V(0))
            _chartParams.ShowMA = CInt(PanelObjects(53).V(0))
            _chartParams.MaWidth = CInt(SpecialFunctions.ToDouble2(PanelObjects(18).V(0)))
            _chartParams.ShowEwmaR = CInt(PanelObjects(52).V(0))
            _chartParams.Ewma = SpecialFunctions.ToDouble2(PanelObjects(17).V(0))
            ' PollForCancel is called at intervals through the method, between groups of reads and
            ' inside the variable loop.
            ChartHelpers.PollForCancel()
            ' The EWMA variance factor is needed only when an EWMA line is shown on either chart.
            ' For example, Ewma 0.2 gives 0.2 / 1.8 ≈ 0.1111. When both switches are 0, EwmaFactor
            ' keeps its earlier value.
            If _chartParams.ShowEwmaXbar <> 0 Or _chartParams.ShowEwmaR <> 0 Then
                _chartParams.EwmaFactor = _chartParams.Ewma / (2 - _chartParams.Ewma)
            End If
            Cursor = CInt(PanelObjects(48).V(0))
            LastSection = CInt(PanelObjects(46).V(0))
            _chartParams.ShowXBARplot = CInt(PanelObjects(49).V(0))
            _chartParams.ShowHistogram = CInt(PanelObjects(55).V(0))
            _chartParams.ShowRplot = CInt(PanelObjects(50).V(0))
            _chartParams.rowvarskip = CInt(SpecialFunctions.ToDouble2(PanelObjects(16).V(0)))
            _chartParams.showOOClabels = 1

            ' PanelIndex doubles as a counter here. Gradients is filled from index 1 upward, one
            ' entry per step of 1 as Bias goes from -3.5 to 3.5.
            PanelIndex = 0
            For Bias = -3.5 To 3.5
                PanelIndex = PanelIndex + 1
                Gradients(PanelIndex) = Bias
            Next Bias
            ' MeanWeights(2..25) come from _messages(51..74), and SampleWeights(2..25) come from
            ' _messages(76..99). For example, PanelIndex 2 reads _messages(51) and _messages(76).
            ' Index 1 of each array is not set here.
            For PanelIndex = 2 To 25
                MeanWeights(PanelIndex) = SpecialFunctions.ParseDouble(_messages(PanelIndex + 49))
            Next PanelIndex
            For PanelIndex = 2 To 25
                SampleWeights(PanelIndex) = SpecialFunctions.ParseDouble(_messages(PanelIndex + 74))
            Next PanelIndex
            ' Beta is 2π.
            Beta = 6.28318530717958
            ListSamples.LoadDefaultSizes(Cycle, 0)
            ' The row count is read again before the label variables are resolved, so the
            ' FindLastFilledRow calls below use a fresh count.
            DataRowCount = ProcDataHelpers.GetNonEmptyRowCount()

            ' The row-label variable comes from object 2. Its last filled row seeds LastDataRow,
            ' which the factor loop can later only raise.
            _chartParams.LabelVar = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
            ReDim LabelVarFactors(1)
            ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, LabelVarCount, LabelVarFactors)
            LastDataRow = 0
            If LabelVarCount > 0 Then
                _chartParams.LabelVar = LabelVarFactors(1).Var.VarNo
                _chartParams.LabelVarFormat = LabelVarFactors(1).Var.Format
                LastDataRow = ProcDataHelpers.FindLastFilledRow(_chartParams.LabelVar, DataRowCount)
            End If

            ' The point-label variable comes from object 228. Its data type is also kept, which
            ' the row-label variable does not do.
            _chartParams.PointLabelVar = SpecParser.ParseSingleIndex(0, PanelObjects(228).V(0))
            ReDim PointLabelVarFactors(1)
            ProcDataHelpers.InitializeFactors(PanelObjects(228).V(0), 0, 0, PointLabelVarCount, PointLabelVarFactors)
            PointLabelLastRow = 0
            If PointLabelVarCount > 0 Then
                _chartParams.PointLabelVar = PointLabelVarFactors(1).Var.VarNo
                _chartParams.PointLabelVarFormat = PointLabelVarFactors(1).Var.Format
                _chartParams.PointLabelVarDataType = PointLabelVarFactors(1).Var.DataType
                PointLabelLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.PointLabelVar, DataRowCount)
            End If

            ' For InputType 1, InitializeFactors fills AllFactors and writes the number of plotted
            ' variables into _chartParams.NumVars.
            If _chartParams.InputType = 1 Then
                If Harmonic = 1 Then
                    ProcDataHelpers.InitializeFactors(PanelObjects(208).V(0), 0, 0, _chartParams.NumVars, AllFactors)
                Else
                    ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, _chartParams.NumVars, AllFactors)
                End If
                ' With no variables, message 37 becomes ReportTitle and the run goes straight to
                ' L4, which shows it as a fatal message. No chart is built.
                If _chartParams.NumVars < 1 Then
                    ReportTitle = _messages(37)
                    GoTo L4
                End If
            End If

            ChartHelpers.PollForCancel()
            Hue = SpecParser.ParseSingleIndex(0, PanelObjects(56).V(0))
            Position = SpecParser.ParseSingleIndex(0, PanelObjects(57).V(0))
            ' Both IndexMap entries start at zero before any chart data is built.
            IndexMap(1) = 0
            IndexMap(2) = 0

            ' Label variables are appended after the data variables in AllFactors. The row label
            ' goes in slot NumVars + 1, and the point label always goes in slot NumVars + 2. For
            ' example, NumVars 3 with both labels puts them in slots 4 and 5, and Kind becomes 5.
            If _chartParams.LabelVar > 0 Then
                ' VarInfo is overwritten by the point-label read below when both labels exist, so
                ' the format applied later comes from the last label read.
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.LabelVar, VarInfo)
                Kind = _chartParams.NumVars + 1
                Seed = Kind
                ReDim Preserve AllFactors(Kind)
                AllFactors(Kind) = LabelVarFactors(1)
            Else
                Kind = _chartParams.NumVars
            End If
            If _chartParams.PointLabelVar > 0 Then
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, _chartParams.PointLabelVar, VarInfo)
                Kind = _chartParams.NumVars + 2
                Capacity = Kind
                ReDim Preserve AllFactors(Kind)
                AllFactors(Kind) = PointLabelVarFactors(1)
            End If

            ' Names, Aliases and PlotValues are sized to Kind, so they cover the data variables
            ' and any label slots. Index 0 of Names holds message 3 as a heading entry.
            ReDim Names(Kind)
            ReDim Aliases(Kind)
            Names(0) = _messages(3)
            Aliases(0) = ""
            ReDim PlotValues(Kind)
            LeftPosition = 0
            SeriesCount = 0
            ' One pass over every slot collects display names and plot variables, tracks the
            ' highest VarNo in LeftPosition, and raises LastDataRow to the latest filled row of
            ' any slot.
            For PanelIndex = 1 To Kind
                Names(PanelIndex) = ProcDataHelpers.GetVarDisplayName(AllFactors(PanelIndex), Cycle, 0)
                PlotValues(PanelIndex) = AllFactors(PanelIndex).Var
                If LeftPosition < AllFactors(PanelIndex).Var.VarNo Then
                    LeftPosition = AllFactors(PanelIndex).Var.VarNo
                End If
                ' SeriesCount becomes 1 when two neighbouring data variables are more than one
                ' column apart. For example, VarNo 4, 5, 6 leave it at 0, while 4 and 6 set it to
                ' 1. Label slots beyond NumVars are not compared.
                If PanelIndex <= _chartParams.NumVars And PanelIndex > 1 Then
                    If Math.Abs(AllFactors(PanelIndex).Var.VarNo - AllFactors(PanelIndex - 1).Var.VarNo) > 1 Then
                        SeriesCount = 1
                    End If
                End If
                VarLastRow = ProcDataHelpers.FindLastFilledRow(AllFactors(PanelIndex).Var.VarNo, DataRowCount)
                If VarLastRow > LastDataRow Then
                    LastDataRow = VarLastRow
                End If
                ChartHelpers.PollForCancel()
            Next PanelIndex

            ' For InputType 0, the data end is taken from the subgroup variable when subgroups
            ' come from a variable, and otherwise from the response variable. This replaces the
            ' maximum gathered in the loop.
            If _chartParams.InputType = 0 Then
                If _chartParams.SubgroupType = 0 Then
                    LastDataRow = ProcDataHelpers.FindLastFilledRow(_chartParams.SubgroupVar, DataRowCount)
                Else
                    LastDataRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RespVar, DataRowCount)
                End If
            End If
            ' From here on, DataRowCount means the last row with data, not the sheet's non-empty
            ' row count.
            DataRowCount = LastDataRow
            ' With one variable, SeriesCount is forced to 1, so the label below lists that
            ' variable's name alone.
            If _chartParams.NumVars = 1 Then
                SeriesCount = 1
            End If

            ' SeriesCount 1 joins all variable names with string table entry 37484 between them.
            ' SeriesCount 0 (adjacent columns) writes only the first and last names around entry
            ' 1753. For example, three adjacent columns give "first" & entry 1753 & "last".
            If _chartParams.InputType = 1 Then
                If SeriesCount = 1 Then
                    For PanelIndex = 1 To _chartParams.NumVars
                        Label &= AllFactors(PanelIndex).VarNameLabel
                        If PanelIndex < _chartParams.NumVars Then
                            Label &= StringTable.ReadString(37484)
                        End If
                    Next PanelIndex
                Else
                    Label = AllFactors(1).VarNameLabel & StringTable.ReadString(1753) & AllFactors(_chartParams.NumVars).VarNameLabel
                End If
            End If

            ' The last slot holds a label variable, so it is marked as text. It takes the VarInfo
            ' format only when that format is not empty.
            If _chartParams.LabelVar > 0 Or _chartParams.PointLabelVar > 0 Then
                PlotValues(Kind).InternalType = ZENDEZO.Enums._InternalType.Text
                If Len(VarInfo.Format) > 0 Then
                    PlotValues(Kind).Format = VarInfo.Format
                    PlotValues(Kind).formatflag = 1
                End If
            End If

            ' Rows run from 1 to the last data row found above.
            _chartParams.NumRows = DataRowCount
            _chartParams.RowStart = 1
            _chartParams.RowStop = _chartParams.NumRows
            ' A panel value of 1 gives 0 decimals, and any other value gives 2.
            ValuePrecision = CInt(PanelObjects(45).V(0))
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If
            ' The document state, layout and titles are reset before the first BuildChartData
            ' call.
            AutoReportModule.ResetDocumentState(HeaderStyle)
            InitializeReportLayout()
            SetReportTitles()
            ' The first pass builds with SampleSize 1.
            SampleSize = 1
            BuildChartData()
            ' BuildChartData signals failure by setting ReportTitle, and a non-empty title skips
            ' the report and ends at L4.
            If Len(ReportTitle) > 0 Then
                GoTo L4
            End If
            BuildReport()

            ' The second pass starts here. CalcRowsText is cleared, and both row selections are
            ' reloaded from objects 8, 9, 10 and 164 in place of 4, 5, 6 and 163.
            CalcRowsText = ""
            _chartParams.CalcRows.Method = CInt(PanelObjects(8).V(0))
            _chartParams.CalcRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(9).V(0)))
            _chartParams.CalcRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(10).V(0)))
            _chartParams.CalcRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(164).V(0)))
            _chartParams.ChartRows.Method = CInt(PanelObjects(8).V(0))
            _chartParams.ChartRows.FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(9).V(0)))
            _chartParams.ChartRows.LastRow = CInt(SpecialFunctions.ToDouble2(PanelObjects(10).V(0)))
            _chartParams.ChartRows.N = CInt(SpecialFunctions.ToDouble2(PanelObjects(164).V(0)))

            ' This mirrors the first pass's row-method block. It reads the keep and remove
            ' settings from objects 221 to 224 in place of 217 to 220, and the staged settings
            ' from objects 246 to 250 in place of 241 to 245. The stage variable still comes from
            ' object 227.
            If _chartParams.StageType = 0 Then
                If _chartParams.CalcRows.Method = 4 Then
                    _chartParams.KeepRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(221).V(0))
                    ReDim KeepOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(221).V(0), 0, 0, KeepOneVarCount, KeepOneVarFactors)
                    KeepOneLastRow = 0
                    If KeepOneVarCount > 0 Then
                        _chartParams.KeepRowsCalcOneVar = KeepOneVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcOneVarFormat = KeepOneVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcOneVarDataType = KeepOneVarFactors(1).Var.DataType
                        KeepOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcOneVar, DataRowCount)
                    End If
                    _chartParams.KeepRowsCalcOneVal = CStr(PanelObjects(222).V(0))
                End If
                If _chartParams.CalcRows.Method = 5 Then
                    _chartParams.RemoveRowsCalcOneVar = SpecParser.ParseSingleIndex(0, PanelObjects(223).V(0))
                    ReDim RemoveOneVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(223).V(0), 0, 0, RemoveOneVarCount, RemoveOneVarFactors)
                    RemoveOneLastRow = 0
                    If RemoveOneVarCount > 0 Then
                        _chartParams.RemoveRowsCalcOneVar = RemoveOneVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcOneVarFormat = RemoveOneVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcOneVarDataType = RemoveOneVarFactors(1).Var.DataType
                        RemoveOneLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcOneVar, DataRowCount)
                    End If
                    _chartParams.RemoveRowsCalcOneVal = CStr(PanelObjects(224).V(0))
                End If
                ' As on the first pass, InputType 1 writes a description and sets RowKeepMethod to
                ' 1 only for methods 4 and 5.
                If _chartParams.InputType = 1 Then
                    Select Case _chartParams.CalcRows.Method
                        Case 4
                            _chartParams.CalcRows.RowKeepMethod = 1
                            CalcRowsText = StringTable.ReadString(946769) & KeepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
                        Case 5
                            _chartParams.CalcRows.RowKeepMethod = 1
                            CalcRowsText = StringTable.ReadString(946769) & RemoveOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
                    End Select
                Else
                    Select Case _chartParams.CalcRows.Method
                        Case 0
                            CalcRowsText = StringTable.ReadString(1018151)
                        Case 1
                            CalcRowsText = CStr(StringTable.ReadString(1018190) & PanelObjects(9).V(0) & StringTable.ReadString(946523) & PanelObjects(10).V(0))
                        Case 2
                            CalcRowsText = CStr(StringTable.ReadString(1018241) & PanelObjects(164).V(0) & StringTable.ReadString(946911))
                        Case 3
                            CalcRowsText = CStr(StringTable.ReadString(1018302) & PanelObjects(164).V(0) & StringTable.ReadString(946911))
                        Case 4
                            CalcRowsText = StringTable.ReadString(946769) & KeepOneVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcOneVal, KeepOneVarFactors(1))
                        Case 5
                            CalcRowsText = StringTable.ReadString(946769) & RemoveOneVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcOneVal, RemoveOneVarFactors(1))
                    End Select
                End If
            Else
                ' The staged RowKeepMethod for this pass comes from object 246.
                _chartParams.CalcRows.RowKeepMethod = CInt(PanelObjects(246).V(0))
                If _chartParams.StagesSpecType = 0 Then
                    _chartParams.StageVar = SpecParser.ParseSingleIndex(0, PanelObjects(227).V(0))
                    ReDim StageVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(227).V(0), 0, 0, StageVarCount, StageVarFactors)
                    StageLastRow = 0
                    If StageVarCount > 0 Then
                        _chartParams.StageVar = StageVarFactors(1).Var.VarNo
                        _chartParams.StageVarFormat = StageVarFactors(1).Var.Format
                        _chartParams.StageVarDataType = StageVarFactors(1).Var.DataType
                        StageLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.StageVar, DataRowCount)
                    End If
                    _chartParams.CalcRows.Method = 7
                Else
                    _chartParams.CalcRows.Method = 6
                End If
                ' This is the default staged description for the second pass. It is replaced only
                ' when RowKeepMethod is 1 or 2.
                CalcRowsText = StringTable.ReadString(1018361)
                If _chartParams.CalcRows.RowKeepMethod = 1 Then
                    _chartParams.KeepRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(247).V(0))
                    ReDim KeepMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(247).V(0), 0, 0, KeepMultVarCount, KeepMultVarFactors)
                    KeepMultLastRow = 0
                    If KeepMultVarCount > 0 Then
                        _chartParams.KeepRowsCalcMultVar = KeepMultVarFactors(1).Var.VarNo
                        _chartParams.KeepRowsCalcMultVarFormat = KeepMultVarFactors(1).Var.Format
                        _chartParams.KeepRowsCalcMultVarDataType = KeepMultVarFactors(1).Var.DataType
                        KeepMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.KeepRowsCalcMultVar, DataRowCount)
                    End If
                    _chartParams.KeepRowsCalcMultVal = CStr(PanelObjects(248).V(0))
                    CalcRowsText = StringTable.ReadString(946769) & KeepMultVarFactors(1).VarNameLabel & StringTable.ReadString(946784) & ProcDataHelpers.FormatValue(_chartParams.KeepRowsCalcMultVal, KeepMultVarFactors(1))
                End If
                If _chartParams.CalcRows.RowKeepMethod = 2 Then
                    _chartParams.RemoveRowsCalcMultVar = SpecParser.ParseSingleIndex(0, PanelObjects(249).V(0))
                    ReDim RemoveMultVarFactors(1)
                    ProcDataHelpers.InitializeFactors(PanelObjects(249).V(0), 0, 0, RemoveMultVarCount, RemoveMultVarFactors)
                    RemoveMultLastRow = 0
                    If RemoveMultVarCount > 0 Then
                        _chartParams.RemoveRowsCalcMultVar = RemoveMultVarFactors(1).Var.VarNo
                        _chartParams.RemoveRowsCalcMultVarFormat = RemoveMultVarFactors(1).Var.Format
                        _chartParams.RemoveRowsCalcMultVarDataType = RemoveMultVarFactors(1).Var.DataType
                        RemoveMultLastRow = ProcDataHelpers.FindLastFilledRow(_chartParams.RemoveRowsCalcMultVar, DataRowCount)
                    End If
                    _chartParams.RemoveRowsCalcMultVal = CStr(PanelObjects(250).V(0))
                    CalcRowsText = StringTable.ReadString(946769) & RemoveMultVarFactors(1).VarNameLabel & StringTable.ReadString(946801) & ProcDataHelpers.FormatValue(_chartParams.RemoveRowsCalcMultVal, RemoveMultVarFactors(1))
                End If
            End If

            ' The second pass overrides the values read from the panel: FixedMeanInt 1, PageCount
            ' 1, Generation 3 and SampleSize 2. The earlier values survive only in StartIndex and
            ' EndIndex.
            _chartParams.FixedMeanInt = 1
            PageCount = 1
            Generation = 3
            SampleSize = 2
            BuildChartData()
            ' Only the second pass calls PopulateChartData between building the data and checking
            ' ReportTitle.
            PopulateChartData()
            If Len(ReportTitle) > 0 Then
                GoTo L4
            End If
            BuildReport()
            ' The report header and the settings report are written only after both passes have
            ' succeeded.
            ProcDataHelpers.WriteReportHeader(_panel, HeaderStyle, "")
            _panel.BuildProcSettingsReport(1, HeaderStyle)
' This is the normal exit, and also where the L3 handler resumes. The output view is restored
' before the cursor is reset.
L2:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
' Any runtime error after On Error lands here. The cursor is reset and an error message is shown
' before the view is restored at L2.
L3:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L2
' This is reached from the no-variables check or a non-empty ReportTitle after BuildChartData. It
' shows ReportTitle and leaves the sub without passing through L2, so RestoreOutputView is not
' called on this path.
L4:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(ReportTitle)
        End Sub

    End Class

End Namespace
