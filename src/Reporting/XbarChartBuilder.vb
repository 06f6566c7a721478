' Builds an individuals-style X-bar control chart report for each selected variable, from settings
' read out of a panel-object array and rows read from the active sheet. LoadChartData loops over
' the variables; for each one, VariableSelect fills the working parameter set Parms(1).
' LabelExceptionPoints then reads the rows, computes per-segment mean, standard deviation and
' control limits, and flags run-rule exceptions. AllPrints then draws the chart and appends the
' group-statistics and runs tables. All methods share state through class fields rather than
' arguments, so they must run in that order. Msg being non-empty is the signal, checked after each
' stage, that stops the run.
Namespace Reporting
''' <summary>
''' Holds one report run in fields: Parms(1) is the working parameter set, XCalcs holds one entry
''' per observation kept, and h carries the document being built.
''' </summary>
Friend NotInheritable Class XbarChartBuilder

#Region "Fields"
    ''' <summary>
    ''' Number of rules that fired for the observation being classified; it also serves as the write
    ''' index into that observation's Runs array.
    ''' </summary>
    Dim RunCount As Integer
    Dim SpareNames() As String
    ''' <summary>
    ''' Raw text of the label-variable cell for the current row; when it is empty, the sheet row
    ''' number is used as the label instead.
    ''' </summary>
    Dim LabelText As String
    Dim YMax As Double
    Dim YMin As Double
    ''' <summary>
    ''' Decimal level, 0 or 2, chosen from panel slot 45 in VariableSelect and passed as the column
    ''' precision to every numeric report column.
    ''' </summary>
    Dim NumDecimals As Integer
    ''' <summary>
    ''' Difference of one observation from its segment mean, squared and summed into StdDeviations.
    ''' </summary>
    Dim Deviation As Double
    Dim SpareCounts() As Integer
    ''' <summary>
    ''' Highest sheet row seen per segment; filled only when the runs report is requested.
    ''' </summary>
    Dim SegmentLastRow() As Integer
    ''' <summary>
    ''' Lowest sheet row seen per segment; it starts at Parms(1).Last so that any real row replaces
    ''' it.
    ''' </summary>
    Dim SegmentFirstRow() As Integer
    ''' <summary>
    ''' Error text; any non-empty value ends the current variable and is shown through
    ''' ShowFatalMessage.
    ''' </summary>
    Dim Msg As String
    Dim panel As ZENDEZO.PanelFrm
    ''' <summary>
    ''' Report document state: title lines, picture-size flag and the output that the table and
    ''' chart calls append to.
    ''' </summary>
    Dim h As Reporting2.HeType
    Dim i As Integer
    ''' <summary>
    ''' 1 when a label column is present in the runs table, else 0; it shifts every later column
    ''' index by one.
    ''' </summary>
    Dim BadValues As Integer
    ''' <summary>
    ''' Passed to PlotRenderer.InitializeSymbols before anything is drawn.
    ''' </summary>
    Dim PlotType As Reporting2.ScatPlotInType
    Dim RunIndex As Integer
    Dim ObsIndex As Integer
    Dim RunRowCount As Integer
    Dim LabelFactors() As Factors.FactorType
    Dim MaxVarNo As Integer
    Dim MaxCalcCount As Integer
    ''' <summary>
    ''' Count returned by LoadRowValuesOrBlank for a row; a row is recorded only when it is below
    ''' Parms(1).NumVars, and the value is then stored as the observation's Missing field.
    ''' </summary>
    Dim NumObs As Integer
    ''' <summary>
    ''' Starts as the non-empty row count, then becomes the highest last-filled row among the chart
    ''' and label variables; this sets RowStop.
    ''' </summary>
    Dim TotalRows As Integer
    Dim VarRowCount As Integer
    Dim MaxRowCount As Integer
    Dim LineNumber As Integer
    Dim PrintLoop As Integer
    ''' <summary>
    ''' Number of calculation segments, copied from CalcRows.NumSegments once the row ranges are
    ''' set.
    ''' </summary>
    Dim nSegs As Integer
    Dim pagenum As Integer
    Dim NumberOfFactors As Integer
    ''' <summary>
    ''' Slot 1 is cleared in VariableSelect and passed to EditQcPlot; AllPrints adds the chart
    ''' section only when slot 1 ends up positive.
    ''' </summary>
    Dim PlotFlags(2) As Object
    Dim ChartCount As Integer
    Dim NumVar As Integer
    ''' <summary>
    ''' Index of the last used entry in Fact and Vars: 1 with no label variable, 2 when the label
    ''' factor is appended after the chart variable.
    ''' </summary>
    Dim FactLastDefined As Integer
    Dim PanelObj() As Reporting2.PanelObjType
    ''' <summary>
    ''' One entry per kept observation, in sheet-row order: value, segment, limits and rule hits.
    ''' </summary>
    Dim XCalcs() As ChartParameterTypes.Xbartype
    ''' <summary>
    ''' Subset of XCalcs that falls inside the chart row range, renumbered from 1 for plotting.
    ''' </summary>
    Dim ChartPoints() As ChartParameterTypes.Xbartype
    ''' <summary>
    ''' Display label per observation index, kept parallel to XCalcs.
    ''' </summary>
    Dim ColLabels() As String
    Dim ChartLabels() As String
    ''' <summary>
    ''' Row buffer for report tables, rebuilt before each row so that values from an earlier row
    ''' cannot carry over.
    ''' </summary>
    Dim Groups() As Object
    Dim SpareIndexes() As Integer
    ''' <summary>
    ''' Parms(0) is the untouched template and Parms(1) the copy that each variable works on.
    ''' </summary>
    Dim Parms() As ChartParameterTypes.QcParmsType
    Dim XMax As Double
    Dim XMin As Double
    Dim RowNum As Integer
    Dim RangeText As String
    Dim TitleLines() As String
    ''' <summary>
    ''' Chart row range rendered as text, first and last row, for the chart section title.
    ''' </summary>
    Dim Rulers(8) As Reporting2.RulerType
    Dim RangeMax As Double
    Dim RangeMin As Double
    Dim NumSections As Integer
    Dim Sections(1) As Reporting2.SectionListType
    Dim SegIndex As Integer
    Dim ShowGroupStats As Integer
    Dim ShowRunsReport As Integer
    ''' <summary>
    ''' Scatter-plot groups created once per run before any variable is processed.
    ''' </summary>
    Dim ScatterPlots() As LegendStructures.ScatterPlotType
    Dim PlotTitle As String
    Dim PlotMake As Reporting2.ScatPlotMakeType
    Dim RuleCount As Integer
    Dim PlotMessage As String
    Dim SectionIndex As Integer
    ''' <summary>
    ''' Filled by EvaluateRules; entries 1 to 5 are nonzero when the matching run rule fires for the
    ''' current observation.
    ''' </summary>
    Dim RuleHits() As Integer
    Dim NextFootnote As Integer
    Dim RuleName As String
    Dim VarIndex As Integer
    Dim NameOption As Integer
    ''' <summary>
    ''' Fact(1) is the chart variable; Fact(FactLastDefined) is the label factor when one is set.
    ''' </summary>
    Dim Fact() As Factors.FactorType
    Dim VariableInfo As AppEnums.VarInfoType
    ''' <summary>
    ''' Cloned value descriptors for each entry of Fact, filled row by row by LoadRowValuesOrBlank.
    ''' </summary>
    Dim Vars() As Values.ValueType
    Dim SpareVars() As Values.ValueType
    Dim VarFactors() As Factors.FactorType
    Dim TNames() As String
    Dim Headings() As String
    Dim XbarValue As Double
    Dim CalcBuffer() As Double
    Dim SpareValues() As Object
    Dim RowMaxValue As Double
    Dim RowMinValue As Double
    ''' <summary>
    ''' Row values indexed by variable number, sized to MaxVarNo so that both the chart and label
    ''' variables fit.
    ''' </summary>
    Dim DataArray() As Object
    Dim SpareDoubles() As Double
    Dim LimitUp As Double
    Dim LimitLow As Double
    Dim Spread As Double
    ''' <summary>
    ''' Display name per Fact entry; the last one becomes the X-axis title when a label variable is
    ''' used.
    ''' </summary>
    Dim FactorNames() As String
    Dim VarName As String
    Dim VarDataType As Values.DataKind
    Dim SpareObjects() As Object
    Dim SpareLow() As Double
    Dim SpareHigh() As Double
#End Region

#Region "QC Xbar SR Sub"
    ''' <summary>
    ''' Entry point. It stores the panel array and notes panel, loads the title strings from ff,
    ''' resolves the variables listed in panel slot 1, and runs the full pipeline once per variable.
    ''' The settings report is built after the last variable. A parse failure, no variables, or any
    ''' Msg set by a stage goes to Errorblock; runtime errors go to Err0.
    ''' </summary>
    Friend Sub LoadChartData(ByRef ff As Integer, ByRef Panels() As Reporting2.PanelObjType, ByRef NotesPanel As ZENDEZO.PanelFrm)

        ' Initialize Variables

        Dim Here As Integer = 187

        ' Every later stage reads settings from PanelObj by fixed slot number, so this must be
        ' assigned before any of them runs.
        PanelObj = Panels
        panel = NotesPanel

        PlotRenderer.InitializeSymbols(PlotType)
        AutoReportModule.InitRuler(h.TitleRuler)

        ' Seven-slot buffer; only indexes 1 to 6 are filled by the table code.
        ReDim Groups(0 To 6)

        PlotRenderer.CreateScatterPlotGroups(1, ScatterPlots)
        ' Two parameter sets: slot 0 stays as the template, slot 1 is overwritten for each
        ' variable.
        ReDim Parms(0 To 1)
        Cursor.Current = Cursors.WaitCursor

        ' Cleared before the work starts, so a value left by an earlier run does not affect this
        ' one.
        GlobalSettings.UpdateErrorCode = 0

        ReDim TNames(0 To 2)
        ReDim Headings(0 To 1)

        ' From here on, runtime errors go to Err0, which shows a generic message and leaves
        ' through ExitSub.
        On Error GoTo Err0

        pagenum = 1
        Msg = ""
        ' TitleLines is used later for the document title, the section list, and the run rule
        ' names at offsets 11 to 15.
        StringTables2.LoadStringTable(ff, TitleLines)

        ProcDataHelpers.InitializeFactors(PanelObj(1).V(0), 0, 0, NumVar, VarFactors)
        ' Zero variables resolved from the selection is reported as a fatal message rather than an
        ' empty report.
        If NumVar < 1 Then
            Msg = StringTable.ReadString(835158)
            GoTo Errorblock
        End If

        ReDim Fact(0 To 1)
        AutoReportModule.ResetDocumentState(h)
        h.Ptt.Title = TitleLines(1)
        ' A non-empty report subtitle in slot 42 adds a second title line made of a caption and
        ' that text.
        If CStr(PanelObj(42).V(0)) > "" Then
            h.Ptt.Line2a = StringTable.ReadString(867704)
            h.Ptt.Line2b = CStr(PanelObj(42).V(0))
        End If
        h.Ptt.Line3a = ""
        h.Ptt.Line3b = ""
        For VarIndex = 1 To NumVar
            ' Each variable starts from a fresh clone of the template, so limits, counts and flags
            ' from the previous variable cannot leak into it.
            Parms(1) = CType(Parms(0).Clone(), ChartParameterTypes.QcParmsType)
            Parms(1).NumVars = 1
            ' The chart variable always sits in Fact(1); VariableSelect may append the label
            ' factor after it.
            Fact(1) = CType(VarFactors(VarIndex).Clone(), Factors.FactorType)
            VariableSelect()

            ' A message from any stage stops the loop at once, so later variables are not
            ' processed.
            If Len(Msg) > 0 Then GoTo Errorblock

        Next VarIndex

        ' Reached only when every variable finished without a message.
        panel.BuildProcSettingsReport(1, h)

' Normal exit and the error path both restore the output view and reset the cursor here.
ExitSub:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

Err0:   ' Produce Error Message
        Cursor.Current = Cursors.Default

        SeriesModule.ShowErrorMessage()
        Resume ExitSub

' Shows Msg as fatal. This path does not pass through ExitSub.
Errorblock:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(Msg)

    End Sub
#End Region

#Region "Variable Select"
    ''' <summary>
    ''' Copies every panel setting for the current variable into Parms(1): row ranges, limit
    ''' multipliers, spec limits, run rules, label variable and number formats. It then sizes the
    ''' data range, calls LabelExceptionPoints to compute, and calls AllPrints to output.
    ''' </summary>
    Private Sub VariableSelect()

        With Parms(1)
            ' Fresh arrays per variable; RunsTests uses indexes 1 to 5 and leaves index 0 unused.
            .ObservationIds = New Integer(12) {}
            .RunsTests = New Integer(10) {}

            .DFmt = ListSamples.BuildPatternForLevel(PanelObj(27).V(0), NumDecimals)

            ' Calculation rows decide which rows feed the mean and sigma; their method and bounds
            ' come from panel slots 4, 5, 6, 163 and 166.
            With .CalcRows
                .rowList = CStr(PanelObj(166).V(0))
                .Method = CInt(PanelObj(4).V(0))
                .FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObj(5).V(0)))
                .LastRow = CInt(SpecialFunctions.ToDouble2(PanelObj(6).V(0)))
                .N = CInt(SpecialFunctions.ToDouble2(PanelObj(163).V(0)))
            End With

            ' Chart rows decide which observations are drawn; they are set separately, so the
            ' plotted span can differ from the computed span.
            With .ChartRows
                .Method = CInt(PanelObj(8).V(0))
                .FirstRow = CInt(SpecialFunctions.ToDouble2(PanelObj(9).V(0)))
                .LastRow = CInt(SpecialFunctions.ToDouble2(PanelObj(10).V(0)))
                .N = CInt(SpecialFunctions.ToDouble2(PanelObj(164).V(0)))
            End With

            .ReportSubTitle = CStr(PanelObj(42).V(0))
            .PlotSubtitle = CStr(PanelObj(43).V(0))
            .PrimaryMult = SpecialFunctions.ToDouble2(PanelObj(12).V(0))
            .SecondaryMult = SpecialFunctions.ToDouble2(PanelObj(13).V(0))
            .S1Mult = SpecialFunctions.ToDouble2(PanelObj(15).V(0))

            ' Each limit band is on by default and turned off only when its multiplier is zero;
            ' for example slots 12, 13 and 15 holding 3, 0 and 2 give flags 1, 0 and 1.
            .PrimaryFlag = 1
            .SecondaryFlag = 1
            .S1Flag = 1

            If .PrimaryMult = 0 Then .PrimaryFlag = 0
            If .SecondaryMult = 0 Then .SecondaryFlag = 0
            If .S1Mult = 0 Then .S1Flag = 0

            ' Each spec value is parsed into a flag and a number; the flag tells later code
            ' whether the value is set.
            ControlChartRules.ParseSpecLimit(PanelObj(33).V(0), .LowerSpecFlag, .LowerSpec)
            ControlChartRules.ParseSpecLimit(PanelObj(34).V(0), .UpperSpecFlag, .UpperSpec)
            ControlChartRules.ParseSpecLimit(PanelObj(35).V(0), .TargetFlag, .Target)

            .ShowMean = 1
            .showtrend = 1
            .showspecs = 1
            ' Absolute values are taken, so a negative setting still enables its rule.
            .RunsTests(1) = Math.Abs(PanelObj(26).V(0))
            .RunsTests(2) = Math.Abs(PanelObj(27).V(0))
            .RunsTests(3) = Math.Abs(PanelObj(28).V(0))
            .RunsTests(4) = Math.Abs(PanelObj(31).V(0))
            .RunsTests(5) = Math.Abs(PanelObj(32).V(0))

            ' Runs are enabled as soon as any of the five rules is positive; nothing here turns
            ' them off again.
            For i = 1 To 5
                If .RunsTests(i) > 0 Then
                    .UseRuns = 1
                    .Showruns = 1
                End If
            Next i

            ShowRunsReport = CInt(PanelObj(48).V(0))
            ShowGroupStats = CInt(PanelObj(46).V(0))

            .ShowXBARplot = CInt(PanelObj(49).V(0))

            ListSamples.LoadDefaultSizes(NameOption, 0)

            TotalRows = ProcDataHelpers.GetNonEmptyRowCount()

            ' First reading of the label variable from panel slot 2; it is replaced below when
            ' that slot resolves to at least one factor.
            .LabelVar = SpecParser.ParseSingleIndex(0, PanelObj(2).V(0))

            ReDim LabelFactors(0 To 1)
            ProcDataHelpers.InitializeFactors(PanelObj(2).V(0), 0, 0, NumberOfFactors, LabelFactors)
            MaxRowCount = 0
            ' With a label factor, its number, format and type override the parsed index, and its
            ' last filled row sets the starting row count.
            If NumberOfFactors > 0 Then
                .LabelVar = LabelFactors(1).Var.VarNo
                .LabelVarFormat = LabelFactors(1).Var.Format
                .LabelVarDataType = LabelFactors(1).Var.DataType
                MaxRowCount = ProcDataHelpers.FindLastFilledRow(.LabelVar, TotalRows)
            End If

            .NumVars = 1
            PlotFlags(1) = 0
            PlotFlags(2) = 0

            ' A label variable is added as an extra factor after the chart variable, so rows load
            ' its value alongside the data.
            If .LabelVar > 0 Then
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, .LabelVar, VariableInfo)

                ' NumVars is 1 here, so the label factor always goes into index 2.
                FactLastDefined = .NumVars + 1
                ReDim Preserve Fact(0 To FactLastDefined)

                Fact(FactLastDefined) = CType(LabelFactors(1).Clone(), Factors.FactorType)
            Else
                FactLastDefined = .NumVars
            End If

            ReDim FactorNames(0 To FactLastDefined)
            ReDim Vars(0 To FactLastDefined)
            MaxVarNo = 0
            ' For each factor this records its name, clones its value descriptor, and tracks the
            ' highest variable number (for DataArray) and the highest last filled row (for
            ' TotalRows).
            For i = 1 To FactLastDefined
                FactorNames(i) = ProcDataHelpers.GetVarDisplayName(Fact(i), NameOption, 0)
                Vars(i) = CType(Fact(i).Var.Clone(), Values.ValueType)

                If MaxVarNo < Fact(i).Var.VarNo Then
                    MaxVarNo = Fact(i).Var.VarNo
                End If

                VarRowCount = ProcDataHelpers.FindLastFilledRow(Fact(i).Var.VarNo, TotalRows)

                If VarRowCount > MaxRowCount Then MaxRowCount = VarRowCount

                ChartHelpers.PollForCancel()

            Next i
            ' The data range ends at the last row filled in any involved variable; for example a
            ' chart variable filled to row 120 and a label filled to row 130 give 130.
            TotalRows = MaxRowCount
            VarName = ProcDataHelpers.GetVarDisplayName(Fact(1), NameOption, 0)
            VarDataType = Fact(1).Var.DataType

            If .LabelVar > 0 Then
                ' The label value is read as text, whatever its sheet type, and takes the sheet
                ' format when one is stored.
                Vars(FactLastDefined).InternalType = ZENDEZO.Enums._InternalType.Text

                If Len(VariableInfo.Format) > 0 Then
                    Vars(FactLastDefined).Format = VariableInfo.Format
                    Vars(FactLastDefined).formatflag = 1
                End If
            End If

            ' Rows run from 1 to the last filled row; SetRowRange clips the calc and chart ranges
            ' against RowStop.
            .NumRows = TotalRows
            .RowStart = 1
            .RowStop = .NumRows

            NumDecimals = CInt(PanelObj(45).V(0))
            ' Setting 1 means whole numbers; any other setting gives two decimals.
            Select Case NumDecimals
                Case 1
                    NumDecimals = 0
                Case Else
                    NumDecimals = 2
            End Select

            ' Rebuilds the number pattern with the decimal level chosen just above, replacing the
            ' one built at the start.
            .DFmt = ListSamples.BuildPatternForLevel(PanelObj(54).V(0), NumDecimals)

            ' Label Format

            i = CInt(SpecialFunctions.ToDouble2(PanelObj(66).V(0)))
            ' A positive count adds that many zero places after a separator string; for example 3
            ' gives nine '#' signs, the separator, then "000". Zero or a negative count uses a
            ' second table string instead.
            Select Case i
                Case Is > 0
                    .LabelFmt = New String("#"c, 9) & StringTable.ReadString(260363) _
                                & New String("0"c, i)
                Case Else
                    .LabelFmt = New String("#"c, 9) & StringTable.ReadString(5922)
            End Select

            ' The computing stage may set Msg; output is skipped for this variable when it does.
            LabelExceptionPoints()
            If Len(Msg) > 0 Then Exit Sub
            AllPrints()
            ' Reads the document's section list after this variable's output has been appended.
            AutoReportModule.ReadSectionList(SectionIndex, NumSections, Sections, TitleLines)

        End With

    End Sub
