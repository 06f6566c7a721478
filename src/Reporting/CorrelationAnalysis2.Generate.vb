' Generate turns the settings of a procedure panel into a correlation report. It loads the panel
' values into the shared Range record and checks them, builds the ordered Factors list, then calls
' PrepareData, RunAnalysis and CalculateResults, writes the formula sections, optionally plots,
' and calls FinishReport. The helpers share class fields such as Panels, Panel, Range, Footer,
' Header, LabelCount, Notes, Values and Items, so these must be filled before each helper runs. A
' failed check puts a message in Footer and jumps to ReportError, while an unexpected runtime
' error goes to ErrorTrap.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis2


    ''' <summary>
    ''' Panels and aForm are stored in class fields so the helper methods can reach them, and Press
    ''' selects the string table that is loaded into Labels.
    ''' </summary>
    Friend Sub Generate(ByRef Press As Integer, ByRef PanelObjectType() As Reporting2.PanelObjType, ByRef aForm As ZENDEZO.PanelFrm)
        Dim extraTitles() As Object

        Panels = PanelObjectType
        Panel = aForm

        AutoReportModule.InitRuler(Header.TitleRuler)
        PlotRenderer.InitializeSymbols(ScatterInput)
        LabelSetup.InitializeLinePlotParms(LinePlotParams)

        PlotRenderer.CreateScatterPlotGroups(1, ScatterPlots)
        ' The wait cursor is set here, and ExitHere, ErrorTrap and ReportError each put back the
        ' default cursor.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' Captions gets indices 0 to 2 and is passed to RestoreState near the end.
        ReDim Captions(2)

        ' The calls above run before the handler is set, so a runtime error in them reaches the
        ' caller instead of ErrorTrap.
        On Error GoTo ErrorTrap

        'Open the procedure panel.
        StringTables2.LoadStringTable(Press, Labels)

        Range.Decimals = CInt(Panels(15).V(0))
        ' A panel value of 1 gives zero decimals and any other value gives two, so 3 becomes 2.
        If Range.Decimals = 1 Then Range.Decimals = 0 Else Range.Decimals = 2
        ' The spec is parsed within wide bounds into ShowCorr and Quantiles. A non-empty Footer
        ' marks a parse failure, and a prefix message is added before it is reported.
        SpecParser.ResolveDistribution(CStr(Panels(77).V(0)), StringTable.ReadString(201744), -1.0E+100, 1.0E+100, Range.ShowCorr, Range.Quantiles, Footer)
        If Len(Footer) > 0 Then
            Footer = StringTable.ReadString(1328615) & Footer
            GoTo ReportError
        End If

        ' Each output pattern comes from its own panel level together with the decimal count
        ' chosen above. CorrFormat and DetFormat both read entry 13.
        Range.T2Format = ListSamples.BuildPatternForLevel(Panels(133).V(0), Range.Decimals)
        Range.VarFormat = ListSamples.BuildPatternForLevel(Panels(134).V(0), Range.Decimals)
        Range.CovFormat = ListSamples.BuildPatternForLevel(Panels(137).V(0), Range.Decimals)
        Range.CorrFormat = ListSamples.BuildPatternForLevel(Panels(13).V(0), Range.Decimals)
        Range.ProbFormat = ListSamples.BuildPatternForLevel(Panels(69).V(0), Range.Decimals)
        Range.MeanFormat = ListSamples.BuildPatternForLevel(Panels(75).V(0), Range.Decimals)
        Range.DetFormat = ListSamples.BuildPatternForLevel(Panels(13).V(0), Range.Decimals)
        Range.BartFormat = ListSamples.BuildPatternForLevel(Panels(70).V(0), Range.Decimals)

        Range.Cells = CInt(SpecialFunctions.ToDouble2(Panels(73).V(0)))

        ' The method is found by name on Math at run time. If the call marks its argument for
        ' copy-back, the possibly changed value is written back into entry 74 before the result
        ' becomes Lanes.
        Dim lateArgs() As Object = New Object() {Panels(74).V(0)}
        Dim copyBack() As Boolean = New Boolean() {True}
        Dim lateResult As Object = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), lateArgs, Nothing, Nothing, copyBack)
        If copyBack(0) Then Panels(74).V(0) = lateArgs(0)
        Range.Lanes = CInt(lateResult)

        'These next several values are for the plot window
        CheckNumber(Panels(71).V(0), 0, 1, 0.0, 100.0, Range.Confidence, Priority)
        If Priority > 0 Then
            Footer = StringTable.ReadString(1327593)
            GoTo ReportError
        End If
        ' The entered percentage becomes a tail fraction, so 95 gives (100 - 95) / 100 = 0.05.
        Range.Confidence = (100.0 - Range.Confidence) / 100.0
        ' The fraction is halved before the quantile, so 0.05 passes 0.025, and the absolute value
        ' keeps Noise positive.
        Range.Noise = Math.Abs(DistributionFunctions.NormalQuantile(Range.Confidence / 2.0))

        ' The percentage is shown again, so 0.05 prints as 95 with the VarFormat pattern and the
        ' suffix string.
        Range.ReportFooter = ListSamples.FormatNumberValue(100.0 * (1.0 - Range.Confidence), Range.VarFormat) & StringTable.ReadString(29421)
        Range.ReportTitle = StringTable.ReadString(50523) & Format(100.0 * (1.0 - Range.Confidence), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
        ' Significance is read from Range but not set in this method. With 0.05, OutputFormat
        ' shows 5, StatFormat shows 100 * (1 - 0.1) = 90, and CIFormat shows 95.
        Range.OutputFormat = StringTable.ReadString(50523) & Format(100.0 * Range.Significance, StringTable.ReadString(921559)) & StringTable.ReadString(29421)
        Range.StatFormat = StringTable.ReadString(50523) & Format(100.0 * (1.0 - 2.0 * Range.Significance), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
        Range.CIFormat = StringTable.ReadString(50523) & Format(100.0 * (1.0 - Range.Significance), StringTable.ReadString(921559)) & StringTable.ReadString(29421)

        ' LowBound mirrors UpBound, making the main test interval symmetric. Z uses the full
        ' Significance without halving it.
        Range.TestMain.LowBound = -Range.TestMain.UpBound
        Range.TestMain.Alpha = Range.Significance
        Range.TestMain.Z = Math.Abs(DistributionFunctions.NormalQuantile(Range.Significance))

        'These next several values are for the hypothesis test.
        CheckNumber(Panels(84).V(0), 1, 1, 0.0, 1.0, Range.Bound2, Priority)
        CheckNumber(Panels(85).V(0), 1, 1, 0.0, 1.0, Range.Bound3, Selected)

        ' Priority and Selected are the range flags set by CheckNumber. A non-zero value means the
        ' Bound2 or Bound3 entry was unreadable or out of range.
        If (Priority + Selected) > 0 Then
            Footer = StringTable.ReadString(1327593)
            GoTo ReportError
        End If

        ' The lower bound must be strictly below the upper one, and everything that follows relies
        ' on this.
        If Range.Bound2 >= Range.Bound3 Then
            Footer = StringTable.ReadString(1327672)
            GoTo ReportError
        End If

        ' The endpoint 0 is allowed by the range check and maps to the fixed value -7 instead of
        ' calling NormalQuantile.
        If Range.Bound2 <= 0 Then
            Range.Bound4 = -7.0
        Else
            Range.Bound4 = DistributionFunctions.NormalQuantile(Range.Bound2)
        End If

        ' Likewise, an upper bound of 1 maps to the fixed value 7.
        If Range.Bound3 >= 1.0 Then
            Range.Bound5 = 7.0
        Else
            Range.Bound5 = DistributionFunctions.NormalQuantile(Range.Bound3)
        End If
        ' Because Bound2 < Bound3 ≤ 1, Bound1 is positive and Bound2 + Bound3 < 2, so the log
        ' argument stays positive. For 0.2 and 0.6: Bound1 = 0.4, Bound6 = 0.4 * 0.8 / 2 = 0.16,
        ' then log(0.56 / 0.24) ≈ 0.847.
        Range.Bound1 = Range.Bound3 - Range.Bound2
        If Range.Bound1 > 0 Then
            Range.Bound6 = Range.Bound1 * (Range.Bound3 + Range.Bound2) / 2.0
            Range.Bound6 = Math.Log((Range.Bound1 + Range.Bound6) / (Range.Bound1 - Range.Bound6))
        End If

        Range.Bins = CInt(Panels(4).V(0))
        Range.Priority = CInt(Panels(138).V(0))

        ' A second late-bound call, this time on Strings, uses the same copy-back pattern for
        ' entry 2, and its result becomes Caption.
        lateArgs = New Object() {Panels(2).V(0)}
        copyBack = New Boolean() {True}
        lateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
        If copyBack(0) Then Panels(2).V(0) = lateArgs(0)
        Caption = CStr(lateResult)

        ' NumSurvivors is one less than the entered count, and ShowCI2 adds the one back, so 5
        ' gives 4 and 5.
        LinePlotParams.NumSurvivors = CInt(SpecialFunctions.ToDouble2(Panels(8).V(0)) - 1.0)
        LinePlotParams.ReportSubTitle = CStr(Panels(20).V(0))
        Range.Heading = LinePlotParams.ReportSubTitle
        LinePlotParams.PlotSubtitle = ""
        Range.ShowCI2 = LinePlotParams.NumSurvivors + 1

        ' The start value must lie within 0 to 1, otherwise its own message is reported.
        CheckNumber(Panels(9).V(0), 0, 1, 0.0, 1.0, Range.ExtendedStats.StartValue, Selected)
        If Selected > 0 Then
            Footer = StringTable.ReadString(1327789)
            GoTo ReportError
        End If

        'The following variables are for the plots.
        Range.Pairs = CInt(Panels(17).V(0))
        Range.Strata = CInt(Panels(10).V(0))
        Range.Clusters = CInt(Panels(18).V(0))
        Range.Partitions = CInt(Panels(12).V(0))
        Range.Splits = CInt(Panels(80).V(0))
        Range.Buckets = CInt(Panels(81).V(0))
        Range.Slots = CInt(Panels(16).V(0))
        Range.Levels = CInt(Panels(19).V(0))
        Range.Tiers = CInt(Panels(82).V(0))
        Range.Stages = CInt(Panels(83).V(0))
        ListSamples.LoadDefaultSizes(Range.Turns, 0)
        Range.GroupCount = CInt(Panels(110).V(0))
        Range.VarCount = CInt(Panels(111).V(0))
        Range.ObsCount = CInt(Panels(112).V(0))
        Range.MaxSteps = CInt(Panels(113).V(0))
        Range.Restarts = CInt(Panels(114).V(0))
        Range.Checks = CInt(Panels(115).V(0))
        Range.Cycles = CInt(Panels(116).V(0))
        Range.Burnin = CInt(Panels(117).V(0))
        Range.Thinning = CInt(Panels(119).V(0))
        Range.Chains = CInt(Panels(120).V(0))
        Range.Workers = CInt(Panels(121).V(0))
        Range.Batches = CInt(Panels(122).V(0))
        Range.Blocks = CInt(Panels(123).V(0))
        Range.Passes = CInt(Panels(124).V(0))
        Range.Reps = CInt(Panels(130).V(0))
        Range.Trials = CInt(Panels(131).V(0))

        ' Each option flag follows whether its count is nonzero, and its column value is read only
        ' when the flag is set.
        If Range.Burnin <> 0 Then
            Range.ExtendedStats.Option1Flag = 1
            CheckNumber(Panels(9).V(0), 0, 1, 0.0, 1.0, Range.ExtendedStats.Option1Column, Selected)
        Else
            Range.ExtendedStats.Option1Flag = 0
        End If

        If Range.Blocks <> 0 Then
            Range.ExtendedStats.Option2Flag = 1
            CheckNumber(Panels(135).V(0), 0, 1, 0.0, 1.0, Range.ExtendedStats.Option2Column, Selected)
        Else
            Range.ExtendedStats.Option2Flag = 0
        End If

        If Range.Passes <> 0 Then
            Range.ExtendedStats.Option3Flag = 1
            CheckNumber(Panels(125).V(0), 0, 1, 0.0, 1.0, Range.ExtendedStats.Option3Column, Selected)

            ' When Kind2 is 0, four numeric entries are read. Any other value parses a
            ' distribution spec from entry 11 instead.
            Range.Kind2 = CInt(Panels(118).V(0))
            If Range.Kind2 = 0 Then
                CheckNumber(Panels(126).V(0), 0, 1, 0.0, 1.0E+100, Range.Risk, Selected)
                ' Selected holds only the flag of the most recent CheckNumber call, so each test
                ' reflects the call just before it.
                If Selected > 0 Then Footer = StringTable.ReadString(1327593) : GoTo ReportError
                CheckNumber(Panels(127).V(0), 0, 1, 0.0, 1.0E+100, Range.PowerTarget, Selected)
                CheckNumber(Panels(128).V(0), 0, 1, 0.0, 1.0E+100, Range.Cost, Selected)
                CheckNumber(Panels(129).V(0), 0, 1, 0.0, 1.0E+100, Range.Gain, Selected)
                If Selected > 0 Then Footer = StringTable.ReadString(1327593) : GoTo ReportError

                ' Gain and Risk must differ by at least 1e-8, so equal entries such as 0.5 and 0.5
                ' are rejected.
                If Math.Abs(Range.Gain - Range.Risk) < 0.00000001 Then
                    Footer = StringTable.ReadString(1328676)
                    GoTo ReportError
                End If
            Else
                SpecParser.ResolveDistribution(CStr(Panels(11).V(0)), StringTable.ReadString(384934), -1.0E+100, 1.0E+100, Range.Precision, Range.Breaks, Footer)
                If Len(Footer) > 0 Then
                    Footer = StringTable.ReadString(1327419) & Footer
                    GoTo ReportError
                End If
            End If

            Range.Probes = CInt(Panels(136).V(0))
        Else
            Range.ExtendedStats.Option3Flag = 0
        End If

        ' The bitwise Or of two integers is nonzero exactly when either one is nonzero.
        If (Range.Reps Or Range.Trials) <> 0 Then
            CheckNumber(Panels(139).V(0), 0, 1, 0.0, 1.0, Range.Budget, Selected)
        End If

        ' Index 1 must exist before InitializeFactors fills it. Exactly one control factor is
        ' required.
        ReDim Range.Controls(1)
        ProcDataHelpers.InitializeFactors(Panels(1).V(0), 0, 0, Range.ShowProb, Range.Controls)
        If Range.ShowProb <> 1 Then
            Footer = StringTable.ReadString(1328735)
            GoTo ReportError
        End If
        Range.Controls(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

        ' At least one response is required. A covariate is read only when there is exactly one
        ' response, and ShowEigen is capped at 1.
        ProcDataHelpers.InitializeFactors(Panels(3).V(0), 0, 0, Range.ShowCov, Range.Responses)
        If Range.ShowCov < 1 Then
            Footer = StringTable.ReadString(1328834)
            GoTo ReportError
        End If
        If Range.ShowCov = 1 Then
            ReDim Range.Covariates(1)
            ProcDataHelpers.InitializeFactors(Panels(5).V(0), 0, 0, Range.ShowEigen, Range.Covariates)
            If Range.ShowEigen >= 1 Then
                Range.ShowEigen = 1
                Range.Covariates(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            End If
        Else
            Range.ShowEigen = 0
        End If

        ProcDataHelpers.InitializeFactors(Panels(6).V(0), 0, 0, Range.ShowDet, Range.Instruments)
        ' At most one instrument is allowed, and none is also valid.
        If Range.ShowDet > 1 Then
            Footer = StringTable.ReadString(1328927)
            GoTo ReportError
        End If

        ' ShowWCorr2 first gives the total factor count used to size Factors. It is then reset to
        ' 1 and reused as a running index.
        Range.ShowWCorr2 = Range.ShowDet + Range.ShowProb + Range.ShowCov + Range.ShowEigen
        ReDim Range.Factors(Range.ShowWCorr2)

        ' The order is the control at 1, then the responses, then the covariate and the
        ' instrument. For one of each, Hops = 3 and Jumps = 4, and each stays 0 when its factor is
        ' absent.
        Range.ShowWCorr2 = 1
        Range.Shifts = 1
        Range.Knots = 2
        Range.Hops = 0
        Range.Jumps = 0
        Range.Factors(Range.ShowWCorr2) = CType(Range.Controls(1).Clone(), Factors.FactorType)
        Range.Subheading = Range.Controls(1).VarNameLabel

        For Offset = 1 To Range.ShowCov
            Range.ShowWCorr2 = Range.ShowWCorr2 + 1
            Range.Factors(Range.ShowWCorr2) = CType(Range.Responses(Offset).Clone(), Factors.FactorType)
        Next

        If Range.ShowEigen > 0 Then
            Range.ShowWCorr2 = Range.ShowWCorr2 + 1
            Range.Hops = Range.ShowWCorr2
            Range.Factors(Range.ShowWCorr2) = CType(Range.Covariates(1).Clone(), Factors.FactorType)
        End If

        If Range.ShowDet > 0 Then
            Range.ShowWCorr2 = Range.ShowWCorr2 + 1
            Range.Jumps = Range.ShowWCorr2
            Range.Factors(Range.ShowWCorr2) = CType(Range.Instruments(1).Clone(), Factors.FactorType)
        End If

        ' Notes and Values are indexed from 1 by factor position. Precision ends as the largest
        ' VarNo and sizes Items after PrepareData.
        ReDim Notes(Range.ShowWCorr2)
        ReDim Values(Range.ShowWCorr2)
        Precision = 0
        For Offset = 1 To Range.ShowWCorr2
            Notes(Offset) = ProcDataHelpers.GetVarDisplayName(Range.Factors(Offset), Range.Turns, 0)
            Values(Offset) = CType(Range.Factors(Offset).Var.Clone(), Global.Reporting.Values.ValueType)
            If Precision < Range.Factors(Offset).Var.VarNo Then
                Precision = Range.Factors(Offset).Var.VarNo
            End If
        Next

        ' LabelCount is cleared before the report helpers add to it. A positive count at the end
        ' triggers RestoreState.
        LabelCount = 0
        AutoReportModule.ResetDocumentState(Header)
        PrepareData()

        Range.ExtendedStats.ConfidenceLevel = Range.Confidence
        ' The non-empty row count is stored before RunAnalysis runs.
        Range.ShowT2Omit = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim Items(Precision)

        ' RunAnalysis and CalculateResults report failure through Footer, so Footer is checked
        ' straight after each one, before any output is written.
        RunAnalysis()
        If Len(Footer) > 0 Then GoTo ReportError

        CalculateResults()
        If Len(Footer) > 0 Then GoTo ReportError

        ' Section 10 is always written. Sections 100 to 115 each follow only when their count from
        ' the panel is positive.
        EffectSizeCalculator.WriteFormula(10, Range, Series, Cells, Caption, Header, Rulers)
        ChartHelpers.PollForCancel()

        ' Lines are added to the notes box before and after the optional sections.
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1328134))

        If Range.GroupCount > 0 Then
            EffectSizeCalculator.WriteFormula(100, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.VarCount > 0 Then
            EffectSizeCalculator.WriteFormula(101, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.ObsCount > 0 Then
            EffectSizeCalculator.WriteFormula(102, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.MaxSteps > 0 Then
            EffectSizeCalculator.WriteFormula(103, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Restarts > 0 Then
            EffectSizeCalculator.WriteFormula(104, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Checks > 0 Then
            EffectSizeCalculator.WriteFormula(105, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Cycles > 0 Then
            EffectSizeCalculator.WriteFormula(106, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Burnin > 0 Then
            EffectSizeCalculator.WriteFormula(107, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Thinning > 0 Then
            EffectSizeCalculator.WriteFormula(108, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Chains > 0 Then
            EffectSizeCalculator.WriteFormula(109, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Batches > 0 Then
            EffectSizeCalculator.WriteFormula(110, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Blocks > 0 Then
            EffectSizeCalculator.WriteFormula(111, Range, Series, Cells, Caption, Header, Rulers)
        End If
        ' Section 113 depends on Probes, which is read only when Passes is nonzero, so it is
        ' nested inside this test.
        If Range.Passes > 0 Then
            EffectSizeCalculator.WriteFormula(112, Range, Series, Cells, Caption, Header, Rulers)
            If Range.Probes <> 0 Then
                EffectSizeCalculator.WriteFormula(113, Range, Series, Cells, Caption, Header, Rulers)
            End If
        End If
        If Range.Reps > 0 Then
            EffectSizeCalculator.WriteFormula(114, Range, Series, Cells, Caption, Header, Rulers)
        End If
        If Range.Trials > 0 Then
            EffectSizeCalculator.WriteFormula(115, Range, Series, Cells, Caption, Header, Rulers)
        End If

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(835609))

        ' Plots are created only when Slots is nonzero.
        If Range.Slots <> 0 Then
            CreatePlots()
        End If

        ' extraTitles has a single empty slot, or two slots when Lanes is nonzero, with the extra
        ' title at index 1.
        If LabelCount > 0 Then
            Header.PictureSizeFlag = 1
            Header.FirstSectionTitle = 1
            ReDim extraTitles(0)
            If Range.Lanes <> 0 Then
                ReDim extraTitles(1)
                extraTitles(1) = StringTable.ReadString(1329026)
            End If
            AutoReportModule.RestoreState(LabelCount, StringTable.ReadString(868140), 1, extraTitles, 0, 11, 11, 3, Captions, TickCount, Labels, Rulers, Sections, Header)
        End If

        ' FinishReport runs before the settings report is built from Header.
        FinishReport()
        Panel.BuildProcSettingsReport(1, Header)

' Both the normal path and ErrorTrap, through its Resume, end here, so the output view is restored
' on both.
ExitHere:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Exit Sub

' Resume ExitHere clears the error state and still runs the output-view restore.
ErrorTrap:
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ExitHere

' ReportError shows the message held in Footer and then reaches End Sub without passing through
' ExitHere.
ReportError:
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(Footer)

    End Sub

End Class
End Namespace
