' Computes Bland-Altman agreement statistics between two numeric measurement columns when each
' subject, given by a group column, may contribute several paired readings. A first pass over the
' sheet rows collects each subject's pairs and their differences. Later passes derive means,
' within- and between-subject sums of squares, variance components, and the bias and limits of
' agreement with their intervals, in two variants: pooled over all pairs, and averaged over
' subject means. The pairs are then flattened into shared arrays, sorted, and passed to
' PlotLayout.ComputeAgreementLimits. Finally, the variant chosen by MeanDiffType and LoaCiType is
' copied into _analysis.Agr.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class BlandAltmanReport

    Private Sub ComputeAgreement()

        Dim i As Integer
        ' Index into Subject while searching for the current row's group value.
        Dim x As Integer
        Dim nn As Integer

        ' Group value after the late-bound Strings call, compared against Subject entries and
        ' stored as their text.
        Dim SubjectValue As Object

        ' One-based table of distinct group values in first-seen order, so that a value's position
        ' is its subject number.
        Dim Subject() As String
        Dim CurrentSubject As Integer

        Dim R As Integer

        Dim T As Double, F As Double

        Dim TempX10 As Double

        Dim TempY As Double, TempY2 As Double, TempXY As Double
        ' Accumulators for the correlation between subject means of method 1 and method 2.
        Dim CorTemp As Double, CorN As Double, CorPower As Double

        Const Zero As Double = 0.0#

        ' Only the first column of each selection is used: the group column is read as text and
        ' both method columns as numbers.
        _groupCell.VarNo = _groupColumns(1)
        _groupCell.InternalType = ZENDEZO.Enums._InternalType.Text

        _method1Cell.VarNo = _method1Columns(1)
        _method2Cell.VarNo = _method2Columns(1)

        _method1Cell.InternalType = ZENDEZO.Enums._InternalType.Numeric
        _method2Cell.InternalType = ZENDEZO.Enums._InternalType.Numeric

        With _analysis
            ' Display names for the two methods are built from their first columns and stored on
            ' _analysis for later output.
            .VarName1 = ProcDataHelpers.FormatValueLabel(_bandCount, 0.0#, 0, _method1Columns(1))
        End With

        With _analysis
            .VarName2 = ProcDataHelpers.FormatValueLabel(_bandCount, 0.0#, 0, _method2Columns(1))
        End With

        'Update dynamic array, Subject

        ReDim Subject(_analysis.NumRows)
        ' Subject is sized by the row count, since each new subject needs at least one accepted
        ' row. Index 0 is never used.
        _analysis.D.Nobs = 0
        For _currentRow = 1 To _analysis.NumRows
            ' Every 1000th row checks for a cancel request and appends a progress note ending in
            ' the current row number.
            If _currentRow Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                With _panel
                    Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
                End With
            End If

            ' Rows that the active filter hides are skipped entirely.
            If FilterEvaluator.CanShowRow(_currentRow, True) Then
                _method1Cell.Row = _currentRow
                _method2Cell.Row = _currentRow
                _groupCell.Row = _currentRow

                _method1Value = ProcDataHelpers.GetSheetValue(_method1Cell)
                _method2Value = ProcDataHelpers.GetSheetValue(_method2Cell)
                ' Calls a Microsoft.VisualBasic.Strings function chosen by name at run time,
                ' passing the raw group cell value, so the same key is stored and compared for
                ' every row.
                SubjectValue = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {ProcDataHelpers.GetSheetValue(_groupCell)}, Nothing, Nothing, Nothing)

                CurrentSubject = 0
                ' A row counts only when both methods and the group are present. VB's And
                ' evaluates all three flags here, with no short-circuit.
                If (Not _method1Cell.IsMissing And Not _method2Cell.IsMissing And Not _groupCell.IsMissing) Then
                    ' Subjects get numbers in the order they are first seen. For group values A,
                    ' B, A the rows map to subjects 1, 2, 1.
                    If _analysis.NumSubjects = 0 Then
                        _analysis.NumSubjects = 1
                        Subject(_analysis.NumSubjects) = CStr(SubjectValue)
                        CurrentSubject = 1
                    Else
                        For x = 1 To _analysis.NumSubjects
                            If Subject(x) = SubjectValue Then
                                CurrentSubject = x
                                Exit For
                            End If
                        Next x

                        'CurrentSubject doesn't exist
                        'Update Number of Subjects
                        If CurrentSubject = 0 Then
                            _analysis.NumSubjects = _analysis.NumSubjects + 1
                            Subject(_analysis.NumSubjects) = CStr(SubjectValue)
                            CurrentSubject = _analysis.NumSubjects

                        End If
                    End If

                    ' _subjects must already have room for any subject number up to the row count.
                    ' It is trimmed to NumSubjects after the loop.
                    With _subjects(CurrentSubject)
                        ' NumMeasurements grows by two per accepted pair, so later arrays sized by
                        ' it hold twice the number of pairs.
                        _analysis.NumMeasurements = _analysis.NumMeasurements + 2
                        .SubjectNo = CurrentSubject
                        .Subject = ProcDataHelpers.FormatValue(SubjectValue, _groupColumns(1))
                        ' A count of zero means this is the subject's first pair, so its three
                        ' running sums start from zero.
                        If (.X.mi = 0) Then
                            .X.Sum = Zero
                            .Y.Sum = Zero
                            .D.Sum = Zero
                        End If

                        ' The three counters move together and always stay equal, so X1, X2 and
                        ' Diff share the same length and index.
                        .X.mi = .X.mi + 1
                        .Y.mi = .Y.mi + 1
                        .D.mi = .D.mi + 1

                        ' ReDim Preserve grows each one-based array by a single slot per pair,
                        ' keeping earlier values.
                        ReDim Preserve .X1(.X.mi), .X2(.Y.mi), .Diff(.D.mi)
                        .X1(.X.mi) = CDbl(_method1Value)
                        .X2(.Y.mi) = CDbl(_method2Value)
                        ' Each difference is method 1 minus method 2, so a positive bias means
                        ' method 1 reads higher.
                        .Diff(.D.mi) = SpecialFunctions.nAdd(_method1Value, -_method2Value)
                        .X.Sum = SpecialFunctions.nAdd(.X.Sum, .X1(.X.mi))
                        .Y.Sum = SpecialFunctions.nAdd(.Y.Sum, .X2(.Y.mi))
                        .D.Sum = SpecialFunctions.nAdd(.D.Sum, .Diff(.D.mi))

                    End With

                End If
            End If
        Next _currentRow

        ' Drops the unused tail of _subjects so that later loops and sizes match the number of
        ' subjects found.
        ReDim Preserve _subjects(_analysis.NumSubjects)
        _normTestIndex = _analysis.NumSubjects


        'Calculate MEANS for each subject and overall
        _analysis.D.MeanOfMeans = Zero
        ' MeanOfMeans first holds a sum of subject means and is divided by NumSubjects after the
        ' loop.
        _analysis.X.MeanOfMeans = Zero
        _analysis.Y.MeanOfMeans = Zero


        ' Every stored subject received a pair when it was created, so each mi is at least 1 and
        ' the mean guards below hold.
        For CurrentSubject = 1 To _analysis.NumSubjects
            With _subjects(CurrentSubject)
                'X

                If (.X.mi > 0) Then .X.Mean = .X.Sum / .X.mi
                'Y
                If (.Y.mi > 0) Then .Y.Mean = .Y.Sum / .Y.mi
                'D
                If (.D.mi > 0) Then .D.Mean = .D.Sum / .D.mi
                'Mean of differences (means) = sum of means of subject / total # of subjects
                'Sum up means for overall mean of means
                _analysis.D.MeanOfMeans = _analysis.D.MeanOfMeans + .D.Mean
                ' Adding each subject mean with equal weight yields the mean-of-means estimate.
                ' Subject A with differences 1 and 3 (mean 2) and subject B with 5 give (2+5)/2 =
                ' 3.5.
                _analysis.X.MeanOfMeans = _analysis.X.MeanOfMeans + .X.Mean
                _analysis.Y.MeanOfMeans = _analysis.Y.MeanOfMeans + .Y.Mean

                ' GrandMean first holds the total of all values and becomes a per-pair mean after
                ' the loop. The same data gives (1+3+5)/3 = 3, which differs from the mean of
                ' means when subjects have unequal counts.
                _analysis.D.GrandCount = _analysis.D.GrandCount + .D.mi
                _analysis.D.Nobs = _analysis.D.Nobs + .D.mi
                _analysis.D.GrandMean = _analysis.D.GrandMean + .D.Sum

                _analysis.X.GrandCount = _analysis.X.GrandCount + .X.mi
                ' X and Y Nobs are increased by .D.mi, which always equals .X.mi and .Y.mi, so all
                ' three totals match.
                _analysis.X.Nobs = _analysis.X.Nobs + .D.mi
                _analysis.X.GrandMean = _analysis.X.GrandMean + .X.Sum

                _analysis.Y.GrandCount = _analysis.Y.GrandCount + .Y.mi
                _analysis.Y.Nobs = _analysis.Y.Nobs + .D.mi
                _analysis.Y.GrandMean = _analysis.Y.GrandMean + .Y.Sum
            End With

        Next CurrentSubject
        'Compute overall mean of means - not usually reported in Bland-Altman Method Comparison

        If (_analysis.NumSubjects > 0) Then
            _analysis.D.MeanOfMeans = _analysis.D.MeanOfMeans / _analysis.NumSubjects
            _analysis.X.MeanOfMeans = _analysis.X.MeanOfMeans / _analysis.NumSubjects
            _analysis.Y.MeanOfMeans = _analysis.Y.MeanOfMeans / _analysis.NumSubjects


        End If

        ' If no pairs were accepted, each grand mean is set to zero instead of being divided by
        ' zero.
        If (_analysis.D.GrandCount > Zero) Then
            _analysis.D.GrandMean = _analysis.D.GrandMean / _analysis.D.GrandCount
        Else
            _analysis.D.GrandMean = Zero
        End If
        If (_analysis.X.GrandCount > Zero) Then
            _analysis.X.GrandMean = _analysis.X.GrandMean / _analysis.X.GrandCount
        Else
            _analysis.X.GrandMean = Zero
        End If
        If (_analysis.Y.GrandCount > Zero) Then
            _analysis.Y.GrandMean = _analysis.Y.GrandMean / _analysis.Y.GrandCount
        Else
            _analysis.Y.GrandMean = Zero
        End If

        ' All flattened arrays are one-based and sized to NumMeasurements. The loop near the end
        ' fills only as many slots as there are pairs.
        ReDim _residuals(_analysis.NumMeasurements), _predictedValues(_analysis.NumMeasurements)



        ReDim _objectX(_analysis.NumMeasurements), _columnValues(_analysis.NumMeasurements)


        ReDim _diffValues(_analysis.NumMeasurements), _groupIds(_analysis.NumMeasurements), _rowNames(_analysis.NumMeasurements)


        ' M1, M2 and Diff are reset here. Their N fields later decide whether the flattened arrays
        ' are trimmed and sorted.
        Call MultiGroupAnalysis.ResetMean(_analysis.M1)

        Call MultiGroupAnalysis.ResetMean(_analysis.M2)

        Call MultiGroupAnalysis.ResetMean(_analysis.Diff)


        ' Clears every accumulator used by the sums-of-squares pass, so values from an earlier run
        ' cannot carry over.
        _analysis.D.Sum = Zero
        _analysis.D.Count = 0
        _analysis.D.SSR = Zero

        _analysis.D.MSSR = Zero
        _analysis.D.DFE = Zero

        _analysis.D.SSI = Zero
        _analysis.D.MSSI = Zero
        _analysis.D.Sum_mi = Zero
        _analysis.D.Sum_mi2 = Zero
        _analysis.D.Sum_miInv = Zero

        _analysis.X.Sum = Zero
        _analysis.X.Count = 0
        _analysis.X.SSR = Zero

        _analysis.X.MSSR = Zero
        _analysis.X.DFE = Zero

        _analysis.X.SSI = Zero
        _analysis.X.MSSI = Zero
        _analysis.X.Sum_mi = Zero
        _analysis.X.Sum_mi2 = Zero
        _analysis.X.Sum_miInv = Zero

        _analysis.Y.Sum = Zero
        _analysis.Y.Count = 0
        _analysis.Y.SSR = Zero

        _analysis.Y.MSSR = Zero
        _analysis.Y.DFE = Zero

        _analysis.Y.SSI = Zero
        _analysis.Y.MSSI = Zero
        _analysis.Y.Sum_mi = Zero
        _analysis.Y.Sum_mi2 = Zero
        _analysis.Y.Sum_miInv = Zero

        'Calculations for Correlation
        CorTemp = Zero
        ' CorTemp, CorN and CorPower collect the squared deviations of the X subject means, the
        ' same for Y, and their cross products.
        CorN = Zero
        CorPower = Zero

        'Sum of Squares of Repeated Measures
        For CurrentSubject = 1 To _analysis.NumSubjects
            ' Per-subject SSE is the squared distance of each value from its own subject mean.
            ' Differences 1 and 3 with mean 2 give 1+1 = 2.
            With _subjects(CurrentSubject)
                .D.SSE = Zero
                .X.SSE = Zero
                .Y.SSE = Zero
                'Sum of Squares within subject (i.e. within samples of one subjects)


                For nn = 1 To .X.mi
                    'Sum of difference
                    'For computing Var(d)
                    _analysis.D.Sum = _analysis.D.Sum + .Diff(nn)
                    ' D.Count, X.Count and Y.Count end up equal to the total pair count, because
                    ' all three arrays have mi entries.
                    _analysis.D.Count = _analysis.D.Count + 1
                    .D.SSE = .D.SSE + WeightedSquaredDifference(1, .Diff(nn), .D.Mean)

                    _analysis.X.Sum = _analysis.X.Sum + .X1(nn)
                    _analysis.X.Count = _analysis.X.Count + 1
                    .X.SSE = .X.SSE + WeightedSquaredDifference(1, .X1(nn), .X.Mean)

                    _analysis.Y.Sum = _analysis.Y.Sum + .X2(nn)
                    _analysis.Y.Count = _analysis.Y.Count + 1
                    .Y.SSE = .Y.SSE + WeightedSquaredDifference(1, .X2(nn), .Y.Mean)


                Next nn



                'Sum of squares within subjects, for all subjects
                _analysis.D.SSR = _analysis.D.SSR + .D.SSE

                'Sum of squares within subjects, for all subjects
                _analysis.X.SSR = _analysis.X.SSR + .X.SSE

                'Sum of squares within subjects, for all subjects
                _analysis.Y.SSR = _analysis.Y.SSR + .Y.SSE


                'Within-subject degrees of freedom
                _analysis.D.DFE = _analysis.D.DFE + (.D.mi - 1.0#)
                ' A subject contributes mi−1 degrees of freedom, so one with a single pair adds
                ' nothing to DFE. Sum_mi2 and Sum_miInv feed the lambda and per-subject-mean
                ' formulas below.
                _analysis.D.Sum_mi = _analysis.D.Sum_mi + .D.mi
                _analysis.D.Sum_mi2 = _analysis.D.Sum_mi2 + .D.mi * .D.mi
                If (.D.mi > 0) Then _analysis.D.Sum_miInv = _analysis.D.Sum_miInv + (1.0# / .D.mi)

                'Within-subject degrees of freedom
                _analysis.X.DFE = _analysis.X.DFE + (.X.mi - 1.0#)
                _analysis.X.Sum_mi = _analysis.X.Sum_mi + .X.mi
                _analysis.X.Sum_mi2 = _analysis.X.Sum_mi2 + .X.mi * .X.mi
                If (.X.mi > 0) Then _analysis.X.Sum_miInv = _analysis.X.Sum_miInv + (1.0# / .X.mi)

                'Within-subject degrees of freedom
                _analysis.Y.DFE = _analysis.Y.DFE + (.Y.mi - 1.0#)
                _analysis.Y.Sum_mi = _analysis.Y.Sum_mi + .Y.mi
                _analysis.Y.Sum_mi2 = _analysis.Y.Sum_mi2 + .Y.mi * .Y.mi
                If (.Y.mi > 0) Then _analysis.Y.Sum_miInv = _analysis.Y.Sum_miInv + (1.0# / .Y.mi)
                ' Deviations are taken from the means of subject means, so the correlation weights
                ' every subject equally whatever its number of pairs.
                TempX10 = .X.Mean - _analysis.X.MeanOfMeans

                TempY = .Y.Mean - _analysis.Y.MeanOfMeans
                CorTemp = CorTemp + TempX10 * TempX10
                CorN = CorN + TempY * TempY
                CorPower = CorPower + TempX10 * TempY


            End With

        Next CurrentSubject

        ' The correlation is set only when both sums exceed _meanDifference. Otherwise Corr keeps
        ' whatever value it already held.
        If (CorTemp > _meanDifference And CorN > _meanDifference) Then
            _analysis.Corr = CorPower / System.Math.Sqrt(CorTemp * CorN)
        End If


        'Compute the mean square error within subjects (MMSE)
        If (_analysis.D.DFE > Zero) Then
            ' MSSR is the pooled within-subject variance. It is zero when every subject has
            ' exactly one pair, because DFE is then 0.
            _analysis.D.MSSR = _analysis.D.SSR / _analysis.D.DFE
        Else
            _analysis.D.MSSR = Zero
        End If
        'compute lambda

        TempX10 = _analysis.D.Nobs * _analysis.D.Nobs - _analysis.D.Sum_mi2
        ' Lambda = (N² − Σmi²) / ((n−1)·N). With mi = 2, 3, 5 this gives N = 10 and Σmi² = 38, so
        ' (100−38)/(2·10) = 3.1. With one subject, T is 0 and Lambda falls back to 1.
        T = (_analysis.NumSubjects - 1) * _analysis.D.Nobs
        If (T > Zero) Then
            _analysis.D.Lambda = TempX10 / T
        Else
            _analysis.D.Lambda = 1.0#
        End If

        ' Lambdaa is the average of 1/mi: (1/2+1/3+1/5)/3 ≈ 0.344 for the example above. F is its
        ' reciprocal, the harmonic mean count, ≈ 2.90.
        _analysis.D.Lambdaa = _analysis.D.Sum_miInv / _analysis.NumSubjects
        F = _analysis.NumSubjects / _analysis.D.Sum_miInv


        ' The same MSSR and lambda steps are repeated for method 1 (X) and method 2 (Y), with
        ' locals reused as scratch space.
        If (_analysis.X.DFE > Zero) Then
            _analysis.X.MSSR = _analysis.X.SSR / _analysis.X.DFE
        Else
            _analysis.X.MSSR = Zero
        End If
        'compute lambda

        TempX10 = _analysis.X.Nobs * _analysis.X.Nobs - _analysis.X.Sum_mi2
        T = (_analysis.NumSubjects - 1) * _analysis.X.Nobs
        If (T > Zero) Then
            _analysis.X.Lambda = TempX10 / T
        Else
            _analysis.X.Lambda = 1.0#
        End If

        _analysis.X.Lambdaa = _analysis.X.Sum_miInv / _analysis.NumSubjects

        If (_analysis.Y.DFE > Zero) Then
            _analysis.Y.MSSR = _analysis.Y.SSR / _analysis.Y.DFE
        Else
            _analysis.Y.MSSR = Zero
        End If
        'compute lambda

        TempY2 = _analysis.Y.Nobs * _analysis.Y.Nobs - _analysis.Y.Sum_mi2
        TempXY = (_analysis.NumSubjects - 1) * _analysis.Y.Nobs
        If (TempXY > Zero) Then
            _analysis.Y.Lambda = TempY2 / TempXY
        Else
            _analysis.Y.Lambda = 1.0#
        End If

        _analysis.Y.Lambdaa = _analysis.Y.Sum_miInv / _analysis.NumSubjects

        'Compute the between subjects sum of squares (and mean square) (SSI and MSSI)
        _analysis.D.SSI = Zero
        ' Both between-subject sums restart at zero before the subject loop below.
        _analysis.X.SSI = Zero
        _analysis.Y.SSI = Zero

        _analysis.D.SSIa = Zero
        _analysis.X.SSIa = Zero
        _analysis.Y.SSIa = Zero
        For CurrentSubject = 1 To _analysis.NumSubjects
            With _subjects(CurrentSubject)
                ' The first argument is the weight. SSI weights each subject's squared deviation
                ' from the grand mean by its pair count, while SSIa weights each deviation from
                ' the mean of means by 1.
                _analysis.D.SSI = _analysis.D.SSI + WeightedSquaredDifference(.D.mi, .D.Mean, _analysis.D.GrandMean)
                _analysis.D.SSIa = _analysis.D.SSIa + WeightedSquaredDifference(1, .D.Mean, _analysis.D.MeanOfMeans)
                _analysis.X.SSI = _analysis.X.SSI + WeightedSquaredDifference(.X.mi, .X.Mean, _analysis.X.GrandMean)
                _analysis.X.SSIa = _analysis.X.SSIa + WeightedSquaredDifference(1, .X.Mean, _analysis.X.MeanOfMeans)
                _analysis.Y.SSI = _analysis.Y.SSI + WeightedSquaredDifference(.Y.mi, .Y.Mean, _analysis.Y.GrandMean)
                _analysis.Y.SSIa = _analysis.Y.SSIa + WeightedSquaredDifference(1, .Y.Mean, _analysis.Y.MeanOfMeans)


            End With
        Next CurrentSubject

        'Compute mean squares between subjects

        If (_analysis.NumSubjects > 1) Then
            ' Between-subject mean squares use n−1 degrees of freedom. With a single subject they
            ' are left unchanged.
            TempX10 = _analysis.NumSubjects - 1.0#
            _analysis.D.MSSI = _analysis.D.SSI / TempX10
            _analysis.X.MSSI = _analysis.X.SSI / TempX10
            _analysis.Y.MSSI = _analysis.Y.SSI / TempX10
            'D
            _analysis.D.MSSIa = _analysis.D.SSIa / TempX10
            _analysis.X.MSSIa = _analysis.X.SSIa / TempX10
            _analysis.Y.MSSIa = _analysis.Y.SSIa / TempX10

        End If


        'Compute variance components
        _analysis.D.Sigma2_dw = _analysis.D.MSSR


        ' The pooled-variant bias is the grand mean of all differences.
        _analysis.D.BC.Value = _analysis.D.GrandMean


        ' The between-subject variance is (MSSI − MSSR)/Lambda, floored at zero. For MSSI = 10,
        ' MSSR = 4 and Lambda = 3.1 it is 6/3.1 ≈ 1.94, so the total variance becomes 4 + 1.94 =
        ' 5.94.
        If (_analysis.D.Lambda > Zero) Then
            _analysis.D.Sigma2_dI = (_analysis.D.MSSI - _analysis.D.Sigma2_dw) / (_analysis.D.Lambda)
            If (_analysis.D.Sigma2_dI < 0#) Then
                _analysis.D.Sigma2_dI = Zero
            End If
        Else
            _analysis.D.Sigma2_dI = Zero
        End If
        _analysis.D.Sigma2_d = _analysis.D.Sigma2_dw + _analysis.D.Sigma2_dI

        ' VarB = (σw² + σI²·Σmi²/N)/N is the variance of the grand-mean bias. The between-subject
        ' part grows when a few subjects contribute most pairs.
        _analysis.D.VarB = (_analysis.D.Sigma2_dw + _analysis.D.Sigma2_dI * _analysis.D.Sum_mi2 / _analysis.D.Nobs) / _analysis.D.Nobs
        TempY = (1.0# - 1.0# / _analysis.D.Lambda) * _analysis.D.Sigma2_dw
        TempY2 = _analysis.D.MSSI / _analysis.D.Lambda
        ' The variance of the total variance has two terms: a within-subject term over N−n degrees
        ' of freedom, dropped when N ≤ n, and a between-subject term over n−1.
        _analysis.D.Var_Sigma2_d = 2.0# * (If(_analysis.D.Nobs > _analysis.NumSubjects, TempY * TempY / (_analysis.D.Nobs - _analysis.NumSubjects), 0.0#) + TempY2 * TempY2 / (_analysis.NumSubjects - 1.0#))

        ' Converts the variance of σ² into the variance of σ by dividing by 4σ².
        _analysis.D.Var_Sigma_d = _analysis.D.Var_Sigma2_d / (4.0# * _analysis.D.Sigma2_d)

        ' A limit is bias ± ZMult·σ, so its variance is VarB plus ZMult² times the variance of σ.
        _analysis.D.Var_LoA = _analysis.D.VarB + _analysis.D.ZMult * _analysis.D.ZMult * _analysis.D.Var_Sigma_d

        _analysis.D.Sigma_d = System.Math.Sqrt(_analysis.D.Sigma2_d)

        _analysis.D.BC.SD = System.Math.Sqrt(_analysis.D.VarB)
        ' The bias interval is the value ± ZCIAlpha standard errors.
        _analysis.D.BC.LCL = _analysis.D.BC.Value - _analysis.D.BC.SD * _analysis.D.ZCIAlpha
        _analysis.D.BC.UCL = _analysis.D.BC.Value + _analysis.D.BC.SD * _analysis.D.ZCIAlpha

        _analysis.D.LoA_Lower.SD = System.Math.Sqrt(_analysis.D.Var_LoA)
        _analysis.D.LoA_Upper.SD = _analysis.D.LoA_Lower.SD

        ' With bias 3, σ = 2 and ZMult = 1.96, the limits are 3 − 3.92 = −0.92 and 6.92. Both
        ' limits share one standard error, taken from the lower limit's SD.
        _analysis.D.LoA_Lower.Value = _analysis.D.BC.Value - _analysis.D.ZMult * _analysis.D.Sigma_d
        _analysis.D.LoA_Upper.Value = _analysis.D.BC.Value + _analysis.D.ZMult * _analysis.D.Sigma_d
        _analysis.D.LoA_Lower.LCL = _analysis.D.LoA_Lower.Value - _analysis.D.ZCIAlpha * _analysis.D.LoA_Lower.SD
        _analysis.D.LoA_Lower.UCL = _analysis.D.LoA_Lower.Value + _analysis.D.ZCIAlpha * _analysis.D.LoA_Lower.SD
        _analysis.D.LoA_Upper.LCL = _analysis.D.LoA_Upper.Value - _analysis.D.ZCIAlpha * _analysis.D.LoA_Lower.SD
        _analysis.D.LoA_Upper.UCL = _analysis.D.LoA_Upper.Value + _analysis.D.ZCIAlpha * _analysis.D.LoA_Lower.SD

        ' The per-subject-mean variant uses the mean of subject means as its bias, with variance
        ' MSSIa/n, and σI² = MSSIa − Lambdaa·MSSR.
        _analysis.D.BCa.Value = _analysis.D.MeanOfMeans
        _analysis.D.Sigma2_dwa = _analysis.D.MSSR

        _analysis.D.Sigma2_dIa = _analysis.D.MSSIa - _analysis.D.Lambdaa * _analysis.D.Sigma2_dwa
        _analysis.D.Sigma2_da = _analysis.D.Sigma2_dwa + _analysis.D.Sigma2_dIa
        If _analysis.D.Sigma2_dI < 0# Then _analysis.D.Sigma2_dI = 0.0

        _analysis.D.VarBa = _analysis.D.MSSIa / _analysis.NumSubjects

        TempY = (1.0 - _analysis.D.Lambdaa) * _analysis.D.MSSR
        TempY2 = _analysis.D.MSSIa

        ' Has the same structure as the pooled formula, but uses (1 − Lambdaa)·MSSR and MSSIa as
        ' the two terms.
        _analysis.D.Var_Sigma2_da = 2.0 * (If(_analysis.D.Nobs > _analysis.NumSubjects, TempY * TempY / (_analysis.D.Nobs - _analysis.NumSubjects), 0.0#) + TempY2 * TempY2 / (_analysis.NumSubjects - 1.0))

        _analysis.D.Var_Sigma_da = _analysis.D.Var_Sigma2_da / (4.0# * _analysis.D.Sigma2_da)

        _analysis.D.Var_LoAa = _analysis.D.VarBa + _analysis.D.ZMult * _analysis.D.ZMult * _analysis.D.Var_Sigma_da

        ComputeInterval(_analysis.CIAlpha, _analysis.NumSubjects, _analysis.D.MeanOfMeans, _analysis.D.Sigma2_da, _analysis.D.Sigma_da, _analysis.D.BCa.LCL, _analysis.D.BCa.UCL)

        ' Sigma_da, BCa.SD and the BCa bounds are set here from the values above. The bounds use
        ' the same ± ZCIAlpha rule as the pooled variant.
        _analysis.D.Sigma_da = System.Math.Sqrt(_analysis.D.Sigma2_da)
        _analysis.D.BCa.SD = System.Math.Sqrt(_analysis.D.VarBa)
        _analysis.D.BCa.LCL = _analysis.D.BCa.Value - _analysis.D.BCa.SD * _analysis.D.ZCIAlpha
        _analysis.D.BCa.UCL = _analysis.D.BCa.Value + _analysis.D.BCa.SD * _analysis.D.ZCIAlpha

        _analysis.D.LoAa_Lower.SD = System.Math.Sqrt(_analysis.D.Var_LoAa)
        _analysis.D.LoAa_Upper.SD = _analysis.D.LoAa_Lower.SD

        ' Limits of agreement for the per-subject-mean variant, built exactly like the pooled ones
        ' around BCa.Value.
        _analysis.D.LoAa_Lower.Value = _analysis.D.BCa.Value - _analysis.D.ZMult * _analysis.D.Sigma_da
        _analysis.D.LoAa_Upper.Value = _analysis.D.BCa.Value + _analysis.D.ZMult * _analysis.D.Sigma_da
        _analysis.D.LoAa_Lower.LCL = _analysis.D.LoAa_Lower.Value - _analysis.D.ZCIAlpha * _analysis.D.LoAa_Lower.SD
        _analysis.D.LoAa_Lower.UCL = _analysis.D.LoAa_Lower.Value + _analysis.D.ZCIAlpha * _analysis.D.LoAa_Lower.SD
        _analysis.D.LoAa_Upper.LCL = _analysis.D.LoAa_Upper.Value - _analysis.D.ZCIAlpha * _analysis.D.LoAa_Lower.SD
        _analysis.D.LoAa_Upper.UCL = _analysis.D.LoAa_Upper.Value + _analysis.D.ZCIAlpha * _analysis.D.LoAa_Lower.SD

        ' D.B holds a second interval method for the pooled variant, built from copies of n, N,
        ' Σmi², bias and the mean squares.
        _analysis.D.B.n = _analysis.NumSubjects
        _analysis.D.B.Nobs = _analysis.D.Nobs
        _analysis.D.B.Sum_mi2 = _analysis.D.Sum_mi2
        _analysis.D.B.B = _analysis.D.GrandMean
        _analysis.D.B.MSSI = _analysis.D.MSSI
        _analysis.D.B.MSSR = _analysis.D.MSSR

        ' B.F repeats the Lambda formula. The two TruncatedMean calls take probabilities CIAlpha/2
        ' and 1 − CIAlpha/2 with n−1. With a single subject, all three are set to 1 so the
        ' divisions below stay finite.
        If (_analysis.D.B.n - 1.0#) > Zero Then
            _analysis.D.B.F = (_analysis.D.B.Nobs * _analysis.D.B.Nobs - _analysis.D.B.Sum_mi2) / (_analysis.D.B.Nobs * (_analysis.D.B.n - 1.0#))
            _analysis.D.B.Chi2n1a = DistributionFunctions.TruncatedMean((_analysis.CIAlpha / 2.0), (_analysis.D.B.n - 1.0#))

            _analysis.D.B.Chi2n1a1 = DistributionFunctions.TruncatedMean(1.0# - _analysis.CIAlpha / 2.0, _analysis.D.B.n - 1.0#)
        Else
            _analysis.D.B.F = 1.0#
            _analysis.D.B.Chi2n1a = 1.0#
            _analysis.D.B.Chi2n1a1 = 1.0#
        End If

        ' The same pair of TruncatedMean calls with N−n, falling back to 1 when every subject has
        ' only one pair.
        If (_analysis.D.B.Nobs - _analysis.D.B.n > Zero) Then
            _analysis.D.B.Chi2Nna = DistributionFunctions.TruncatedMean(_analysis.CIAlpha / 2.0, _analysis.D.B.Nobs - _analysis.D.B.n)

            _analysis.D.B.Chi2Nna1 = DistributionFunctions.TruncatedMean(1.0# - _analysis.CIAlpha / 2.0, _analysis.D.B.Nobs - _analysis.D.B.n)
        Else
            _analysis.D.B.Chi2Nna = 1.0#
            _analysis.D.B.Chi2Nna1 = 1.0#
        End If


        _analysis.D.B.S2dw = _analysis.D.B.MSSR
        ' Estimates the between-subject variance as (MSSI − MSSR)/F without the zero floor used
        ' for Sigma2_dI. VB below therefore takes Abs before the square root.
        _analysis.D.B.S2di = (_analysis.D.B.MSSI - _analysis.D.B.S2dw) / _analysis.D.B.F

        _analysis.D.B.VB = _analysis.D.B.S2dw / _analysis.D.B.Nobs + _analysis.D.B.S2di * _analysis.D.B.Sum_mi2 / (_analysis.D.B.Nobs * _analysis.D.B.Nobs)

        ' Abs makes Za positive, so it acts as a half-width multiplier whichever tail
        ' NormalQuantile returns.
        _analysis.D.B.Za = System.Math.Abs(DistributionFunctions.NormalQuantile((_analysis.CIAlpha / 2.0)))

        _analysis.D.B.Zb = _analysis.D.ZMult

        ' H1 and H2 are the between- and within-subject parts of the total variance. Each L and U
        ' bound scales its part by its degrees of freedom over the matching TruncatedMean value.
        _analysis.D.B.H1 = _analysis.D.B.MSSI / _analysis.D.B.F
        _analysis.D.B.L1 = (_analysis.D.B.n - 1.0#) * _analysis.D.B.MSSI / _analysis.D.B.Chi2n1a1 / _analysis.D.B.F
        _analysis.D.B.U1 = (_analysis.D.B.n - 1.0#) * _analysis.D.B.MSSI / _analysis.D.B.Chi2n1a / _analysis.D.B.F

        _analysis.D.B.H2 = (1.0# - 1.0# / _analysis.D.B.F) * _analysis.D.B.MSSR
        _analysis.D.B.L2 = _analysis.D.B.H2 * (_analysis.D.B.Nobs - _analysis.D.B.n) / _analysis.D.B.Chi2Nna1
        _analysis.D.B.U2 = _analysis.D.B.H2 * (_analysis.D.B.Nobs - _analysis.D.B.n) / _analysis.D.B.Chi2Nna

        _analysis.D.B.H3 = _analysis.D.B.H1 + _analysis.D.B.H2
        ' Bounds for the sum H3 = H1+H2 are found by taking the root-sum-square of each part's
        ' distance to its own bound, and moving H3 by that amount.
        _analysis.D.B.L3 = _analysis.D.B.H3 - ((_analysis.D.B.H1 - _analysis.D.B.L1) ^ 2.0 + (_analysis.D.B.H2 - _analysis.D.B.L2) ^ 2.0) ^ 0.5
        _analysis.D.B.U3 = _analysis.D.B.H3 + ((_analysis.D.B.H1 - _analysis.D.B.U1) ^ 2.0 + (_analysis.D.B.H2 - _analysis.D.B.U2) ^ 2.0) ^ 0.5

        _analysis.D.B.H4 = _analysis.D.B.B

        ' H4 is the bias, and its bounds are ±Za·√VB.
        _analysis.D.B.L4 = _analysis.D.B.H4 - _analysis.D.B.Za * System.Math.Sqrt(System.Math.Abs(_analysis.D.B.VB))
        _analysis.D.B.U4 = _analysis.D.B.H4 + _analysis.D.B.Za * System.Math.Sqrt(System.Math.Abs(_analysis.D.B.VB))
        ' H5 is the half-width ZMult·√H3, with bounds from the square roots of L3 and U3.
        _analysis.D.B.H5 = _analysis.D.B.Zb * System.Math.Sqrt(_analysis.D.B.H3)
        _analysis.D.B.L5 = _analysis.D.B.Zb * System.Math.Sqrt(_analysis.D.B.L3)
        _analysis.D.B.U5 = _analysis.D.B.Zb * System.Math.Sqrt(_analysis.D.B.U3)
        ' H6 is the lower limit of agreement. Its bounds combine the bias bounds and the opposite
        ' half-width bounds by root-sum-square, since a wider half-width lowers the limit.
        _analysis.D.B.H6 = _analysis.D.B.H4 - _analysis.D.B.H5
        _analysis.D.B.L6 = _analysis.D.B.H6 - ((_analysis.D.B.H4 - _analysis.D.B.L4) ^ 2.0 + (_analysis.D.B.H5 - _analysis.D.B.U5) ^ 2.0) ^ 0.5
        _analysis.D.B.U6 = _analysis.D.B.H6 + ((_analysis.D.B.H4 - _analysis.D.B.U4) ^ 2.0 + (_analysis.D.B.H5 - _analysis.D.B.L5) ^ 2.0) ^ 0.5
        _analysis.D.B.H7 = _analysis.D.B.H4 + _analysis.D.B.H5
        ' H7 + H6 equals twice the bias, so the upper limit's interval is the lower one reflected
        ' about the bias.
        _analysis.D.B.L7 = _analysis.D.B.H7 + _analysis.D.B.H6 - _analysis.D.B.U6
        _analysis.D.B.U7 = _analysis.D.B.H7 + _analysis.D.B.H6 - _analysis.D.B.L6
        'unit "new" (bland altman)
        _analysis.D.Ba.n = _analysis.NumSubjects
        ' D.Ba repeats the B construction for the per-subject-mean variant, using MeanOfMeans,
        ' MSSIa, and F = n/Σ(1/mi).
        _analysis.D.Ba.Nobs = _analysis.D.Nobs
        _analysis.D.Ba.Sum_miInv = _analysis.D.Sum_miInv
        _analysis.D.Ba.B = _analysis.D.MeanOfMeans
        _analysis.D.Ba.MSSI = _analysis.D.MSSIa
        _analysis.D.Ba.MSSR = _analysis.D.MSSR
        If (_analysis.D.Ba.Sum_miInv > Zero) Then
            _analysis.D.Ba.F = _analysis.D.Ba.n / _analysis.D.Ba.Sum_miInv
            _analysis.D.Ba.Chi2n1a = DistributionFunctions.TruncatedMean((_analysis.CIAlpha / 2.0), (_analysis.D.Ba.n - 1.0#))

            _analysis.D.Ba.Chi2n1a1 = DistributionFunctions.TruncatedMean(1.0# - _analysis.CIAlpha / 2.0, _analysis.D.Ba.n - 1.0#)
        Else
            _analysis.D.Ba.F = 1.0#
            _analysis.D.Ba.Chi2n1a = 1.0#
            _analysis.D.Ba.Chi2n1a1 = 1.0#
        End If
        If (_analysis.D.Ba.Nobs - _analysis.D.Ba.n > Zero) Then
            _analysis.D.Ba.Chi2Nna = DistributionFunctions.TruncatedMean((_analysis.CIAlpha / 2.0), (_analysis.D.Ba.Nobs - _analysis.D.Ba.n))

            _analysis.D.Ba.Chi2Nna1 = DistributionFunctions.TruncatedMean(1.0# - _analysis.CIAlpha / 2.0, _analysis.D.Ba.Nobs - _analysis.D.Ba.n)
        Else
            _analysis.D.Ba.Chi2Nna = 1.0#
            _analysis.D.Ba.Chi2Nna1 = 1.0#
        End If

        _analysis.D.Ba.S2dw = _analysis.D.Ba.MSSR
        ' S2di = MSSIa − MSSR·mean(1/mi), and VB = S2dw·Σ(1/mi)/n² + S2di/n. For mi = 2, 3, 5 the
        ' first factor is 1.033/9 ≈ 0.115.
        _analysis.D.Ba.S2di = _analysis.D.Ba.MSSI - _analysis.D.Ba.MSSR * _analysis.D.Ba.Sum_miInv / _analysis.D.Ba.n
        _analysis.D.Ba.VB = _analysis.D.Ba.S2dw * (_analysis.D.Ba.Sum_miInv / _analysis.D.Ba.n ^ 2.0) + _analysis.D.Ba.S2di / _analysis.D.Ba.n
        _analysis.D.Ba.Za = System.Math.Abs(DistributionFunctions.NormalQuantile((_analysis.CIAlpha / 2.0)))
        _analysis.D.Ba.Zb = _analysis.D.ZMult
        ' H1 is MSSIa itself here, with no division by F, because MSSIa is already on the scale of
        ' subject means.
        _analysis.D.Ba.H1 = _analysis.D.Ba.MSSI
        _analysis.D.Ba.L1 = (_analysis.D.Ba.n - 1.0#) * _analysis.D.Ba.MSSI / _analysis.D.Ba.Chi2n1a1
        _analysis.D.Ba.U1 = (_analysis.D.Ba.n - 1.0#) * _analysis.D.Ba.MSSI / _analysis.D.Ba.Chi2n1a
        _analysis.D.Ba.H2 = (1.0# - 1.0# / _analysis.D.Ba.F) * _analysis.D.Ba.MSSR
        _analysis.D.Ba.L2 = _analysis.D.Ba.H2 * (_analysis.D.Ba.Nobs - _analysis.D.Ba.n) / _analysis.D.Ba.Chi2Nna1
        _analysis.D.Ba.U2 = _analysis.D.Ba.H2 * (_analysis.D.Ba.Nobs - _analysis.D.Ba.n) / _analysis.D.Ba.Chi2Nna
        _analysis.D.Ba.H3 = _analysis.D.Ba.H1 + _analysis.D.Ba.H2
        _analysis.D.Ba.L3 = _analysis.D.Ba.H3 - ((_analysis.D.Ba.H1 - _analysis.D.Ba.L1) ^ 2.0 + (_analysis.D.Ba.H2 - _analysis.D.Ba.L2) ^ 2.0) ^ 0.5
        _analysis.D.Ba.U3 = _analysis.D.Ba.H3 + ((_analysis.D.Ba.H1 - _analysis.D.Ba.U1) ^ 2.0 + (_analysis.D.Ba.H2 - _analysis.D.Ba.U2) ^ 2.0) ^ 0.5
        _analysis.D.Ba.H4 = _analysis.D.Ba.B
        _analysis.D.Ba.L4 = _analysis.D.Ba.H4 - _analysis.D.Ba.Za * System.Math.Sqrt(System.Math.Abs(_analysis.D.Ba.VB))
        _analysis.D.Ba.U4 = _analysis.D.Ba.H4 + _analysis.D.Ba.Za * System.Math.Sqrt(System.Math.Abs(_analysis.D.Ba.VB))
        _analysis.D.Ba.H5 = _analysis.D.Ba.Zb * System.Math.Sqrt(_analysis.D.Ba.H3)
        _analysis.D.Ba.L5 = _analysis.D.Ba.Zb * System.Math.Sqrt(_analysis.D.Ba.L3)
        _analysis.D.Ba.U5 = _analysis.D.Ba.Zb * System.Math.Sqrt(_analysis.D.Ba.U3)
        _analysis.D.Ba.H6 = _analysis.D.Ba.H4 - _analysis.D.Ba.H5
        _analysis.D.Ba.L6 = _analysis.D.Ba.H6 - ((_analysis.D.Ba.H4 - _analysis.D.Ba.L4) ^ 2.0 + (_analysis.D.Ba.H5 - _analysis.D.Ba.U5) ^ 2.0) ^ 0.5
        _analysis.D.Ba.U6 = _analysis.D.Ba.H6 + ((_analysis.D.Ba.H4 - _analysis.D.Ba.U4) ^ 2.0 + (_analysis.D.Ba.H5 - _analysis.D.Ba.L5) ^ 2.0) ^ 0.5
        _analysis.D.Ba.H7 = _analysis.D.Ba.H4 + _analysis.D.Ba.H5
        _analysis.D.Ba.L7 = _analysis.D.Ba.H7 + _analysis.D.Ba.H6 - _analysis.D.Ba.U6
        _analysis.D.Ba.U7 = _analysis.D.Ba.H7 + _analysis.D.Ba.H6 - _analysis.D.Ba.L6

        ' Method 1 gets the same variance components as the differences, and ComputeInterval is
        ' given its grand-mean and mean-of-means figures.
        _analysis.X.Sigma2_dw = _analysis.X.MSSR
        If (_analysis.X.Lambda > Zero) Then
            _analysis.X.Sigma2_dI = (_analysis.X.MSSI - _analysis.X.Sigma2_dw) / (_analysis.X.Lambda)
            If (_analysis.X.Sigma2_dI < 0#) Then
                _analysis.X.Sigma2_dI = Zero
            End If
        Else
            _analysis.X.Sigma2_dI = Zero
        End If


        'Bounds for Variance components
        _analysis.X.Sigma2_d = _analysis.X.Sigma2_dw + _analysis.X.Sigma2_dI
        ComputeInterval(_analysis.CIAlpha, _analysis.NumSubjects, _analysis.X.GrandMean, _analysis.X.Sigma2_d, _analysis.X.Sigma_d, _analysis.X.BC.LCL, _analysis.X.BC.UCL)
        _analysis.X.Sigma2_dwa = _analysis.X.MSSR
        _analysis.X.Sigma2_dIa = _analysis.X.MSSIa - _analysis.X.Lambdaa * _analysis.X.Sigma2_dwa
        _analysis.X.Sigma2_da = _analysis.X.Sigma2_dwa + _analysis.X.Sigma2_dIa
        If _analysis.X.Sigma2_dI < 0# Then _analysis.X.Sigma2_dI = 0.0
        ComputeInterval(_analysis.CIAlpha, _analysis.NumSubjects, _analysis.X.MeanOfMeans, _analysis.X.Sigma2_da, _analysis.X.Sigma_da, _analysis.X.BCa.LCL, _analysis.X.BCa.UCL)

        ' Method 2 repeats the method 1 steps with its own sums of squares.
        _analysis.Y.Sigma2_dw = _analysis.Y.MSSR
        If (_analysis.Y.Lambda > Zero) Then
            _analysis.Y.Sigma2_dI = (_analysis.Y.MSSI - _analysis.Y.Sigma2_dw) / (_analysis.Y.Lambda)
            If (_analysis.Y.Sigma2_dI < 0#) Then
                _analysis.Y.Sigma2_dI = Zero
            End If
        Else
            _analysis.Y.Sigma2_dI = Zero
        End If
        _analysis.Y.Sigma2_d = _analysis.Y.Sigma2_dw + _analysis.Y.Sigma2_dI
        ComputeInterval(_analysis.CIAlpha, _analysis.NumSubjects, _analysis.Y.GrandMean, _analysis.Y.Sigma2_d, _analysis.Y.Sigma_d, _analysis.Y.BC.LCL, _analysis.Y.BC.UCL)

        _analysis.Y.Sigma2_dwa = _analysis.Y.MSSR
        _analysis.Y.Sigma2_dIa = _analysis.Y.MSSIa - _analysis.Y.Lambdaa * _analysis.Y.Sigma2_dwa
        _analysis.Y.Sigma2_da = _analysis.Y.Sigma2_dwa + _analysis.Y.Sigma2_dIa
        If _analysis.Y.Sigma2_dI < 0# Then _analysis.Y.Sigma2_dI = 0.0
        ComputeInterval(_analysis.CIAlpha, _analysis.NumSubjects, _analysis.Y.MeanOfMeans, _analysis.Y.Sigma2_da, _analysis.Y.Sigma_da, _analysis.Y.BCa.LCL, _analysis.Y.BCa.UCL)


        ' Flattens the pairs in subject order into one-based arrays. The method 1 values go into
        ' _residuals and _objectX, the method 2 values into _predictedValues and _columnValues,
        ' with differences, subject numbers and subject labels stored alongside. After the loop, i
        ' equals the number of pairs.
        i = 0
        For CurrentSubject = 1 To _analysis.NumSubjects
            With _subjects(CurrentSubject)
                For nn = 1 To .X.mi

                    i = i + 1
                    _residuals(i) = .X1(nn)

                    _predictedValues(i) = .X2(nn)

                    _objectX(i) = .X1(nn)

                    _columnValues(i) = .X2(nn)

                    _diffValues(i) = .Diff(nn)

                    _groupIds(i) = .SubjectNo
                    _rowNames(i) = .Subject
                Next nn
            End With
        Next CurrentSubject

        ' _normTestIndex is set to the subject count again after flattening.
        _normTestIndex = _analysis.NumSubjects

        With _panel
            ' Appends the note text held at index 80 of _sectionNotes to the panel.
            Call StyleMapper.AppendLine(.RichTextBox_Notes, _sectionNotes(80))
        End With

        ' The plot title, notes text and document name are cleared before the agreement limits and
        ' plots are produced.
        _plotTitle = ""
        _notesText = ""
        _documentName = ""

        ' Runs only when M1 holds observations. Each array is cut to its summary's N and its
        ' leading values are sorted, with a cancel check between the sorts.
        If _analysis.M1.N > Zero Then

            ReDim Preserve _residuals(CInt(_analysis.M1.N)), _objectX(CInt(_analysis.M1.N)), _columnValues(CInt(_analysis.M1.N))
            Call ArraySorter.SortLeadingDoubles(CInt(_analysis.M1.N), _residuals)

            ReDim Preserve _predictedValues(CInt(_analysis.M2.N))
            Call ChartHelpers.PollForCancel()
            Call ArraySorter.SortLeadingDoubles(CInt(_analysis.M2.N), _predictedValues)
            Call ChartHelpers.PollForCancel()
            ReDim Preserve _diffValues(CInt(_analysis.Diff.N))
            Call ArraySorter.SortLeadingDoubles(CInt(_analysis.Diff.N), _diffValues)
            Call ChartHelpers.PollForCancel()
        End If

        ' Fills Eq and Agr from the three summaries. The selection below then replaces the bias
        ' and limit fields with the figures computed in this method.
        Call PlotLayout.ComputeAgreementLimits(_analysis.M1, _analysis.M2, _analysis.Diff, _analysis.Eq, _analysis.Agr)

        R = 0
        ' MeanDiffType 0 selects the per-subject-mean variant (BCa, LoAa, Ba) and 1 selects the
        ' pooled variant (BC, LoA, B). Any other value leaves the values set by
        ' ComputeAgreementLimits.
        Select Case _analysis.MeanDiffType
            Case 0
                _analysis.Agr.DiffMean = _analysis.D.BCa.Value
                _analysis.Agr.DiffMeanLCL = _analysis.D.BCa.LCL
                _analysis.Agr.DiffMeanUCL = _analysis.D.BCa.UCL

                ' LoaCiType 0 takes the root-sum-square limit intervals from Ba. Type 1 takes the
                ' symmetric ± ZCIAlpha·SD intervals.
                Select Case _analysis.LoaCiType
                    Case 0
                        _analysis.Agr.LowLimit = _analysis.D.LoAa_Lower.Value
                        _analysis.Agr.LowLimitLCL = _analysis.D.Ba.L6
                        _analysis.Agr.LowLimitUCL = _analysis.D.Ba.U6
                        _analysis.Agr.UpLimit = _analysis.D.LoAa_Upper.Value
                        _analysis.Agr.UpLimitLCL = _analysis.D.Ba.L7
                        _analysis.Agr.UpLimitUCL = _analysis.D.Ba.U7
                    Case 1
                        _analysis.Agr.LowLimit = _analysis.D.LoAa_Lower.Value
                        _analysis.Agr.LowLimitLCL = _analysis.D.LoAa_Lower.LCL
                        _analysis.Agr.LowLimitUCL = _analysis.D.LoAa_Lower.UCL
                        _analysis.Agr.UpLimit = _analysis.D.LoAa_Upper.Value
                        _analysis.Agr.UpLimitLCL = _analysis.D.LoAa_Upper.LCL
                        _analysis.Agr.UpLimitUCL = _analysis.D.LoAa_Upper.UCL
                End Select
            Case 1
                _analysis.Agr.DiffMean = _analysis.D.BC.Value
                _analysis.Agr.DiffMeanLCL = _analysis.D.BC.LCL
                _analysis.Agr.DiffMeanUCL = _analysis.D.BC.UCL

                ' Same choice for the pooled variant, using the B block or the LoA standard
                ' errors.
                Select Case _analysis.LoaCiType
                    Case 0
                        _analysis.Agr.LowLimit = _analysis.D.LoA_Lower.Value
                        _analysis.Agr.LowLimitLCL = _analysis.D.B.L6
                        _analysis.Agr.LowLimitUCL = _analysis.D.B.U6
                        _analysis.Agr.UpLimit = _analysis.D.LoA_Upper.Value
                        _analysis.Agr.UpLimitLCL = _analysis.D.B.L7
                        _analysis.Agr.UpLimitUCL = _analysis.D.B.U7
                    Case 1
                        _analysis.Agr.LowLimit = _analysis.D.LoA_Lower.Value
                        _analysis.Agr.LowLimitLCL = _analysis.D.LoA_Lower.LCL
                        _analysis.Agr.LowLimitUCL = _analysis.D.LoA_Lower.UCL
                        _analysis.Agr.UpLimit = _analysis.D.LoA_Upper.Value
                        _analysis.Agr.UpLimitLCL = _analysis.D.LoA_Upper.LCL
                        _analysis.Agr.UpLimitUCL = _analysis.D.LoA_Upper.UCL

                End Select
        End Select

        ' Marks Agr as filled so that later output can use it.
        _analysis.Agr.DataFlag = 1

        ' Plots the individual observations only when the fourth plot is enabled, then checks for
        ' a cancel request.
        If _enableFourthPlot <> 0 Then


            Call PlotObservations()
            Call ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