#End Region

#Region "Label Exception Points"
    ''' <summary>
    ''' Core computation. It reads each row in the union of the calc and chart ranges into XCalcs,
    ''' then builds per-segment means and sample standard deviations. From those come the center,
    ''' sigma, the three limit bands and the trend, and finally each observation is checked against
    ''' the run rules. Msg is set when the range is empty or no value was loaded.
    ''' </summary>
    Private Sub LabelExceptionPoints()

        With Parms(1)
            ' A fixed mean or sigma from panel slots 36 to 41 replaces the computed value when its
            ' flag is nonzero.
            PanelValueReader.ReadPanelNumber(36, 37, 38, Fact(1).Var.VarNo, .FixedMeanInt, .fixedxbar, PanelObj)
            PanelValueReader.ReadPanelNumber(39, 40, 41, Fact(1).Var.VarNo, .FixedSigmaInt, .FixedSigma, PanelObj)

            ControlChartRules.SetRowRange(.RowStop, .CalcRows)
            ControlChartRules.SetRowRange(.RowStop, .ChartRows)

            ' The row span read is the union of both ranges; for example calc rows 10 to 50 and
            ' chart rows 1 to 40 give rows 1 to 50.
            .First = .CalcRows.First
            .Last = .CalcRows.Last

            If .ChartRows.Last > .Last Then
                .Last = .ChartRows.Last
            End If

            If .ChartRows.First < .First Then
                .First = .ChartRows.First
            End If

            nSegs = .CalcRows.NumSegments
            ' A span of one row or less is rejected, as no statistics can be built from it.
            If .Last <= .First Then
                Msg = StringTable.ReadString(905728)
                Exit Sub
            End If

            ' Per-segment arrays use indexes 1 to nSegs; index 0 is unused.
            ReDim .Mean(0 To nSegs)
            ReDim .StdDeviations(0 To nSegs)
            ReDim .CoefficientsOfVariation(0 To nSegs)
            ReDim .mincount(0 To nSegs)

            ReDim .XCenter(0 To nSegs)
            ReDim .XSigma(0 To nSegs)
            ReDim .axbar(0 To nSegs)
            ReDim .ScaledXBarHigh(0 To nSegs)
            ReDim .Sigma(0 To nSegs)

            ReDim .xbarLow(0 To nSegs)
            ReDim .xbarUp(0 To nSegs)
            ReDim .xbar2Low(0 To nSegs)
            ReDim .xbar2Up(0 To nSegs)

            ReDim .Count(0 To nSegs)

            For SegIndex = 1 To nSegs
                .mincount(SegIndex) = .NumVars
            Next SegIndex

            .MaxCount = 0
            .obscount = 0
            ' Starting size of the calculation buffer.
            MaxCalcCount = 1000
            LineNumber = 0
            ReDim CalcBuffer(0 To MaxCalcCount)

            ' Min and max trackers start at opposite extremes, the usual seed for a running
            ' minimum and maximum.
            XMin = 1.7E+308
            XMax = -1.7E+308
            .XBarMin = XMin
            .XBarMax = XMax
            RangeMin = 1.7E+308
            RangeMax = -1.7E+308
            YMax = -1.7E+308
            YMin = 1.7E+308

            ' Progress notes go to the notes panel: a start line here, then the current row every
            ' 1000 rows.
            StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(899677))

            ReDim DataArray(0 To MaxVarNo)

            ' Observation arrays are sized to the last row, enough for one entry per row read.
            RunBuffers.AllocateRuns(.Last, XCalcs)
            RunBuffers.AllocateRuns(.Last, ChartPoints)

            ReDim ColLabels(0 To .Last)
            ReDim ChartLabels(0 To .Last)

            For i = 0 To .CalcRows.NumSegments
                .StdDeviations(i) = 0.0
            Next i
        End With

        ' Each row in the span is read in sheet order, so XCalcs stays sorted by row.
        For RowNum = Parms(1).First To Parms(1).Last

            If RowNum Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(570508) & RowNum)
            End If

            ' Get Data
            If FilterEvaluator.CanShowRow(RowNum, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(RowNum, FactLastDefined, Vars, DataArray, NumObs)

                ' Do We Have Data For All Factors?
                If NumObs <> 0 Then
                    ' A missing label lowers the row count by one when a label variable is in use.
                    If Parms(1).LabelVar > 0 Then
                        If Vars(FactLastDefined).IsMissing Then
                            NumObs = NumObs - 1
                        End If
                    End If
                End If

                ' With NumVars equal to 1 the row is kept only when NumObs is 0; the count is
                ' stored in Missing, and only Missing = 0 entries enter the deviation sum.
                If NumObs < Parms(1).NumVars Then
                    Parms(1).obscount = Parms(1).obscount + 1

                    ObsIndex = Parms(1).obscount
                    With XCalcs(ObsIndex)
                        .Row = RowNum
                        .Segment = -1

                        ' The last segment starting at or before the row decides the result:
                        ' inside it gives +i, past its end gives -i, and before every segment the
                        ' value stays -1. For example, with segments 1 to 10 and 11 to 20, row 15
                        ' gives 2 and row 25 gives -2.
                        For i = 1 To Parms(1).CalcRows.NumSegments
                            If Parms(1).CalcRows.rFirst(i) <= RowNum Then
                                If RowNum <= Parms(1).CalcRows.RLast(i) Then
                                    .Segment = i
                                Else
                                    .Segment = -i
                                End If
                            End If
                        Next i

                        ' Only a positive segment adds to the segment's count and sum below; rows
                        ' outside any calc segment are kept for charting but left out of the
                        ' statistics.
                        SegIndex = .Segment
                        .Missing = NumObs

                        ' The label column uses the formatted label value, or the sheet row number
                        ' when the label cell is empty or there is no label variable.
                        If Parms(1).LabelVar > 0 Then
                            LabelText = CStr(DataArray(Parms(1).LabelVar))
                            If LabelText > "" Then
                                ColLabels(Parms(1).obscount) = ProcDataHelpers.FormatValue(LabelText, LabelFactors(1))
                            Else
                                ColLabels(Parms(1).obscount) = Format(RowNum, "")
                            End If
                        Else
                            ColLabels(Parms(1).obscount) = Format(RowNum, "")
                        End If
                    End With

                    XbarValue = 0.0
                    RowMinValue = 1.7E+308
                    RowMaxValue = -1.7E+308
                    i = 1

                    With XCalcs(ObsIndex)

                        .Count = 0

                        ' Only the first variable is read, as NumVars is 1.
                        If Not Vars(i).IsMissing Then
                            .xbar = CDbl(DataArray(Vars(i).VarNo))
                            .Count = 1

                            ' Set to 1 once any value loads; a value still at 0 after the loop
                            ' means no data and ends with a message.
                            Parms(1).MaxCount = .Count
                            SpecialFunctions.AdjustLimit(Spread, YMin, YMax)
                            SpecialFunctions.AdjustLimit(Spread, RowMinValue, RowMaxValue)
                            ' Widens the X-bar axis range to include this value.
                            SpecialFunctions.AdjustLimit(.xbar, Parms(1).XBarMin, Parms(1).XBarMax)

                            If SegIndex > 0 Then
                                Parms(1).Count(SegIndex) += 1
                                Parms(1).Mean(SegIndex) += .xbar
                                Parms(1).mincount(SegIndex) = .Count
                            End If
                        End If

                    End With
                End If
            End If
        Next RowNum

        For SegIndex = 1 To Parms(1).CalcRows.NumSegments
            ' Turns each segment's sum into its mean; a segment with no values keeps 0.
            If Parms(1).Count(SegIndex) > 0 Then _
                Parms(1).Mean(SegIndex) = Parms(1).Mean(SegIndex) / Parms(1).Count(SegIndex)
        Next SegIndex

        For ObsIndex = 1 To Parms(1).obscount

            With XCalcs(ObsIndex)

                ' Sums squared deviations from the segment mean, counting only complete
                ' observations inside a segment.
                If .Segment > 0 And .Missing = 0 Then
                    Deviation = .xbar - Parms(1).Mean(.Segment)
                    Parms(1).StdDeviations(.Segment) += Deviation * Deviation
                End If
            End With

        Next ObsIndex

        For SegIndex = 1 To Parms(1).CalcRows.NumSegments
            ' The coefficient of variation keeps this sentinel unless the segment has at least two
            ' values and a nonzero mean.
            Parms(1).CoefficientsOfVariation(SegIndex) = -1.7E+308
            If Parms(1).Count(SegIndex) > 1 Then

                ' Sample standard deviation with n-1; for example values 2, 4 and 6 have mean 4
                ' and squared deviations totalling 8, so 8/2 = 4 and the SD is 2, giving a CV of
                ' 2*100/4 = 50.
                Parms(1).StdDeviations(SegIndex) = Math.Sqrt(Math.Abs(Parms(1).StdDeviations(SegIndex) / (Parms(1).Count(SegIndex) - 1)))
                If Parms(1).Mean(SegIndex) <> 0 Then
                    Parms(1).CoefficientsOfVariation(SegIndex) = Parms(1).StdDeviations(SegIndex) * 100.0 / Parms(1).Mean(SegIndex)
                End If
            End If
        Next SegIndex

        If ShowRunsReport <> 0 Then
            ' First and last actual rows per segment, taken from the kept observations with the
            ' segment sign dropped.
            ReDim SegmentFirstRow(0 To nSegs)
            For SegIndex = 1 To nSegs
                SegmentFirstRow(SegIndex) = Parms(1).Last
            Next SegIndex

            ReDim SegmentLastRow(0 To nSegs)
            For ObsIndex = 1 To Parms(1).obscount
                With XCalcs(ObsIndex)
                    SegIndex = Math.Abs(.Segment)
                    If SegIndex > 0 Then
                        If .Row > SegmentLastRow(SegIndex) Then SegmentLastRow(SegIndex) = .Row
                        If .Row < SegmentFirstRow(SegIndex) Then SegmentFirstRow(SegIndex) = .Row
                    End If
                End With
            Next ObsIndex

        End If

        ChartHelpers.PollForCancel()
        ' Stops when no value was loaded or no row was kept.
        If Parms(1).MaxCount <= 0 Or Parms(1).obscount < 1 Then
            Msg = StringTable.ReadString(905839)
            Exit Sub
        End If

        ' Trims XCalcs to the kept observations so later loops and clones see no unused entries.
        ReDim Preserve XCalcs(0 To Parms(1).obscount)

        Parms(1).ChartType = 1
        ' Spec limits, depending on their flags, are folded into the X-bar range so the axis
        ' covers them.
        If Parms(1).showspecs = 1 Then
            If Parms(1).UpperSpecFlag = -1 Then
                SpecialFunctions.AdjustLimit(Parms(1).UpperSpec, Parms(1).XBarMin, Parms(1).XBarMax)
            End If
            If Parms(1).LowerSpecFlag <> 0 Then
                SpecialFunctions.AdjustLimit(Parms(1).LowerSpec, Parms(1).XBarMin, Parms(1).XBarMax)
            End If
        End If

        ' The overall limit range is seeded the other way round, with min at the top extreme, so
        ' the first limit widens it.
        Parms(1).XLimitsMax = -1.7E+308
        Parms(1).XLimitsMin = -Parms(1).XLimitsMax
        For SegIndex = 1 To nSegs

            ' Center and sigma come from the segment statistics unless fixed values were read from
            ' the panel.
            If Parms(1).FixedMeanInt = 0 Then
                Parms(1).XCenter(SegIndex) = Parms(1).Mean(SegIndex)
            Else
                Parms(1).XCenter(SegIndex) = Parms(1).fixedxbar
            End If
            If Parms(1).FixedSigmaInt = 0 Then
                Parms(1).XSigma(SegIndex) = Parms(1).StdDeviations(SegIndex)
            Else
                Parms(1).XSigma(SegIndex) = Parms(1).FixedSigma
            End If

            Parms(1).Sigma(SegIndex) = Parms(1).XSigma(SegIndex)
            If Parms(1).PrimaryMult <> 0.0 Then
                ' Primary band is center plus or minus multiplier times sigma; for example center
                ' 50, sigma 2 and multiplier 3 give 44 to 56.
                Spread = Parms(1).PrimaryMult * Parms(1).XSigma(SegIndex)
                Parms(1).xbarUp(SegIndex) = Parms(1).XCenter(SegIndex) + Spread
                Parms(1).xbarLow(SegIndex) = Parms(1).XCenter(SegIndex) - Spread

                SpecialFunctions.AdjustLimit(Parms(1).xbarUp(SegIndex), Parms(1).XBarMin, Parms(1).XBarMax)
                SpecialFunctions.AdjustLimit(Parms(1).xbarLow(SegIndex), Parms(1).XBarMin, Parms(1).XBarMax)
                SpecialFunctions.AdjustLimit(Parms(1).xbarLow(SegIndex), Parms(1).XLimitsMin, Parms(1).XLimitsMax)
                SpecialFunctions.AdjustLimit(Parms(1).xbarUp(SegIndex), Parms(1).XLimitsMin, Parms(1).XLimitsMax)

                ' The segment's band is copied onto each of its observations that has a value, so
                ' points carry their own limits when plotted.
                For ObsIndex = 1 To Parms(1).obscount
                    ' Matching on the absolute segment means rows past a segment's end, or before
                    ' the first segment (-1), share that segment's limits.
                    If XCalcs(ObsIndex).Count > 0 And Math.Abs(XCalcs(ObsIndex).Segment) = SegIndex Then
                        XCalcs(ObsIndex).XPriLimits.Upper = Parms(1).xbarUp(SegIndex)
                        XCalcs(ObsIndex).XPriLimits.Lower = Parms(1).xbarLow(SegIndex)
                    End If
                Next ObsIndex
            End If

            ' Secondary band uses the same formula; the segment values are stored before the axis
            ' range is widened.
            If Parms(1).SecondaryMult <> 0.0 Then
                Spread = Parms(1).SecondaryMult * Parms(1).XSigma(SegIndex)

                LimitUp = Parms(1).XCenter(SegIndex) + Spread
                LimitLow = Parms(1).XCenter(SegIndex) - Spread

                Parms(1).xbar2Up(SegIndex) = LimitUp
                Parms(1).xbar2Low(SegIndex) = LimitLow
                SpecialFunctions.AdjustLimit(LimitUp, Parms(1).XBarMin, Parms(1).XBarMax)
                SpecialFunctions.AdjustLimit(LimitLow, Parms(1).XBarMin, Parms(1).XBarMax)
                SpecialFunctions.AdjustLimit(LimitUp, Parms(1).XLimitsMin, Parms(1).XLimitsMax)
                SpecialFunctions.AdjustLimit(LimitLow, Parms(1).XLimitsMin, Parms(1).XLimitsMax)

                For ObsIndex = 1 To Parms(1).obscount
                    If XCalcs(ObsIndex).Count > 0 And Math.Abs(XCalcs(ObsIndex).Segment) = SegIndex Then
                        XCalcs(ObsIndex).XSecLimits.Upper = LimitUp
                        XCalcs(ObsIndex).XSecLimits.Lower = LimitLow
                    End If
                Next ObsIndex
            End If

            ' Third band, with the same formula and the S1 multiplier; it is kept only on the
            ' observations, not per segment.
            If Parms(1).S1Mult <> 0.0 Then
                Spread = Parms(1).S1Mult * Parms(1).XSigma(SegIndex)
                LimitUp = Parms(1).XCenter(SegIndex) + Spread
                LimitLow = Parms(1).XCenter(SegIndex) - Spread
                SpecialFunctions.AdjustLimit(LimitUp, Parms(1).XBarMin, Parms(1).XBarMax)
                SpecialFunctions.AdjustLimit(LimitLow, Parms(1).XBarMin, Parms(1).XBarMax)
                SpecialFunctions.AdjustLimit(LimitUp, Parms(1).XLimitsMin, Parms(1).XLimitsMax)
                SpecialFunctions.AdjustLimit(LimitLow, Parms(1).XLimitsMin, Parms(1).XLimitsMax)

                For ObsIndex = 1 To Parms(1).obscount
                    If XCalcs(ObsIndex).Count > 0 And Math.Abs(XCalcs(ObsIndex).Segment) = SegIndex Then
                        XCalcs(ObsIndex).XS1Limits.Upper = LimitUp
                        XCalcs(ObsIndex).XS1Limits.Lower = LimitLow
                    End If
                Next ObsIndex
            End If

            If Parms(1).showtrend = 1 Then
                ' Computes this segment's trend terms into axbar and ScaledXBarHigh, which the
                ' chart turns into a trend line.
                ControlChartRules.Advance(SegIndex, Parms(1).obscount, Parms(1).ChartType, Parms(1).RangeChart, XCalcs, Parms(1).axbar(SegIndex), Parms(1).ScaledXBarHigh(SegIndex), panel)
            End If

        Next SegIndex

        'Make Runs
        StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(906318))

        Parms(1).NumExceptions = 0

        ' Rules are checked segment by segment, so each observation is judged with its own
        ' segment's limits.
        For SegIndex = 1 To nSegs

            For ObsIndex = 1 To Parms(1).obscount
                With XCalcs(ObsIndex)

                    If SegIndex = Math.Abs(.Segment) Then

                        ControlChartRules.EvaluateRules(SegIndex, ObsIndex, RuleCount, Parms(1), XCalcs, RuleHits, panel)
                        .RunId = ""
                        ' RunCount restarts for each observation; Runs(0) holds how many rules
                        ' fired and Runs(1..) their numbers.
                        RunCount = 0
                        For i = 1 To 5

                            If RuleHits(i) <> 0 Then
                                RunCount = RunCount + 1
                                .Runs(RunCount) = i
                                .Runs(0) = RunCount

                                Select Case i
                                    Case 1
                                        RuleName = StringTable.ReadString(1157599)
                                    Case 2
                                        RuleName = StringTable.ReadString(1157606)
                                    Case 3
                                        RuleName = StringTable.ReadString(570622)
                                    Case 4
                                        RuleName = StringTable.ReadString(1157613)
                                    Case 5
                                        RuleName = StringTable.ReadString(570629)
                                    Case Else
                                        RuleName = ""
                                End Select
                                ' Rules are checked in ascending order, so the highest fired rule
                                ' decides Xruns; for example rules 2 and 4 give Xruns 104, Runs(0)
                                ' = 2, and a RunId of both names joined by the separator.
                                .Xruns = 100 + i

                                If RunCount = 1 Then
                                    .RunId = RuleName
                                Else
                                    .RunId += StringTable.ReadString(244237) & RuleName
                                End If

                            End If

                        Next i

                        ' An observation counts once as an exception, however many rules it broke.
                        If RunCount > 0 Then
                            Parms(1).NumExceptions = Parms(1).NumExceptions + 1
                        End If

                    End If

                End With

            Next ObsIndex
            ChartHelpers.PollForCancel()
        Next SegIndex
    End Sub
