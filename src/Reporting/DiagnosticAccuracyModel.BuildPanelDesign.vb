' Turns the settings in a panel object array into a fitted model definition and then a set of
' report sections. Fixed slots of the array are read through V(0) and fill PrimaryCurve and its
' Model: the response, the group design factors, the covariates, the one offset variable, an
' optional specification variable and an optional observation-number variable. The model formula
' is then parsed, the dataset is built and the search is run. After that, each section whose slot
' flag is 1 is written, and the counters those writers leave above zero become extra sections
' through SyncState. The Write and Process methods share module-level state such as PanelObjects,
' OwnerPanel, PrimaryCurve and the factor arrays, and PrimaryCurve.Revision is set before each
' call so the callee sees which variant is wanted. A validation failure stores its message in
' PrimaryCurve.Remark and jumps to Exit7, while a runtime error goes to ErrorHandler.
Imports Microsoft.VisualBasic.CompilerServices
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel
    ''' <summary>
    ''' procedureNo selects the string table loaded into HeaderLabels, and panelArray and ownerForm
    ''' are kept in module fields so that the section writers called later can reach them.
    ''' </summary>
    Friend Sub BuildPanelDesign(ByRef procedureNo As Integer, ByRef panelArray() As Reporting2.PanelObjType, ByRef ownerForm As PanelFrm)
        Dim OutputHeight As Integer = 390

        'Copy the panel array to the module level.
        PanelObjects = panelArray
        ' OwnerPanel receives the notes lines, the report header and the settings report.
        OwnerPanel = ownerForm

        'Set Output
        Call AutoReportModule.InitRuler(HeKindSetting.TitleRuler)

        'Set Constant
        WeightThree = Math.Log(10000)

        ' The wait cursor is put back to the default on each of the three exits: ExitSub,
        ' ErrorHandler and Exit7.
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        ' HeaderLabels is passed unchanged to every SyncState call at the end.
        Call StringTables2.LoadStringTable(procedureNo, HeaderLabels)

