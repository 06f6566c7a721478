' Reads a regression model's settings from the panel array and builds one parameter entry per
' factor of each model row. It then loads the filtered worksheet rows into a regressor-by-row
' matrix, runs the constrained fit and, for non-zero criteria, the search. From the fit it
' computes summary statistics and group labels, then writes the report sections and three charts.
' The steps share class fields (Panels, Data, Matrix, Observed, Expected, Coefficients and the
' label arrays), so each later step depends on arrays sized by earlier ones. Validation failures
' jump to L4, runtime errors go to L3, and both finish at L1.
Namespace Reporting
    Partial Friend NotInheritable Class ChartReport

#Region " Run Module "

        ''' <summary>
        ''' PtrList must hold entries up to at least index 412, because fixed slots up to that index
        ''' are read. It is kept in Panels so every later step reads settings from it.
        ''' </summary>
        Friend Sub LoadModelData(ByRef RowNumber As Integer, ByRef PtrList() As Reporting2.PanelObjType, ByRef PF As ZENDEZO.PanelFrm)

            Panels = PtrList
            OwnerPanel = PF

            AutoReportModule.InitRuler(ChartSettingsState.TitleRuler)
            PlotRenderer.InitializeSymbols(ScatterInput)
            PlotRenderer.CreateScatterPlotGroups(0, ScatterPlots)

            ' Arrays start small here. ValueEntries is sized again once the regressor count is
            ' known, and Coefficients gets four series, indices 0 to 3, which are filled after the
            ' fit.
            ReDim Cells(GlobalSettings.FirstRowIndex)
            ReDim ValueEntries(GlobalSettings.FirstRowIndex)
            ReDim Coefficients(3)
            ReDim AxisTitles(1)
            ReDim Sections(1)
            ReDim Rulers(10)
            Cursor.Current = Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0
            Data.Epsilon = 1.192093E-07
            ' MaxGroups 14 gives 15 groups, indexed 0 to 14. Every per-group array below is sized
            ' to it.
            Data.MaxGroups = 14
            Data.NumTypes = 4
            ' From here on, any runtime error, such as a failed CInt or CDbl on a panel value,
            ' goes to L3. L3 shows a generic error and then resumes at L1.
            On Error GoTo L3

            StringTables2.LoadStringTable(RowNumber, RowNames)

            ReDim Data.Letters(Data.MaxGroups)
            For LoopIndex = 0 To Data.MaxGroups
                ' Group letters come from panel slots 386 to 400. The same slots are read again
                ' when each parameter is named, indexed by its group.
                Data.Letters(LoopIndex) = CStr(Panels(386 + LoopIndex).V(0))
            Next
            ValuePrecision = CInt(Panels(353).V(0))
            ' A panel value of 1 means zero decimal places, and any other value means two. That
            ' precision feeds both digit patterns built below.
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If

            Data.DefaultSpec0 = CStr(Panels(366).V(0))
            Data.DefaultSpec1 = CStr(Panels(367).V(0))
            Data.DefaultSpec2 = CStr(Panels(368).V(0))
            LastIndex = SpecParser.ParseSingleIndex(1, Panels(1).V(0))
            ' LastIndex is parsed from the response expression in panel 1. The label made here
            ' later becomes the second title line.
            TargetName = ProcDataHelpers.FormatValueLabel(GlobalSettings.PrimaryFontInfo, 0, 0, LastIndex)
            PercentFormat = ListSamples.BuildDigitPattern(Panels(352).V(0), ValuePrecision)
            NumberFormat = ListSamples.BuildDigitPattern(Panels(354).V(0), ValuePrecision)
            ErrorLimit = CDbl(Panels(351).V(0))
            Data.CriterionFraction = SpecialFunctions.ToDouble2(Panels(412).V(0)) / 100.0

            Data.CriterionType = CInt(Panels(409).V(0))
            ' Criterion types 0 to 7 each set a name and an abbreviation. Types 4 and 7 put the
            ' percentage in front of the name, so a CriterionFraction of 0.25 writes "25" before
            ' the text. Any other value leaves both fields as they were.
            Select Case Data.CriterionType
                Case 0
                    Data.CriterionName = StringTable.ReadString(1143043)
                    Data.CriterionAbbrev = StringTable.ReadString(571003)
                Case 1
                    Data.CriterionName = StringTable.ReadString(1143084)
                    Data.CriterionAbbrev = StringTable.ReadString(1143131)
                Case 2
                    Data.CriterionName = StringTable.ReadString(1143140)
                    Data.CriterionAbbrev = StringTable.ReadString(1143187)
                Case 3
                    Data.CriterionName = StringTable.ReadString(1143200)
                    Data.CriterionAbbrev = StringTable.ReadString(1143245)
                Case 4
                    Data.CriterionName = CStr(Data.CriterionFraction * 100.0) & StringTable.ReadString(1143258)
                    Data.CriterionAbbrev = StringTable.ReadString(1143317)
                Case 5
                    Data.CriterionName = StringTable.ReadString(1143326)
                    Data.CriterionAbbrev = StringTable.ReadString(1143357)
                Case 6
                    Data.CriterionName = StringTable.ReadString(1143364)
                    Data.CriterionAbbrev = StringTable.ReadString(1143393)
                Case 7
                    Data.CriterionName = CStr(Data.CriterionFraction * 100.0) & StringTable.ReadString(1143400)
                    Data.CriterionAbbrev = StringTable.ReadString(1143443)
            End Select

            TextBuilder.ParseOption(Panels(381).V(0), ExportFlag)

            Select Case Data.CriterionType
                ' Types 1 to 4 read their value from panel 410. Every other type, including 0 and
                ' values above 7, uses panel 411.
                Case 1 To 4
                    Data.CriterionValue = SpecialFunctions.ToDouble2(Panels(410).V(0))
                Case Else
                    Data.CriterionValue = SpecialFunctions.ToDouble2(Panels(411).V(0))
            End Select

            Data.NumBins = CInt(SpecialFunctions.ToDouble2(Panels(403).V(0)))
            Data.OtherInc = SpecialFunctions.ToDouble2(Panels(405).V(0))
            Data.NumOtherSteps = CInt(SpecialFunctions.ToDouble2(Panels(404).V(0)))
            Data.EndOtherInc = SpecialFunctions.ToDouble2(Panels(407).V(0))
            Data.SharedAlleleInc = SpecialFunctions.ToDouble2(Panels(406).V(0))

            Data.MaxBeta = SpecialFunctions.ToDouble2(Panels(346).V(0))
            Data.MinBeta = SpecialFunctions.ToDouble2(Panels(347).V(0))
            Data.DispersionFromOne = SpecialFunctions.ToDouble2(Panels(348).V(0))
            Data.StartHold = SpecialFunctions.ToDouble2(Panels(349).V(0))

            ' MaxBeta, DispersionFromOne and MinBeta must each lie between 1e-9 and 1000, and
            ' StartHold between 0 and 100, bounds included. The first check that fails sets its
            ' message and ends the run at L4.
            If Data.MaxBeta < 1.0E-9 Or Data.MaxBeta > 1000.0 Then
                ErrorMessage = GlobalSettings.UpdateMessages(578)
                GoTo L4
            End If
            If Data.DispersionFromOne < 1.0E-9 Or Data.DispersionFromOne > 1000.0 Then
                ErrorMessage = GlobalSettings.UpdateMessages(579)
                GoTo L4
            End If
            If Data.MinBeta < 1.0E-9 Or Data.MinBeta > 1000.0 Then
                ErrorMessage = GlobalSettings.UpdateMessages(580)
                GoTo L4
            End If
            If Data.StartHold < 0.0 Or Data.StartHold > 100.0 Then
                ErrorMessage = GlobalSettings.UpdateMessages(581)
                GoTo L4
            End If

            Data.MaxIterations = CInt(SpecialFunctions.ToDouble2(Panels(350).V(0)))
            Data.SearchOption = CInt(SpecialFunctions.ToDouble2(Panels(369).V(0)))

            ShowSummary = CInt(Panels(361).V(0))
            AllowEdit = CInt(Panels(355).V(0))
            Data.NewHF = CInt(Panels(356).V(0))
            ShowLegend = CInt(Panels(357).V(0))
            HasPrimaryData = CInt(Panels(358).V(0))
            HasSecondaryData = CInt(Panels(359).V(0))
            IncludeBase = CInt(Panels(362).V(0))
            IncludePrimary = CInt(Panels(364).V(0))
            IncludeSecondary = CInt(Panels(363).V(0))
            Tolerance = SpecialFunctions.ToDouble2(Panels(365).V(0))

            TotalCount = SpecParser.ParseSingleIndex(0, Panels(382).V(0))
            Level = SpecParser.ParseSingleIndex(0, Panels(383).V(0))
            Height = SpecParser.ParseSingleIndex(0, Panels(384).V(0))

            ' Width adds the three parsed indices together. It is passed to ReadSectionList at the
            ' end of the run.
            Width = TotalCount + Level + Height
            ' Rows is the capacity of BetaNames. Columns is increased before each write, so
            ' entries start at index 1.
            Rows = 30
            ReDim Data.BetaNames(Rows + 1)
            Columns = 0
            ' Each model row takes four consecutive panel slots. SampleCount-1 holds the group,
            ' SampleCount the expression, SampleCount+1 the type and SampleCount+2 the range spec.
            ' The loop visits 86 rows, at 3, 7 and so on up to 343, and skips rows with a blank
            ' expression.
            For SampleCount = 3 To 343 Step 4
                ModelName = Trim(CStr(Panels(SampleCount).V(0)))
                If Len(ModelName) > 0 Then
                    Offset = CInt(Panels(SampleCount - 1).V(0))
                    Depth = CInt(Panels(SampleCount + 1).V(0))
                    ' Type 1 expressions go through BuildFactors and all other types through
                    ' InitializeFactors. Both fill Factors(1 to Position).
                    If Depth = 1 Then
                        SpecParser.BuildFactors(Panels(SampleCount).V(0), 0, 0, Position, Factors)
                    Else
                        ProcDataHelpers.InitializeFactors(Panels(SampleCount).V(0), 0, 0, Position, Factors)
                    End If
                    FileName = Trim(CStr(Panels(SampleCount + 2).V(0)))
                    ' When the spec matches the keyword string, it is replaced by the default spec
                    ' for the row's type: 0 uses DefaultSpec0, 1 uses DefaultSpec1, and any other
                    ' type uses DefaultSpec2.
                    If UCase(FileName) = StringTable.ReadString(1143450) Then
                        Select Case Depth
                            Case 0
                                FileName = Data.DefaultSpec0
                            Case 1
                                FileName = Data.DefaultSpec1
                            Case Else
                                FileName = Data.DefaultSpec2
                        End Select
                    End If
                    ChartId = SeriesModule.NormalizeAndSplit(FileName, SeriesNames)

                    ' The spec must split into exactly three parts: lower bound, start value and
                    ' upper bound. Any other count sets ParameterCount to 15, which makes L4
                    ' report the offending spec.
                    If ChartId <> 3 Then
                        ParameterCount = 15
                        GoTo L4
                    End If
                    ' Two keyword strings map to -1e9 and 1e9. Any other text is parsed as a
                    ' number, and the same rule applies to the upper bound.
                    If SeriesNames(1) = StringTable.ReadString(951252) Then
                        MinScale = -1.0E+9
                    ElseIf SeriesNames(1) = StringTable.ReadString(2942) Then
                        MinScale = 1.0E+9
                    Else
                        MinScale = SpecialFunctions.ParseDouble(SeriesNames(1))
                    End If
                    If SeriesNames(3) = StringTable.ReadString(951252) Then
                        MaxScale = -1.0E+9
                    ElseIf SeriesNames(3) = StringTable.ReadString(2942) Then
                        MaxScale = 1.0E+9
                    Else
                        MaxScale = SpecialFunctions.ParseDouble(SeriesNames(3))
                    End If
                    DefaultScale = SpecialFunctions.ParseDouble(SeriesNames(2))
                    ' Bounds given in reverse order are swapped. A start value outside the range
                    ' becomes the midpoint, so bounds 2 and 10 with a start of 15 give 6.
                    If MinScale > MaxScale Then
                        SpecialFunctions.Swap(MaxScale, MinScale)
                    End If
                    If DefaultScale < MinScale Or DefaultScale > MaxScale Then
                        DefaultScale = (MaxScale + MinScale) / 2
                    End If

                    ' Capacity grows in steps of 20 until it covers the needed count. With Rows
                    ' 30, Columns 28 and Position 5, the need is 33, so Rows becomes 50. The extra
                    ' slot left by Rows + 1 later holds the response entry.
                    If Columns + Position > Rows Then
                        Do
                            Rows = Rows + 20
                        Loop While Rows <= Columns + Position
                        ReDim Preserve Data.BetaNames(Rows + 1)
                    End If
                    ' Each factor of the row becomes one parameter entry that shares the row's
                    ' group, type and bounds. Its Beta and StartValue both begin at the checked
                    ' start value.
                    For BetaIndex = 1 To Position
                        Columns = Columns + 1
                        With Data.BetaNames(Columns)
                            .Group = Offset
                            .Type = Depth
                            .BetaName = StringTable.ReadString(2942) & CStr(Columns)
                            .XVar = Factors(BetaIndex).Clone
                            .LowerBound = MinScale
                            .Beta = DefaultScale
                            .StartValue = DefaultScale
                            .UpperBound = MaxScale
                            ' The display name is the trimmed group letter, a separator and a
                            ' suffix chosen by type.
                            .Name = Trim(CStr(Panels(386 + .Group).V(0))) & StringTable.ReadString(50523)
                            Select Case .Type
                                Case 0
                                    .Name = .Name & StringTable.ReadString(834332)
                                Case 1
                                    .Name = .Name & StringTable.ReadString(1143467)
                                Case Else
                                    .Name = .Name & StringTable.ReadString(971145)
                            End Select
                            .FixedBound = 1.0
                        End With
                    Next
                End If
            Next
            ' Rows is set to the parameter count. NumRegressors rises by one when the response is
            ' appended.
            Rows = Columns
            Data.NumRegressors = Columns
            If Columns = 0 Then
                ErrorMessage = StringTable.ReadString(1143480)
                GoTo L4
            End If
            ' The response expression from panel 1 becomes the last entry, and only its XVar is
            ' set. Index NumRegressors is the response column in Matrix from here on.
            ProcDataHelpers.InitializeFactors(Panels(1).V(0), 0, 0, Position, Factors)
            Data.NumRegressors = Data.NumRegressors + 1
            Data.BetaNames(Data.NumRegressors).XVar = Factors(1).Clone

            ' NumSample becomes the largest last filled row across all regressor variables. This
            ' sets how many worksheet rows are scanned.
            ItemCount = ProcDataHelpers.GetNonEmptyRowCount()
            ReDim ValueEntries(Data.NumRegressors)
            Data.NumSample = 0
            For LoopIndex = 1 To Data.NumRegressors
                With Data.BetaNames(LoopIndex)
                    ValueEntries(LoopIndex).VarNo = .XVar.Var.VarNo
                    ' Type 1 entries are marked Fixed = 2, reset and read as text or numeric, so
                    ' their cells can be coded as levels later.
                    If .Type = 1 Then
                        .XVar.Fixed = 2
                        ProcDataHelpers.ResetVariable(.XVar)
                        ValueEntries(LoopIndex).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                    End If
                    ColumnIndex = ProcDataHelpers.FindLastFilledRow(.XVar.Var.VarNo, ItemCount)
                    If ColumnIndex > Data.NumSample Then
                        Data.NumSample = ColumnIndex
                    End If
                End With
            Next
            ChartHelpers.PollForCancel()

            ' There must be more candidate rows than regressors, response included, before loading
            ' starts. Otherwise the run stops.
            If Data.NumSample <= Data.NumRegressors Then
                ErrorMessage = StringTable.ReadString(1143543)
                GoTo L4
            End If
            ' Matrix is indexed by regressor and kept row. FullStr maps each kept row back to its
            ' worksheet row.
            ReDim Matrix(Data.NumRegressors, Data.NumSample)
            ReDim Expected(Data.NumSample)
            ReDim Observed(Data.NumSample)
            ReDim Data.FullStr(Data.NumSample)
            RowIndex = 0
            BaseLevel = 0.0

            For CurrentRow = 1 To Data.NumSample
                ' Cancellation is polled every 100 rows so long scans can be stopped.
                If CurrentRow Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' Rows hidden by the filter are skipped. When SeriesIndex is 0, the row is kept
                ' under its positive row number and the square of its response is added to
                ' BaseLevel. When SeriesIndex is 1 and the response is missing, the row is kept
                ' under its negative row number and nothing is added to BaseLevel. Other rows are
                ' dropped.
                If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                    ProcDataHelpers.LoadRowValuesOrBlank(CurrentRow, Data.NumRegressors, ValueEntries, Cells, SeriesIndex)
                    If SeriesIndex = 0 Then
                        RowIndex = RowIndex + 1
                        Data.FullStr(RowIndex) = CurrentRow

                        For LoopIndex = 1 To Data.NumRegressors
                            With Data.BetaNames(LoopIndex)
                                If .Type = 1 Then
                                    ' AddUniqueObject records the cell in the factor's level list
                                    ' C and returns its index in EndIndex. The matrix holds this
                                    ' index until it is translated after PrepareFactor.
                                    ModelFitting.AddUniqueObject(Cells(.XVar.Var.VarNo), .XVar.Var.DataType, .XVar.NumCs, .XVar.C, EndIndex)
                                    Matrix(LoopIndex, RowIndex) = EndIndex
                                Else
                                    Matrix(LoopIndex, RowIndex) = CDbl(Cells(.XVar.Var.VarNo))
                                End If
                            End With
                        Next
                        BaseLevel = BaseLevel + Matrix(Data.NumRegressors, RowIndex) * Matrix(Data.NumRegressors, RowIndex)
                    ElseIf SeriesIndex = 1 And ValueEntries(Data.NumRegressors).IsMissing Then
                        RowIndex = RowIndex + 1
                        Data.FullStr(RowIndex) = -CurrentRow

                        For LoopIndex = 1 To Data.NumRegressors
                            With Data.BetaNames(LoopIndex)
                                If .Type = 1 Then
                                    ModelFitting.AddUniqueObject(Cells(.XVar.Var.VarNo), .XVar.Var.DataType, .XVar.NumCs, .XVar.C, EndIndex)
                                    Matrix(LoopIndex, RowIndex) = EndIndex
                                Else
                                    Matrix(LoopIndex, RowIndex) = CDbl(Cells(.XVar.Var.VarNo))
                                End If
                            End With
                        Next
                    End If
                End If
            Next

            ChartHelpers.PollForCancel()

            ' After filtering, the kept rows must still outnumber the regressors. NumSample is
            ' then lowered to the kept count, so later loops cover only kept rows.
            If RowIndex <= Data.NumRegressors Then
                ErrorMessage = StringTable.ReadString(1143843)
                GoTo L4
            End If
            If RowIndex < Data.NumSample Then
                ReDim Preserve Matrix(Data.NumRegressors, Data.NumSample)
                ReDim Preserve Data.FullStr(Data.NumSample)
                Data.NumSample = RowIndex
            End If

            ' NumEstimate counts the fitted parameters. A type 1 factor adds 1 when its C_Type is
            ' 4 and NumCs - 1 otherwise, so four levels add 3. Any other entry adds 1 when it
            ' comes before the response entry.
            Data.NumEstimate = 0
            For LoopIndex = 1 To Data.NumRegressors
                With Data.BetaNames(LoopIndex)
                    If .Type = 1 Then
                        NonlinearSolver.PrepareFactor(.XVar)
                        If .XVar.C_Type = 4 Then
                            Data.NumEstimate = Data.NumEstimate + 1
                        Else
                            Data.NumEstimate = Data.NumEstimate + (.XVar.NumCs - 1)
                        End If
                    ElseIf LoopIndex < Data.NumRegressors Then
                        Data.NumEstimate = Data.NumEstimate + 1
                    End If
                End With
            Next

            ' Stored level indices are replaced by the factor's CIS value. This works only because
            ' PrepareFactor has already run on every type 1 entry.
            For LoopIndex = 1 To Data.NumRegressors
                With Data.BetaNames(LoopIndex)
                    If .Type = 1 Then
                        For StartIndex = 1 To Data.NumSample
                            Matrix(LoopIndex, StartIndex) = .XVar.CIS(CInt(Matrix(LoopIndex, StartIndex)))
                        Next
                    End If
                End With
            Next

            ' ExpandedBetas receives the fitted parameters in the same order as the counting loop.
            ' Each one is renamed with its running number and keeps VIndex pointing back to its
            ' source entry.
            ReDim Data.ExpandedBetas(Data.NumEstimate)
            Columns = 0
            For LoopIndex = 1 To Data.NumRegressors - 1
                If Data.BetaNames(LoopIndex).Type = 1 Then
                    ' A factor with C_Type 4 gives one entry keyed to RefIndex. Other factors give
                    ' one entry per level except RefIndex. The level value is added to the label:
                    ' numeric values follow a separator, and other values are wrapped between two
                    ' strings.
                    If Data.BetaNames(LoopIndex).XVar.C_Type = 4 Then
                        Columns = Columns + 1
                        With Data.ExpandedBetas(Columns)
                            Data.ExpandedBetas(Columns) = Data.BetaNames(LoopIndex).Clone
                            .Discrete = .XVar.RefIndex
                            .VIndex = LoopIndex
                            LabelSuffix = ProcDataHelpers.FormatValue(.XVar.C(.XVar.RefIndex), .XVar.Var.VarNo)
                            If IsNumeric(LabelSuffix) Then
                                .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(241810) & LabelSuffix
                            Else
                                .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(1144209) & LabelSuffix & StringTable.ReadString(388185)
                            End If
                            .BetaName = StringTable.ReadString(2942) & CStr(Columns)
                        End With
                    Else
                        For BetaIndex = 1 To Data.BetaNames(LoopIndex).XVar.NumCs
                            If BetaIndex <> Data.BetaNames(LoopIndex).XVar.RefIndex Then
                                Columns = Columns + 1
                                With Data.ExpandedBetas(Columns)
                                    Data.ExpandedBetas(Columns) = Data.BetaNames(LoopIndex).Clone
                                    .Discrete = BetaIndex
                                    .VIndex = LoopIndex
                                    LabelSuffix = ProcDataHelpers.FormatValue(.XVar.C(BetaIndex), .XVar.Var.VarNo)
                                    If IsNumeric(LabelSuffix) Then
                                        .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(241810) & LabelSuffix
                                    Else
                                        .XVar.VarNameLabel = .XVar.VarNameLabel & StringTable.ReadString(1144209) & LabelSuffix & StringTable.ReadString(388185)
                                    End If
                                    .BetaName = StringTable.ReadString(2942) & CStr(Columns)
                                End With
                            End If
                        Next
                    End If
                Else
                    Columns = Columns + 1
                    Data.ExpandedBetas(Columns) = Data.BetaNames(LoopIndex).Clone
                    With Data.ExpandedBetas(Columns)
                        .VIndex = LoopIndex
                        .BetaName = StringTable.ReadString(2942) & CStr(Columns)
                    End With
                End If
            Next

            ChartHelpers.PollForCancel()

            ' Document state is reset and the presets are loaded before the title lines are set,
            ' so the title text is not overwritten.
            AutoReportModule.ResetDocumentState(ChartSettingsState)
            InitializePresets()
            ChartSettingsState.Ptt.Title = StringTable.ReadString(1144214) & Data.CriterionName & StringTable.ReadString(37224)
            ChartSettingsState.Ptt.Line1a = StringTable.ReadString(838095)
            ChartSettingsState.Ptt.Line1b = TargetName
            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1

            ' Any text the fit leaves in Data.Notes is treated as a failure and shown through L4.
            NonlinearSolver.RunConstrainedFit(Data, OwnerPanel, Matrix, SecondaryValues, Labels, LabelPrefix)

            If Len(Data.Notes) > 0 Then ErrorMessage = Data.Notes : GoTo L4

            ' A non-zero criterion runs the search iterations. Type 0 takes the best value from
            ' SecondaryValues at BestIndex.
            If Data.CriterionType > 0 Then
                NonlinearSolver.RunSearchIterations(Data, OwnerPanel, Matrix, Iterations, Values)
            Else
                Data.BestValue = SecondaryValues(Data.BestIndex)
            End If

            ' EvaluateObjective fills Observed and Expected for each kept row.
            For CurrentRow = 1 To Data.NumSample
                If CurrentRow Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                NonlinearSolver.EvaluateObjective(1, CurrentRow, Data, Matrix, Observed(CurrentRow), Expected(CurrentRow))
            Next

            For LoopIndex = 0 To 3
                ReDim Coefficients(LoopIndex).Coefficients(Data.NumSample)
            Next
            StepCount = 0
            ' Rows where Expected or the response equals -1.7E+308 are skipped. The series are the
            ' response, the observed value, their ratio and the absolute percent deviation of that
            ' ratio from 1. A response of 4 with an observed value of 5 gives 1.25 and 25. A zero
            ' response gives a ratio of 0.
            For StartIndex = 1 To Data.NumSample
                If Expected(StartIndex) <> -1.7E+308 And Matrix(Data.NumRegressors, StartIndex) <> -1.7E+308 Then
                    StepCount = StepCount + 1
                    If Matrix(Data.NumRegressors, StartIndex) <> 0.0 Then
                        AdjustedRatio = Observed(StartIndex) / Matrix(Data.NumRegressors, StartIndex)
                    Else
                        AdjustedRatio = 0.0
                    End If
                    Coefficients(0).Coefficients(StepCount) = Matrix(Data.NumRegressors, StartIndex)
                    Coefficients(1).Coefficients(StepCount) = Observed(StartIndex)
                    Coefficients(2).Coefficients(StepCount) = AdjustedRatio
                    Coefficients(3).Coefficients(StepCount) = Math.Abs(AdjustedRatio - 1.0) * 100.0
                End If
            Next
            ' Summary statistics run only when at least two rows qualify, and Dof is set to that
            ' count.
            If StepCount >= 2 Then
                For LoopIndex = 0 To 3
                    Coefficients(LoopIndex).Dof = StepCount
                    NonlinearSolver.ComputeSummaryStats(Coefficients(LoopIndex))
                Next
            End If

            ' The per-group label arrays start as a fixed string. IncludeFlags marks each group
            ' that owns at least one estimated parameter.
            ReDim SeriesNames(Data.MaxGroups)
            ReDim ParameterNames(Data.MaxGroups)
            ReDim ColumnTitles(Data.MaxGroups)
            ReDim IncludeFlags(Data.MaxGroups)
            NoteText = StringTable.ReadString(956993)
            For LoopIndex = 0 To Data.MaxGroups
                SeriesNames(LoopIndex) = StringTable.ReadString(956993)
                ParameterNames(LoopIndex) = StringTable.ReadString(956993)
                ColumnTitles(LoopIndex) = StringTable.ReadString(956993)
            Next
            For LoopIndex = 1 To Data.NumEstimate
                With Data.ExpandedBetas(LoopIndex)
                    IncludeFlags(.Group) = 1
                    LabelSuffix = Trim(.XVar.VarNameLabel)
                    YLabel = StringTable.ReadString(37525) & .BetaName & StringTable.ReadString(37224)
                    ListSamples.RemoveAllOccurrences(YLabel, StringTable.ReadString(50523))
                    ' Type 2 and type 1 labels are joined into ParameterNames with modes 1 and 2.
                    ' Type 0 labels go into ColumnTitles with mode 3. Mode 0 then merges both into
                    ' SeriesNames for each group.
                    Select Case .Type
                        Case 2
                            NonlinearSolver.JoinLabelsStandard(1, ParameterNames(.Group), LabelSuffix, YLabel)
                        Case 1
                            NonlinearSolver.JoinLabelsStandard(2, ParameterNames(.Group), LabelSuffix, YLabel)
                        Case 0
                            NonlinearSolver.JoinLabelsStandard(3, ColumnTitles(.Group), LabelSuffix, YLabel)
                    End Select
                End With
            Next
            For LoopIndex = 0 To Data.MaxGroups
                NonlinearSolver.JoinLabelsStandard(0, ParameterNames(LoopIndex), ColumnTitles(LoopIndex), SeriesNames(LoopIndex))
            Next
            ' Group texts 1 to 14 are wrapped and chained with a separator. Group 0's text, if it
            ' differs from the starting string, is placed in front.
            For LoopIndex = 1 To Data.MaxGroups
                If SeriesNames(LoopIndex) <> StringTable.ReadString(956993) Then
                    If NoteText = StringTable.ReadString(956993) Then
                        NoteText = StringTable.ReadString(37525) & SeriesNames(LoopIndex) & StringTable.ReadString(37224)
                    Else
                        NoteText = NoteText & StringTable.ReadString(954573) & SeriesNames(LoopIndex) & StringTable.ReadString(37224)
                    End If
                End If
            Next
            If SeriesNames(0) <> StringTable.ReadString(956993) Then
                If NoteText = StringTable.ReadString(956993) Then
                    NoteText = SeriesNames(0)
                Else
                    NoteText = SeriesNames(0) & StringTable.ReadString(559263) & NoteText & StringTable.ReadString(37224)
                End If
            End If
            XLabel = NoteText
            ' Each wrapped parameter name in the combined text is replaced by its fitted value,
            ' wrapped the same way, which produces XLabel.
            For LoopIndex = 1 To Data.NumEstimate
                With Data.ExpandedBetas(LoopIndex)
                    SubtitleText = StringTable.ReadString(37525) & CStr(.Beta) & StringTable.ReadString(37224)
                    YLabel = StringTable.ReadString(37525) & .BetaName & StringTable.ReadString(37224)
                    XLabel = ListSamples.ReplaceWithMode(0, XLabel, YLabel, SubtitleText)
                End With
            Next

            ' GroupLabel starts with group 0's letter when that group is included. The first other
            ' included letter gets one prefix, later letters get another, and a closing string
            ' ends the label.
            If IncludeFlags(0) = 1 Then
                Data.GroupLabel = Data.Letters(0)
            Else
                Data.GroupLabel = ""
            End If
            TitleText = StringTable.ReadString(37525)
            For LoopIndex = 1 To Data.MaxGroups
                If IncludeFlags(LoopIndex) = 1 Then
                    Data.GroupLabel = Data.GroupLabel & TitleText & Data.Letters(LoopIndex)
                    TitleText = StringTable.ReadString(393449)
                End If
            Next
            Data.GroupLabel = Data.GroupLabel & StringTable.ReadString(37224)

            ' The report writers run only after every Data field is final. RenderChart is called
            ' with PlotMode 2, then 1, then 0, and PlotMode is left at 0.
            WriteSummary()
            WriteLabeledRows()
            WriteRowsInBlocks()
            RenderBetaSummary()
            RenderFooterTable()

            PlotMode = 2
            RenderChart()
            PlotMode = 1
            RenderChart()
            PlotMode = 0
            RenderChart()

            ComputeColumnStatistics()

            ChartHelpers.PollForCancel()
            ' The section list and the settings report are written last, and only on a successful
            ' run.
            AutoReportModule.ReadSectionList(Width, DisplayMode, Sections, RowNames)
            OwnerPanel.BuildProcSettingsReport(1, ChartSettingsState)

' Every path ends here, where the output view and the default cursor are restored.
L1:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Runtime errors from anywhere after On Error land here, show a generic message and resume at L1.
L3:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L1
' L4 shows the spec-format message when ParameterCount is 15, and ErrorMessage otherwise.
L4:
            Cursor.Current = Cursors.Default
            If ParameterCount = 15 Then
                SeriesModule.ShowFatalMessage(StringTable.ReadString(1144263) & FileName)
                GoTo L1
            End If
            SeriesModule.ShowFatalMessage(ErrorMessage)
            GoTo L1
        End Sub

#End Region

    End Class
End Namespace
