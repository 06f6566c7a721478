' Computes least-squares means for the effects of a fitted model, comparisons between their levels
' and against a reference level with multiple-test adjustments, and confidence or prediction
' limits along a covariate. BuildEffectRows fills Results with an intercept term and
' all-categorical terms, each holding one row per level combination. ComputeLsMeans then counts
' rows per level, averages covariates, and for each term rebuilds the factor contrast matrices
' before estimating. FillRowValues turns a level row into a design vector Xd, and ComputeLsMean
' combines it with MR.Mat.Beta and MR.Mat.ConstraintMatrix into a mean, SE, limits, t and p;
' comparisons reuse ComputeLsMean on differences of two design vectors. Throughout, -1.7E+308
' marks a value that could not be computed or, for covariates, one to be taken from the data.
Imports System.Math
Imports ZENDEZO.Enums

Namespace Reporting
Friend Module LeastSquaresMeans

    ''' <summary>
    ''' Scratch values (XObs, the CI holders, the Contrast matrices) are written through MR, the
    ''' clone of MRIn, while Results receives covariate means, in-model flags, per-level row counts
    ''' and all estimates. The order matters: means and counts must be complete before the per-term
    ''' loop, because FillRowValues reads the means and the control comparisons read the counts.
    ''' </summary>
    Friend Sub ComputeLsMeans(ByRef Results As LogLinearModels.StudyGroup, ByRef MRIn As PlotStructures.MRType)
        Dim MR As PlotStructures.MRType = CType(MRIn.Clone(), PlotStructures.MRType)
        Dim VarIndex As Integer
        Dim CorrectGroup As Boolean
        Dim Found As Boolean
        Dim i, j, k, c, R, Q As Integer

        ' ReDim zeroes every mean, so a covariate flagged with -1.7E+308 starts at 0 and is summed
        ' over the rows below; any other value is used exactly as given.
        ReDim Results.CovariateMeans(MR.NumNXVars)
        For i = 1 To MR.NumNXVars
            If Results.CovariateValues(i) <> -1.7E+308 Then
                Results.CovariateMeans(i) = Results.CovariateValues(i)
            End If
        Next i

        ReDim Results.NumericInModel(MR.NumNXVars)
        Results.NumNumericInModel = 0
        ' A numeric variable counts as in the model when its VarNo appears among the variables of
        ' any model term df(j). Mdl.Vars holds numeric variables at 1..NumNXVars and factors after
        ' them, which the offset c + NumNXVars relies on.
        For i = 1 To MR.NumNXVars
            Found = False
            For j = 1 To MR.Mdl.NumXs
                For k = 1 To MR.Mdl.df(j).NumVars
                    If MR.Mdl.Vars(i).Var.VarNo = MR.Mdl.Vars(MR.Mdl.df(j).VarId(k)).Var.VarNo Then
                        Found = True
                        Exit For
                    End If
                Next k
                If Found Then Exit For
            Next j
            Results.NumericInModel(i) = Found
            If Found Then Results.NumNumericInModel += 1
        Next i

        ReDim Results.CategoricalInModel(MR.NumCXVars)
        Results.NumCategoricalInModel = 0
        For c = 1 To MR.NumCXVars
            VarIndex = c + MR.NumNXVars
            Found = False
            For j = 1 To MR.Mdl.NumXs
                For k = 1 To MR.Mdl.df(j).NumVars
                    If MR.Mdl.Vars(VarIndex).Var.VarNo = MR.Mdl.Vars(MR.Mdl.df(j).VarId(k)).Var.VarNo Then
                        Found = True
                        Exit For
                    End If
                Next k
                If Found Then Exit For
            Next j
            Results.CategoricalInModel(c) = Found
            If Found Then Results.NumCategoricalInModel += 1
        Next c

        ' Each factor gets a fresh single-slot holder CI(1), reused below for the current row's
        ' level.
        For c = 1 To MR.NumCXVars
            VarIndex = c + MR.NumNXVars
            ReDim MR.Mdl.Vars(VarIndex).CI(1)
        Next c

        ' One pass over the used rows does three jobs: it sums the covariates that need a data
        ' mean, sets each factor's CI(1) for the row, and counts how many rows fall in each term
        ' level.
        For R = 1 To MR.NumRows.Used
            ProcDataHelpers.LoadRowValuesOrBlank(MR.ArrayData.Row(R), MR.NumVars, MR.Vt, MR.XObs, 0)
            For j = 1 To MR.NumNXVars
                If Results.CovariateValues(j) = -1.7E+308 Then
                    Results.CovariateMeans(j) += MR.XObs(MR.XVars(j).Var.VarNo)
                End If
            Next j
            For c = 1 To MR.NumCXVars
                VarIndex = c + MR.NumNXVars
                ' The value left in CI(1) is what the level test below compares with each row's
                ' LevelIndexes.
                ModelFitting.AddUniqueObject(MR.XObs(MR.Mdl.Vars(VarIndex).Var.VarNo), MR.Mdl.Vars(VarIndex).Var.DataType, MR.Mdl.Cat(c).NumC, MR.Mdl.Cat(c).C, MR.Mdl.Vars(VarIndex).CI(1))
            Next c

            For Q = 1 To Results.NumTerms
                Select Case Results.Terms(Q).Kind
                    ' An intercept term counts every data row in each of its levels.
                    Case LogLinearModels.GroupKind.Intercept
                        For i = 1 To Results.Terms(Q).NumLevels
                            Results.Terms(Q).Rows(i).Count += 1
                        Next i

                    ' A level row counts the data row only when every variable of the term is at
                    ' that row's level; for an A×B term the row with levels (2,1) counts rows
                    ' where A's CI(1) is 2 and B's CI(1) is 1.
                    Case LogLinearModels.GroupKind.MainEffect, LogLinearModels.GroupKind.Interaction2
                        For i = 1 To Results.Terms(Q).NumLevels
                            CorrectGroup = True
                            For j = 1 To Results.Terms(Q).NumVars
                                If Results.Terms(Q).Rows(i).LevelIndexes(j) <> MR.Mdl.Vars(Results.Terms(Q).VarIds(j)).CI(1) Then
                                    CorrectGroup = False
                                    Exit For
                                End If
                            Next j
                            If CorrectGroup Then Results.Terms(Q).Rows(i).Count += 1
                        Next i
                End Select
            Next Q
        Next R

        ' Turns sums into averages; with NumRows.Used of 0 this is 0/0, which gives NaN in Double
        ' arithmetic.
        For i = 1 To MR.NumNXVars
            If Results.CovariateValues(i) = -1.7E+308 Then
                Results.CovariateMeans(i) /= MR.NumRows.Used
            End If
        Next i

        ' SetContrastMatrices must run first for each term, because FillRowValues, called by the
        ' three steps after it, reads the Contrast matrices it rebuilds for that term.
        For Q = 1 To Results.NumTerms
            SetContrastMatrices(MR.NumNXVars, MR.NumCXVars, MR.Mdl, Results.Terms(Q))
            ComputeLsMeansForTerm(Results.Terms(Q), Results.CovariateMeans, MR)
            ComputePairwiseComparisons(Results.RunPairwise, Results.PairwiseMethod, Results.MaxPairwiseVars, Results.Terms(Q), Results.CovariateMeans, MR)
            ComputeControlComparisons(Results.RunControl, Results.ControlMethod, Results.ControlAlternative, Results.Terms(Q), Results.CovariateMeans, MR)
        Next Q

    End Sub

    ''' <summary>
    ''' The mean is the sum of Xd(j)·Beta(j) over the active columns MR.Indices(1..NAX), plus the
    ''' intercept Beta(0) when Corrected. The variance factor is the quadratic form of Xd with
    ''' MR.Mat.ConstraintMatrix, looked up through IR and IC, using Xd centred on MR.Mat.Mean when
    ''' Corrected. Comparisons pass Corrected = False because they work on a difference of two
    ''' design vectors, where the intercept cancels.
    ''' </summary>
    Friend Sub ComputeLsMean(ByRef Obs As AnalysisModels.MLObsType, ByRef Lsm As LogLinearModels.LSMeanType, ByRef MR As PlotStructures.MRType, Optional ByVal Corrected As Boolean = True, Optional ByVal Prediction As Boolean = False)
        If Corrected Then
            Lsm.Mean = MR.Mat.Beta(0)
        Else
            Lsm.Mean = 0
        End If
        Dim VarSum As Double = 0
        Dim j1, i1 As Integer
        Dim Term, Term2, Var As Double
        For k1 As Integer = 1 To MR.NAX
            j1 = MR.Indices(k1)
            Lsm.Mean = Lsm.Mean + Obs.Xd(j1) * MR.Mat.Beta(j1)
            If Corrected Then
                Term = Obs.Xd(j1) - MR.Mat.Mean(j1)
                For k2 As Integer = 1 To MR.NAX
                    i1 = MR.Indices(k2)
                    Term2 = (Obs.Xd(i1) - MR.Mat.Mean(i1)) * MR.Mat.ConstraintMatrix(MR.IR(j1, i1), MR.IC(j1, i1))
                    VarSum += Term * Term2
                Next k2
            Else
                Term = Obs.Xd(j1)
                For k2 As Integer = 1 To MR.NAX
                    i1 = MR.Indices(k2)
                    Term2 = Obs.Xd(i1) * MR.Mat.ConstraintMatrix(MR.IR(j1, i1), MR.IC(j1, i1))
                    VarSum += Term * Term2
                Next k2
            End If
        Next k1
        ' The 1/SumWeights term adds the intercept's share of the variance, needed only with the
        ' centred form.
        If Corrected Then
            VarSum += 1 / MR.SumWeights
        End If
        ' A weight of 0 or below leaves the variance unscaled.
        If Obs.Weight > 0 Then
            VarSum *= Obs.Weight
        End If
        ' A prediction adds one unit of error variance for a new observation, so its interval is
        ' wider than the interval for the mean.
        If Prediction Then
            Var = MR.MSE * (VarSum + 1)
        Else
            Var = MR.MSE * VarSum
        End If
        ' A negative variance has no square root, so SE gets the marker; an SE of zero or the
        ' marker then sets every derived value below to the marker too.
        If Var >= 0 Then
            Lsm.SE = Sqrt(Var)
        Else
            Lsm.SE = -1.7E+308
        End If
        Lsm.DenDF = MR.df
        ' Worked case: Mean 5, SE 2 and TTValue 2 give limits 1 and 9 and T 2.5; the p value adds
        ' both tails, F(-|T|) + 1 - F(|T|).
        If Lsm.SE > 0 Then
            Lsm.UCL = Lsm.Mean + MR.TTValue * Lsm.SE
            Lsm.LCL = Lsm.Mean - MR.TTValue * Lsm.SE
            Lsm.T = Lsm.Mean / Lsm.SE
            Lsm.ProbLevel = DistributionFunctions.StudentTCdf(-Abs(Lsm.T), Lsm.DenDF) + (1 - DistributionFunctions.StudentTCdf(Abs(Lsm.T), Lsm.DenDF))
        Else
            Lsm.UCL = -1.7E+308
            Lsm.LCL = -1.7E+308
            Lsm.T = -1.7E+308
            Lsm.ProbLevel = -1.7E+308
        End If
    End Sub

    Friend Sub ComputeLsMeansForTerm(ByRef Term As LogLinearModels.Study, ByRef Means() As Double, ByRef MR As PlotStructures.MRType)
        ' Each row's design vector must be filled by FillRowValues before ComputeLsMean reads it;
        ' level means use the centred form with the intercept.
        For i As Integer = 1 To Term.NumLevels
            FillRowValues(i, Term, Means, MR)
            ComputeLsMean(Term.Rows(i).CoefficientSet, Term.Rows(i).LsMean, MR, True, False)
        Next i
    End Sub

    ''' <summary>
    ''' Runs for non-intercept terms with at most MaxVars variables when RunPairwise is non-zero;
    ''' And between Integer and Boolean is bitwise here, so any non-zero RunPairwise passes. Each
    ''' pair's estimate is the difference of the two level design vectors, passed to ComputeLsMean
    ''' without the intercept, then copied to Adjusted and adjusted by Method.
    ''' </summary>
    Friend Sub ComputePairwiseComparisons(ByVal RunPairwise As Integer, ByVal Method As LogLinearModels.MultipleTestMethod, ByVal MaxVars As Integer, ByRef Term As LogLinearModels.Study, ByRef Means() As Double, ByRef MR As PlotStructures.MRType)
        Dim First, Second As LogLinearModels.Study
        Dim r As Integer
        If Term.Kind <> LogLinearModels.GroupKind.Intercept And RunPairwise And Term.NumVars <= MaxVars Then
            ' L levels give L(L-1)/2 pairs, 6 for 4 levels, filled in the order
            ' (1,2),(1,3),(1,4),(2,3),(2,4),(3,4); the product of consecutive integers is even, so
            ' CInt is exact.
            Term.NumPairs = CInt(Term.NumLevels * (Term.NumLevels - 1) / 2)
            ReDim Term.Pairs(Term.NumPairs)
            ' First and Second are separate clones that serve as scratch for the two sides of each
            ' pair.
            First = CType(Term.Clone(), LogLinearModels.Study)
            Second = CType(Term.Clone(), LogLinearModels.Study)
            r = 0
            For x As Integer = 1 To Term.NumLevels - 1
                FillRowValues(x, First, Means, MR)
                For y As Integer = x + 1 To Term.NumLevels
                    r += 1
                    FillRowValues(y, Second, Means, MR)
                    With Term.Pairs(r)
                        .CoefficientSet.Xd = CType(First.Rows(x).CoefficientSet.Xd.Clone(), Double())
                        ' Index 0 is not subtracted and keeps First's value from the clone above.
                        For k As Integer = 1 To First.Rows(x).CoefficientSet.Xd.GetUpperBound(0)
                            .CoefficientSet.Xd(k) = First.Rows(x).CoefficientSet.Xd(k) - Second.Rows(y).CoefficientSet.Xd(k)
                        Next k
                        .Difference.Label = First.Rows(x).LsMean.Label & StringTable.ReadString(1753) & Second.Rows(y).LsMean.Label
                        ComputeLsMean(.CoefficientSet, .Difference, MR, False, False)
                    End With
                    Term.Pairs(r).Adjusted = CType(Term.Pairs(r).Difference.Clone(), LogLinearModels.LSMeanType)
                    With Term.Pairs(r)
                        ' Adjustment is skipped for a single pair or when T holds the marker, so
                        ' Adjusted then equals Difference.
                        If Term.NumPairs > 1 AndAlso .Adjusted.T <> -1.7E+308 Then
                            Select Case Method
                                Case LogLinearModels.MultipleTestMethod.NoAdjustment

                                ' Tukey works on the studentized-range scale, q = |t|·√2, with the
                                ' level count as the number of means; the critical value is
                                ' divided by √2 to bring it back to the t scale before the limits
                                ' are formed.
                                Case LogLinearModels.MultipleTestMethod.Tukey
                                    .Adjusted.ProbLevel = DistributionFunctions.SolveForParameter(Abs(.Adjusted.T) * Sqrt(2), Term.NumLevels, .Adjusted.DenDF)
                                    .Adjusted.T = DistributionFunctions.RegressionTableProbability(MR.ConfLevel, Term.NumLevels, .Adjusted.DenDF) / Sqrt(2)
                                    .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                    .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE

                                ' Scheffé uses F = t²/(L-1) on (L-1, DenDF) degrees of freedom, so
                                ' 4 levels and t = 3 give F = 3; the critical t is √((L-1)·F
                                ' quantile), which widens the limits as the level count grows.
                                Case LogLinearModels.MultipleTestMethod.Scheffe
                                    .Adjusted.ProbLevel = 1 - DistributionFunctions.FDistributionCdf(.Adjusted.T ^ 2 / (Term.NumLevels - 1), Term.NumLevels - 1, .Adjusted.DenDF)
                                    .Adjusted.T = Sqrt((Term.NumLevels - 1) * Abs(DistributionFunctions.FQuantile(MR.ConfLevel, Term.NumLevels - 1, .Adjusted.DenDF)))
                                    .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                    .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE

                                ' Bonferroni multiplies p by the pair count, capped at 1, so p
                                ' 0.02 with 6 pairs gives 0.12, and takes the t quantile at
                                ' (1-ConfLevel)/2/NumPairs, about 0.004167 for 0.95 and 6 pairs.
                                ' Abs keeps the limits symmetric whatever the sign of the
                                ' quantile.
                                Case LogLinearModels.MultipleTestMethod.Bonferroni
                                    .Adjusted.ProbLevel = Min(.Adjusted.ProbLevel * Term.NumPairs, 1)
                                    .Adjusted.T = DistributionFunctions.ComputeQuantile((1 - MR.ConfLevel) / 2 / Term.NumPairs, .Adjusted.DenDF)
                                    .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                    .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE

                                ' Šidák turns p into 1-(1-p)^m, so p 0.02 with 6 pairs gives about
                                ' 0.1142; the quantile is taken at (1-ConfLevel^(1/m))/2, about
                                ' 0.004256 for 0.95 and 6 pairs.
                                Case LogLinearModels.MultipleTestMethod.Sidak
                                    .Adjusted.ProbLevel = 1 - (1 - .Adjusted.ProbLevel) ^ Term.NumPairs
                                    .Adjusted.T = DistributionFunctions.ComputeQuantile((1 - MR.ConfLevel ^ (1 / Term.NumPairs)) / 2, .Adjusted.DenDF)
                                    .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                    .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE
                            End Select
                        End If
                    End With
                Next y
            Next x
        End If
    End Sub

    Friend Sub ComputeControlComparisons(ByVal RunControl As Integer, ByVal Method As LogLinearModels.GroupMode, ByVal Alternative As _AlternativeHypo, ByRef Term As LogLinearModels.Study, ByRef Means() As Double, ByRef MR As PlotStructures.MRType)
        ' Compares each main-effect level with the reference level when RunControl is non-zero;
        ' because only MainEffect terms qualify, index 1 of LevelIndexes and RefIndexes is the
        ' only one used. P values become one-sided for LessThan and GreaterThan, then Method picks
        ' the adjustment, and one-sided limits keep a single bound and set the other to -1.7E+308.
        If Term.Kind = LogLinearModels.GroupKind.MainEffect And RunControl Then
            Term.NumControls = Term.NumLevels - 1
            ReDim Term.Controls(Term.NumControls)
            Dim First As LogLinearModels.Study = CType(Term.Clone(), LogLinearModels.Study)
            Dim Second As LogLinearModels.Study = CType(Term.Clone(), LogLinearModels.Study)
            Dim r As Integer = 0
            ' Counts holds the per-level row counts found by ComputeLsMeans; the critical values
            ' of the Pairwise mode below depend on these group sizes.
            Dim Counts(Term.NumLevels) As Integer
            For y As Integer = 1 To Term.NumLevels
                Counts(y) = Term.Rows(y).Count
            Next y
            Dim RefRow As Integer = Term.RefIndexes(1)
            ' An out-of-range reference falls back to the last level, the same rule
            ' SetContrastMatrices uses.
            If RefRow < 1 Or RefRow > Term.NumLevels Then RefRow = Term.NumLevels
            ' The reference row is filled once and subtracted from every other level.
            FillRowValues(RefRow, Second, Means, MR)
            For k As Integer = 1 To Term.NumLevels
                ' Row k of a main-effect term has level index k, because BuildEffectRows adds
                ' single-variable rows in level order, so this test skips exactly the reference
                ' row and r runs from 1 to NumLevels-1.
                If First.Rows(k).LevelIndexes(1) <> RefRow Then
                    FillRowValues(k, First, Means, MR)
                    r += 1
                    With Term.Controls(r)
                        .CoefficientSet.Xd = CType(First.Rows(k).CoefficientSet.Xd.Clone(), Double())
                        For k1 As Integer = 1 To First.Rows(k).CoefficientSet.Xd.GetUpperBound(0)
                            .CoefficientSet.Xd(k1) = First.Rows(k).CoefficientSet.Xd(k1) - Second.Rows(RefRow).CoefficientSet.Xd(k1)
                        Next k1
                        .Difference.Label = First.Rows(k).LsMean.Label & StringTable.ReadString(1753) & Second.Rows(RefRow).LsMean.Label
                        ComputeLsMean(.CoefficientSet, .Difference, MR, False, False)
                    End With
                    With Term.Controls(r)
                        ' NotEqual keeps the two-sided p from ComputeLsMean; LessThan takes the
                        ' lower tail of T and GreaterThan the upper tail.
                        Select Case Alternative
                            Case _AlternativeHypo.LessThan
                                .Difference.ProbLevel = DistributionFunctions.StudentTCdf(.Difference.T, .Difference.DenDF)
                            Case _AlternativeHypo.GreaterThan
                                .Difference.ProbLevel = 1 - DistributionFunctions.StudentTCdf(.Difference.T, .Difference.DenDF)
                        End Select
                    End With
                    Term.Controls(r).Adjusted = CType(Term.Controls(r).Difference.Clone(), LogLinearModels.LSMeanType)
                    With Term.Controls(r)
                        ' With a single comparison there is nothing to adjust, so the Else branch
                        ' sets only the one-sided bound.
                        If Term.NumControls > 1 Then
                            If .Adjusted.T <> -1.7E+308 Then
                                Select Case Method
                                    ' This mode takes the critical value from ComputeTStatistic
                                    ' and the p value from the bisection in FindCriticalValue,
                                    ' both built on the group sizes with the reference count last;
                                    ' one-sided limits use the critical value with its sign,
                                    ' two-sided limits use its magnitude.
                                    Case LogLinearModels.GroupMode.Pairwise
                                        Select Case Alternative
                                            Case _AlternativeHypo.NotEqual
                                                .Adjusted.T = ComputeTStatistic(Alternative, RefRow, k, Term.NumLevels, Counts, MR.ConfLevel)
                                                .Adjusted.ProbLevel = FindCriticalValue(Alternative, RefRow, k, Term.NumLevels, Counts, MR.AlphaTests, .Adjusted.Mean, .Adjusted.SE)
                                                .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                                .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE
                                            Case _AlternativeHypo.LessThan
                                                .Adjusted.T = ComputeTStatistic(Alternative, RefRow, k, Term.NumLevels, Counts, MR.ConfLevel)
                                                .Adjusted.ProbLevel = FindCriticalValue(Alternative, RefRow, k, Term.NumLevels, Counts, MR.AlphaTests, .Adjusted.Mean, .Adjusted.SE)
                                                .Adjusted.LCL = -1.7E+308
                                                .Adjusted.UCL = .Adjusted.Mean + .Adjusted.T * .Adjusted.SE
                                            Case _AlternativeHypo.GreaterThan
                                                .Adjusted.T = ComputeTStatistic(Alternative, RefRow, k, Term.NumLevels, Counts, MR.ConfLevel)
                                                .Adjusted.ProbLevel = FindCriticalValue(Alternative, RefRow, k, Term.NumLevels, Counts, MR.AlphaTests, .Adjusted.Mean, .Adjusted.SE)
                                                .Adjusted.LCL = .Adjusted.Mean - .Adjusted.T * .Adjusted.SE
                                                .Adjusted.UCL = -1.7E+308
                                        End Select

                                    ' Bonferroni over NumControls comparisons: two-sided uses
                                    ' (1-ConfLevel)/2/m and one-sided (1-ConfLevel)/m, about
                                    ' 0.00833 and 0.01667 for 0.95 and 3 controls.
                                    Case LogLinearModels.GroupMode.BonferroniControl
                                        Select Case Alternative
                                            Case _AlternativeHypo.NotEqual
                                                .Adjusted.ProbLevel = Min(.Adjusted.ProbLevel * Term.NumControls, 1)
                                                .Adjusted.T = DistributionFunctions.ComputeQuantile((1 - MR.ConfLevel) / 2 / Term.NumControls, .Adjusted.DenDF)
                                                .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                                .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE
                                            Case _AlternativeHypo.LessThan
                                                .Adjusted.ProbLevel = Min(.Adjusted.ProbLevel * Term.NumControls, 1)
                                                .Adjusted.T = DistributionFunctions.ComputeQuantile((1 - MR.ConfLevel) / Term.NumControls, .Adjusted.DenDF)
                                                .Adjusted.LCL = -1.7E+308
                                                .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE
                                            Case _AlternativeHypo.GreaterThan
                                                .Adjusted.ProbLevel = Min(.Adjusted.ProbLevel * Term.NumControls, 1)
                                                .Adjusted.T = DistributionFunctions.ComputeQuantile((1 - MR.ConfLevel) / Term.NumControls, .Adjusted.DenDF)
                                                .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                                .Adjusted.UCL = -1.7E+308
                                        End Select

                                    ' Without adjustment, two-sided values stay as computed, and
                                    ' one-sided bounds use the quantile at 1-ConfLevel, 0.05 for a
                                    ' 95% level.
                                    Case LogLinearModels.GroupMode.UnadjustedControl
                                        Select Case Alternative
                                            Case _AlternativeHypo.NotEqual

                                            Case _AlternativeHypo.LessThan
                                                .Adjusted.T = DistributionFunctions.ComputeQuantile(1 - MR.ConfLevel, .Adjusted.DenDF)
                                                .Adjusted.LCL = -1.7E+308
                                                .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE
                                            Case _AlternativeHypo.GreaterThan
                                                .Adjusted.T = DistributionFunctions.ComputeQuantile(1 - MR.ConfLevel, .Adjusted.DenDF)
                                                .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                                .Adjusted.UCL = -1.7E+308
                                        End Select
                                End Select
                            End If
                        Else
                            Select Case Alternative
                                Case _AlternativeHypo.NotEqual

                                Case _AlternativeHypo.LessThan
                                    .Adjusted.T = DistributionFunctions.ComputeQuantile(1 - MR.ConfLevel, .Adjusted.DenDF)
                                    .Adjusted.LCL = -1.7E+308
                                    .Adjusted.UCL = .Adjusted.Mean + Abs(.Adjusted.T) * .Adjusted.SE
                                Case _AlternativeHypo.GreaterThan
                                    .Adjusted.T = DistributionFunctions.ComputeQuantile(1 - MR.ConfLevel, .Adjusted.DenDF)
                                    .Adjusted.LCL = .Adjusted.Mean - Abs(.Adjusted.T) * .Adjusted.SE
                                    .Adjusted.UCL = -1.7E+308
                            End Select
                        End If
                    End With
                End If
            Next k
        End If
    End Sub

    ''' <summary>
    ''' Builds the design vector Xd for one level row. Covariates sit at their means, the term's
    ''' factors take the row's level values, and every other factor enters through its Contrast row.
    ''' Xd packs one entry per active model term with variables, in df order, and holds the response
    ''' value at MR.MCY.
    ''' </summary>
    Public Sub FillRowValues(ByVal Row As Integer, ByRef Term As LogLinearModels.Study, ByRef Means() As Double, ByRef MR As PlotStructures.MRType)
        Dim Count, k, n, VarIndex, x As Integer
        Dim Prod As Double
        Dim Coef As Double
        Dim Obs() As Object
        Dim CatValue As Object
        Dim YValue As Double

        With Term.Rows(Row)
            ReDim .CoefficientSet.CI(MR.NumCXVars)
            ReDim .CoefficientSet.X(MR.NumNXVars)
            ' Starts from a copy of MR.XObs as the row loop in ComputeLsMeans left it and
            ' overwrites only the term's variables; a factor outside the term has a Contrast row
            ' that is the same in every column, so the level it holds here does not change the
            ' product.
            Obs = CType(MR.XObs.Clone(), Object())
            For k = 1 To Term.NumVars
                Obs(MR.Mdl.Vars(Term.VarIds(k)).Var.VarNo) = .LevelValues(k)
            Next k
            YValue = CDbl(Obs(MR.Mdl.Vars(MR.YPos).Var.VarNo))
            If MR.NumNXVars > 0 Then
                For n = 1 To MR.NumNXVars
                    .CoefficientSet.X(n) = Means(n)
                Next n
            End If
        End With
        If MR.NumCXVars > 0 Then
            For n = 1 To MR.NumCXVars
                VarIndex = n + MR.NumNXVars
                With MR.Mdl.Vars(VarIndex)
                    CatValue = Obs(.Var.VarNo)
                    If IsNumeric(CatValue) Then
                        CatValue = SpecialFunctions.ToDouble2(CatValue)
                    End If
                    ModelFitting.AddUniqueObject(CatValue, .Var.DataType, MR.Mdl.Cat(n).NumC, MR.Mdl.Cat(n).C, Term.Rows(Row).CoefficientSet.CI(n))
                End With
            Next n
        End If

        Count = 0
        ' Count advances only for active terms with at least one variable, so a term with no
        ' variables takes no slot in Xd.
        ReDim Term.Rows(Row).CoefficientSet.Xd(MR.Mdl.NumXs + 1)
        For k = 1 To MR.Mdl.NumXs
            With MR.Mdl.df(k)
                If .Active = 1 Then
                    Count += 1
                    If .NumVars = 0 Then
                        Count -= 1
                    Else
                        For n = 1 To .NumVars
                            x = .VarId(n)
                            ' A variable with at most one level is read from X as a covariate
                            ' mean. An interaction's entry is the product over its variables, so a
                            ' covariate mean of 2.5 times a factor coefficient of 1/3 gives about
                            ' 0.8333.
                            If MR.Mdl.Vars(x).NumLevels <= 1 Then
                                If n = 1 Then
                                    Prod = Term.Rows(Row).CoefficientSet.X(x)
                                Else
                                    Prod *= Term.Rows(Row).CoefficientSet.X(x)
                                End If
                            Else
                                ' The CI index subtracts NumNXVars because CI holds factors only.
                                Coef = MR.Mdl.Vars(x).Contrast(.Lvl(n), Term.Rows(Row).CoefficientSet.CI(x - MR.NumNXVars))
                                If n = 1 Then
                                    Prod = Coef
                                Else
                                    Prod *= Coef
                                End If
                            End If
                        Next n
                        Term.Rows(Row).CoefficientSet.Xd(Count) = Prod
                    End If
                End If
            End With
        Next k
        Term.Rows(Row).CoefficientSet.Xd(MR.MCY) = YValue
    End Sub

    ''' <summary>
    ''' Rebuilds each factor's Contrast matrix for one term, with dummy levels as rows and actual
    ''' levels as columns. A factor in the term gets indicator rows (row r is 1 at column r), so it
    ''' takes its own level, while a factor outside the term gets 1/NumLevels in every column, which
    ''' averages over its levels. The reference row stays zero from ReDim. For 3 levels with
    ''' reference 3, level 2 of an in-term factor gives dummies (0,1), and a factor outside the term
    ''' gives (1/3,1/3).
    ''' </summary>
    Public Sub SetContrastMatrices(ByRef NumNX As Integer, ByRef NumCX As Integer, ByRef Mdl As LogLinearModels.MdlModelType, ByRef Term As LogLinearModels.Study)
        Dim InTerm As Boolean = False
        Dim RefLevel As Integer
        For m As Integer = 1 To NumCX
            With Mdl.Vars(m + NumNX)
                If .NumLevels > 1 Then
                    ReDim .Contrast(.NumLevels, .NumLevels)
                    RefLevel = .RefIndex
                    If RefLevel < 1 Or RefLevel > .NumLevels Then
                        RefLevel = .NumLevels
                    End If
                    InTerm = False
                    For o As Integer = 1 To Term.NumVars
                        If .Var.VarNo = Term.VarNos(o) Then
                            InTerm = True
                            Exit For
                        End If
                    Next o
                    For r As Integer = 1 To .NumLevels
                        If r <> RefLevel Then
                            For x As Integer = 1 To .NumLevels
                                If InTerm Then
                                    If x = r Then
                                        .Contrast(r, x) = 1
                                    Else
                                        .Contrast(r, x) = 0
                                    End If
                                Else
                                    .Contrast(r, x) = 1 / .NumLevels
                                End If
                            Next x
                        End If
                    Next r
                End If
            End With
        Next m
    End Sub

    ''' <summary>
    ''' Clears Results and adds one result term per model term. A term without variables becomes an
    ''' intercept with one row. A term whose variables are all in CatVarIdUsed becomes a main effect
    ''' (one variable) or Interaction2 (two or more), with one row per level combination. A term
    ''' with any other variable is skipped, although any term of two or more variables still sets
    ''' HasInteractions.
    ''' </summary>
    Public Sub BuildEffectRows(ByRef Results As LogLinearModels.StudyGroup, ByRef MR As PlotStructures.MRType)
        Dim Found As Boolean
        Dim CatIds(0) As Integer
        Dim CatCounts(0) As Integer
        Dim NumFound, NumCombos As Integer
        Dim RefIndexes() As Integer
        Dim VarNos(0) As Integer
        ReDim RefIndexes(0)
        Results.Clear()
        Dim Values(,) As Object
        Dim RowValues() As Object
        Dim Labels() As String
        Dim Count As Integer
        Dim LevelIdx(,) As Integer
        Dim RowLevels() As Integer
        Dim Repeat As Integer
        Dim CatId As Integer
        Dim x, y, z, k, c, Level, Rep, k2 As Integer

        For x = 1 To MR.Mdl.NumTerms
            If MR.Mdl.Terms(x).NumVars = 0 Then
                Results.AddTerm(StringTable.ReadString(341265), LogLinearModels.GroupKind.Intercept, 0, Nothing, Nothing, Nothing)
                Results.Terms(Results.NumTerms).AddRow(StringTable.ReadString(306738), Nothing, Nothing)
            Else
                If MR.Mdl.Terms(x).NumVars >= 2 Then
                    Results.HasInteractions = True
                End If
                ' Found ends True only if every variable of the term was found.
                For y = 1 To MR.Mdl.Terms(x).NumVars
                    Found = False
                    For z = 1 To MR.Mdl.NumCatVarIdUsed
                        If MR.Mdl.CatVarIdUsed(z) = MR.Mdl.Terms(x).VarId(y) Then
                            Found = True
                            Exit For
                        End If
                    Next z
                    If Not Found Then Exit For
                Next y
                If Found Then
                    ReDim VarNos(MR.Mdl.Terms(x).NumVars)
                    ReDim RefIndexes(MR.Mdl.Terms(x).NumVars)
                    For k = 1 To MR.Mdl.Terms(x).NumVars
                        VarNos(k) = MR.Mdl.Vars(MR.Mdl.Terms(x).VarId(k)).Var.VarNo
                        RefIndexes(k) = MR.Mdl.Vars(MR.Mdl.Terms(x).VarId(k)).RefIndex
                    Next k
                    If MR.Mdl.Terms(x).NumVars = 1 Then
                        Results.AddTerm(MR.Mdl.Terms(x).NameCase, LogLinearModels.GroupKind.MainEffect, MR.Mdl.Terms(x).NumVars, MR.Mdl.Terms(x).VarId, VarNos, RefIndexes)
                    Else
                        Results.AddTerm(MR.Mdl.Terms(x).NameCase, LogLinearModels.GroupKind.Interaction2, MR.Mdl.Terms(x).NumVars, MR.Mdl.Terms(x).VarId, VarNos, RefIndexes)
                    End If
                    NumFound = 0
                    NumCombos = 1
                    ReDim CatIds(MR.Mdl.Terms(x).NumVars)
                    ReDim CatCounts(MR.Mdl.Terms(x).NumVars)
                    For k = 1 To MR.Mdl.Terms(x).NumVars
                        For z = 1 To MR.Mdl.NumCatVarIdUsed
                            If MR.Mdl.CatVarIdUsed(z) = MR.Mdl.Terms(x).VarId(k) Then
                                NumFound += 1
                                ' Maps the variable to its position c in MR.CVars by VarNo; that
                                ' position indexes Mdl.Cat for the variable's levels.
                                For c = 1 To MR.NumCXVars
                                    If MR.Mdl.Vars(MR.Mdl.CatVarIdUsed(z)).Var.VarNo = MR.CVars(c).Var.VarNo Then
                                        CatId = c
                                    End If
                                Next c
                                CatIds(NumFound) = CatId
                                CatCounts(NumFound) = MR.Mdl.Cat(CatId).NumC
                                NumCombos *= CatCounts(NumFound)
                                Exit For
                            End If
                        Next z
                    Next k
                    ' Combinations are enumerated with the first variable changing slowest, and
                    ' Repeat is how many consecutive rows share a level of variable k. For A with
                    ' 2 levels and B with 3, NumCombos is 6: A gets Repeat 3 (A1,A1,A1,A2,A2,A2),
                    ' and B gets Repeat 1, cycled twice by the Do loop (B1,B2,B3,B1,B2,B3).
                    ReDim Labels(NumCombos)
                    ReDim Values(NumCombos, MR.Mdl.Terms(x).NumVars)
                    ReDim LevelIdx(NumCombos, MR.Mdl.Terms(x).NumVars)
                    Repeat = NumCombos
                    For k = 1 To NumFound
                        Count = 0
                        Repeat = CInt(Repeat / CatCounts(k))
                        Do
                            For Level = 1 To MR.Mdl.Cat(CatIds(k)).NumC
                                For Rep = 1 To Repeat
                                    Count += 1
                                    ' Labels start as Nothing, which concatenation treats as an
                                    ' empty string; a string from StringTable and a space go
                                    ' between the variables' values.
                                    Labels(Count) &= ProcDataHelpers.FormatValue(MR.Mdl.Cat(CatIds(k)).C(Level), MR.CVars(CatIds(k)))
                                    Values(Count, k) = MR.Mdl.Cat(CatIds(k)).C(Level)
                                    ' LevelIdx records the level number, which ComputeLsMeans
                                    ' later matches against CI(1) when counting rows.
                                    LevelIdx(Count, k) = Level
                                    If k < NumFound Then
                                        Labels(Count) &= StringTable.ReadString(37484) & Space(1)
                                    End If
                                Next Rep
                            Next Level
                        Loop While Count <> NumCombos
                    Next k
                    ReDim RowValues(MR.Mdl.Terms(x).NumVars)
                    ReDim RowLevels(MR.Mdl.Terms(x).NumVars)
                    For k = 1 To NumCombos
                        For k2 = 1 To MR.Mdl.Terms(x).NumVars
                            RowValues(k2) = Values(k, k2)
                            RowLevels(k2) = LevelIdx(k, k2)
                        Next k2
                        Results.Terms(Results.NumTerms).AddRow(Labels(k), RowValues, RowLevels)
                    Next k
                End If
            End If
        Next x
    End Sub

    ''' <summary>
    ''' Blends two tail probabilities for |t|. Weight (Groups-1)/Groups goes on 1 minus the
    ''' SumLatticeTerms result at |t|·√2, and the rest on 1 minus the F(1, DenDF) CDF of t² raised
    ''' to the power Groups; with Groups 4 the weights are 0.75 and 0.25.
    ''' </summary>
    Public Function ComputeMixedProbability(ByRef Tvalue As Double, ByRef K As Double, ByRef Groups As Double, ByRef DenDF As Double) As Double
        Dim Prob, ProbF, ProbQ As Double
        Dim Weight As Double = (Groups - 1) / Groups
        ProbQ = 1 - DistributionFunctions.SumLatticeTerms(Abs(Tvalue) * Sqrt(2), K, DenDF)
        ProbF = 1 - DistributionFunctions.FDistributionCdf(Tvalue ^ 2, 1, DenDF) ^ Groups
        Prob = Weight * ProbQ + (1 - Weight) * ProbF
        Return Prob
    End Function

    ''' <summary>
    ''' Finds by bisection the probability at which the critical bound from InitializeCoefficients
    ''' just meets the observed difference, and returns it as the adjusted p value. Counts is
    ''' reordered so the non-reference levels come first and the reference count last, so counts
    ''' (5,6,7,8) with reference 2 become (5,7,8,6).
    ''' </summary>
    Public Function FindCriticalValue(ByVal Alternative As _AlternativeHypo, ByVal RefLevel As Integer, ByVal Level As Integer, ByVal NumLevels As Double, ByVal Counts() As Integer, ByVal Alpha As Double, ByVal Mean As Double, ByVal SE As Double) As Double
        Dim Middle, Tolerance As Double
        Dim Crit As Double
        Dim Count As Integer
        Dim Diff, Lower As Double
        Dim MaxIter, Tails As Integer
        Dim Sorted(CInt(NumLevels)) As Integer
        Dim Upper As Double
        Count = 0
        For k As Integer = 1 To CInt(NumLevels)
            If k <> RefLevel Then
                Count += 1
                Sorted(Count) = Counts(k)
            Else
                Sorted(CInt(NumLevels)) = Counts(k)
            End If
        Next k
        Middle = 0.5
        MaxIter = 500
        Lower = 1.0E-100
        Upper = 1 - Lower
        Tolerance = 0.0000000001
        Count = 0
        ' Tails is 3 for the two-sided case and 2 for either one-sided case, the same values
        ' ComputeTStatistic passes.
        If Alternative = _AlternativeHypo.NotEqual Then
            Tails = 3
        Else
            Tails = 2
        End If
        ' Each pass asks for the critical value at confidence 1-Middle; when the difference clears
        ' it, the p value lies below Middle and Upper moves down, otherwise Lower moves up.
        ' Halving an interval of about 1 reaches the 1e-10 tolerance in roughly 34 passes.
        Do
            If Abs(Upper - Lower) <= Tolerance Then
                Lower = Upper
            End If
            Middle = (Lower + Upper) / 2
            StatTestReporter.InitializeCoefficients(Tails, NumLevels, 1 - Middle, Sorted, Crit)
            Select Case Alternative
                Case _AlternativeHypo.NotEqual
                    Diff = Abs(Mean) - Abs(Crit) * SE
                    ' An exact tie (Diff = 0) moves neither bound, so the loop runs to its
                    ' 500-pass limit and -1.7E+308 is returned.
                    If Diff > 0 Then
                        Upper = Middle
                    ElseIf Diff < 0 Then
                        Lower = Middle
                    End If
                Case _AlternativeHypo.LessThan
                    Diff = Mean + Crit * SE
                    If Diff > 0 Then
                        Lower = Middle
                    ElseIf Diff < 0 Then
                        Upper = Middle
                    End If
                Case _AlternativeHypo.GreaterThan
                    Diff = Mean - Crit * SE
                    If Diff > 0 Then
                        Upper = Middle
                    ElseIf Diff < 0 Then
                        Lower = Middle
                    End If
            End Select
            Count += 1
        Loop Until Abs(Lower - Upper) < Tolerance Or Count > 500
        If Count <= MaxIter Then
            Return Middle
        End If
        Return -1.7E+308
    End Function

    ''' <summary>
    ''' Returns the critical value at the given confidence for the same reordered group sizes that
    ''' FindCriticalValue uses, so the limits and the p value in ComputeControlComparisons come from
    ''' one critical-value routine.
    ''' </summary>
    Public Function ComputeTStatistic(ByVal Alternative As _AlternativeHypo, ByVal RefLevel As Integer, ByVal Level As Integer, ByVal NumLevels As Double, ByVal Counts() As Integer, ByVal Confidence As Double) As Double
        Dim Crit As Double
        Dim Count, Tails As Integer
        Dim Sorted(CInt(NumLevels)) As Integer
        Count = 0
        If Alternative = _AlternativeHypo.NotEqual Then
            Tails = 3
        Else
            Tails = 2
        End If
        For k As Integer = 1 To CInt(NumLevels)
            If k <> RefLevel Then
                Count += 1
                Sorted(Count) = Counts(k)
            Else
                Sorted(CInt(NumLevels)) = Counts(k)
            End If
        Next k
        StatTestReporter.InitializeCoefficients(Tails, NumLevels, Confidence, Sorted, Crit)
        Return Crit
    End Function

    ''' <summary>
    ''' Gives limits of the fitted line at each XValues(k) for one level of the first factor: Xd(1)
    ''' carries x, the level's dummy column is 1, and when MaxOrder exceeds 1 the matching slope
    ''' column also carries x. LimitType 1 gives prediction limits and 2 confidence limits; any
    ''' other value leaves both arrays at zero. Weight 0 keeps ComputeLsMean from scaling the
    ''' variance.
    ''' </summary>
    Public Sub ComputeLimitsForLevels(ByVal Level As Integer, ByVal XValues() As Double, ByVal NumValues As Integer, ByVal LimitType As Integer, ByRef Lower() As Double, ByRef Upper() As Double, ByRef MR As PlotStructures.MRType)
        ReDim Lower(NumValues)
        ReDim Upper(NumValues)
        Dim Pos As Integer
        Dim Lsm As LogLinearModels.LSMeanType
        Dim Obs As AnalysisModels.MLObsType
        Obs.Weight = 0
        ReDim Obs.Xd(MR.NAX)
        Dim Col As Integer
        ' Dummy columns follow x in column 1, one per non-reference level, so 3 levels with
        ' reference 3 and Level 2 set Xd(3) = 1 and Pos = 3-1+3 = 5. A Level equal to the
        ' reference sets no dummy and leaves Pos at 0, so only x is used.
        If MR.NumCXVars > 0 Then
            Col = 1
            For k As Integer = 1 To MR.Mdl.Cat(1).NumC
                If k <> MR.Mdl.Cat(1).RefIndex Then
                    Col += 1
                    If k = Level Then
                        Obs.Xd(Col) = 1
                        If MR.Mdl.MaxOrder <= 1 Then
                            Exit For
                        End If
                        Pos = MR.Mdl.Cat(1).NumC - 1 + Col
                        Exit For
                    End If
                End If
            Next k
        End If
        Select Case LimitType
            Case 1
                For k As Integer = 1 To NumValues
                    Obs.Xd(1) = XValues(k)
                    If Pos > 0 Then
                        Obs.Xd(Pos) = XValues(k)
                    End If
                    ' Prediction = True adds the new-observation variance, so these bounds are
                    ' wider than the confidence limits of case 2.
                    ComputeLsMean(Obs, Lsm, MR, True, True)
                    Upper(k) = Lsm.UCL
                    Lower(k) = Lsm.LCL
                Next k
            Case 2
                For k As Integer = 1 To NumValues
                    Obs.Xd(1) = XValues(k)
                    If Pos > 0 Then
                        Obs.Xd(Pos) = XValues(k)
                    End If
                    ComputeLsMean(Obs, Lsm, MR, True, False)
                    Upper(k) = Lsm.UCL
                    Lower(k) = Lsm.LCL
                Next k
        End Select
    End Sub
End Module
End Namespace