' The handler is armed only from here, so the setup steps above are not routed to ErrorHandler.
On Error GoTo ErrorHandler
        'Get Response Variable
        ExposureRate = SpecialFunctions.ToDouble2(PanelObjects(170).V(0))
        ' LocateVariable may fill PrimaryCurve.Remark, and a non-empty Remark is the abort signal
        ' checked throughout this method.
        Call TextBuilder.LocateVariable(ExposureRate, IsEnabled, PrimaryCurve.Remark)

        If PrimaryCurve.Remark <> "" Then
            GoTo Exit7
        End If

        'Add the Intercept Variable
        With PrimaryCurve.Model
            ' The Math member called late-bound is named by a string-table entry and is applied to
            ' the slot 126 value minus 1; the result becomes Intercept.
            .Intercept = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(126).V(0) - 1}, Nothing, Nothing, Nothing))
        End With
        ' An Intercept of 1 gives NoInt 0 and an Intercept of 0 gives NoInt 1; Intercept = 1 is
        ' later used to skip active term 1 in the comparison tables.
        PrimaryCurve.Model.NoInt = Math.Abs(1 - PrimaryCurve.Model.Intercept)


        PrimaryCurve.Bandwidth = SpecialFunctions.ToDouble2(PanelObjects(26).V(0))
        ' A slot 8 value of 0 forces Timeout 0, which later selects the unconditional table and
        ' plot instead of the conditional effects and power.
        Select Case PanelObjects(8).V(0)
            Case 0
                PrimaryCurve.Timeout = 0
                PrimaryCurve.Censored = 0
                AxisNote = StringTable.ReadString(167297)

            ' Slot 4 chooses the pair: 0 gives (1,1), 1 gives (2,1), 2 gives (1,0) and 3 gives
            ' (2,0). Any other value leaves Timeout, Censored and AxisNote unchanged.
            Case Else
                Select Case PanelObjects(4).V(0)
                    Case 0
                        PrimaryCurve.Timeout = 1
                        PrimaryCurve.Censored = 1
                        AxisNote = StringTable.ReadString(1191993)
                    Case 1
                        PrimaryCurve.Timeout = 2
                        PrimaryCurve.Censored = 1
                        AxisNote = StringTable.ReadString(1192054)
                    Case 2
                        PrimaryCurve.Timeout = 1
                        PrimaryCurve.Censored = 0
                        AxisNote = StringTable.ReadString(1192145)
                    Case 3
                        PrimaryCurve.Timeout = 2
                        PrimaryCurve.Censored = 0
                        AxisNote = StringTable.ReadString(1192180)
                End Select
        End Select


        PrimaryCurve.Depth = SpecialFunctions.ToDouble2(PanelObjects(125).V(0))
        PrimaryCurve.Trials = SpecialFunctions.ToDouble2(PanelObjects(7).V(0))

        Call SpecialFunctions.ReadValue(PanelObjects(169).V(0), PrimaryCurve.Statistic, PlotOptionFive)
        Call SpecialFunctions.ReadValue(PanelObjects(19).V(0), PrimaryCurve.Deviance, PlotOptionFive)
        ' The value is read as a percentage and turned into a tail fraction, so 95 becomes 1 -
        ' 0.95 = 0.05.
        PrimaryCurve.Deviance = 1 - (PrimaryCurve.Deviance / 100)
        ' With a Deviance of 0.05, the quantile is taken at 0.025 and its absolute value is kept.
        PrimaryCurve.Slope = Math.Abs(DistributionFunctions.NormalQuantile(PrimaryCurve.Deviance / 2))
        ' This undoes the fraction for display, so 100 * (1 - 0.05) = 95 is formatted.
        PrimaryCurve.Summary = Format(100 * (1 - PrimaryCurve.Deviance), StringTable.ReadString(921568))
        ' A slot 11 value of 1 maps to 0, and any other value maps to 2; the result is the second
        ' argument to every BuildDigitPattern call below.
        FactorLevelCount = CInt(PanelObjects(11).V(0))
        If FactorLevelCount = 1 Then
            FactorLevelCount = 0
        Else
            FactorLevelCount = 2
        End If

        InputPath = ListSamples.BuildDigitPattern(PanelObjects(27).V(0), FactorLevelCount)
        XAxisLabel = ListSamples.BuildDigitPattern(PanelObjects(28).V(0), FactorLevelCount)
        ReportName = ListSamples.BuildDigitPattern(PanelObjects(29).V(0), FactorLevelCount)
        NoteText = ListSamples.BuildDigitPattern(PanelObjects(30).V(0), FactorLevelCount)
        ChartTitle = ListSamples.BuildDigitPattern(PanelObjects(31).V(0), FactorLevelCount)
        OutputPath = ListSamples.BuildDigitPattern(PanelObjects(32).V(0), FactorLevelCount)
        YAxisLabel = ListSamples.BuildDigitPattern(PanelObjects(44).V(0), FactorLevelCount)

        ' AxisGridCount and AxisTickCount are filled here and then passed to every
        ' GetVarDisplayName and FormatValue call.
        Call ListSamples.LoadDefaultSizes(AxisGridCount, AxisTickCount)

        'Add the Design Matrix (Group Matrix) to the Model
        ScaleTwo = CInt(SpecialFunctions.ToDouble2(PanelObjects(7).V(0)))
        ' The group design factors go into FactorKindsThird, and their count is stored in
        ' PrimaryCurve.Version.
        Call ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, PrimaryCurve.Version, FactorKindsThird)

        'Add the Covariates to the Model
        PageHeight = CInt(PanelObjects(189).V(0))
        PageWidth = CInt(PanelObjects(190).V(0))
        ' The covariates go into FactorKinds, and their count is stored in PrimaryCurve.Retries.
        Call ModelBuilder2.ParseFactors(PanelObjects(21).V(0), PageHeight, PageWidth, PrimaryCurve.Retries, FactorKinds, False, "")
        ' Without at least one group factor or covariate there is nothing to fit, so the run
        ' stops.
        PrimaryCurve.Model.NumXVars = PrimaryCurve.Version + PrimaryCurve.Retries
        If PrimaryCurve.Model.NumXVars < 1 Then
            PrimaryCurve.Remark = StringTable.ReadString(857393)
            GoTo Exit7
        End If

        'Add the Offset Variable
        Dim _OffCont As String = Trim(PanelObjects(62).V(0))
        ' PageHeight is zeroed so the second ParseFactors call does not reuse the covariate value.
        PageHeight = 0
        Dim _ModelSt As String = PanelObjects(1).V(0)
        ' The offset text is wrapped in two string-table pieces and appended only when it is
        ' non-blank.
        If Len(_OffCont) > 0 Then _ModelSt += StringTable.ReadString(37525) + _OffCont + StringTable.ReadString(37224)
        ' Every occurrence of the first piece is swapped for another token before parsing.
        If _ModelSt.Contains(StringTable.ReadString(37525)) Then _ModelSt = Replace(_ModelSt, StringTable.ReadString(37525), StringTable.ReadString(1192245))
        ' ParseFactors must return exactly one variable in FactorKindsFourth; a count of zero or
        ' more than one aborts.
        Call ModelBuilder2.ParseFactors(_ModelSt, PageHeight, 0, RulerIndex, FactorKindsFourth, False, "")
        If RulerIndex <> 1 Then
            PrimaryCurve.Remark = StringTable.ReadString(1192250)
            GoTo Exit7
        End If

        'Add the Specification Variable Here
        Call ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, PrimaryCurve.Code, SecondaryFactorKinds)
        If PrimaryCurve.Code > 0 Then
            PrimaryCurve.Code = 1
            CurrentFile = ProcDataHelpers.GetVarDisplayName(SecondaryFactorKinds(1), AxisGridCount, 0)
        End If

        'Add the Observation Number Specification Here
        Call ProcDataHelpers.InitializeFactors(PanelObjects(6).V(0), 0, 0, PrimaryCurve.Stride, FactorKindsAlt)
        ' Stride is clamped to 0 or 1 in the same way as Code.
        If PrimaryCurve.Stride > 0 Then
            PrimaryCurve.Stride = 1
        End If

        ' Mode is the total variable count. For example, Version 3, Retries 2, Code 1 and Stride 1
        ' give Mode 8, Pages 6, Observations 7 and Stop 8.
        PrimaryCurve.Mode = PrimaryCurve.Version + PrimaryCurve.Retries + 1 + PrimaryCurve.Code + PrimaryCurve.Stride
        ' Pages is the index of the offset variable in Model.Vars, directly after the group
        ' factors and covariates.
        PrimaryCurve.Pages = PrimaryCurve.Version + PrimaryCurve.Retries + 1
        If PrimaryCurve.Stride > 0 Then
            ' Stop points at the observation-number variable, which is always last; it is 0 when
            ' there is none, and that value later blocks the second BuildTableFormat run.
            PrimaryCurve.Stop = PrimaryCurve.Mode
        Else
            PrimaryCurve.Stop = 0
        End If
        PrimaryCurve.Observations = PrimaryCurve.Version + PrimaryCurve.Retries + 1 + PrimaryCurve.Code

        'Add All Constants, Offset, Specification and OBSNO Variables to the model here
        ReDim PrimaryCurve.Model.Vars(PrimaryCurve.Mode)
        ' GridRowSeven is the running fill index, so entry 0 of Vars is left untouched by this
        ' fill.
        GridRowSeven = 0
        'Add the Group Dummy (Design) and the Covariates to the Model
        For PlotOptionOne = 1 To PrimaryCurve.Version
            GridRowSeven += 1
            PrimaryCurve.Model.Vars(GridRowSeven) = CType(FactorKindsThird(PlotOptionOne).Clone(), Factors.FactorType)
            ' Fixed tags each role: 1 for group factors, 2 for covariates, 3 for the offset, and 4
            ' for both the specification and the observation-number variables.
            PrimaryCurve.Model.Vars(GridRowSeven).Fixed = 1
        Next PlotOptionOne
        For PlotOptionOne = 1 To PrimaryCurve.Retries
            GridRowSeven += 1
            PrimaryCurve.Model.Vars(GridRowSeven) = CType(FactorKinds(PlotOptionOne).Clone(), Factors.FactorType)
            PrimaryCurve.Model.Vars(GridRowSeven).Fixed = 2
        Next PlotOptionOne
        'Add the Offset Variable
        GridRowSeven += 1
        PrimaryCurve.Model.Vars(GridRowSeven) = CType(FactorKindsFourth(1).Clone(), Factors.FactorType)
        PrimaryCurve.Model.Vars(GridRowSeven).Fixed = 3
        'Add the Spec Variable
        If PrimaryCurve.Code > 0 Then
            GridRowSeven += 1
            PrimaryCurve.Model.Vars(GridRowSeven) = CType(SecondaryFactorKinds(1).Clone(), Factors.FactorType)
            PrimaryCurve.Model.Vars(GridRowSeven).Fixed = 4
        End If
        'Add the Observation Number Specification Here
        If PrimaryCurve.Stride > 0 Then
            GridRowSeven += 1
            PrimaryCurve.Model.Vars(GridRowSeven) = CType(FactorKindsAlt(1).Clone(), Factors.FactorType)
            PrimaryCurve.Model.Vars(GridRowSeven).Fixed = 4
        End If

        ' RulerCount counts the regressors plus one.
        RulerCount = PrimaryCurve.Model.NumXVars + 1

        'Check to ensure that the offset variable is not entered as a regular effect
        GridRowNine = 0
        ' The offset's VarNo is compared with every group factor and covariate, and any match
        ' aborts the run.
        For GridRowSeven = 1 To PrimaryCurve.Model.NumXVars
            If FactorKindsFourth(1).Var.VarNo = PrimaryCurve.Model.Vars(GridRowSeven).Var.VarNo Then
                GridRowNine = 1
            End If
        Next GridRowSeven
        If GridRowNine = 1 Then
            PrimaryCurve.Remark = StringTable.ReadString(1192331)
            GoTo Exit7
        End If

        ' VLab shares the 0..Mode range of Vars, and entry 0 gets a fixed label.
        ReDim PrimaryCurve.Model.VLab(PrimaryCurve.Mode)

        PrimaryCurve.Model.VLab(0) = StringTable.ReadString(341265)
        ' The offset and every covariate are reset before the labelling loop below reads their
        ' display names.
        Call ProcDataHelpers.ResetVariable(PrimaryCurve.Model.Vars(PrimaryCurve.Pages))

        For PlotOptionOne = 1 To PrimaryCurve.Retries
            Call ProcDataHelpers.ResetVariable(PrimaryCurve.Model.Vars(PrimaryCurve.Version + PlotOptionOne))
        Next PlotOptionOne

        ' ValueKinds keeps a typed copy of each variable's Var. ScaleOne ends as the largest VarNo
        ' among all Mode variables.
        ReDim ValueKinds(PrimaryCurve.Mode)
        ScaleOne = 0
        For PlotOptionOne = 1 To PrimaryCurve.Mode
            PrimaryCurve.Model.VLab(PlotOptionOne) = ProcDataHelpers.GetVarDisplayName(PrimaryCurve.Model.Vars(PlotOptionOne), AxisGridCount, 0)
            ValueKinds(PlotOptionOne) = CType(PrimaryCurve.Model.Vars(PlotOptionOne).Var.Clone(), Values.ValueType)
            ' The offset and the covariates, those with indices greater than Version and up to
            ' NumXVars, are marked TextOrNumeric.
            If PlotOptionOne = PrimaryCurve.Pages Then ValueKinds(PlotOptionOne).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            If PlotOptionOne > PrimaryCurve.Version And PlotOptionOne <= PrimaryCurve.Model.NumXVars Then ValueKinds(PlotOptionOne).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            If ScaleOne < PrimaryCurve.Model.Vars(PlotOptionOne).Var.VarNo Then
                ScaleOne = PrimaryCurve.Model.Vars(PlotOptionOne).Var.VarNo
            End If
        Next PlotOptionOne

        'Find the Maximum Order
        Select Case PanelObjects(22).V(0)
            ' Slot values map as 0→1, 1→2, 2→3, 3→4, 4→0 and 5→5; a value outside 0 to 5 leaves
            ' MaxOrder as it was.
            Case 0 : PrimaryCurve.Model.MaxOrder = 1
            Case 1 : PrimaryCurve.Model.MaxOrder = 2
            Case 2 : PrimaryCurve.Model.MaxOrder = 3
            Case 3 : PrimaryCurve.Model.MaxOrder = 4
            Case 4 : PrimaryCurve.Model.MaxOrder = 0
            Case 5 : PrimaryCurve.Model.MaxOrder = 5
        End Select
        ' Orders 0 to 4 build the in-model string automatically. Any other order takes the slot 23
        ' text as the formula, and MaxOrder is then replaced by the slot 24 value.
        Select Case PrimaryCurve.Model.MaxOrder
            Case 0 To 4
                Call SolverRoutines.BuildInModelPlain(PrimaryCurve.Model)
            Case Else
                PrimaryCurve.Model.InModel = PanelObjects(23).V(0)
                PrimaryCurve.Model.MaxOrder = CInt(SpecialFunctions.ToDouble2(PanelObjects(24).V(0)))
        End Select

        'Process the In Model String
        PrimaryCurve.Model.InModel = UCase(PrimaryCurve.Model.InModel)
        ' The formula is uppercased first, and then two different tokens are both rewritten to the
        ' same replacement before parsing.
        PrimaryCurve.Model.InModel = ListSamples.ReplaceUntilStable(PrimaryCurve.Model.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
        PrimaryCurve.Model.InModel = ListSamples.ReplaceUntilStable(PrimaryCurve.Model.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))
        ' ParseModelFormula reports problems in FormError rather than by raising, so the string is
        ' checked here.
        Call ModelFitting.ParseModelFormula(PrimaryCurve.Model)

        If Len(PrimaryCurve.Model.FormError) > 0 Then
            PrimaryCurve.Remark = PrimaryCurve.Model.FormError
            GoTo Exit7
        End If

        ValueKindCount = CInt(PanelObjects(12).V(0))
        SectionRowCount = CInt(PanelObjects(20).V(0))

        ' Upper is 1 when any of slots 5, 128, 138 or 139 is set; these same slots later gate
        ' RunAllSteps and the three group writers.
        If PanelObjects(5).V(0) = 1 Or PanelObjects(128).V(0) = 1 Or PanelObjects(138).V(0) = 1 Or PanelObjects(139).V(0) = 1 Then PrimaryCurve.Upper = 1 Else PrimaryCurve.Upper = 0
        ' These six counters start at zero, and each pairs with one OptionLabels array. The
        ' closing block emits a SyncState section only for the counters the writers leave above
        ' zero.
        MaxSampleSize = 0
        SampleStep = 0
        PanelRowCount = 0
        PanelColumnCount = 0
        PanelIndex = 0
        SectionIndex = 0
        If PanelObjects(43).V(0) = 1 Then PrimaryCurve.Slot = 1 Else PrimaryCurve.Slot = 0
        PrimaryCurve.Rounds = 0
        Call AutoReportModule.ResetDocumentState(HeKindSetting)
        ' TableColumnCount is 1 when either the unconditional table in slot 38 or the plot in slot
        ' 168 is requested.
        If PanelObjects(38).V(0) = 0 And PanelObjects(168).V(0) = 0 Then TableColumnCount = 0 Else TableColumnCount = 1
        ' The order matters: output is initialised, the dataset is built and then the search runs,
        ' and Remark is checked after each of the last two.
        InitializeOutput()
        BuildDataset()
        If Len(PrimaryCurve.Remark) > 0 Then GoTo Exit7
        RunSearch()
        If Len(PrimaryCurve.Remark) > 0 Then GoTo Exit7
        ' LabelList has one entry per category of Cat(0), each formatted in the offset variable's
        ' display style.
        ReDim LabelList(PrimaryCurve.Model.Cat(0).NumC)

        For PlotOptionOne = 1 To PrimaryCurve.Model.Cat(0).NumC
            LabelList(PlotOptionOne) = ProcDataHelpers.FormatValue(PrimaryCurve.Model.Cat(0).C(PlotOptionOne), FactorKindsFourth(1), AxisTickCount, 0, "", SelectedItem)
        Next PlotOptionOne

        HeKindSetting.Ptt.Title = StringTable.ReadString(880234)
        HeKindSetting.Ptt.Line1a = StringTable.ReadString(715894)
        HeKindSetting.Ptt.Line1b = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)
        HeKindSetting.Ptt.Line2a = StringTable.ReadString(80995)
        HeKindSetting.Ptt.Line2b = ProcDataHelpers.FormatValue(PrimaryCurve.Model.Vars(PrimaryCurve.Pages).Ref, PrimaryCurve.Model.Vars(PrimaryCurve.Pages), AxisTickCount, 0, "", SelectedItem)
        'Add Specification Variable in Title
        If PrimaryCurve.Code > 0 Then
            HeKindSetting.Ptt.Line3a = StringTable.ReadString(950651)
            HeKindSetting.Ptt.Line3b = CurrentFile
        End If
        'Add Observation Number Specification Variable in Title
        If PrimaryCurve.Stride > 0 Then
            HeKindSetting.Ptt.Line4a = StringTable.ReadString(1192479)
            HeKindSetting.Ptt.Line4b = ProcDataHelpers.GetVarDisplayName(FactorKindsAlt(1), AxisGridCount, 0)
        End If

        Call StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(1108876))

        If PanelObjects(36).V(0) = 1 Then
            WriteSummaryReport()
        End If

        If PanelObjects(37).V(0) = 1 Then
            WriteStudyTable()
        End If

        ' Conditional effects and power only run when Timeout is non-zero, that is, when slot 8
        ' was not 0.
        If PanelObjects(12).V(0) = 1 And PrimaryCurve.Timeout <> 0 Then
            WriteConditionalEffects()
        End If
        If PanelObjects(127).V(0) = 1 And PrimaryCurve.Timeout <> 0 Then
            WriteConditionalPower()
        End If

        ' WriteReport may run up to three times, and each run sees a different Revision.
        If PanelObjects(33).V(0) = 1 Then
            PrimaryCurve.Revision = 1
            WriteReport()
        End If

        If PanelObjects(34).V(0) = 1 Then
            PrimaryCurve.Revision = 2
            WriteReport()
        End If

        If PanelObjects(35).V(0) = 1 Then
            PrimaryCurve.Revision = 3
            WriteReport()
        End If

        If PanelObjects(187).V(0) = 1 Then
            WriteSummarySection()
        End If

        If PanelObjects(188).V(0) = 1 Then
            WriteDetailSection()
        End If

        ' The unconditional outputs are the counterpart of the conditional ones above and are
        ' written only when Timeout is 0.
        If PrimaryCurve.Timeout = 0 Then
            If PanelObjects(38).V(0) = 1 Then WriteUnconditionalTable()
            If PanelObjects(168).V(0) = 1 Then WriteUnconditionalPlot()
        End If

        If PanelObjects(20).V(0) = 1 Then
            PrimaryCurve.Revision = 1
            BuildTableFormat()
        End If

        ' The second table format needs an observation-number variable, which is signalled by Stop
        ' being greater than 0.
        If PanelObjects(166).V(0) = 1 And PrimaryCurve.Stop > 0 Then
            PrimaryCurve.Revision = 2
            BuildTableFormat()
        End If

        If PanelObjects(5).V(0) = 1 Then RunAllSteps()

        WriteDiagnostics()

        ' GridRowSix is set back to 1 before each group of observation diagnostics.
        GridRowSix = 1
        ' Values 1 to 3 select a single revision, and 4 runs revisions 2 and 3 one after the
        ' other; the two Select blocks below follow the same pattern with 4/5/6 and 14/15/16.
        Select Case PanelObjects(13).V(0)
            Case 1
                PrimaryCurve.Revision = 1
                WriteObservationDiagnostics()
            Case 2
                PrimaryCurve.Revision = 2
                WriteObservationDiagnostics()
            Case 3
                PrimaryCurve.Revision = 3
                WriteObservationDiagnostics()
            Case 4
                PrimaryCurve.Revision = 2
                WriteObservationDiagnostics()
                PrimaryCurve.Revision = 3
                WriteObservationDiagnostics()
        End Select

        Select Case PanelObjects(39).V(0)
            Case 1
                PrimaryCurve.Revision = 4
                ProcessBlocks()
            Case 2
                PrimaryCurve.Revision = 5
                ProcessBlocks()
            Case 3
                PrimaryCurve.Revision = 6
                ProcessBlocks()
            Case 4
                PrimaryCurve.Revision = 5
                ProcessBlocks()
                PrimaryCurve.Revision = 6
                ProcessBlocks()
        End Select

        Select Case PanelObjects(167).V(0)
            Case 1
                PrimaryCurve.Revision = 14
                ProcessBlocks()
            Case 2
                PrimaryCurve.Revision = 15
                ProcessBlocks()
            Case 3
                PrimaryCurve.Revision = 16
                ProcessBlocks()
            Case 4
                PrimaryCurve.Revision = 15
                ProcessBlocks()
                PrimaryCurve.Revision = 16
                ProcessBlocks()
        End Select

        GridRowSix = 1
        If PanelObjects(42).V(0) = 1 Then
            PrimaryCurve.Revision = 7
            WriteObservationDiagnostics()
        End If

        If PanelObjects(43).V(0) = 1 Then
            PrimaryCurve.Revision = 8
            Call ProcessActiveBlocks()
        End If

        If PanelObjects(45).V(0) = 1 Then
            PrimaryCurve.Revision = 9
            ProcessExcludingIndex()
        End If

        If PanelObjects(46).V(0) = 1 Then
            PrimaryCurve.Revision = 10
            ProcessExcludingIndex()
        End If

        If PanelObjects(50).V(0) = 1 Then

            ' Each active term of _subModel gets a table, except term 1 when the model has an
            ' intercept.
            For PlotOptionTwo = 1 To _subModel.NumActiveXs

                PrimaryCurve.Survivors = _subModel.IXD(PlotOptionTwo)
                If PrimaryCurve.Model.Intercept = 1 And PrimaryCurve.Survivors = 1 Then
                Else
                    ' Cancellation is polled before each table.
                    Call ChartHelpers.PollForCancel()
                    ' MaxSampleSize and OptionLabelsOne are the same pair that SyncState uses at
                    ' the end for this table set.
                    WriteComparisonTable(PrimaryCurve.Survivors, 3, 104, 105, 9, MaxSampleSize, OptionLabelsOne)
                End If

            Next PlotOptionTwo

        End If

        If PanelObjects(47).V(0) = 1 Then
            StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(1192518))
            PrimaryCurve.Revision = 0
            For PlotOptionTwo = 1 To _subModel.NumActiveXs
                PrimaryCurve.Survivors = _subModel.IXD(PlotOptionTwo)
                If PrimaryCurve.Model.Intercept = 1 And PrimaryCurve.Survivors = 1 Then
                Else
                    Call ChartHelpers.PollForCancel()
                    ' The three tables below use the same skip rule, each with its own counter and
                    ' label array.
                    WriteComparisonTable(PrimaryCurve.Survivors, 0, 108, 109, 9, SampleStep, OptionLabelsTwo)
                End If
            Next PlotOptionTwo
        End If

        If PanelObjects(51).V(0) = 1 Then
            StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(1192571))
            PrimaryCurve.Revision = 1
            For PlotOptionTwo = 1 To _subModel.NumActiveXs
                PrimaryCurve.Survivors = _subModel.IXD(PlotOptionTwo)
                If PrimaryCurve.Model.Intercept = 1 And PrimaryCurve.Survivors = 1 Then
                Else
                    Call ChartHelpers.PollForCancel()
                    WriteComparisonTable(PrimaryCurve.Survivors, 1, 108, 109, 9, PanelRowCount, OptionLabelsThree)
                End If
            Next PlotOptionTwo
        End If

        If PanelObjects(52).V(0) = 1 Then
            PrimaryCurve.Revision = 2
            StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(1192642))
            For PlotOptionTwo = 1 To _subModel.NumActiveXs
                PrimaryCurve.Survivors = _subModel.IXD(PlotOptionTwo)
                If PrimaryCurve.Model.Intercept = 1 And PrimaryCurve.Survivors = 1 Then
                Else
                    Call ChartHelpers.PollForCancel()
                    WriteComparisonTable(PrimaryCurve.Survivors, 2, 108, 109, 9, PanelColumnCount, OptionLabelsFour)
                End If
            Next PlotOptionTwo
        End If

        If PanelObjects(128).V(0) = 1 Then
            ' Group locations and proportionate differences share PanelIndex and OptionLabelsFive,
            ' so they feed a single SyncState section.
            WriteGroupLocations(PanelIndex, OptionLabelsFive)
        End If

        If PanelObjects(138).V(0) = 1 Then
            WriteProportionateDifferences(PanelIndex, OptionLabelsFive)
        End If

        If PanelObjects(139).V(0) = 1 Then
            WriteGroupDifferences(SectionIndex, OptionLabelsSix)
        End If

        ' FirstSectionTitle is set to 1 again before each SyncState call.
        If MaxSampleSize > 0 Then
            HeKindSetting.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(MaxSampleSize, StringTable.ReadString(657598), 19, 19, 3, OptionLabelsOne, LegendColumns, HeaderLabels, RulerKinds, SectionLists, HeKindSetting)
        End If
        If SampleStep > 0 Then
            HeKindSetting.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(SampleStep, StringTable.ReadString(1192711), 19, 19, 3, OptionLabelsTwo, LegendColumns, HeaderLabels, RulerKinds, SectionLists, HeKindSetting)
        End If
        If PanelRowCount > 0 Then
            HeKindSetting.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(PanelRowCount, StringTable.ReadString(1192766), 19, 19, 3, OptionLabelsThree, LegendColumns, HeaderLabels, RulerKinds, SectionLists, HeKindSetting)
        End If
        If PanelColumnCount > 0 Then
            HeKindSetting.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(PanelColumnCount, StringTable.ReadString(1192825), 19, 19, 3, OptionLabelsFour, LegendColumns, HeaderLabels, RulerKinds, SectionLists, HeKindSetting)
        End If
        If PanelIndex > 0 Then
            HeKindSetting.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(PanelIndex, StringTable.ReadString(1192882), 19, 19, 3, OptionLabelsFive, LegendColumns, HeaderLabels, RulerKinds, SectionLists, HeKindSetting)
        End If
        If SectionIndex > 0 Then
            HeKindSetting.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(SectionIndex, StringTable.ReadString(775964), 19, 19, 3, OptionLabelsSix, LegendColumns, HeaderLabels, RulerKinds, SectionLists, HeKindSetting)
        End If
        ' The header and the settings report are written last, after all sections and counters are
        ' final.
        Call ProcDataHelpers.WriteReportHeader(OwnerPanel, HeKindSetting, "")
        OwnerPanel.BuildProcSettingsReport(1, HeKindSetting)

ExitSub:
        ' This point is reached on normal completion and, through Resume, after a runtime error;
        ' the Exit7 path does not pass here.
        Call AutoReportModule.RestoreOutputView(True)

        Cursor.Current = Cursors.Default

        ' Exit Sub keeps normal flow from falling into the handlers below.
        Exit Sub
ErrorHandler:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resume clears the error state and continues at ExitSub so the output view is restored.
        Resume ExitSub
' Exit7 is reached only by GoTo after Remark is set; it shows that message and falls through to
' the end of the method.
Exit7:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(PrimaryCurve.Remark)
    End Sub

End Class
End Namespace
