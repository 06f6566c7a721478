' Runs a two-sample comparison report from the settings in a panel's object list, writing one
' statistics section and one test section for each pair it compares. It first stores the panel
' objects and form in class fields, resets the arrays and reads number formats, input layout, tail
' type and display switches from fixed panel slots. It then finds the breaks and either compares
' every pair of variables or, for each variable, every pair of group codes. A page break separates
' consecutive pairs but does not follow the last one. Errors go to one handler that resumes at a
' shared exit, which restores the output view and the cursor.
Namespace Reporting
Partial Friend NotInheritable Class TwoSampleReport
    Friend Sub InitializePanel(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Dim M1 As RegressionModule.WmfNameType
        Dim M2 As RegressionModule.WmfNameType
        ' These are class fields, so the callees below that take no arguments can reach the panel
        ' and form through them.
        PanelObjects = PList
        ReportPanel = PanelF1
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim LabelsOne(4)
        ReDim ExtraItems(0)
        ReDim Factors(5)
        ReDim DataGrid(1, 1)
        ReDim Sections(1)
        ' Only the statements from here on are covered by the handler; the ReDim lines above are
        ' not.
        On Error GoTo XERROR
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        StringTables2.LoadStringTable(PNum, Messages)
        NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), FieldWidth)
        ZeroFormat = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), FieldWidth)
        ProbFormat = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), FieldWidth)
        DecimalFormat = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), FieldWidth)
        GroupCount = PanelObjects(3).V(0)
        InputKind = PanelObjects(122).V(0)
        ' The input layout decides how the variable specification is built; any other layout
        ' leaves the factors untouched.
        Select Case InputKind
            Case ZENDEZO.Enums._InputType.RespColGrpCol
                ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, ShowPlot, FactorsBackup)
            Case ZENDEZO.Enums._InputType.TwoCols
                VarCount = SpecParser.ParseSingleIndex(1, PanelObjects(123).V(0))
                SecondCount = SpecParser.ParseSingleIndex(1, PanelObjects(124).V(0))
                ' Two indices are joined with a separator read from the string table, so
                ' two-column input goes through the same InitializeFactors path as grouped input.
                TestObject = VarCount.ToString + StringTable.ReadString(50523) + SecondCount.ToString
                ProcDataHelpers.InitializeFactors(TestObject, 0, 0, ShowPlot, FactorsBackup)
        End Select
        ' From here on ShowPlot is used as a count: zero or less ends the run with message 70, and
        ' below it bounds the outer loops.
        If ShowPlot <= 0 Then
            LabelTwo = Messages(70)
            GoTo Skip
        End If
        CriticalValue = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
        ProbeValue = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
        ShowEqualVariance = PanelObjects(127).V(0)
        ShowDescriptives = PanelObjects(127).V(0)
        PooledFlag = 0
        ' Slot 2 selects the test: 0 gives TailType 2 with a positive hypothesis value, 1 gives
        ' TailType 1 with the same magnitude negated (for example 0.5 becomes -0.5). Any other
        ' value leaves both fields unchanged.
        Select Case PanelObjects(2).V(0)
            Case 0
                TailType = 2
                HypothesisValue = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
            Case 1
                TailType = 1
                HypothesisValue = -Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))
        End Select
        ShowTTest = PanelObjects(129).V(0)
        ShowUnequal = PanelObjects(130).V(0)
        ShowCiDifference = PanelObjects(131).V(0)
        ShowNormCheck = PanelObjects(76).V(0)
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        ShowWmf2 = PanelObjects(77).V(0)
        ShowBoxPlot = PanelObjects(78).V(0)
        ShowMannWhitney = PanelObjects(75).V(0)
        ShowTies = PanelObjects(30).V(0)
        ShowNormOne = PanelObjects(31).V(0)
        ShowNormTwo = PanelObjects(32).V(0)
        ObservationCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' The count is clamped so that EndRow is never below StartRow, even when the sheet has no
        ' rows.
        If ObservationCount < 1 Then ObservationCount = 1
        StartRow = 1
        EndRow = ObservationCount
        FieldWidth = 0
        If FieldWidth = 1 Then
            FieldWidth = 0
        Else
            FieldWidth = 2
        End If
        Alpha = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
        ' A critical value of 95 gives Significance 0.05.
        Significance = 1 - CriticalValue / 100
        DefaultPrefix = CriticalValue.ToString
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        If InputKind = ZENDEZO.Enums._InputType.RespColGrpCol Then
            ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, ShowAlpha, FactorsCopy)
            BreakParams.MaxBreaks = SpecialFunctions.CountCombinations(5, ShowAlpha)
            ' Factors was sized to 5, so MaxBreaks must not exceed 5 or this loop runs past the
            ' end of the array.
            For CurrentVarIndex = 1 To BreakParams.MaxBreaks
                Factors(CurrentVarIndex).Varin = SpecParser.ParseSingleIndex(0, FactorsCopy(CurrentVarIndex).Var.VarNo.ToString)
            Next CurrentVarIndex
        Else
            BreakParams.MaxBreaks = 1
            For CurrentVarIndex = 1 To BreakParams.MaxBreaks
                Factors(CurrentVarIndex).Varin = SpecParser.ParseSingleIndex(0, "")
            Next CurrentVarIndex
        End If
        CellClassifier.MLBreaks(BreakParams, Factors, DataGrid, False, False, 0, True)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ChartHelpers.PollForCancel()
        ' With no break variables, each variable is compared with each later one. ShowPlot 3 gives
        ' the pairs (1,2), (1,3) and (2,3), and fewer than two variables means there is nothing to
        ' compare.
        If BreakParams.NumVars = 0 Then
            If ShowPlot < 2 Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            For CurrentVarIndex = 1 To ShowPlot
                For CurrentGroup = CurrentVarIndex + 1 To ShowPlot
                    ComputeTwoGroupStatistics()
                    ChartHelpers.PollForCancel()
                    M1.AllocateWmfNames(3)
                    WriteStatisticsReport(M1)
                    ChartHelpers.PollForCancel()
                    WriteTestReport(M1)
                    ' This is false only for the final pair (ShowPlot-1, ShowPlot). For ShowPlot 3
                    ' the pair (1,3) gets a break because 1 < 2, while (2,3) does not.
                    If CurrentVarIndex < ShowPlot - 1 Or CurrentGroup < ShowPlot Then
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        AutoReportModule.HandlePageBreak(ReportObject)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If
                    ChartHelpers.PollForCancel()
                Next CurrentGroup
            Next CurrentVarIndex
        Else
            ' With break variables, each variable is compared across every pair of group codes.
            ' Four breaks give six pairs per variable.
            For CurrentVarIndex = 1 To ShowPlot
                For GroupOneCode = 1 To BreakParams.NumBreaks
                    For GroupTwoCode = GroupOneCode + 1 To BreakParams.NumBreaks
                        FillSampleData()
                        ChartHelpers.PollForCancel()
                        M2.AllocateWmfNames(3)
                        WriteStatisticsReport(M2)
                        ChartHelpers.PollForCancel()
                        WriteTestReport(M2)
                        ' All three conditions are false only for the last variable with codes
                        ' NumBreaks-1 and NumBreaks, so every report except the last is followed
                        ' by a page break.
                        If CurrentVarIndex < ShowPlot Or GroupOneCode < BreakParams.NumBreaks - 1 Or GroupTwoCode < BreakParams.NumBreaks Then
                            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                            AutoReportModule.HandlePageBreak(ReportObject)
                            GlobalSettings.CurrentSheetFormat.Anchored = 0
                        End If
                        ChartHelpers.PollForCancel()
                    Next GroupTwoCode
                Next GroupOneCode
            Next CurrentVarIndex
        End If
        AutoReportModule.ReadSectionList(0, RulerCount, Sections, Messages)
        ReportPanel.BuildProcSettingsReport(1, ReportObject)
BAIL:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' Resume BAIL clears the error state and sends control through the normal exit, so the output view
' is still restored.
XERROR:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume BAIL
Skip:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(LabelTwo)
    End Sub
End Class
End Namespace
