' Builds a multi-part report for one panel. Options and factor lists are read from fixed slots of
' the panel array, and a sorted list of positive threshold values is built from them. Analysis,
' plots and tables then run once per block factor. The helper routines called here take no
' arguments and work through shared class fields, so those fields must be set before each helper
' runs. Validation failures jump to BadData, which shows a fatal message. Runtime errors go
' through ErrorHandler to ExitProc, which restores the output view and the cursor.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class ScatterReport

        ''' <summary>
        ''' The panel array and form are kept in class fields so the helper routines can reach them,
        ''' and NumeqnPreVar selects the message table that is loaded into Messages.
        ''' </summary>
        Friend Sub BuildPanelReport(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
            Dim HistogramLabel As String
            Dim HistogramTitle As String
            Dim ProbPlotLabel As String

            ' Assigning an array copies only the reference, so PanelObjects and PanelArray are the
            ' same array for the whole run.
            PanelObjects = PanelArray
            PanelForm = g_PanelFrm
            AutoReportModule.InitRuler(PrintState.TitleRuler)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0

            ' Each label array has five slots (indices 0 to 4) and is rebuilt on every call. Each
            ' is later passed to SyncState or the plot routines together with its matching
            ' counter.
            LabelsA = New String(4) {}
            LabelsB = New String(4) {}
            LabelsC = New String(4) {}
            LabelsD = New String(4) {}
            LabelsE = New String(4) {}

            'Retrieve variables, options, and prepare reports
            On Error GoTo ErrorHandler

            StringTables2.LoadStringTable(NumeqnPreVar, Messages)
            ListSamples.LoadDefaultSizes(OutputIndex, 0)
            ' Each call fills a factor array from one panel slot. Later code treats BlockSize,
            ' SampleTotal and StartRow as the counts of FactorsA, FactorsB and FactorsC.
            ProcDataHelpers.InitializeFactors(PanelObjects(204).V(0), 0, 0, BlockSize, FactorsA)
            ProcDataHelpers.InitializeFactors(PanelObjects(205).V(0), 0, 0, SampleTotal, FactorsB)
            ProcDataHelpers.InitializeFactors(PanelObjects(206).V(0), 0, 0, StartRow, FactorsC)

            ' An empty first or second factor list stops the report with a message before any
            ' output is written.
            If BlockSize = 0 Then
                ErrorMessage = Messages(22)
                GoTo BadData
            Else
                ' From here on BlockSize is 1, so the per-block loop below runs once and uses only
                ' FactorsA(1).
                BlockSize = 1
                If SampleTotal = 0 Then
                    ErrorMessage = Messages(26)
                    GoTo BadData
                End If
            End If

            'Plot parameters
            NoValue = CInt(PanelObjects(211).V(0))
            ' A panel value of 1 maps to 0 and any other value maps to 2. NoValue only chooses
            ' which fixed format string a precision of 0 gets below.
            If NoValue = 1 Then
                NoValue = 0
            Else
                NoValue = 2
            End If

            ' Slots 190 to 195 hold one precision per output column. A precision of 0 takes a
            ' fixed format string, while n > 0 builds a mask with n - 1; for example, 3 gives
            ' BuildNumberMask(2, ...).
            For LoopIndex = 1 To 6
                ExpandStep = CInt(PanelObjects(LoopIndex + 189).V(0))
                Select Case ExpandStep
                    Case 0
                        If NoValue = 2 Then
                            FormatCodes(LoopIndex) = StringTable.ReadString(181898)
                        Else
                            FormatCodes(LoopIndex) = StringTable.ReadString(2885)
                        End If
                    Case Else
                        FormatCodes(LoopIndex) = CurveFitting.BuildNumberMask(ExpandStep - 1, 20, True)
                End Select
            Next LoopIndex

            ' ResultValues is used from index 1 and grows in steps of 100 with ReDim Preserve
            ' whenever the count passes capacity; the same pattern repeats for every append below.
            Capacity = 100
            ReDim ResultValues(Capacity)
            NonZeroCount = 0
            For LoopIndex = 1 To 7
                ' The table string holds seven 4-character fields, and Mid picks characters 1-4,
                ' 5-8, ... up to 25-28. Each field gives the panel slot whose checkbox enables one
                ' decade of values.
                PreviousIndex = CInt(Val(Mid(StringTable.ReadString(1326070), 4 * (LoopIndex - 1) + 1, 4)))
                If CBool(PanelObjects(PreviousIndex).V(0)) Then
                    ' An enabled decade adds 1..9 (1..10 for the last) divided by 10^(8 -
                    ' LoopIndex). LoopIndex 1 gives 1E-7 to 9E-7, and LoopIndex 7 gives 0.1 to
                    ' 1.0.
                    If LoopIndex = 7 Then
                        FactorTotal = 10
                    Else
                        FactorTotal = 9
                    End If
                    For CurrentFactor = 1 To FactorTotal
                        NonZeroCount = NonZeroCount + 1
                        BaselineValue += ReferenceValue
                        If NonZeroCount > Capacity Then
                            Capacity = Capacity + 100
                            ReDim Preserve ResultValues(Capacity)
                        End If
                        ResultValues(NonZeroCount) = CurrentFactor / Math.Pow(10.0, 8 - LoopIndex)
                    Next CurrentFactor
                End If
            Next LoopIndex

            ' A negative entry is clamped to 0, and the append further down accepts only values
            ' above 0, so a negative entry adds nothing.
            SelectedValue = SpecialFunctions.ToDouble2(PanelObjects(237).V(0))
            If SelectedValue < 0.0 Then
                SelectedValue = 0.0
            End If
            ' When slot 238 is set, a Strings function named in the string table is called
            ' late-bound on the slot 237 value. CopyBack writes back any change the call made to
            ' its argument. DebugFlag is 1 only when the result equals the second table string.
            HasData = CInt(PanelObjects(238).V(0))
            If HasData <> 0 Then
                Dim LateArgs() As Object = New Object() {PanelObjects(237).V(0)}
                Dim CopyBack() As Boolean = New Boolean() {True}
                Dim LateResult As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, CopyBack)
                If CopyBack(0) Then
                    PanelObjects(237).V(0) = LateArgs(0)
                End If
                If LateResult = StringTable.ReadString(1326127) Then
                    DebugFlag = 1
                Else
                    DebugFlag = 0
                End If
            Else
                DebugFlag = 0
            End If

            ' The limit is clamped to 1..1000, but values below 1 become 10, not 1. For example, 0
            ' gives 10 and 5000 gives 1000.
            MaxIterationLimit = SpecialFunctions.ToDouble2(PanelObjects(184).V(0))
            If MaxIterationLimit < 1.0 Then
                MaxIterationLimit = 10.0
            End If

            If MaxIterationLimit > 1000.0 Then
                MaxIterationLimit = 1000.0
            End If

            If SelectedValue > 0.0 Then
                NonZeroCount = NonZeroCount + 1
                If NonZeroCount > Capacity Then
                    Capacity = Capacity + 100
                    ReDim Preserve ResultValues(Capacity)
                End If
                ResultValues(NonZeroCount) = SelectedValue
            End If

            'Read in the range of values
            CriticalValue = SpecialFunctions.ToDouble2(PanelObjects(235).V(0))
            AlphaLevel = SpecialFunctions.ToDouble2(PanelObjects(236).V(0))
            ReferenceValue = SpecialFunctions.ToDouble2(PanelObjects(229).V(0))
            ' A stepped range is added only when the step is positive, the start is non-negative
            ' and the start is below the end. For example, start 0, end 1 and step 0.25 add 0,
            ' 0.25, 0.5, 0.75 and 1.0; the 0 is dropped later as non-positive.
            If ReferenceValue > 0.0 Then
                If CriticalValue < AlphaLevel Then
                    If CriticalValue >= 0.0 Then
                        For BaselineValue = CriticalValue To AlphaLevel Step ReferenceValue
                            NonZeroCount = NonZeroCount + 1
                            If NonZeroCount > Capacity Then
                                Capacity = Capacity + 100
                                ReDim Preserve ResultValues(Capacity)
                            End If
                            ResultValues(NonZeroCount) = BaselineValue
                        Next BaselineValue
                    End If
                End If
            End If

            'Sort the values
            ArraySorter.SortLeadingDoubles(NonZeroCount, ResultValues)
            ' PointCount briefly holds the sorted count, including zeros, before the filter below
            ' replaces it.
            PointCount = NonZeroCount

            'Keep the positive values
            ReDim Records(PointCount)
            ' Only positive values are copied, in ascending order, so MaxValue ends as the largest
            ' kept value. Duplicates are kept.
            MaxValue = 0.0
            NonZeroCount = 0
            For ItemCursor = 1 To PointCount
                If ResultValues(ItemCursor) > 0.0 Then
                    NonZeroCount = NonZeroCount + 1
                    Records(NonZeroCount).Dispersion2 = ResultValues(ItemCursor)
                    MaxValue = ResultValues(ItemCursor)
                End If
            Next ItemCursor

            PointCount = NonZeroCount
            ' Records keeps one slot beyond the number of positive values.
            ReDim Preserve Records(PointCount + 1)

            ' VariableCount is the slot just after the SampleTotal sample factors. Each block
            ' factor is written into that slot inside the loop, and CurrentColumn points to it for
            ' the plot titles.
            VariableCount = SampleTotal + 1
            CurrentColumn = VariableCount

            ' With a FactorsC entry, that factor is placed after the block slot and its variable
            ' number goes to WeightColumn. Without one, every item weight is 1.
            If StartRow > 0 Then
                GroupColumn = 1
                ValueColumn = VariableCount + 1
                ReDim Preserve FactorsB(ValueColumn)
                FactorsB(VariableCount + 1) = FactorsC(1)
                WeightColumn = FactorsC(1).Var.VarNo
            Else
                ValueColumn = VariableCount
                ReDim Preserve FactorsB(ValueColumn)
                GroupColumn = 0
                ItemWeight = 1.0
            End If

            ' Index 0 holds a header message, and indices 1..ValueColumn hold factor display
            ' names.
            ReDim VariableNames(ValueColumn)
            VariableNames(0) = Messages(32)

            ' ItemLimit ends as the largest VarNo among FactorsB and FactorsA, so SelectedIndices
            ' can be indexed by any of their variable numbers.
            ReDim ValueItems(ValueColumn)
            ItemLimit = 0
            For LoopIndex = 1 To ValueColumn
                VariableNames(LoopIndex) = ProcDataHelpers.GetVarDisplayName(FactorsB(LoopIndex), OutputIndex, 0)
                ValueItems(LoopIndex) = FactorsB(LoopIndex).Var
                If ItemLimit < FactorsB(LoopIndex).Var.VarNo Then
                    ItemLimit = FactorsB(LoopIndex).Var.VarNo
                End If
            Next LoopIndex

            For LoopIndex = 1 To BlockSize
                If ItemLimit < FactorsA(LoopIndex).Var.VarNo Then
                    ItemLimit = FactorsA(LoopIndex).Var.VarNo
                End If
            Next LoopIndex

            ReDim SelectedIndices(ItemLimit)

            'Report and plot options
            ShowTicks = CInt(PanelObjects(212).V(0))
            ShowBorders = CInt(PanelObjects(213).V(0))
            ShowFooter = CInt(PanelObjects(225).V(0))
            ShowHeader = CInt(PanelObjects(226).V(0))
            ShowNotes = CInt(PanelObjects(227).V(0))
            ShowTable = CInt(PanelObjects(230).V(0))
            ShowPercent = CInt(PanelObjects(224).V(0))
            ShowCounts = CInt(PanelObjects(239).V(0))
            ShowTrend = CInt(PanelObjects(214).V(0))
            ShowErrors = CInt(PanelObjects(215).V(0))
            ShowValues = CInt(PanelObjects(223).V(0))
            ShowLabels = CInt(PanelObjects(216).V(0))
            ShowGrid = CInt(PanelObjects(222).V(0))
            ShowLegend = CInt(PanelObjects(141).V(0))
            PrintMode = CInt(PanelObjects(142).V(0))
            FontSize = CInt(PanelObjects(232).V(0))
            TitleSize = CInt(PanelObjects(231).V(0))
            LabelSize = CInt(PanelObjects(233).V(0))
            MarkerSize = CInt(PanelObjects(234).V(0))

            ' At least one non-empty data row is required.
            NonEmptyRowCount = ProcDataHelpers.GetNonEmptyRowCount()
            If NonEmptyRowCount < 1 Then
                ErrorMessage = Messages(27)
                GoTo BadData
            Else
                TotalPlotItems = NonEmptyRowCount
            End If

            ' PollForCancel is called between every lengthy step, including inside the plot loop.
            ChartHelpers.PollForCancel()
            AutoReportModule.ResetDocumentState(PrintState)
            FillReferenceTable()

            ' The current block factor overwrites slot VariableCount in FactorsB, ValueItems and
            ' VariableNames, so the helpers always find it at the same index.
            For BlockFactorIndex = 1 To BlockSize
                FactorsB(VariableCount) = FactorsA(BlockFactorIndex)
                ValueItems(VariableCount) = FactorsA(BlockFactorIndex).Var
                VariableNames(VariableCount) = ProcDataHelpers.GetVarDisplayName(FactorsB(VariableCount), OutputIndex, 0)

                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Messages(143))

                ' ReadInputData reports problems through ErrorMessage, and non-empty text ends the
                ' report. The remaining steps then run in sequence on the shared fields.
                ReadInputData()
                If Len(ErrorMessage) > 0 Then
                    GoTo BadData
                End If

                ChartHelpers.PollForCancel()
                ComputeCorrelationMatrix()
                ChartHelpers.PollForCancel()
                ValidateVariables()
                ChartHelpers.PollForCancel()
                BuildRecords()
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Messages(140))

                ' These counters start at 0 for each block. The builders below increase them, and
                ' only nonzero counts trigger the matching SyncState calls further down.
                PlotCountE = 0
                PlotCountD = 0
                SpacingRows = 0
                RowCountTotal = 0
                ResultCount = 0

                ' Output for a block is produced only when SkipFlag is -1 and MaxIterations is 0;
                ' otherwise the block adds nothing.
                If SkipFlag = -1 And MaxIterations = 0 Then
                    RunDataStorageProcedure()
                    If ErrorMessage <> "" Then
                        GoTo BadData
                    End If

                    WriteNotesAndResults()
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Messages(140))

                    If ShowLegend <> 0 Then
                        BuildScatterPlotByX()
                    End If
                    If PrintMode <> 0 Then
                        BuildScatterPlotByY()
                    End If

                    If FontSize <> 0 Then
                        HistogramTitle = StringTable.ReadString(922535) & VariableNames(CurrentColumn)
                        HistogramLabel = StringTable.ReadString(566612) & VariableNames(CurrentColumn)
                        ' ResidualValues is sorted ascending before it is passed to the histogram,
                        ' and sorted again before the probability plot.
                        ArraySorter.SortLeadingDoubles(ResidualCount, ResidualValues)
                        PlotRenderer2.ShowHistogram("", PanelObjects(254).V(0), CInt(PanelObjects(255).V(0)), PanelObjects(254).PlotSubType, RowCountTotal, LabelsB, ResidualCount, ResidualValues, HistogramTitle, HistogramLabel, PanelForm, 0)
                        ChartHelpers.PollForCancel()
                    End If

                    If TitleSize <> 0 Then
                        ProbPlotLabel = StringTable.ReadString(566612) & VariableNames(CurrentColumn)
                        ArraySorter.SortLeadingDoubles(ResidualCount, ResidualValues)
                        PlotRenderer2.ShowProbPlot(PanelObjects(258), PanelObjects(259), OutputIndex, RowCountTotal, LabelsB, ResidualCount, ResidualValues, ProbPlotLabel, PanelForm, 1, 0, 0)
                    End If

                    If LabelSize <> 0 Then
                        ' Only one scatter plot is added to group D, but group E gets one plot per
                        ' sample variable, and PlotCountE collects across them.
                        BuildScatterPlot(0, 4, 124, 125, 210, PlotCountD, LabelsD)
                    End If

                    If MarkerSize <> 0 Then
                        For LoopIndex = 1 To SampleTotal
                            ChartHelpers.PollForCancel()
                            BuildScatterPlot(LoopIndex, 5, 24, 25, 210, PlotCountE, LabelsE)
                        Next LoopIndex
                    End If

                    ChartHelpers.PollForCancel()

                    ' The second title line is filled only when a weight factor was chosen;
                    ' otherwise it is cleared so text from an earlier call does not remain.
                    PrintState.Ptt.Title = Messages(1)
                    PrintState.Ptt.Line1a = Messages(21)
                    PrintState.Ptt.Line1b = VariableNames(VariableCount)
                    If WeightColumn > 0 Then
                        PrintState.Ptt.Line2a = Messages(4)
                        PrintState.Ptt.Line2b = VariableNames(VariableCount + 1)
                    Else
                        PrintState.Ptt.Line2a = ""
                        PrintState.Ptt.Line2b = ""
                    End If
                    PrintState.Ptt.Line3a = ""
                    PrintState.Ptt.Line3b = ""

                    GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

                    If ShowTicks <> 0 Then
                        BuildDetailPage()
                    End If
                    If ShowBorders <> 0 Then
                        BuildCodedTable()
                    End If
                    If ShowFooter <> 0 Then
                        WriteDataRows()
                    End If
                    If ShowHeader <> 0 Then
                        PrintFrequencyTable()
                    End If
                    If ShowNotes <> 0 Then
                        BuildFixedColumnTable()
                    End If

                    If ResultCount > 0 Then
                        ' PictureSizeFlag is 8 only around these two SyncState calls and is reset
                        ' to 0 afterwards, so the later groups use the default.
                        PrintState.PictureSizeFlag = 8
                        PrintState.FirstSectionTitle = 1
                        AutoReportModule.SyncState(ResultCount, StringTable.ReadString(1326142), 137, 139, 3, LabelsA, PanelCode, Messages, Rulers, SectionList, PrintState)
                        PrintState.PictureSizeFlag = 0
                    End If

                    If SpacingRows > 0 Then
                        PrintState.PictureSizeFlag = 8
                        PrintState.FirstSectionTitle = 1
                        AutoReportModule.SyncState(SpacingRows, StringTable.ReadString(1289499), 137, 139, 3, LabelsC, PanelCode, Messages, Rulers, SectionList, PrintState)
                        PrintState.PictureSizeFlag = 0
                    End If

                    If ShowTable <> 0 Then
                        BuildMatrixReport()
                    End If
                    If ShowPercent <> 0 Then
                        BuildWideTable()
                    End If
                    If ShowCounts <> 0 Then
                        PrintRecordTable()
                    End If
                    If ShowTrend <> 0 Then
                        PrintDetailReport()
                    End If
                    If ShowErrors <> 0 Or ShowValues <> 0 Then
                        PrintLabelReport()
                    End If
                    If ShowLabels <> 0 Then
                        PrintSummaryReport()
                    End If
                    If ShowGrid <> 0 Then
                        ' ColumnLimit is set to 2 just before WriteSummaryTable is called.
                        ColumnLimit = 2
                        WriteSummaryTable()
                    End If

                    If RowCountTotal > 0 Then
                        PrintState.FirstSectionTitle = 1
                        AutoReportModule.SyncState(RowCountTotal, StringTable.ReadString(1159563), 138, 139, 3, LabelsB, PanelCode, Messages, Rulers, SectionList, PrintState)
                    End If

                    If PlotCountD > 0 Then
                        PrintState.FirstSectionTitle = 1
                        AutoReportModule.SyncState(PlotCountD, StringTable.ReadString(1279296), 138, 139, 3, LabelsD, PanelCode, Messages, Rulers, SectionList, PrintState)
                    End If

                    If PlotCountE > 0 Then
                        PrintState.FirstSectionTitle = 1
                        AutoReportModule.SyncState(PlotCountE, StringTable.ReadString(1289560), 138, 139, 3, LabelsE, PanelCode, Messages, Rulers, SectionList, PrintState)
                    End If

                    ' A page break is inserted between blocks only, never after the last one.
                    ' ActiveFlag is -1 during the break.
                    If BlockFactorIndex < BlockSize Then
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        AutoReportModule.HandlePageBreak(PrintState)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If

                    ChartHelpers.PollForCancel()
                    ProcDataHelpers.WriteReportHeader(PanelForm, PrintState, "")
                    ChartHelpers.PollForCancel()
                End If
            Next BlockFactorIndex

            ' The settings report runs only after every block has finished; a jump to BadData
            ' skips it.
            PanelForm.BuildProcSettingsReport(1, PrintState)

' Normal completion and the ErrorHandler path both end here, restoring the output view and the
' default cursor.
ExitProc:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub

' Resume ExitProc clears the error state before cleanup.
ErrorHandler:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume ExitProc

' BadData is reached only by GoTo. It shows the prepared message and leaves the method without
' calling RestoreOutputView.
BadData:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowFatalMessage(ErrorMessage)
        End Sub

    End Class
End Namespace