#End Region

#Region "Chooses rows to use from the chart rows"
    ''' <summary>
    ''' Returns 0 for a row outside First..Last when the method is 0 to 3, and 1 otherwise; any
    ''' other method always returns 1. For example, with First 5 and Last 20, row 3 gives 0 and row
    ''' 12 gives 1.
    ''' </summary>
    Private Function ValueFromChartRows(ByVal rowNum As Integer, ByRef rowRange As ChartParameterTypes.RowRangeType) As Integer

        ValueFromChartRows = 1
        Select Case rowRange.Method

            Case 0, 1, 2, 3

                If rowNum < rowRange.First Then
                    ValueFromChartRows = 0
                ElseIf rowNum > rowRange.Last Then
                    ValueFromChartRows = 0
                End If
        End Select

    End Function
#End Region

#Region "Plot the various cases"
    ''' <summary>
    ''' Draws the chart when enabled. It keeps the observations inside the chart range, fills plot
    ''' series, builds the legend and hands everything to EditQcPlot. Any exception here becomes Msg
    ''' instead of escaping.
    ''' </summary>
    Private Sub LoadCasesData()
        Dim R_num1 As Integer
        Dim R_den1 As Integer
        Dim Legend As LegendStructures.LabelSubstitutesType
        Dim Segments() As ChartPresets.QCPlotLineDataType
        Dim ColLabel As String
        Dim k As Integer
        Dim uu As Integer
        Dim XBarCenters As Double
        Dim XBarSigma As Double

        If Parms(1).ShowXBARplot <> 0 Then

            ' With no observations there is nothing to plot and no flag is set.
            If Parms(1).obscount < 1 Then Exit Sub

            ReDim ChartPoints(0 To Parms(1).obscount)
            ReDim ChartLabels(0 To Parms(1).obscount)
            ChartCount = 0
            For ObsIndex = 1 To Parms(1).obscount
                ' Called with the sheet row of each observation, so ChartRows.First and Last are
                ' compared against row numbers.
                If ValueFromChartRows(XCalcs(ObsIndex).Row, Parms(1).ChartRows) = 1 Then
                    ChartCount = ChartCount + 1
                    ChartPoints(ChartCount) = CType(XCalcs(ObsIndex).Clone(), ChartParameterTypes.Xbartype)
                    ChartLabels(ChartCount) = ColLabels(ObsIndex)
                End If
            Next ObsIndex

            Try

                ' Series slots used: 1 data, 2 center line, 3 trend line, 4 primary band, 5
                ' secondary band, 8 S1 band, 9 target and spec lines; the rest stay empty.
                ReDim Segments(0 To 9)
                ColLabel = ""

                For k = 0 To 9
                    Segments(k).InitializeGroups(1)
                Next

                R_num1 = 64
                R_den1 = 65

                ' Points are renumbered 1..ChartCount, so the X axis is the plotted position, not
                ' the sheet row.
                For ObsIndex = 1 To ChartCount
                    uu = ObsIndex
                    If NumberOfFactors > 0 Then ColLabel = ChartLabels(ObsIndex)

                    ' With the primary band off, every point gets the True flag; otherwise the
                    ' flag follows whether a run rule marked it.
                    If Parms(1).PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(uu, ChartPoints(ObsIndex).xbar, True, Segments(1).Groups(1), 0, ChartLabels(ObsIndex), ChartPoints(ObsIndex).RunId, ColLabel)
                    Else
                        ChartPresets.AddDataPointWithLabels(uu, ChartPoints(ObsIndex).xbar, CBool(ChartPoints(ObsIndex).Xruns), Segments(1).Groups(1), 0, ChartLabels(ObsIndex), ChartPoints(ObsIndex).RunId, ColLabel)
                    End If

                    If Parms(1).PrimaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(uu, ChartPoints(ObsIndex).XPriLimits.Lower, ChartPoints(ObsIndex).XPriLimits.Upper, Segments(4).Groups(1))
                    End If
                    If Parms(1).SecondaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(uu, ChartPoints(ObsIndex).XSecLimits.Lower, ChartPoints(ObsIndex).XSecLimits.Upper, Segments(5).Groups(1))
                    End If
                    If Parms(1).S1Flag <> 0 Then
                        ChartPresets.AddDataPoint(uu, ChartPoints(ObsIndex).XS1Limits.Lower, ChartPoints(ObsIndex).XS1Limits.Upper, Segments(8).Groups(1))
                    End If

                Next ObsIndex

                ' The center line is drawn by its two end points, each using the center of the
                ' segment of the first or last plotted point.
                ChartPresets.AddDataPoint(1, Parms(1).XCenter(Math.Abs(ChartPoints(1).Segment)), Segments(2).Groups(1))
                ChartPresets.AddDataPoint(ChartCount, Parms(1).XCenter(Math.Abs(ChartPoints(ChartCount).Segment)), Segments(2).Groups(1))

                Dim xbartrend(0 To 2) As Double
                ' Trend value is intercept plus slope times the chart range bound; for example
                ' axbar 10, ScaledXBarHigh 0.5 and ChartRows.First 4 give 12.
                xbartrend(1) = Parms(1).axbar(Math.Abs(ChartPoints(1).Segment)) + Parms(1).ScaledXBarHigh(Math.Abs(ChartPoints(1).Segment)) * Parms(1).ChartRows.First
                xbartrend(2) = Parms(1).axbar(Math.Abs(ChartPoints(ChartCount).Segment)) + Parms(1).ScaledXBarHigh(Math.Abs(ChartPoints(ChartCount).Segment)) * Parms(1).ChartRows.Last
                ChartPresets.AddDataPoint(1, xbartrend(1), Segments(3).Groups(1))
                ChartPresets.AddDataPoint(ChartCount, xbartrend(2), Segments(3).Groups(1))

                Dim Targets(0 To 3) As Double
                ' Unset target or spec values are passed as the lowest double, so their lines are
                ' placed far off the plotted range.
                Targets(1) = If(Parms(1).TargetFlag <> 0, Parms(1).Target, -1.7E+308)
                Targets(2) = If(Parms(1).LowerSpecFlag <> 0, Parms(1).LowerSpec, -1.7E+308)
                Targets(3) = If(Parms(1).UpperSpecFlag <> 0, Parms(1).UpperSpec, -1.7E+308)
                ChartPresets.AddDataPoint(1, Targets(1), Targets(2), Targets(3), False, Segments(9).Groups(1), 0, "")
                ChartPresets.AddDataPoint(ChartCount, Targets(1), Targets(2), Targets(3), False, Segments(9).Groups(1), 0, "")

                ' The legend shows center, sigma and CV of the last calc segment only.
                XBarCenters = Parms(1).XCenter(Parms(1).CalcRows.NumSegments)
                XBarSigma = Parms(1).XSigma(Parms(1).CalcRows.NumSegments)
                Legend.LabelM = StringTable.ReadString(1157620) & ListSamples.FormatNumberValue(XBarCenters, Parms(1).DFmt)
                Legend.LabelM &= StringTable.ReadString(1157635) & ListSamples.FormatNumberValue(XBarSigma, Parms(1).DFmt)
                ' CV here is 100 times sigma over center, for example sigma 2 and center 40 give
                ' 5.
                Legend.LabelM &= StringTable.ReadString(1157650) & ListSamples.FormatNumberValue(100.0 * XBarSigma / XBarCenters, Parms(1).DFmt)
                Legend.LabelY = VarName
                Legend.YVar = VarName
                Legend.LabelT = StringTable.ReadString(1157667) & Legend.LabelY
                Legend.TextLabel2 = Legend.LabelM

                ' The X-axis title is the label variable's name when one is used, else a fixed
                ' caption.
                If Parms(1).LabelVar > 0 Then
                    Legend.LabelX = FactorNames(FactLastDefined)
                Else
                    Legend.LabelX = StringTable.ReadString(525881)
                End If
                Legend.GroupLabel = StringTable.ReadString(24508)
                Legend.LoadVariableInfo(Parms(1).LabelVar, Fact(1).Var.VarNo, 0)

                ' PlotFlags(PrintLoop) is slot 1 here; AllPrints checks it to decide whether to
                ' add the chart section.
                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleSeven, ChartCount, Segments, Legend, R_num1, R_den1, PlotFlags(PrintLoop), TNames, pagenum, PlotMessage, PanelObj, panel, 0)
            Catch exception As Exception
                Msg = StringTable.ReadString(1157716)
            End Try

        End If
    End Sub
