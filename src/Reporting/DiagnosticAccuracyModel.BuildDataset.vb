' Turns the filtered grid rows into weighted covariate patterns for the diagnostic accuracy fit,
' then builds the model design and stratum base ratios from them. Rows are loaded once into
' ObservationTypes, which also records each response and categorical level and the range of every
' continuous covariate. The rows are then sorted on a numeric key built from their covariates and
' response level, and adjacent rows that match are merged into ObservationTypesAlt. The model
' builders and design routines run only after that merge, and the per-row maps back to patterns
' are filled last. Every failure sets PrimaryCurve.ErrorMessage and leaves early, so callers must
' check it before using any result.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel

    ''' <summary>
    ''' Works only through class fields, so arrays such as UpperBounds, ObservationTypesAlt and
    ''' CountList stay sized and filled for the later fitting code. Each early exit leaves the
    ''' fields only partly rebuilt.
    ''' </summary>
    Private Sub BuildDataset()
        Dim strataSpec As String
        Dim patternCodes() As Integer, patternOrder() As Integer
        Dim referenceText As String

        ' Check that we have the required data
        StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(824021))

        ' * Get observations
        PrimaryCurve.LikelihoodCounts.Total = ProcDataHelpers.GetNonEmptyRowCount()
        ' With no rows there is nothing to index, because every per-row array below is sized from
        ' this total.
        If PrimaryCurve.LikelihoodCounts.Total < 1 Then
            ' No data at all
            PrimaryCurve.ErrorMessage = StringTable.ReadString(1192951)
            Exit Sub
        End If

        ' Slot 0 of the bounds arrays is never used; covariates are indexed from 1.
        ReDim UpperBounds(PrimaryCurve.Model.NumXVars)
        ReDim LowerBounds(PrimaryCurve.Model.NumXVars)
        ' Running total of the weights of all saved observations, built up in the row loop.
        ConfidenceLevel = 0.0

        ReDim ObjectListSeven(ScaleOne)

        GridRowSeventeen = 0
        ReDim ObservationTypes(PrimaryCurve.LikelihoodCounts.Total)
        ReDim PrimaryCurve.Model.Cat(PrimaryCurve.CatVarCount)
        PrimaryCurve.NumStrata = 0

        For GridRowTwelve = 1 To PrimaryCurve.LikelihoodCounts.Total

            ' Every 20th row lets the user cancel and writes a progress note, for example at rows
            ' 20, 40 and 60.
            If GridRowTwelve Mod 20 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(946235) & GridRowTwelve)
            End If

            ' * Get an observation
            If FilterEvaluator.CanShowRow(GridRowTwelve, True) Then
                ' SubModelIndex is an output here and gates the missing-value checks below; when
                ' it is 0 all three flags stay 0.
                ProcDataHelpers.LoadRowValuesOrBlank(GridRowTwelve, PrimaryCurve.VarCount, ValueKinds, ObjectListSeven, SubModelIndex)

                ' * Is there a missing value ?
                ProportionCount = 0
                LabelIndex = 0
                StepSize = 0
                ' ProportionCount flags a missing covariate, which drops the row. LabelIndex flags
                ' a missing response and StepSize a missing frequency; rows with those flags are
                ' still saved but counted apart.
                If SubModelIndex <> 0 Then
                    For ValueCount = 1 To PrimaryCurve.Model.NumXVars
                        If ValueKinds(ValueCount).IsMissing Then
                            ProportionCount = 1   ' Missing value
                            Exit For
                        End If
                    Next
                    If ProportionCount = 0 Then
                        ' Response and frequency are checked only when every covariate is present,
                        ' since a row with a missing covariate is rejected anyway.
                        If ValueKinds(PrimaryCurve.ResponseVarIndex).IsMissing <> 0 Then LabelIndex = 1
                        If PrimaryCurve.FreqVarIndex > 0 AndAlso ValueKinds(PrimaryCurve.FreqVarIndex).IsMissing <> 0 Then StepSize = 1
                    End If
                End If

                If ProportionCount = 0 Then

                    GridRowSeventeen += 1

                    ' Save observation for later
                    With ObservationTypes(GridRowSeventeen)
                        ' A row takes part in fitting (Validate = 1) when there is no filter
                        ' variable or when its filter value equals 1. Any other filter value turns
                        ' it into a validation row.
                        If PrimaryCurve.FilterVarIndex = 0 Then
                            .Validate = 1
                        ElseIf ObjectListSeven(PrimaryCurve.Model.Vars(PrimaryCurve.FilterVarIndex).Var.VarNo) = 1 Then
                            .Validate = 1
                        Else
                            .Validate = 0
                        End If
                        .Row = GridRowTwelve
                        .YMissing = LabelIndex
                        .FMissing = StepSize
                        ReDim .CI(PrimaryCurve.CatVarCount)
                        ReDim .X(PrimaryCurve.XVarCount)

                        ' Only rows with both response and frequency present add their response
                        ' value to the response level list (Cat(0)), and that level index goes
                        ' into CI(0). Other rows keep CI(0) = 0, which later sends them to the end
                        ' of the sort. Zero or negative frequencies are caught only further down,
                        ' so such rows still get a level here.
                        If LabelIndex = 0 And StepSize = 0 Then
                            ModelFitting.AddUniqueObject(ObjectListSeven(PrimaryCurve.Model.Vars(PrimaryCurve.ResponseVarIndex).Var.VarNo),
                                                         PrimaryCurve.Model.Vars(PrimaryCurve.ResponseVarIndex).Var.DataType,
                                                         PrimaryCurve.Model.Cat(0).NumC,
                                                         PrimaryCurve.Model.Cat(0).C,
                                                         ObservationTypes(GridRowSeventeen).CI(0))
                        Else
                            .CI(0) = 0
                        End If

                        ' With no frequency variable each row weighs 1. Otherwise the frequency
                        ' column is the weight, and a missing or non-positive value gives weight 0
                        ' and marks the row as frequency-missing.
                        If PrimaryCurve.FreqVar = 0 Then
                            .Weight = 1.0
                        ElseIf Not ValueKinds(PrimaryCurve.FreqVarIndex).IsMissing Then
                            .Weight = CDbl(ObjectListSeven(PrimaryCurve.Model.Vars(PrimaryCurve.FreqVarIndex).Var.VarNo))
                            If .Weight <= 0.0 Then
                                .Weight = 0.0
                                StepSize = 1
                            End If
                        Else
                            StepSize = 1
                            .Weight = 0.0
                        End If

                        ' Each saved row lands in exactly one tally. Missing response comes first,
                        ' then missing or bad frequency, then validation rows; only the remaining
                        ' rows count as Used.
                        If LabelIndex = 1 Then
                            PrimaryCurve.LikelihoodCounts.YMissing += 1
                        ElseIf StepSize = 1 Then
                            PrimaryCurve.LikelihoodCounts.FMissing += 1
                        ElseIf .Validate = 0 Then
                            PrimaryCurve.LikelihoodCounts.Validation += 1
                        Else
                            PrimaryCurve.LikelihoodCounts.Used += 1
                        End If

                        ' Validation rows keep their place in the pattern list but add no weight
                        ' to the fit or to ConfidenceLevel.
                        If .Validate = 0 Then
                            .Weight = 0.0
                        End If

                        ConfidenceLevel += .Weight

                        ' The first saved row seeds both bounds, and later rows widen them.
                        ' UpperBounds ends up holding each column's minimum and LowerBounds its
                        ' maximum; the scaling and the constant-column test below rely on that.
                        If PrimaryCurve.XVarCount > 0 Then
                            For GridRowEight = 1 To PrimaryCurve.XVarCount
                                ProportionOffset = CDbl(ObjectListSeven(PrimaryCurve.Model.Vars(GridRowEight).Var.VarNo))
                                .X(GridRowEight) = ProportionOffset
                                If GridRowSeventeen > 1 Then
                                    If ProportionOffset < UpperBounds(GridRowEight) Then UpperBounds(GridRowEight) = ProportionOffset
                                    If ProportionOffset > LowerBounds(GridRowEight) Then LowerBounds(GridRowEight) = ProportionOffset
                                Else
                                    UpperBounds(GridRowEight) = ProportionOffset
                                    LowerBounds(GridRowEight) = ProportionOffset
                                End If
                            Next
                        End If

                        If PrimaryCurve.CatVarCount > 0 Then
                            For GridRowEight = 1 To PrimaryCurve.CatVarCount
                                ' Categorical variables sit after the continuous ones in
                                ' Model.Vars, so categorical j is variable j + XVarCount. Its
                                ' level index is stored in CI(j), the same way the response level
                                ' is stored in CI(0).
                                GridRowFive = GridRowEight + PrimaryCurve.XVarCount
                                ModelFitting.AddUniqueObject(ObjectListSeven(PrimaryCurve.Model.Vars(GridRowFive).Var.VarNo),
                                                             PrimaryCurve.Model.Vars(GridRowFive).Var.DataType,
                                                             PrimaryCurve.Model.Cat(GridRowEight).NumC,
                                                             PrimaryCurve.Model.Cat(GridRowEight).C,
                                                             ObservationTypes(GridRowSeventeen).CI(GridRowEight))
                            Next
                        End If

                    End With

                Else
                    ' Rows with any missing covariate are counted but not saved, so their
                    ' RowToPattern entry stays 0.
                    PrimaryCurve.LikelihoodCounts.XMissing += 1
                End If
            Else
                PrimaryCurve.LikelihoodCounts.Filtered += 1
            End If

        Next

        ' Until the merge below, every saved row is its own pattern.
        PrimaryCurve.NumPatterns = GridRowSeventeen
        If GridRowSeventeen < 1 Then
            PrimaryCurve.ErrorMessage = StringTable.ReadString(1192978)
            Exit Sub
        End If

        ' A response with fewer than two levels is padded to two by adding a level with value 0,
        ' which is also marked as the reference level.
        If PrimaryCurve.Model.Cat(0).NumC < 2 Then
            ReDim Preserve PrimaryCurve.Model.Cat(0).C(2)
            PrimaryCurve.Model.Cat(0).NumC = 2
            PrimaryCurve.Model.Cat(0).C(2) = 0
            PrimaryCurve.Model.Vars(PrimaryCurve.ResponseVarIndex).Ref = 0
            PrimaryCurve.Model.Vars(PrimaryCurve.ResponseVarIndex).RefFlag = 1
        End If

        ' Each response level defines one stratum.
        PrimaryCurve.NumStrata = PrimaryCurve.Model.Cat(0).NumC

        ' Do we have enough data for each strata ?
        If PrimaryCurve.Model.Cat(0).NumC < 2 Then
            PrimaryCurve.ErrorMessage = StringTable.ReadString(1193063)
            Exit Sub
        End If

        For PlotOptionOne = 1 To PrimaryCurve.XVarCount
            ' A continuous covariate whose minimum equals its maximum cannot be estimated. It
            ' would also make the scaling divisor below zero.
            If UpperBounds(PlotOptionOne) = LowerBounds(PlotOptionOne) Then   ' Only 1 value
                PrimaryCurve.ErrorMessage = StringTable.ReadString(1193132) & PrimaryCurve.Model.VLab(PlotOptionOne) & StringTable.ReadString(1193209)
                Exit Sub
            End If
        Next

        ' Index 0 is the response, so the response and every categorical covariate must each show
        ' at least two levels.
        For PlotOptionOne = 0 To PrimaryCurve.CatVarCount
            If PrimaryCurve.Model.Cat(PlotOptionOne).NumC < 2 Then
                PrimaryCurve.ErrorMessage = StringTable.ReadString(149670) & PrimaryCurve.Model.VLab(PlotOptionOne + PrimaryCurve.XVarCount) & StringTable.ReadString(1193234)
                Exit Sub
            End If
        Next

        ' Puts each categorical variable's levels, the response included, into a fixed order. CIS
        ' then maps a level's first-seen index to its position in that order, and NumLevels is
        ' copied back onto the model variable.
        For PlotOptionOne = 0 To PrimaryCurve.CatVarCount
            If PlotOptionOne = 0 Then
                GridRowSeven = PrimaryCurve.ResponseVarIndex
            Else
                GridRowSeven = PlotOptionOne + PrimaryCurve.XVarCount
            End If

            CellClassifier.ReorderIndices(PrimaryCurve.Model.Cat(PlotOptionOne).NumC,
                                          PrimaryCurve.Model.Cat(PlotOptionOne).C,
                                          PrimaryCurve.Model.Cat(PlotOptionOne).CI,
                                          PrimaryCurve.Model.Cat(PlotOptionOne).CIS,
                                          PrimaryCurve.Model.Vars(GridRowSeven).Var)
            PrimaryCurve.Model.Vars(GridRowSeven).NumLevels = PrimaryCurve.Model.Cat(PlotOptionOne).NumC
        Next

        ' One multiplier per model variable, indexed like Model.Vars: continuous covariates use
        ' slots 1 to XVarCount, and categorical variable j uses slot XVarCount + j.
        ReDim ExponentList(PrimaryCurve.ResponseVarIndex)
        For PlotOptionOne = 0 To PrimaryCurve.ResponseVarIndex
            ExponentList(PlotOptionOne) = TextBuilder.NextDouble()
        Next

        ReDim CountList(PrimaryCurve.NumPatterns)
        ReDim VarianceList(PrimaryCurve.NumPatterns)

        ' Base values for the sort key. Example: NumPatterns = 50 and two response levels give
        ' CoefficientOne = 5000 and CoefficientTwo = 2*5000 + 5000 = 15000. Rows that cannot be
        ' fitted are therefore placed well above every ordinary key.
        CoefficientOne = PrimaryCurve.NumPatterns * 100
        CoefficientTwo = PrimaryCurve.Model.Cat(0).NumC * CoefficientOne + CoefficientOne

        For GridRowSeventeen = 1 To PrimaryCurve.NumPatterns
            With ObservationTypes(GridRowSeventeen)
                ' Rows with a response level start at CoefficientOne, whatever that level is.
                ' Their key then grows with the scaled categorical and continuous values, so rows
                ' with the same covariates get equal keys.
                If .CI(0) > 0 Then
                    For PlotOptionOne = 0 To PrimaryCurve.CatVarCount
                        If PlotOptionOne > 0 Then
                            .CI(PlotOptionOne) = PrimaryCurve.Model.Cat(PlotOptionOne).CIS(.CI(PlotOptionOne))
                            ' Each level position is scaled into 0 to 1 before it is weighted.
                            ' Example: with NumC = 3, level 1 adds 0, level 2 adds 0.5 times the
                            ' multiplier, and level 3 adds the full multiplier.
                            ThresholdValue = (.CI(PlotOptionOne) - 1.0) / (PrimaryCurve.Model.Cat(PlotOptionOne).NumC - 1.0) * ExponentList(PrimaryCurve.XVarCount + PlotOptionOne)
                            VarianceList(GridRowSeventeen) = VarianceList(GridRowSeventeen) + ThresholdValue
                        Else
                            .CI(0) = PrimaryCurve.Model.Cat(0).CIS(.CI(0))
                            VarianceList(GridRowSeventeen) = CoefficientOne
                        End If
                    Next
                    ' Validation rows, and rows without a response level, get CoefficientTwo plus
                    ' their own position. This keeps them after the fitting rows and offset from
                    ' one another, though the covariate terms are still added afterwards.
                    If .Validate = 0 Then
                        VarianceList(GridRowSeventeen) = CoefficientTwo + GridRowSeventeen
                    End If
                Else
                    VarianceList(GridRowSeventeen) = CoefficientTwo + GridRowSeventeen
                End If

                For PlotOptionOne = 1 To PrimaryCurve.XVarCount
                    ' Divisor is max minus min, because of the swapped bounds. Example: x = 5 in a
                    ' range of 2 to 8 adds (5 - 2) / 6 = 0.5 times the multiplier.
                    ProportionValue = LowerBounds(PlotOptionOne) - UpperBounds(PlotOptionOne)
                    If ProportionValue <> 0.0 Then
                        ThresholdValue = (.X(PlotOptionOne) - UpperBounds(PlotOptionOne)) / ProportionValue * ExponentList(PlotOptionOne)
                    Else
                        ThresholdValue = 0.0
                    End If
                    VarianceList(GridRowSeventeen) = VarianceList(GridRowSeventeen) + ThresholdValue
                Next
            End With
        Next

        ' CountList receives the observation numbers ordered by their keys, and the loops below
        ' read observations only through it.
        ArraySorter.ArgSortDoubles(PrimaryCurve.NumPatterns, VarianceList, CountList)

        ReDim ObservationTypesAlt(PrimaryCurve.NumPatterns)
        GridRowSeventeen = 0
        MeanShift = 0.0

        ' Walks the sorted list one run of equal keys at a time. GridRowSeventeen is the first
        ' position of a run and GridRowNineteen its last, and MeanShift sums the run's weights.
        Do
            GridRowSeventeen += 1
            GridRowTwelve = CountList(GridRowSeventeen)
            MeanShift = ObservationTypes(GridRowTwelve).Weight
            GridRowNineteen = GridRowSeventeen
            For GridRowEighteen = GridRowSeventeen + 1 To PrimaryCurve.NumPatterns
                GridRowFourteen = CountList(GridRowEighteen)
                If VarianceList(GridRowTwelve) <> VarianceList(GridRowFourteen) Then
                    Exit For
                End If
                MeanShift += ObservationTypes(GridRowFourteen).Weight
                GridRowNineteen = GridRowEighteen
            Next

            ' Inside a run of two or more rows, the run's CountList segment is reordered by
            ' response level, so rows that can merge end up next to each other.
            If GridRowNineteen > GridRowSeventeen Then
                PrecisionDigits = GridRowNineteen - GridRowSeventeen + 1
                ReDim patternCodes(PrecisionDigits)
                ReDim patternOrder(PrecisionDigits)
                For GridRowSixteen = 1 To PrecisionDigits
                    patternCodes(GridRowSixteen) = ObservationTypes(CountList(GridRowSixteen + GridRowSeventeen - 1)).CI(0)
                Next
                ' patternOrder gets the sort order of the response levels; patternCodes is then
                ' reused to hold the run's observation numbers in their old order.
                ArraySorter.ArgSortInts(0, PrecisionDigits, patternCodes, patternOrder)
                For GridRowSixteen = GridRowSeventeen To GridRowNineteen
                    patternCodes(GridRowSixteen - GridRowSeventeen + 1) = CountList(GridRowSixteen)
                Next
                For GridRowSixteen = GridRowSeventeen To GridRowNineteen
                    PlotOptionSeven = GridRowSixteen - GridRowSeventeen + 1
                    CountList(GridRowSixteen) = patternCodes(patternOrder(PlotOptionSeven))
                Next
            End If

            ' Every row in a covariate run gets the run's total weight, whatever its response
            ' level. Example: two rows with weights 2 and 3, with responses 1 and 2, both get Mj =
            ' 5.
            For GridRowEighteen = GridRowSeventeen To GridRowNineteen
                GridRowFourteen = CountList(GridRowEighteen)
                ObservationTypes(GridRowFourteen).Mj = MeanShift
            Next
            MeanShift = 0.0
            GridRowSeventeen = GridRowNineteen
        Loop While GridRowSeventeen < PrimaryCurve.NumPatterns

        GridRowTwelve = 0
        ' Merges neighbouring sorted rows into patterns. A row joins the current pattern only when
        ' both its key and its response level match the pattern's first row (GridRowThirteen);
        ' otherwise it starts a new pattern. Each pattern collects its rows' grid numbers, weights
        ' and validity flags, and its Weight is their sum. Example: keys A, A, B with responses 1,
        ' 1, 2 give two patterns, the first with Nrows = 2.
        For GridRowSeventeen = 1 To PrimaryCurve.NumPatterns
            GridRowFourteen = CountList(GridRowSeventeen)
            If GridRowSeventeen = 1 Then
                GridRowTwelve = 1
                ObservationTypesAlt(GridRowTwelve) = ObservationTypes(GridRowFourteen)
                With ObservationTypesAlt(GridRowTwelve)
                    .Nrows = 1
                    ReDim .Rows(.Nrows)
                    ReDim .Weights(.Nrows)
                    ReDim .Vld(.Nrows)
                    .Rows(.Nrows) = ObservationTypes(GridRowFourteen).Row
                    .Weights(.Nrows) = ObservationTypes(GridRowFourteen).Weight
                    .Vld(.Nrows) = ObservationTypes(GridRowFourteen).Validate
                    .Mj = ObservationTypes(GridRowFourteen).Mj
                End With
                GridRowThirteen = GridRowFourteen
            ElseIf VarianceList(GridRowFourteen) = VarianceList(GridRowThirteen) And ObservationTypes(GridRowFourteen).CI(0) = ObservationTypes(GridRowThirteen).CI(0) Then
                With ObservationTypesAlt(GridRowTwelve)
                    .Weight = .Weight + ObservationTypes(GridRowFourteen).Weight
                    .Nrows = .Nrows + 1
                    ReDim Preserve .Rows(.Nrows)
                    ReDim Preserve .Weights(.Nrows)
                    ReDim Preserve .Vld(.Nrows)
                    .Rows(.Nrows) = ObservationTypes(GridRowFourteen).Row
                    .Weights(.Nrows) = ObservationTypes(GridRowFourteen).Weight
                    .Vld(.Nrows) = ObservationTypes(GridRowFourteen).Validate
                    .Mj = ObservationTypes(GridRowFourteen).Mj
                End With
            Else
                GridRowTwelve += 1
                ObservationTypesAlt(GridRowTwelve) = ObservationTypes(GridRowFourteen)
                With ObservationTypesAlt(GridRowTwelve)
                    .Nrows = 1
                    ReDim .Rows(.Nrows)
                    ReDim .Weights(.Nrows)
                    ReDim .Vld(.Nrows)
                    .Rows(.Nrows) = ObservationTypes(GridRowFourteen).Row
                    .Weights(.Nrows) = ObservationTypes(GridRowFourteen).Weight
                    .Vld(.Nrows) = ObservationTypes(GridRowFourteen).Validate
                    .Mj = ObservationTypes(GridRowFourteen).Mj
                End With
                GridRowThirteen = GridRowFourteen
            End If
        Next

        ' From here on NumPatterns counts merged patterns, and ObservationTypesAlt is the only
        ' pattern store.
        PrimaryCurve.NumPatterns = GridRowTwelve
        ObservationTypes = Nothing

        ReDim Preserve ObservationTypesAlt(GridRowTwelve)

        ' Category setup must come before the terms and design are built. Both steps report
        ' problems through Model.FormError instead of ErrorMessage, so FormError is copied across
        ' after each.
        ModelBuilder2.LoadCategories(0, PrimaryCurve.XVarCount, PrimaryCurve.CatVarCount, PrimaryCurve.ResponseVarIndex, CategoryKind, PrimaryCurve.Model)

        If Len(PrimaryCurve.Model.FormError) > 0 Then
            PrimaryCurve.ErrorMessage = PrimaryCurve.Model.FormError
            Exit Sub
        End If

        ModelFitting.BuildTermsAndDesign(PrimaryCurve.Model)

        ' A RefIndex of 0 means the reference value of the response matches none of its levels,
        ' and the message shows that value.
        If PrimaryCurve.Model.Vars(PrimaryCurve.ResponseVarIndex).RefIndex = 0 Then
            referenceText = CStr(PrimaryCurve.Model.Vars(PrimaryCurve.ResponseVarIndex).Ref)
            PrimaryCurve.ErrorMessage = StringTable.ReadString(1193301) & referenceText & StringTable.ReadString(1193360)
            Exit Sub
        End If

        If Len(PrimaryCurve.Model.FormError) > 0 Then
            PrimaryCurve.ErrorMessage = PrimaryCurve.Model.FormError
            Exit Sub
        End If

        ModelBuilder2.BuildContrastMatrices(PrimaryCurve.XVarCount, PrimaryCurve.CatVarCount, PrimaryCurve.Model)
        ' Design rows are computed from the merged patterns, and any problem shows up in
        ' ErrorMessage.
        ModelFitting.ComputeDesignRows(PrimaryCurve, ObservationTypesAlt)

        If Len(PrimaryCurve.ErrorMessage) > 0 Then
            Exit Sub
        End If

        ' Defaults for reg menu items
        _subModel.NumActiveXs = PrimaryCurve.Model.NumXs
        ' By default every model term is active, and IXD lists them in order from 1 to NumXs.
        ReDim _subModel.IXD(_subModel.NumActiveXs)
        For PlotOptionOne = 1 To _subModel.NumActiveXs
            _subModel.IXD(PlotOptionOne) = PlotOptionOne
        Next

        ' These maps are indexed by grid row and sized by the full row count. Rows that were
        ' filtered or lacked a covariate keep pattern 0, weight 0 and validity 0.
        ReDim PrimaryCurve.RowToPattern(PrimaryCurve.LikelihoodCounts.Total)
        ReDim PrimaryCurve.RowWeight(PrimaryCurve.LikelihoodCounts.Total)
        ReDim PrimaryCurve.RowValid(PrimaryCurve.LikelihoodCounts.Total)

        For GridRowSeventeen = 1 To PrimaryCurve.NumPatterns
            With ObservationTypesAlt(GridRowSeventeen)
                For GridRowTwelve = 1 To .Nrows
                    PrimaryCurve.RowToPattern(.Rows(GridRowTwelve)) = GridRowSeventeen
                    PrimaryCurve.RowWeight(.Rows(GridRowTwelve)) = .Weights(GridRowTwelve)
                    PrimaryCurve.RowValid(.Rows(GridRowTwelve)) = .Vld(GridRowTwelve)
                Next
            End With
        Next

        strataSpec = ""
        ' Panel option 49 chooses the stratum weighting. Values 0 and 1 take fixed specifications
        ' from the string table, and any other value derives the specification from the text in
        ' panel 53.
        Dim strataOption As Object = PanelObjects(49).V(0)

        If strataOption = 0 Then
            strataSpec = StringTable.ReadString(1193429)
            PrimaryCurve.StrataSpecText = StringTable.ReadString(837536)
        ElseIf strataOption = 1 Then
            strataSpec = StringTable.ReadString(1193440)
            PrimaryCurve.StrataSpecText = StringTable.ReadString(1193449)
        Else
            Dim specArgs As Object() = {PanelObjects(53).V(0)}
            Dim specCopyBack As Boolean() = {True}
            ' Late-bound call to a Strings function named in the string table, with the panel 53
            ' text as its only argument. If the call passes that argument back by reference, the
            ' possibly changed value is written back to the panel.
            Dim specValue As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), specArgs, Nothing, Nothing, specCopyBack)
            If specCopyBack(0) Then
                PanelObjects(53).V(0) = specArgs(0)
            End If
            ' strataSpec holds the processed text used for parsing, while StrataSpecText keeps the
            ' panel's own trimmed text for display.
            strataSpec = Trim(CStr(specValue))
            PrimaryCurve.StrataSpecText = Trim(CStr(PanelObjects(53).V(0)))
        End If

        ' When the spec contains the marker text, each stratum's ratio is its StrataWeights entry
        ' divided by StrataWeights(0). If that divisor is not positive, the ratios stay 0 from the
        ' ReDim.
        If InStr(strataSpec, StringTable.ReadString(193410)) > 0 Then
            PrimaryCurve.BaseFlag = 0
            ReDim PrimaryCurve.BaseRatios(PrimaryCurve.NumStrata)
            For PlotOptionOne = 1 To PrimaryCurve.NumStrata
                If PrimaryCurve.StrataWeights(0) > 0.0 Then
                    PrimaryCurve.BaseRatios(PlotOptionOne) = PrimaryCurve.StrataWeights(PlotOptionOne) / PrimaryCurve.StrataWeights(0)
                End If
            Next
        Else
            PrimaryCurve.BaseFlag = 1
            ' Otherwise the spec text itself is expanded into one ratio per stratum, and any parse
            ' problem is reported through ErrorMessage.
            MessageWriter.ExpandWeights(strataSpec, PrimaryCurve.NumStrata, PrimaryCurve.BaseRatios, PrimaryCurve.ErrorMessage)
        End If

        If Len(PrimaryCurve.ErrorMessage) > 0 Then
            Exit Sub
        End If

    End Sub

End Class
End Namespace
