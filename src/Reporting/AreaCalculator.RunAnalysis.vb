' Prepares a weighted, categorical-response data set for model fitting. Rows that pass the filter
' and have every quantitative predictor present are stored with their response and factor level
' codes, weight, validation flag and predictor values, while each dropped row is tallied by
' reason. After the data pass its checks, every observation gets a numeric score; sorting by score
' and then by response code brings rows with the same values together, and they are merged into
' the ObservedValues groups. The groups go to the model, term, contrast and design builders, and
' each source row is then mapped to its group. Class fields such as Capacity, Page and Step are
' reused as scratch counters, and every failure sets PrimaryCell.FormError and returns early.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class AreaCalculator

        ''' <summary>
        ''' Stages must run in order: scan rows, check the data, sort level codes, score, group,
        ''' build the model, map rows back to groups, then set category weights. Each stage reads
        ''' arrays filled by the one before it.
        ''' </summary>
        Private Sub RunAnalysis()
            ' Scratch arrays used only when a run of equal scores has to be reordered by response
            ' code.
            Dim Codes(), Order() As Integer

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(824021))
            PrimaryCell.LikelihoodCounts.Total = ProcDataHelpers.GetNonEmptyRowCount()

            ' With no rows there is nothing to scan, so the error text is set and nothing else is
            ' allocated.
            If PrimaryCell.LikelihoodCounts.Total < 1 Then
                PrimaryCell.FormError = StringTable.ReadString(1192951)
                Exit Sub
            End If

            ' YValues collects each quantitative predictor's minimum and XValues its maximum over
            ' the kept rows. Intensity accumulates the total weight, and Capacity counts the kept
            ' rows.
            ReDim YValues(PrimaryCell.Model.NumXVars)
            ReDim XValues(PrimaryCell.Model.NumXVars)
            Intensity = 0
            ReDim Lookup(Zoom)
            Capacity = 0
            ' Sized for every row, because in the worst case no row is filtered or dropped.
            ReDim Observations(PrimaryCell.LikelihoodCounts.Total)
            ReDim PrimaryCell.Model.Cat(PrimaryCell.NumXCats)
            PrimaryCell.NCats = 0

            For Page = 1 To PrimaryCell.LikelihoodCounts.Total
                ' Every 20th row gives cancellation a chance and writes a progress note with the
                ' row number.
                If Page Mod 20 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(946235) & Page)
                End If
                'get the data
                If FilterEvaluator.CanShowRow(Page, True) Then
                    ' Values carries the per-variable missing flags, Lookup the raw values indexed
                    ' by variable number, and Unit controls whether missing values are checked at
                    ' all.
                    ProcDataHelpers.LoadRowValuesOrBlank(Page, PrimaryCell.FactorFlag, Values, Lookup, Unit)

                    ' Per-row flags: Digits marks a missing quantitative predictor, [Option] a
                    ' missing response, and Precision a missing or unusable weight.
                    Digits = 0
                    [Option] = 0
                    Precision = 0

                    ' When Unit is zero, no missing check is made, so the row is kept with all
                    ' three flags at zero.
                    If Unit <> 0 Then
                        For Trials = 1 To PrimaryCell.NumXVars
                            If Values(Trials).IsMissing Then
                                Digits = 1
                                Exit For
                            End If
                        Next Trials
                        ' Response and weight are only checked when every predictor is present,
                        ' because rows missing a predictor are dropped whole.
                        If Digits = 0 Then
                            If Values(PrimaryCell.yVar).IsMissing Then [Option] = 1
                            If PrimaryCell.wFlag > 0 Then
                                If Values(PrimaryCell.wFlag).IsMissing Then Precision = 1
                            End If
                        End If
                    End If

                    If Digits = 0 Then
                        Capacity = Capacity + 1
                        With Observations(Capacity)
                            ' With no validation variable, every row is a training row; otherwise
                            ' a row is training only when its validation value equals 1.
                            If PrimaryCell.Validate = 0 Then
                                .Validate = 1
                            ElseIf Lookup(PrimaryCell.Model.Vars(PrimaryCell.Validate).Var.VarNo) = 1 Then
                                .Validate = 1
                            Else
                                .Validate = 0
                            End If
                            .Row = Page
                            .YMissing = [Option]
                            .FMissing = Precision
                            ReDim .CI(PrimaryCell.NumXCats)
                            ReDim .X(PrimaryCell.NumXVars)
                            ' A response code is added only when both response and weight are
                            ' present. Code 0 marks the row as having no usable response in the
                            ' scoring step below.
                            If [Option] = 0 And Precision = 0 Then
                                ModelFitting.AddUniqueObject(Lookup(PrimaryCell.Model.Vars(PrimaryCell.yVar).Var.VarNo), PrimaryCell.Model.Vars(PrimaryCell.yVar).Var.DataType, PrimaryCell.Model.Cat(0).NumC, PrimaryCell.Model.Cat(0).C, Observations(Capacity).CI(0)) 'Get CI for dep var
                            Else
                                .CI(0) = 0
                            End If
                            ' A weight that is present but zero or negative becomes 0 and is
                            ' tallied as a weight problem, the same as a missing weight.
                            If PrimaryCell.wVar = 0 Then
                                .Weight = 1
                            ElseIf Not Values(PrimaryCell.wFlag).IsMissing Then
                                .Weight = CDbl(Lookup(PrimaryCell.Model.Vars(PrimaryCell.wFlag).Var.VarNo))
                                If .Weight <= 0 Then
                                    .Weight = 0
                                    Precision = 1
                                End If
                            Else
                                Precision = 1
                                .Weight = 0
                            End If

                            ' Each kept row adds to exactly one count, in this priority: missing
                            ' response, then bad weight, then validation, then used.
                            If [Option] = 1 Then
                                PrimaryCell.LikelihoodCounts.YMissing = PrimaryCell.LikelihoodCounts.YMissing + 1
                            ElseIf Precision = 1 Then
                                PrimaryCell.LikelihoodCounts.FMissing = PrimaryCell.LikelihoodCounts.FMissing + 1
                            ElseIf .Validate = 0 Then
                                PrimaryCell.LikelihoodCounts.Validation = PrimaryCell.LikelihoodCounts.Validation + 1
                            Else
                                PrimaryCell.LikelihoodCounts.Used = PrimaryCell.LikelihoodCounts.Used + 1
                            End If

                            ' Validation rows keep their place in the data but carry no weight, so
                            ' Intensity sums training weight only.
                            If .Validate = 0 Then .Weight = 0

                            Intensity += .Weight

                            If PrimaryCell.NumXVars > 0 Then
                                For Revision = 1 To PrimaryCell.NumXVars
                                    Skew = CDbl(Lookup(PrimaryCell.Model.Vars(Revision).Var.VarNo))
                                    .X(Revision) = Skew
                                    ' The first kept row seeds both minimum and maximum; later
                                    ' rows widen them. For example, values 4, 2 and 9 give a
                                    ' minimum of 2 and a maximum of 9.
                                    If Capacity > 1 Then
                                        If Skew < YValues(Revision) Then YValues(Revision) = Skew
                                        If Skew > XValues(Revision) Then XValues(Revision) = Skew
                                    Else
                                        YValues(Revision) = Skew
                                        XValues(Revision) = Skew
                                    End If
                                Next Revision
                            End If
                            ' Factor columns follow the quantitative ones in Model.Vars, so factor
                            ' r is variable r + NumXVars. Its level code goes into CI(r) even when
                            ' the response is missing.
                            If PrimaryCell.NumXCats > 0 Then
                                For Revision = 1 To PrimaryCell.NumXCats
                                    Bucket = Revision + PrimaryCell.NumXVars
                                    ModelFitting.AddUniqueObject(Lookup(PrimaryCell.Model.Vars(Bucket).Var.VarNo), PrimaryCell.Model.Vars(Bucket).Var.DataType, PrimaryCell.Model.Cat(Revision).NumC, PrimaryCell.Model.Cat(Revision).C, Observations(Capacity).CI(Revision))
                                Next Revision
                            End If
                        End With
                    Else
                        PrimaryCell.LikelihoodCounts.XMissing = PrimaryCell.LikelihoodCounts.XMissing + 1 'keep track of missing X observations
                    End If
                Else
                    PrimaryCell.LikelihoodCounts.Filtered = PrimaryCell.LikelihoodCounts.Filtered + 1 'keep track of filtered observations
                End If
            Next Page

            ' From here on, NObs counts the kept rows; it is later replaced by the number of
            ' groups.
            PrimaryCell.NObs = Capacity 'Number of rows to process
            If Capacity < 1 Then
                PrimaryCell.FormError = StringTable.ReadString(1192978)
                Exit Sub
            End If

            ' A response with only one observed level gets a second level with value 0, which is
            ' marked as the reference level, so at least two response categories exist.
            If PrimaryCell.Model.Cat(0).NumC < 2 Then
                ReDim Preserve PrimaryCell.Model.Cat(0).C(2)
                PrimaryCell.Model.Cat(0).NumC = 2
                PrimaryCell.Model.Cat(0).C(2) = 0
                PrimaryCell.Model.Vars(PrimaryCell.yVar).Ref = 0
                PrimaryCell.Model.Vars(PrimaryCell.yVar).RefFlag = 1
            End If

            'Find number of event categories
            PrimaryCell.NCats = PrimaryCell.Model.Cat(0).NumC

            If PrimaryCell.Model.Cat(0).NumC < 2 Then
                PrimaryCell.FormError = StringTable.ReadString(1193063)
                Exit Sub
            End If

            'Check that each quantitative variable varies
            For [Step] = 1 To PrimaryCell.NumXVars
                ' A predictor whose minimum equals its maximum has no spread. Its scaled term
                ' would divide by zero, and the model could not use it.
                If YValues([Step]) = XValues([Step]) Then
                    PrimaryCell.FormError = StringTable.ReadString(1193132) & PrimaryCell.Model.VLab([Step]) & StringTable.ReadString(1193209)
                    Exit Sub
                End If
            Next [Step]

            'Check for at least 2 values per categorical variables (0 = Response)
            For [Step] = 0 To PrimaryCell.NumXCats
                ' Step 0 checks the response; steps 1 and up check the factors.
                If PrimaryCell.Model.Cat([Step]).NumC < 2 Then
                    PrimaryCell.FormError = StringTable.ReadString(149670) & PrimaryCell.Model.VLab([Step] + PrimaryCell.NumXVars) & StringTable.ReadString(1193234)
                    Exit Sub
                End If
            Next [Step]

            'Sort each category
            For [Step] = 0 To PrimaryCell.NumXCats
                ' The response's variable index is yVar; factor Step is variable Step + NumXVars.
                If [Step] = 0 Then
                    Version = PrimaryCell.yVar
                Else
                    Version = [Step] + PrimaryCell.NumXVars
                End If
                ' Reorders each variable's levels and fills CIS, which maps an original level code
                ' to its sorted code. The scoring loop below relies on that mapping.
                CellClassifier.ReorderIndices(PrimaryCell.Model.Cat([Step]).NumC, PrimaryCell.Model.Cat([Step]).C, PrimaryCell.Model.Cat([Step]).CI, PrimaryCell.Model.Cat([Step]).CIS, PrimaryCell.Model.Vars(Version).Var)
                PrimaryCell.Model.Vars(Version).NumLevels = PrimaryCell.Model.Cat([Step]).NumC
            Next [Step]

            'Random multipliers used to build a score for each observation
            ReDim Curve(PrimaryCell.yVar)
            ' One multiplier per variable index from 0 to yVar. Quantitative predictors use
            ' Curve(Step), and factors use Curve(NumXVars + Step).
            For [Step] = 0 To PrimaryCell.yVar
                Curve([Step]) = TextBuilder.NextDouble()
            Next [Step]

            ReDim Keys(PrimaryCell.NObs)
            ReDim Weights(PrimaryCell.NObs)
            ' For example, with 50 rows and 3 response levels, MeanValue is 5000 and VarianceValue
            ' is 3 × 5000 + 5000 = 20000. Because there are at least 2 levels here, VarianceValue
            ' is always at least three times MeanValue.
            MeanValue = PrimaryCell.NObs * 100
            VarianceValue = PrimaryCell.Model.Cat(0).NumC * MeanValue + MeanValue

            For Capacity = 1 To PrimaryCell.NObs
                With Observations(Capacity)
                    ' Step 0 runs first, so the score is reset to MeanValue before any factor
                    ' terms are added. Each factor adds its sorted code scaled to 0..1 (code 1
                    ' gives 0, the last code gives 1) times its multiplier.
                    If .CI(0) > 0 Then
                        For [Step] = 0 To PrimaryCell.NumXCats
                            If [Step] > 0 Then
                                .CI([Step]) = PrimaryCell.Model.Cat([Step]).CIS(.CI([Step]))
                                StdDeviation = (.CI([Step]) - 1.0) / (PrimaryCell.Model.Cat([Step]).NumC - 1.0) * Curve(PrimaryCell.NumXVars + [Step])
                                Weights(Capacity) = Weights(Capacity) + StdDeviation
                            Else
                                .CI(0) = PrimaryCell.Model.Cat(0).CIS(.CI(0))
                                Weights(Capacity) = MeanValue
                            End If
                        Next [Step]
                        ' Validation rows and rows with no response code get base VarianceValue
                        ' plus the row's position. This puts them apart from the training rows,
                        ' whose base is MeanValue, and gives each its own whole-number base.
                        If .Validate = 0 Then
                            Weights(Capacity) = VarianceValue + Capacity
                        End If
                    Else
                        Weights(Capacity) = VarianceValue + Capacity
                    End If
                    For [Step] = 1 To PrimaryCell.NumXVars
                        ' Each quantitative predictor adds (x − min) / (max − min) × its
                        ' multiplier. For example, x = 6 with a range of 2 to 10 adds 0.5 ×
                        ' Curve(Step).
                        Average = XValues([Step]) - YValues([Step])
                        If Average <> 0 Then
                            StdDeviation = (.X([Step]) - YValues([Step])) / Average * Curve([Step])
                        Else
                            StdDeviation = 0
                        End If
                        Weights(Capacity) = Weights(Capacity) + StdDeviation
                    Next [Step]
                End With
            Next Capacity

            ' Keys receives the observation indices in score order. Rows with identical codes and
            ' predictor values get identical scores and end up next to each other.
            Call ArraySorter.ArgSortDoubles(PrimaryCell.NObs, Weights, Keys)

            ReDim ObservedValues(PrimaryCell.NObs)

            ' Walks Keys one run of equal scores at a time. Slope sums the run's weights, and Span
            ' is the last position in the run.
            Capacity = 0
            Slope = 0
            Do
                Capacity = Capacity + 1
                Page = Keys(Capacity)
                Slope = Observations(Page).Weight
                Span = Capacity
                For Anchor = Capacity + 1 To PrimaryCell.NObs
                    Position = Keys(Anchor)
                    If Weights(Page) <> Weights(Position) Then Exit For
                    Slope += Observations(Position).Weight
                    Span = Anchor
                Next Anchor

                ' Within a run of two or more, the keys are reordered by response code, so rows
                ' sharing both score and response code are adjacent for the grouping loop.
                If Span > Capacity Then
                    Sequence = Span - Capacity + 1
                    ReDim Codes(Sequence), Order(Sequence)
                    For Total = 1 To Sequence
                        Codes(Total) = Observations(Keys(Total + Capacity - 1)).CI(0)
                    Next Total
                    ArraySorter.ArgSortInts(0, Sequence, Codes, Order)
                    ' Codes is reused to hold the run's original keys, so Order can index them.
                    ' For example, if the run's keys are 7 and 3 with codes 2 and 1, and
                    ' ArgSortInts returns Order = (2, 1), then Keys becomes 3, 7.
                    For Total = Capacity To Span
                        Codes(Total - Capacity + 1) = Keys(Total)
                    Next Total
                    For Total = Capacity To Span
                        Level = Total - Capacity + 1
                        Keys(Total) = Codes(Order(Level))
                    Next Total
                End If

                ' Every row in the run gets the run's total weight in Mj, whatever its response
                ' code.
                For Anchor = Capacity To Span
                    Position = Keys(Anchor)
                    Observations(Position).Mj = Slope
                Next Anchor
                Slope = 0
                ' The next pass starts after the run, and the loop ends once the last position has
                ' been covered.
                Capacity = Span
            Loop While Capacity < PrimaryCell.NObs

            Page = 0

            '
            'Create linear array to hold training data
            '
            For Capacity = 1 To PrimaryCell.NObs

                Position = Keys(Capacity)

                ' A new group starts at the first key and whenever the score or response code
                ' differs from the group's first row (Line). Otherwise the row's weight and row
                ' details are added to the current group.
                If Capacity = 1 Then
                    Page = 1
                    ObservedValues(Page) = Observations(Position)
                    With ObservedValues(Page)
                        .Nrows = 1
                        ReDim .Rows(.Nrows)
                        ReDim .Weights(.Nrows)
                        ReDim .Vld(.Nrows)
                        .Rows(.Nrows) = Observations(Position).Row
                        .Weights(.Nrows) = Observations(Position).Weight
                        .Vld(.Nrows) = Observations(Position).Validate
                        .Mj = Observations(Position).Mj
                    End With
                    Line = Position
                ElseIf Weights(Position) = Weights(Line) And Observations(Position).CI(0) = Observations(Line).CI(0) Then
                    'same category (Y) and values of X's, so add count
                    With ObservedValues(Page)
                        ' The group took the first row's fields, including its Weight, so adding
                        ' each later row's weight makes .Weight the group total.
                        .Weight = .Weight + Observations(Position).Weight
                        .Nrows = .Nrows + 1
                        ReDim Preserve .Rows(.Nrows)
                        ReDim Preserve .Weights(.Nrows)
                        ReDim Preserve .Vld(.Nrows)
                        .Rows(.Nrows) = Observations(Position).Row
                        .Weights(.Nrows) = Observations(Position).Weight
                        .Vld(.Nrows) = Observations(Position).Validate
                        .Mj = Observations(Position).Mj
                    End With
                Else 'new combination
                    Page = Page + 1
                    ObservedValues(Page) = Observations(Position)
                    With ObservedValues(Page)
                        .Nrows = 1
                        ReDim .Rows(.Nrows)
                        ReDim .Weights(.Nrows)
                        ReDim .Vld(.Nrows)
                        .Rows(.Nrows) = Observations(Position).Row
                        .Weights(.Nrows) = Observations(Position).Weight
                        .Vld(.Nrows) = Observations(Position).Validate
                        .Mj = Observations(Position).Mj
                    End With
                    Line = Position
                End If

            Next Capacity

            ' NObs now counts groups, not rows, and ObservedValues is trimmed to that size.
            PrimaryCell.NObs = Page
            Erase Observations
            ReDim Preserve ObservedValues(Page)

            ' Each builder reports errors through Model.FormError, which is copied to
            ' PrimaryCell.FormError before returning.
            Call ModelBuilder2.LoadCategories(0, PrimaryCell.NumXVars, PrimaryCell.NumXCats, PrimaryCell.yVar, CategoryType, PrimaryCell.Model)
            If Len(PrimaryCell.Model.FormError) > 0 Then
                PrimaryCell.FormError = PrimaryCell.Model.FormError
                Exit Sub
            End If

            Call ModelFitting.BuildTermsAndDesign(PrimaryCell.Model)
            If Len(PrimaryCell.Model.FormError) > 0 Then
                PrimaryCell.FormError = PrimaryCell.Model.FormError
                Exit Sub
            End If

            Call ModelBuilder2.BuildContrastMatrices(PrimaryCell.NumXVars, PrimaryCell.NumXCats, PrimaryCell.Model)
            Call ModelFitting.ComputeDesignRows(PrimaryCell, ObservedValues)
            If Len(PrimaryCell.FormError) > 0 Then Exit Sub

            ' The submodel starts with every model column active, so IXD is the identity mapping
            ' 1..NumXs.
            _subModel.NumActiveXs = PrimaryCell.Model.NumXs
            ReDim _subModel.IXD(_subModel.NumActiveXs)
            For [Step] = 1 To _subModel.NumActiveXs
                _subModel.IXD([Step]) = [Step]
            Next [Step]

            ' Indexed by source row number, so rows that were filtered or dropped keep the default
            ' 0 group, weight and validation flag.
            ReDim PrimaryCell.ObsGroup(PrimaryCell.LikelihoodCounts.Total)
            ReDim PrimaryCell.ObsWeight(PrimaryCell.LikelihoodCounts.Total)
            ReDim PrimaryCell.ObsValid(PrimaryCell.LikelihoodCounts.Total)
            For Capacity = 1 To PrimaryCell.NObs
                With ObservedValues(Capacity)
                    For Page = 1 To .Nrows
                        PrimaryCell.ObsGroup(.Rows(Page)) = Capacity
                        PrimaryCell.ObsWeight(.Rows(Page)) = .Weights(Page)
                        PrimaryCell.ObsValid(.Rows(Page)) = .Vld(Page)
                    Next Page
                End With
            Next Capacity

            Dim Args() As Object = {PanelObjects(53).V(0)}
            Dim CopyBack() As Boolean = {True}
            ' A Strings member, named by a string-table entry, is called through late binding on
            ' panel object 53's value. If the call changes its argument, the changed value is
            ' written back to the panel.
            Dim Result As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), Args, Nothing, Nothing, CopyBack)
            If CopyBack(0) Then
                PanelObjects(53).V(0) = Args(0)
            End If
            Caption = Trim(CStr(Result))

            ' When the text contains the string-table marker, each category's weight is its total
            ' divided by Intensity, the total training weight. Otherwise the text is expanded into
            ' NCats weights, and that routine may set an error.
            If InStr(Caption, StringTable.ReadString(193410)) > 0 Then
                PrimaryCell.DFFlag = 0
                ReDim PrimaryCell.Weights(PrimaryCell.NCats)
                For [Step] = 1 To PrimaryCell.NCats
                    PrimaryCell.Weights([Step]) = PrimaryCell.CatTotals([Step]) / Intensity
                Next [Step]
            Else
                PrimaryCell.DFFlag = 1
                Call MessageWriter.ExpandWeights(Caption, PrimaryCell.NCats, PrimaryCell.Weights, PrimaryCell.FormError)
            End If
            If Len(PrimaryCell.FormError) > 0 Then Exit Sub

        End Sub

    End Class
End Namespace
