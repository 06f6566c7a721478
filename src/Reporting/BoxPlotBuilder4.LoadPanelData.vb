' Turns the options held in a panel's object array into a box-plot comparison report, run as one
' long pass inside the partial class. Panel values are first copied into class fields. The samples
' are then split into groups and each pair is drawn and saved. The class's own arrays and the
' shared GlobalSettings and HeSettings state carry data between the steps. Cancel polling sits
' between them, and three labels end the pass: CleanUp, ErrorHandler and ReportFailure.
Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder4

#Region " Dimension Variables "

#End Region

    ''' <summary>
    ''' Builds the comparison report: reads the panel options, groups the data, draws and saves one
    ''' box plot per pair of groups with page breaks between them, then adds the section list and
    ''' procedure settings. Every exit resets the cursor, but the failure path does not reach
    ''' CleanUp.
    ''' </summary>
    Friend Sub LoadPanelData(ByRef numSavedAnalyses As Integer, ByRef TVar() As Reporting2.PanelObjType, ByRef thisPanel As ZENDEZO.PanelFrm)
        ' Two separate sets of plot names: pairPlotNames serves the ungrouped branch and
        ' groupPlotNames the grouped one, and each is reallocated for three names on every plot.
        Dim pairPlotNames, groupPlotNames As RegressionModule.WmfNameType

        ' The option array and panel are kept in fields, and every later read in this method goes
        ' through PanelObjects and ReportPanel.
        PanelObjects = TVar
        ReportPanel = thisPanel
        AutoReportModule.InitRuler(HeSettings.TitleRuler)
        ' Each call resizes these arrays to fixed bounds, so contents left from an earlier call
        ' are dropped.
        ReDim GroupOneLabels(4)
        ReDim SeriesItems(0)
        ReDim Factors(5)
        ReDim FactorLevels(1, 1)
        ReDim Sections(1)

        ' Errors raised in the lines above are not routed to ErrorHandler, since the handler is
        ' armed only from here.
        On Error GoTo ErrorHandler
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        InitializeAnalysis()

        ' Fills NoteTexts, whose entry 70 becomes the failure message when no samples are found.
        StringTables2.LoadStringTable(numSavedAnalyses, NoteTexts)

        Percentage = SpecialFunctions.ToDouble2(PanelObjects(39).V(0))
        ' CheckPercentage can put a message in ConclusionText, and any non-empty message stops the
        ' report.
        TextBuilder.CheckPercentage(Percentage, IsComplete, ConclusionText)

        If ConclusionText <> "" Then
            GoTo ReportFailure
        End If

        ' ValuePrecision is only assigned further down, so these patterns use whatever value it
        ' held before this call.
        ReportPrefix = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), ValuePrecision)
        FirstGroupLabel = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), ValuePrecision)
        ResultTextOne = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), ValuePrecision)
        SecondGroupLabel = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), ValuePrecision)

        InputType = CType(PanelObjects(122).V(0), ZENDEZO.Enums._InputType)

        MultiGroupAnalysis.LoadBootstrapParamsPercent(2, SeriesItems(0), PanelObjects)

        Select Case InputType

            Case ZENDEZO.Enums._InputType.RespColGrpCol
                ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, SampleCount, PrimaryFactors)

            ' Two single indices are joined around string 50523 into one spec; for indices 3 and 5
            ' the spec is "3", that string, then "5".
            Case ZENDEZO.Enums._InputType.TwoCols
                CellIndex = SpecParser.ParseSingleIndex(1, PanelObjects(123).V(0))

                RowOffset = SpecParser.ParseSingleIndex(1, PanelObjects(124).V(0))

                TTestResult = CellIndex.ToString() & StringTable.ReadString(50523) & RowOffset.ToString()
                ProcDataHelpers.InitializeFactors(TTestResult, 0, 0, SampleCount, PrimaryFactors)

            Case Else
                ProcDataHelpers.InitializeFactors(PanelObjects(125).V(0), 0, 0, SampleCount, PrimaryFactors)

        End Select

        ' All three input types must produce at least one sample through SampleCount.
        If SampleCount <= 0 Then
            ConclusionText = NoteTexts(70)
            GoTo ReportFailure
        End If

        MaxValue = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
        ScatterXMin = SpecialFunctions.ToDouble2(PanelObjects(140).V(0))
        ScatterYMin = SpecialFunctions.ToDouble2(PanelObjects(141).V(0))
        UpperLimit = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
        ' CInt throws on text that is not numeric, which sends control to ErrorHandler, and it
        ' rounds halves to even, so 2.5 becomes 2.
        MarginBottom = CInt(PanelObjects(127).V(0))
        MarginTop = CInt(PanelObjects(128).V(0))

        StartRow = CInt(PanelObjects(146).V(0))
        LineWeight = CInt(PanelObjects(155).V(0))
        GridLines = CInt(PanelObjects(156).V(0))

        PageWidth = CInt(PanelObjects(145).V(0))
        LegendX = CInt(PanelObjects(129).V(0))
        PlotHeight = CInt(PanelObjects(137).V(0))

        OutlierCount = CInt(PanelObjects(130).V(0))
        BarWidth = CInt(PanelObjects(138).V(0))
        FilterIndex = CInt(PanelObjects(139).V(0))
        TitleFontSize = CInt(PanelObjects(132).V(0))
        SectionIndex = CInt(PanelObjects(131).V(0))
        MarginLeft = CInt(PanelObjects(43).V(0))
        LegendY = CInt(PanelObjects(76).V(0))

        ListSamples.LoadDefaultSizes(ColumnOffset, ValueIndex)
        BarGap = CInt(PanelObjects(77).V(0))
        MarginRight = CInt(PanelObjects(78).V(0))
        LabelFontSize = CInt(PanelObjects(75).V(0))

        TickCount = CInt(PanelObjects(30).V(0))
        TickSpacing = CInt(PanelObjects(31).V(0))
        PlotWidth = CInt(PanelObjects(32).V(0))
        MarkerSize = CInt(PanelObjects(103).V(0))

        ' Math.Abs keeps the sample count non-negative, so -500 becomes 500 before CInt.
        T2Settings.MCSamples = CInt(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(104).V(0))))

        LastIndex = ProcDataHelpers.GetNonEmptyRowCount()
        ' Clamped so the row range StartIndex to EndIndex is at least 1 to 1, even on an empty
        ' sheet.
        If LastIndex < 1 Then LastIndex = 1

        StartIndex = 1
        EndIndex = LastIndex
        ScaleFactor = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))

        ValuePrecision = 0
        ' The test follows the reset to 0, so it is false and ValuePrecision always ends as 2.
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If

        LowerLimit = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
        ' With MaxValue 95 this gives 1 - 0.95 = 0.05.
        MinValue = 1 - MaxValue / 100

        AxisLabel = MaxValue.ToString()

        With ReportPanel
            StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        End With

        AutoReportModule.ResetDocumentState(HeSettings)

        ' Only response-and-group-column input reads secondary factors, and it writes Factors(1)
        ' through Factors(MaxBreaks) from their variable numbers. Every other type uses a single
        ' factor with an empty spec.
        If InputType = ZENDEZO.Enums._InputType.RespColGrpCol Then
            ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, ValueColumn, SecondaryFactors)

            BreakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, ValueColumn)
            For CurrentFactorIndex = 1 To BreakParams.MaxBreaks
                Factors(CurrentFactorIndex).Varin = SpecParser.ParseSingleIndex(0, SecondaryFactors(CurrentFactorIndex).Var.VarNo.ToString())
            Next CurrentFactorIndex
        Else
            BreakParams.MaxBreaks = 1
            For CurrentFactorIndex = 1 To BreakParams.MaxBreaks
                Factors(CurrentFactorIndex).Varin = SpecParser.ParseSingleIndex(0, "")
            Next CurrentFactorIndex
        End If

        ' The branch below reads BreakParams.NumVars and NumBreaks after this call.
        CellClassifier.MLBreaks(BreakParams, Factors, FactorLevels, False, False, 0, True)

        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ChartHelpers.PollForCancel()

        If BreakParams.NumVars = 0 Then
            ' Fewer than two samples give no pair. This jump to CleanUp leaves without the section
            ' list or the settings report.
            If SampleCount < 2 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                GoTo CleanUp
            End If
            ' Every unordered pair of samples gets one plot, so 4 samples give (1,2), (1,3),
            ' (1,4), (2,3), (2,4) and (3,4), six in all.
            For CurrentFactorIndex = 1 To SampleCount
                For CurrentLevelIndex = CurrentFactorIndex + 1 To SampleCount
                    pairPlotNames.AllocateWmfNames(3)

                    ComputeGroupStatistics2()
                    ChartHelpers.PollForCancel()

                    BuildBoxPlot(pairPlotNames)
                    ChartHelpers.PollForCancel()

                    SavePlot(pairPlotNames)

                    'Insert a page break if necessary.
                    If CurrentFactorIndex < SampleCount - 1 Or CurrentLevelIndex < SampleCount Then
                        ' ActiveFlag is set to -1 before HandlePageBreak and Anchored is cleared
                        ' after it, once per break.
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        AutoReportModule.HandlePageBreak(HeSettings)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If
                    ChartHelpers.PollForCancel()
                Next CurrentLevelIndex
            Next CurrentFactorIndex
        Else
            ' Each sample is paired over its break groups, so 2 samples with 3 groups give 3 pairs
            ' each, six plots. With one group or none, no plot is made.
            For CurrentFactorIndex = 1 To SampleCount
                For FirstGroupCode = 1 To BreakParams.NumBreaks
                    For SecondGroupCode = FirstGroupCode + 1 To BreakParams.NumBreaks

                        ComputeGroupStatistics()
                        ChartHelpers.PollForCancel()

                        groupPlotNames.AllocateWmfNames(3)
                        BuildBoxPlot(groupPlotNames)
                        ChartHelpers.PollForCancel()

                        SavePlot(groupPlotNames)

                        'Insert a page break if necessary.
                        If CurrentFactorIndex < SampleCount Or FirstGroupCode < BreakParams.NumBreaks - 1 Or SecondGroupCode < BreakParams.NumBreaks Then
                            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                            AutoReportModule.HandlePageBreak(HeSettings)
                            GlobalSettings.CurrentSheetFormat.Anchored = 0
                        End If
                        ChartHelpers.PollForCancel()

                    Next SecondGroupCode
                Next FirstGroupCode
            Next CurrentFactorIndex

        End If

        ' Runs only after the plot loops finish, so the section list follows every plot.
        AutoReportModule.ReadSectionList(0, RulerCount, Sections, NoteTexts)

        ReportPanel.BuildProcSettingsReport(1, HeSettings)

' Control reaches this label from the normal end, the fewer-than-two-samples jump and
' ErrorHandler's Resume.
CleanUp:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resume clears the pending error and continues at CleanUp, so RestoreOutputView still
        ' runs after a failure.
        Resume CleanUp

ReportFailure:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' ConclusionText holds either CheckPercentage's message or NoteTexts(70), and control
        ' falls through to End Sub without RestoreOutputView.
        SeriesModule.ShowFatalMessage(ConclusionText)
    End Sub

End Class
End Namespace
