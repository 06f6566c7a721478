' Reads the analysis options from a panel's settings into the report builder, then runs the
' analysis and produces the requested report sections. LoadPanelSettings first sets up the two
' curves, three Mann-Whitney result records and the factor rows, then converts panel values into
' counts, formats, percentages and flags. The order matters because RunAnalysis and each builder
' use these members. After RunAnalysis, each nonzero flag calls its builder, and the builders
' chosen depend on whether Revision is 417. Errors after the On Error line show an error message.
' A note from RunAnalysis shows a fatal message instead.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9
    ''' <summary>
    ''' Stores the panel references in members so the builder methods called later can read them.
    ''' The panel array is indexed from 1 and must reach index 165.
    ''' </summary>
    Friend Sub LoadPanelSettings(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        Revision = procId : _panelObjects = panelObjs : _panelForm = panelForm
        AutoReportModule.InitRuler(HeTestOptions.TitleRuler)
        ' Only Curves(1) and Curves(2) are used. Each gets a three-element accumulator array
        ' (indices 0 to 2).
        ReDim Curves(2)
        Curves(1).Points = New RegressionModule.MomentAccumulator(2) {}
        Curves(2).Points = New RegressionModule.MomentAccumulator(2) {}
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0
        ' An error raised before the On Error statement goes to the caller, not to ErrorHandler,
        ' so the wait cursor stays set.
        LoadRulers()

        On Error GoTo ErrorHandler
        StringTables2.LoadStringTable(Revision, SecondNames)
        MultiGroupAnalysis.InitMannWhitneyResult(MannWhitneyResult)
        MultiGroupAnalysis.InitMannWhitneyResult(MannWhitneyExact)
        MultiGroupAnalysis.InitMannWhitneyResult(MannWhitneyCorrected)
        AutoReportModule.ResetDocumentState(HeTestOptions)

        ' ReadingValues and _factors are sized 0 to 3, and only rows 1 to 3 are filled.
        TableRowCount = 3
        ReDim ReadingValues(TableRowCount)

        ReadingValues(1).VarNo = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0))
        ReadingValues(2).VarNo = SpecParser.ParseSingleIndex(1, _panelObjects(2).V(0))
        ReadingValues(3).VarNo = SpecParser.ParseSingleIndex(1, _panelObjects(3).V(0))
        Curves(1).Label = Trim(CStr(_panelObjects(4).V(0)))
        Curves(2).Label = Trim(CStr(_panelObjects(5).V(0)))

        ' All three Mann-Whitney records get the same two labels, so every test output names its
        ' groups in curve order.
        MannWhitneyResult.VarName(1) = Curves(1).Label
        MannWhitneyResult.VarName(2) = Curves(2).Label
        MannWhitneyExact.VarName(1) = Curves(1).Label
        MannWhitneyExact.VarName(2) = Curves(2).Label
        MannWhitneyCorrected.VarName(1) = Curves(1).Label
        MannWhitneyCorrected.VarName(2) = Curves(2).Label

        ListSamples.LoadDefaultSizes(VariableIndex, SampleIndex)
        ReDim _factors(TableRowCount)
        ' The counter is not a local. After the loop it holds 4.
        For SelectedTest = 1 To TableRowCount
            _factors(SelectedTest).Var.VarNo = ReadingValues(SelectedTest).VarNo
            CellClassifier.SetFactorDefaults(_factors(SelectedTest))
        Next

        ControlCount = 0
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100

        ColumnWidth = CInt(_panelObjects(25).V(0))
        NumberFormat = ListSamples.BuildPatternForLevel(_panelObjects(19).V(0), DefaultFlag)
        DepthFormat = ListSamples.BuildPatternForLevel(_panelObjects(20).V(0), DefaultFlag)
        ValueFormat = ListSamples.BuildPatternForLevel(_panelObjects(21).V(0), DefaultFlag)
        CoordinateFormat = ListSamples.BuildPatternForLevel(_panelObjects(22).V(0), DefaultFlag)

        ' A non-numeric value falls back to 20.
        If IsNumeric(_panelObjects(6).V(0)) Then
            OuterPercent = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
        Else
            OuterPercent = 20
        End If

        DegreesOfFreedom = _panelObjects(7).V(0)
        If DegreesOfFreedom <> 0 Then OuterPercent = Math.Abs(OuterPercent)

        If IsNumeric(_panelObjects(28).V(0)) Then
            BottomPercent = -SpecialFunctions.ParseDouble(_panelObjects(28).V(0))
        Else
            BottomPercent = -OuterPercent
        End If
        If BottomPercent > OuterPercent Then BottomPercent = -2 * Math.Abs(OuterPercent)

        LineWidth = CInt(_panelObjects(12).V(0))
        FontSize = CInt(_panelObjects(13).V(0))
        TickCount = CInt(_panelObjects(129).V(0))
        GridSpacing = CInt(_panelObjects(130).V(0))
        ColorIndex = CInt(_panelObjects(75).V(0))
        ScaleFactor = CInt(_panelObjects(30).V(0))

        Margin = CInt(_panelObjects(31).V(0))
        Padding = CInt(_panelObjects(32).V(0))

        ' Revision 145 takes the hypothesis straight from the panel. Revisions 415 and 416 map
        ' panel option 0 or 1 to a direction and give TailProbability opposite signs. For example,
        ' 0.05 with option 0 gives -0.05 under 415 and 0.05 under 416. Revision 417 and any other
        ' value leave both unchanged.
        Select Case Revision

            Case 145
                TailProbability = SpecialFunctions.ToDouble2(_panelObjects(69).V(0))
                AlternativeHypothesis = CType(_panelObjects(145).V(0), ZENDEZO.Enums._AlternativeHypo)

            Case 415
                Select Case _panelObjects(145).V(0)
                    Case 0
                        AlternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        TailProbability = -Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
                    Case 1
                        AlternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.LessThan
                        TailProbability = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
                End Select

            Case 416
                Select Case _panelObjects(145).V(0)
                    Case 0
                        AlternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        TailProbability = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
                    Case 1
                        AlternativeHypothesis = ZENDEZO.Enums._AlternativeHypo.LessThan
                        TailProbability = -Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(69).V(0)))
                End Select

            Case 417
        End Select
        Level = CInt(_panelObjects(14).V(0))
        Depth = CInt(_panelObjects(36).V(0))
        Rank = CInt(_panelObjects(15).V(0))
        Seed = CInt(_panelObjects(37).V(0))
        Iteration = CInt(_panelObjects(16).V(0))
        Flags = CInt(_panelObjects(17).V(0))
        MarkerSize = CInt(_panelObjects(18).V(0))
        [Step] = CInt(_panelObjects(23).V(0))
        Mode = CInt(_panelObjects(24).V(0))
        Cycle = CInt(_panelObjects(164).V(0))
        Penalty = SpecialFunctions.ToDouble2(_panelObjects(165).V(0))
        RankSumCount = ProcDataHelpers.GetNonEmptyRowCount()
        DefaultFlag = CInt(_panelObjects(9).V(0))
        ' A panel value of 1 becomes 0, and any other value becomes 2.
        If DefaultFlag = 1 Then DefaultFlag = 0 Else DefaultFlag = 2
        ' A panel value of 95 gives Variance 0.05 and MeanValue 0.95. Values of 0 or less, and
        ' values of 100 or more, fall back to 0.05.
        Variance = 1 - SpecialFunctions.ToDouble2(_panelObjects(8).V(0)) / 100
        If Variance <= 0 Or Variance >= 1 Then Variance = 0.05
        MeanValue = 1 - Variance
        Title = Format(100 * MeanValue, StringTable.ReadString(921559)) & StringTable.ReadString(935383)
        ResidualValue = SpecialFunctions.ToDouble2(_panelObjects(27).V(0))
        ' ResidualValue must lie strictly between 0 and 0.5. With 0.05, XAxisLabel formats 100 ×
        ' (1 − 0.1) = 90.
        If ResidualValue <= 0 Or ResidualValue >= 1 / 2 Then ResidualValue = 0.05
        XAxisLabel = Format(100 * (1 - 2 * ResidualValue), StringTable.ReadString(921559)) & StringTable.ReadString(935383)
        FileName = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(ResidualValue, StringTable.ReadString(293613)) & StringTable.ReadString(244240)
        OutputPath = StringTable.ReadString(917929) & ListSamples.FormatNumberValue(ResidualValue, StringTable.ReadString(293613))
        RunAnalysis()
        ' A non-empty note skips every builder and RestoreOutputView and goes straight to the
        ' fatal message.
        If Len(NoteText) > 0 Then GoTo FatalMessage

        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ' ControlCount was reset to 0 earlier, so the header text is set only if RunAnalysis left
        ' it at 0. Line2b lists the second curve's label before the first.
        If ControlCount = 0 Then
            ControlCount = 1
            GlobalSettings.CurrentSheetFormat.Anchored = 0

            HeTestOptions.Ptt.Title = StringTable.ReadString(994045)
            HeTestOptions.Ptt.Line1a = StringTable.ReadString(636743)
            HeTestOptions.Ptt.Line1b = DisplayName
            HeTestOptions.Ptt.Line2a = StringTable.ReadString(994148)
            HeTestOptions.Ptt.Line2b = StringTable.ReadString(994181) & Curves(2).Label & StringTable.ReadString(994204) & Curves(1).Label
            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        End If

        If LineWidth <> 0 Then BuildTables()
        If FontSize <> 0 Then BuildReport2()

        ' The non-417 path tests matrix column pair 5/6 into MannWhitneyResult. The 417 path tests
        ' pairs 1/2 and 3/4 into the exact and corrected records. BuildReport4 runs on both paths,
        ' but in a different position.
        If Revision <> 417 Then
            If TickCount <> 0 Then BuildReport5()
            If GridSpacing <> 0 Then BuildReport4()
            If ColorIndex <> 0 Then
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(5, 6, Matrix, ClusterAssignments, MannWhitneyResult)
                WriteWilcoxonResults()
            End If
        Else
            If Level <> 0 Then BuildSummary()
            If Depth <> 0 Then BuildReport3()
            If Rank <> 0 Then RenderRuler()
            If Seed <> 0 Then BuildReport()
            If ColorIndex <> 0 Then
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(1, 2, Matrix, ClusterAssignments, MannWhitneyExact)
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(3, 4, Matrix, ClusterAssignments, MannWhitneyCorrected)
                RunExactTest()
            End If
            If GridSpacing <> 0 Then BuildReport4()
        End If

        ' These builders run for every revision, in this fixed order, each only when its panel
        ' flag is nonzero.
        If Cycle <> 0 Then Evaluate()
        If Iteration <> 0 Then BuildScatterPlot2()
        If Flags <> 0 Then BuildGroupPlots()
        If MarkerSize <> 0 Then BuildDifferenceScatterPlot()
        If [Step] <> 0 Then BuildScatterPlot()
        If Mode <> 0 Then BuildProbabilityPlot()

        ' The settings report is built last, after every section has been produced.
        AutoReportModule.ReadSectionList(0, _rulerCount, _sectionLists, SecondNames)
        _panelForm.BuildProcSettingsReport(1, HeTestOptions)
ExitHere:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
' Resume ExitHere sends errors through the normal exit, so the output view is restored too.
ErrorHandler:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ExitHere
' This path resets the cursor and shows the note, but does not call RestoreOutputView.
FatalMessage:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(NoteText)
    End Sub
End Class
End Namespace