#End Region

#Region "All Prints"
    ''' <summary>
    ''' Runs output in a fixed order: chart, then group statistics, then runs table, each controlled
    ''' by its own panel setting.
    ''' </summary>
    Private Sub AllPrints()

        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(835070))
        ' Selects PlotFlags(1) as the slot that LoadCasesData passes to the plot.
        PrintLoop = 1
        LoadCasesData()
        If PlotFlags(1) > 0 Then

            StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(906398))
            h.PictureSizeFlag = 1
            ' Section title text uses the chart row range from the parsed row settings.
            RangeText = CStr(Parms(1).ChartRows.First) & StringTable.ReadString(1753) & CStr(Parms(1).ChartRows.Last)

            AutoReportModule.SyncState(PlotFlags(1), StringTable.ReadString(1157791) & RangeText, 129, 130, 7, TNames, NumSections, TitleLines, Rulers, Sections, h)
        End If

        If ShowGroupStats <> 0 Then
            GroupMeanSD()
        End If

        If ShowRunsReport <> 0 Then
            Runs()
        End If
    End Sub
#End Region

#Region "Print Group Mean and SD"
    ''' <summary>
    ''' Appends two tables with one row per calc segment: first mean, SD, CV and count, then center
    ''' with the primary and secondary limits.
    ''' </summary>
    Private Sub GroupMeanSD()
        StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(899634))

        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1157838) & VarName, 0, h)

        AutoReportModule.Invoke(StringTable.ReadString(1157909), 0, "", 0, "", 0, "", 0, StringTable.ReadString(525881), 0, h)

        AutoReportModule.Invoke(StringTable.ReadString(825876), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(291203), 0, StringTable.ReadString(1157934), 0, StringTable.ReadString(623568), 0, h)

        For SegIndex = 1 To Parms(1).CalcRows.NumSegments
            ReDim Groups(0 To 6)
            ' First column is the segment's row range, first and last calc rows joined by a
            ' separator string.
            Groups(1) = CStr(Parms(1).CalcRows.rFirst(SegIndex)) & StringTable.ReadString(295317) & CStr(Parms(1).CalcRows.RLast(SegIndex))
            Groups(2) = ListSamples.FormatNumberValue(Parms(1).Mean(SegIndex), Parms(1).DFmt)
            Groups(3) = ListSamples.FormatNumberValue(Parms(1).StdDeviations(SegIndex), Parms(1).DFmt)
            Groups(4) = ListSamples.FormatNumberValue(Parms(1).CoefficientsOfVariation(SegIndex), Parms(1).DFmt)
            ' Count is passed as a raw integer with precision 0, unlike the formatted statistics.
            Groups(5) = Parms(1).Count(SegIndex)

            AutoReportModule.AppendValues(Groups(1), 0, Groups(2), NumDecimals, Groups(3), NumDecimals, Groups(4), NumDecimals, Groups(5), 0, h, "", 0)
        Next SegIndex

        AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Second table reuses the same header layout with limit captions.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1157941) & VarName, 0, h)

        AutoReportModule.Invoke(StringTable.ReadString(1157909), 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, h)

        AutoReportModule.Invoke(StringTable.ReadString(825876), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1157996), 0, StringTable.ReadString(1157996), 0, StringTable.ReadString(1158011), 0, StringTable.ReadString(1158011), 0, h)

        For SegIndex = 1 To Parms(1).CalcRows.NumSegments
            ReDim Groups(0 To 6)
            Groups(1) = CStr(Parms(1).CalcRows.rFirst(SegIndex)) & StringTable.ReadString(295317) & CStr(Parms(1).CalcRows.RLast(SegIndex))
            Groups(2) = ListSamples.FormatNumberValue(Parms(1).XCenter(SegIndex), Parms(1).DFmt)
            Groups(3) = ListSamples.FormatNumberValue(Parms(1).xbarLow(SegIndex), Parms(1).DFmt)
            Groups(4) = ListSamples.FormatNumberValue(Parms(1).xbarUp(SegIndex), Parms(1).DFmt)
            Groups(5) = ListSamples.FormatNumberValue(Parms(1).xbar2Low(SegIndex), Parms(1).DFmt)
            Groups(6) = ListSamples.FormatNumberValue(Parms(1).xbar2Up(SegIndex), Parms(1).DFmt)

            AutoReportModule.AppendValues(Groups(1), 0, Groups(2), NumDecimals, Groups(3), NumDecimals, Groups(4), NumDecimals, Groups(5), NumDecimals, Groups(6), NumDecimals, h, "", 0)
        Next SegIndex

        AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
