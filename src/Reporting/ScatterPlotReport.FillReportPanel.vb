' Builds a scatter-plot report for each variable in the first factor list, using the settings held
' in the panel objects. FillReportPanel checks the three factor lists and builds the label and
' value arrays. It then loops over that first list, putting each variable into the slot at
' LastIndex. For each variable it runs load, covariance, validation and Run, then writes only the
' plots and tables whose panel flags are nonzero. Section builders add to shared counters (FlagA,
' ArgCount, FlagB, BoxIndex, OutIndex), and these are passed on to AutoReportModule.SyncState
' after each pass.
Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport

    Friend Sub FillReportPanel(ByRef DataSetNo2 As Integer, ByRef PanOjs() As Reporting2.PanelObjType, ByRef PanelForm As ZENDEZO.PanelFrm)
        PanelObjects = PanOjs
        Panel = PanelForm

        AutoReportModule.InitRuler(ReportBuffer.TitleRuler)
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' These five name arrays hold index 0 to 4 and are handed to SyncState together with the
        ' matching counter later in each pass.
        ReDim AxisNames(4)
        ReDim RowNames(4)
        ReDim ColumnNames(4)
        ReDim ModeNames(4)
        ReDim ColumnLabels(4)

        ' Any runtime error from here on goes to Err1, which shows a generic message and resumes
        ' at ProcExit to restore the output view and the cursor.
        On Error GoTo Err1

        StringTables2.LoadStringTable(DataSetNo2, TextTable)

        Dim axisLabel As String, histogramTitle As String, probLabel As String

        ListSamples.LoadDefaultSizes(ItemTotal, 0)

        ' Fills the three factor lists from panel objects 204 to 206; the counts come back in
        ' MaxSamples, SampleSize and SeriesDefined.
        ProcDataHelpers.InitializeFactors(PanelObjects(204).V(0), 0, 0, MaxSamples, FactorsA) 'Variables
        ProcDataHelpers.InitializeFactors(PanelObjects(205).V(0), 0, 0, SampleSize, FactorsB)
        ProcDataHelpers.InitializeFactors(PanelObjects(206).V(0), 0, 0, SeriesDefined, FactorsC)

        If MaxSamples = 0 Then
            ErrorMessage = TextTable(22)
            GoTo ProcError
        End If
        If SampleSize = 0 Then
            ErrorMessage = TextTable(26)
            GoTo ProcError
        End If

        ' Panel objects 190 to 195 set up six number formats: 0 leaves the format empty, and any
        ' other count n builds a mask from n-1. For example, 3 gives BuildNumberMask(2, 20, True).
        For RowCursor = 1 To 6
            ErrorCount = CInt(PanelObjects(RowCursor + 189).V(0))
            Select Case ErrorCount
                Case 0
                    FormatStrings(RowCursor) = ""
                Case Else
                    FormatStrings(RowCursor) = CurveFitting.BuildNumberMask(ErrorCount - 1, 20, True)
            End Select
        Next RowCursor

        ExtraCount = 100

        ThresholdValue = SpecialFunctions.ToDouble2(PanelObjects(237).V(0))

        ' Clamps the threshold to the range 1 to SampleSize-1, and the upper clamp runs last so it
        ' wins. With SampleSize 5 and a setting of 7, the threshold becomes 4 and
        ' ColumnsHeaderCount becomes 1. With SampleSize 1, the threshold becomes 0.
        If ThresholdValue < 1 Then ThresholdValue = 1

        If ThresholdValue > SampleSize - 1 Then
            ThresholdValue = SampleSize - 1
        End If

        ColumnsHeaderCount = CInt(SampleSize - ThresholdValue)

        ReDim Series(SampleSize)

        ' Slot SampleSize+1 of FactorsB is kept for the current variable from FactorsA in each
        ' pass of the main loop, and FirstIndex points to the same slot. With SampleSize 3,
        ' LastIndex is 4.
        LastIndex = SampleSize + 1
        FirstIndex = LastIndex

        ' When a series list exists, its first entry is appended after the current-variable slot
        ' and its VarNo becomes WeightColumn. With SampleSize 3, that makes ValueColumn 5.
        ' Otherwise ValueColumn is the current-variable slot itself and CurrentWeight is fixed at
        ' 1.
        If SeriesDefined > 0 Then
            LabelColumn = 1
            ValueColumn = LastIndex + 1
            ReDim Preserve FactorsB(ValueColumn)
            FactorsB(LastIndex + 1) = FactorsC(1)
            WeightColumn = FactorsC(1).Var.VarNo
        Else
            ValueColumn = LastIndex
            ReDim Preserve FactorsB(ValueColumn)
            LabelColumn = 0
            CurrentWeight = 1
        End If

        ' RowLabels and ValueItems run in parallel with FactorsB from 1 to ValueColumn, and index
        ' 0 of RowLabels holds a caption from the string table.
        ReDim RowLabels(ValueColumn)
        RowLabels(0) = TextTable(32)
        ReDim ValueItems(ValueColumn)

        ' MaxRecords ends up as the largest VarNo in either factor list, so SortedIndex can be
        ' indexed directly by variable number.
        MaxRecords = 0
        For RowCursor = 1 To ValueColumn
            RowLabels(RowCursor) = ProcDataHelpers.GetVarDisplayName(FactorsB(RowCursor), ItemTotal, 0)
            ValueItems(RowCursor) = FactorsB(RowCursor).Var
            If MaxRecords < FactorsB(RowCursor).Var.VarNo Then
                MaxRecords = FactorsB(RowCursor).Var.VarNo
            End If
        Next RowCursor

        For RowCursor = 1 To MaxSamples
            If MaxRecords < FactorsA(RowCursor).Var.VarNo Then
                MaxRecords = FactorsA(RowCursor).Var.VarNo
            End If
        Next RowCursor

        ReDim SortedIndex(MaxRecords)

        ' Each of these panel settings switches one output section on when it is nonzero; they are
        ' tested inside the main loop.
        StepCount = CInt(PanelObjects(212).V(0))
        RowTotalCount = CInt(PanelObjects(213).V(0))
        GroupSize = CInt(PanelObjects(225).V(0))
        FillCount = CInt(PanelObjects(226).V(0))
        PageCount = CInt(PanelObjects(227).V(0))
        TableIndex = CInt(PanelObjects(230).V(0))
        ShowStatistics = CInt(PanelObjects(223).V(0))
        NoteCount = CInt(PanelObjects(224).V(0))
        BarCount = CInt(PanelObjects(239).V(0))
        LineCount = CInt(PanelObjects(214).V(0))
        ScanCount = CInt(PanelObjects(215).V(0))
        ParamIndex = CInt(PanelObjects(216).V(0))
        RowCapacity = CInt(PanelObjects(222).V(0))
        ColumnNumber = CInt(PanelObjects(141).V(0))
        HeadCount = CInt(PanelObjects(142).V(0))
        ValueLength = CInt(PanelObjects(232).V(0))
        IndexBase = CInt(PanelObjects(231).V(0))
        SeriesLength = CInt(PanelObjects(233).V(0))
        PanelCode = CInt(PanelObjects(234).V(0))

        ' Stops with a fatal message when no non-empty rows are available.
        ColumnsTotal = ProcDataHelpers.GetNonEmptyRowCount()

        If ColumnsTotal < 1 Then
            ErrorMessage = TextTable(27)
            GoTo ProcError
        End If

        DataRowCount = ColumnsTotal

        ChartHelpers.PollForCancel()

        PrintMode = CInt(PanelObjects(211).V(0))
        ' A setting of 1 maps to print mode 0, and any other value maps to 2.
        If PrintMode = 1 Then
            PrintMode = 0
        Else
            PrintMode = 2
        End If

        AutoReportModule.ResetDocumentState(ReportBuffer)
        InitializeOutput()

        ' Each pass uses one variable from FactorsA. It overwrites the current-variable slot in
        ' FactorsB, ValueItems and RowLabels, so the later steps read that variable through
        ' LastIndex.
        For IntervalCount = 1 To MaxSamples
            FactorsB(LastIndex) = FactorsA(IntervalCount)
            ValueItems(LastIndex) = FactorsA(IntervalCount).Var
            RowLabels(LastIndex) = ProcDataHelpers.GetVarDisplayName(FactorsB(LastIndex), ItemTotal, 0)

            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, TextTable(143))

            ' LoadScatterData reports failure only through ErrorMessage, which is checked right
            ' after the call.
            LoadScatterData()
            If Len(ErrorMessage) > 0 Then
                GoTo ProcError
            End If

            ChartHelpers.PollForCancel()
            ComputeCovariance()
            ChartHelpers.PollForCancel()
            ValidateVariables()
            ChartHelpers.PollForCancel()
            Run()
            ChartHelpers.PollForCancel()

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, TextTable(140))

            ' These counters are reset after Run and before any section is written, so each pass
            ' lists only the items its own sections added.
            OutIndex = 0
            BoxIndex = 0
            ArgCount = 0
            FlagB = 0
            FlagA = 0

            ' Output is written only when HasResults is -1 (VB True) and ColumnSelector is 0;
            ' otherwise this variable produces no plots or pages.
            If HasResults = -1 And ColumnSelector = 0 Then
                FitModel()
                If ErrorMessage <> "" Then
                    GoTo ProcError
                End If

                WriteResiduals()
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, TextTable(140))

                If ColumnNumber <> 0 Then
                    BuildScatterPlot(44, 45, 210)
                End If
                If HeadCount <> 0 Then
                    BuildScatterPlotAlt(52, 53, 210)
                End If

                If ValueLength <> 0 Then
                    histogramTitle = StringTable.ReadString(922535) & RowLabels(FirstIndex)
                    axisLabel = StringTable.ReadString(566612) & RowLabels(FirstIndex)
                    ' Sorts the first PositiveCount entries of FittedValues before plotting; the
                    ' probability plot below sorts them again before its own use.
                    ArraySorter.SortLeadingDoubles(PositiveCount, FittedValues)
                    PlotRenderer2.ShowHistogram("", PanelObjects(254).V(0), CInt(PanelObjects(255).V(0)), PanelObjects(254).PlotSubType, FlagB, RowNames, PositiveCount, FittedValues, histogramTitle, axisLabel, Panel, 0)
                    ChartHelpers.PollForCancel()
                End If

                If IndexBase <> 0 Then
                    probLabel = StringTable.ReadString(566612) & RowLabels(FirstIndex)
                    ArraySorter.SortLeadingDoubles(PositiveCount, FittedValues)
                    PlotRenderer2.ShowProbPlot(PanelObjects(258), PanelObjects(259), ItemTotal, FlagB, RowNames, PositiveCount, FittedValues, probLabel, Panel, 1, 0, 0)
                End If

                If SeriesLength <> 0 Then
                    ' Plots with index 0 first, then once for each sample from 1 to SampleSize
                    ' when PanelCode is set, checking for cancel before each one.
                    PlotScatterSeries(0, 4, 124, 125, 210)
                End If

                If PanelCode <> 0 Then
                    For RowCursor = 1 To SampleSize
                        ChartHelpers.PollForCancel()
                        PlotScatterSeries(RowCursor, 5, 24, 25, 210)
                    Next RowCursor
                End If

                ChartHelpers.PollForCancel()

                ReportBuffer.Ptt.Title = TextTable(1)
                ReportBuffer.Ptt.Line1a = TextTable(21)
                ReportBuffer.Ptt.Line1b = RowLabels(LastIndex)
                ' The second title line names the weight variable stored in the extra slot, and is
                ' cleared when no weight column is set.
                If WeightColumn > 0 Then
                    ReportBuffer.Ptt.Line2a = TextTable(4)
                    ReportBuffer.Ptt.Line2b = RowLabels(LastIndex + 1)
                Else
                    ReportBuffer.Ptt.Line2a = ""
                    ReportBuffer.Ptt.Line2b = ""
                End If
                ReportBuffer.Ptt.Line3a = ""
                ReportBuffer.Ptt.Line3b = ""

                ' ActiveFlag stays 0 while this variable's pages are written, and is set to -1
                ' only just before a page break.
                GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

                If StepCount <> 0 Then
                    BuildSummaryPage()
                End If
                If RowTotalCount <> 0 Then
                    BuildIntroPage()
                End If
                If GroupSize <> 0 Then
                    PrintDescriptiveTable()
                End If
                If FillCount <> 0 Then
                    PrintFrequencyTable()
                End If
                If PageCount <> 0 Then
                    BuildDataPage()
                End If

                ' Both of these lists are emitted with PictureSizeFlag set to 8, and the flag is
                ' reset to 0 straight afterwards so later output is not affected.
                If FlagA > 0 Then
                    ReportBuffer.PictureSizeFlag = 8
                    ReportBuffer.FirstSectionTitle = 1
                    AutoReportModule.SyncState(FlagA, StringTable.ReadString(1289468), 137, 139, 3, AxisNames, TableNumber, TextTable, Rulers, SectionList, ReportBuffer)
                    ReportBuffer.PictureSizeFlag = 0
                End If

                If ArgCount > 0 Then
                    ReportBuffer.PictureSizeFlag = 8
                    ReportBuffer.FirstSectionTitle = 1
                    AutoReportModule.SyncState(ArgCount, StringTable.ReadString(1289499), 137, 139, 3, ColumnNames, TableNumber, TextTable, Rulers, SectionList, ReportBuffer)
                    ReportBuffer.PictureSizeFlag = 0
                End If

                If TableIndex <> 0 Then
                    BuildSectionOneTable()
                End If
                If NoteCount <> 0 Then
                    BuildSectionTwoTable()
                End If
                If BarCount <> 0 Then
                    PrintMatrixTable()
                End If
                If LineCount <> 0 Then
                    PrintPredictionTable()
                End If
                If ScanCount <> 0 Then
                    RenderVariancePage()
                End If
                ' Data values are printed when either the variance page or the statistics option
                ' is enabled.
                If ScanCount <> 0 Or ShowStatistics <> 0 Then
                    PrintDataValues()
                End If
                If ParamIndex <> 0 Then
                    PrintRegressionTable()
                End If
                If RowCapacity <> 0 Then
                    WriteDataRows()
                End If

                ' These three lists use code 138 instead of the 137 used by the two lists above,
                ' and they leave PictureSizeFlag unchanged.
                If FlagB > 0 Then
                    ReportBuffer.FirstSectionTitle = 1
                    AutoReportModule.SyncState(FlagB, StringTable.ReadString(1159563), 138, 139, 3, RowNames, TableNumber, TextTable, Rulers, SectionList, ReportBuffer)
                End If

                If BoxIndex > 0 Then
                    ReportBuffer.FirstSectionTitle = 1
                    AutoReportModule.SyncState(BoxIndex, StringTable.ReadString(1279296), 138, 139, 3, ModeNames, TableNumber, TextTable, Rulers, SectionList, ReportBuffer)
                End If

                If OutIndex > 0 Then
                    ReportBuffer.FirstSectionTitle = 1
                    AutoReportModule.SyncState(OutIndex, StringTable.ReadString(1289560), 138, 139, 3, ColumnLabels, TableNumber, TextTable, Rulers, SectionList, ReportBuffer)
                End If

                ' Page breaks are added only between variables, so the last variable's output is
                ' not followed by an empty page.
                If IntervalCount < MaxSamples Then
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                    AutoReportModule.HandlePageBreak(ReportBuffer)
                    GlobalSettings.CurrentSheetFormat.Anchored = 0
                End If

                ChartHelpers.PollForCancel()
                ProcDataHelpers.WriteReportHeader(Panel, ReportBuffer, "")
                ChartHelpers.PollForCancel()
            End If
        Next IntervalCount

        ' Runs once after all variables are processed, and only when the loop completes without
        ' jumping to an error label.
        Panel.BuildProcSettingsReport(1, ReportBuffer)

ProcExit:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ProcExit
' Reached by GoTo when a check fails; it shows ErrorMessage as a fatal message and the Sub then
' ends.
ProcError:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorMessage)
    End Sub

End Class
End Namespace