#End Region

#Region "Set Lower and Upper Levels"
    ''' <summary>
    ''' Starts the runs table: a title, then a header with an extra label column only when a label
    ''' variable exists, matching the BadValues shift in Runs.
    ''' </summary>
    Private Sub LowerUpperValues()

        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1158026) & VarName, 0, h)

        If Parms(1).LabelVar > 0 Then
            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(142730), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905277), 0, h)
        Else
            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905277), 0, h)
        End If

        ' Reset here; Runs sets it to 1 right after the call.
        NextFootnote = 0

    End Sub
#End Region

#Region "Runs"
    ''' <summary>
    ''' Appends one table row per fired rule per observation. Only the first row for an observation
    ''' carries its sheet row, label and value, so several hits read as one block.
    ''' </summary>
    Private Sub Runs()

        StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(693416))
        RunRowCount = 0

        LowerUpperValues()
        NextFootnote = 1

        ' With a label variable the label occupies column 2, pushing value and rule text one
        ' column right.
        If Parms(1).LabelVar > 0 Then
            BadValues = 1
        Else
            BadValues = 0
        End If

        For ObsIndex = 1 To Parms(1).obscount
            With XCalcs(ObsIndex)

                If .Runs(0) > 0 Then
                    For RunIndex = 1 To .Runs(0)
                        RunRowCount = RunRowCount + 1

                        ReDim Groups(0 To 6)
                        If RunIndex = 1 Then
                            Groups(1) = .Row
                            If BadValues = 1 Then
                                ' Labels are cut to 20 characters to keep the column narrow.
                                Groups(2) = Left(ColLabels(ObsIndex), 20)
                            End If
                            Groups(2 + BadValues) = .xbar
                        End If

                        ' Rule names come from the title strings at offset 10, so rule 3 reads
                        ' TitleLines(13).
                        Groups(3 + BadValues) = TitleLines(.Runs(RunIndex) + 10)

                        ' Column precision follows the shift: the value column uses NumDecimals
                        ' and the row and text columns use 0.
                        If BadValues = 0 Then
                            AutoReportModule.AppendValues(Groups(1), 0, Groups(2), NumDecimals, Groups(3), 0, h, "", 0)
                        Else
                            AutoReportModule.AppendValues(Groups(1), 0, Groups(2), 0, Groups(3), NumDecimals, Groups(4), 0, h, "", 0)
                        End If

                    Next RunIndex

                End If
            End With

        Next ObsIndex

        AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
#End Region

End Class
End Namespace
