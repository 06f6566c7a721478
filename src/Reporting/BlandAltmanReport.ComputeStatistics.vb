' Computes agreement statistics between two measurement methods, where each method may have
' several replicate columns per row. A first pass over the rows that pass the filter builds one
' subject record per kept row. Each record holds the packed replicate values, the subject means,
' the within-subject sums of squares and the difference of the means. A second pass over those
' subjects forms the between-subject spreads, the correlation of subject means, a difference
' variance corrected for replicates, and the limits of agreement with their confidence bounds.
' First replicates are then copied into flat arrays, sorted and summarized, and the chosen results
' are copied into _analysis.Agr.
Imports System.Math
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class BlandAltmanReport
    ''' <summary>
    ''' Returns nothing; every result lands in _analysis, _subjects, the per-series arrays and the
    ''' moment fields. It relies on _normTestIndex being zero on entry, because the first pass only
    ''' increments it. It also needs _subjects to have a slot for every kept row.
    ''' </summary>
    Private Sub ComputeStatistics()

        Dim I, V1, V2 As Integer
        Dim Xi(), Yi() As Object
        Dim Dx, Dy As Double
        Dim Z As Double
        Dim SMt, SMt2 As Double
        Dim MaxColumn1, MaxColumn2 As Integer
        Dim n1, n2 As Integer
        Dim j As Integer

        Dim RevCode As Integer
        RevCode = 2

        ' Arrays are 1-based and slot 0 is unused. MaxColumn1 ends as the largest column number in
        ' _method1Columns, so Xi can be indexed directly by VarNo.
        ReDim _method1Cells(_analysis.NumVars1)
        MaxColumn1 = 0
        ' Each cell is forced to Numeric so the row loader reads the column as a number.
        ' MaxColumn1 tracks the highest column, so Xi can be indexed by VarNo even when the
        ' columns are not contiguous.
        For V1 = 1 To _analysis.NumVars1
            _method1Cells(V1).VarNo = _method1Columns(V1)
            _method1Cells(V1).InternalType = Enums._InternalType.Numeric
            If _method1Columns(V1) > MaxColumn1 Then MaxColumn1 = _method1Columns(V1)
        Next

        _analysis.VarName1 = ListSamples.BuildRangeString(_analysis.NumVars1, _method1Columns)

        ReDim _method2Cells(_analysis.NumVars2)
        MaxColumn2 = 0
        For V2 = 1 To _analysis.NumVars2
            _method2Cells(V2).VarNo = _method2Columns(V2)
            _method2Cells(V2).InternalType = Enums._InternalType.Numeric
            If _method2Columns(V2) > MaxColumn2 Then MaxColumn2 = _method2Columns(V2)
        Next
        _analysis.VarName2 = ListSamples.BuildRangeString(_analysis.NumVars2, _method2Columns)

        ' Clears every accumulator the row loop adds into, so a second run does not add onto
        ' totals left from the previous one.
        _analysis.D.Count = 0
        _analysis.D.MeanOfMeans = 0
        _analysis.D.Mh = 0
        _analysis.D.Nobs = 0
        _analysis.D.SSR = 0
        _analysis.X.Count = 0
        _analysis.X.MeanOfMeans = 0
        _analysis.X.Mh = 0
        _analysis.X.Nobs = 0
        _analysis.X.SSR = 0
        _analysis.Y.Count = 0
        _analysis.Y.MeanOfMeans = 0
        _analysis.Y.Mh = 0
        _analysis.Y.Nobs = 0
        _analysis.Y.SSR = 0

        ReDim Xi(MaxColumn1)
        ReDim Yi(MaxColumn2)

        ' _currentRow is a field rather than a local because the filter and loader calls below
        ' receive it as the current row.
        For _currentRow = 1 To _analysis.NumRows
            ' Every 1000 rows the code gives cancellation a chance and logs progress, which keeps
            ' the interface responsive on large data sets.
            If _currentRow Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _currentRow)
            End If
            If FilterEvaluator.CanShowRow(_currentRow, True) Then
                n1 = 0
                Call ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _analysis.NumVars1, _method1Cells, Xi, n1)

                n2 = 0
                Call ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _analysis.NumVars2, _method2Cells, Yi, n2)

                ' A row becomes a subject only when n1 is below NumVars1 and n2 is below NumVars2,
                ' as these counts are returned by the loader.
                If n1 < _analysis.NumVars1 And n2 < _analysis.NumVars2 Then

                    _normTestIndex += 1
                    With _subjects(_normTestIndex)
                        .Row = _currentRow
                        .SubjectNo = _normTestIndex
                        ReDim .X1(_analysis.NumVars1)
                        .X.Mean = 0
                        .X.mi = 0
                        ' Only cells whose IsMissing is False after the load are used. They are
                        ' packed into X1(1..mi), so X1(1) is the first present replicate rather
                        ' than the first column.
                        For j = 1 To _analysis.NumVars1
                            If Not _method1Cells(j).IsMissing Then
                                .X.mi = .X.mi + 1
                                .X1(.X.mi) = CDbl(Xi(_method1Cells(j).VarNo))
                                .X.Mean = SpecialFunctions.AddValues(.X.Mean, .X1(.X.mi))
                            End If
                        Next
                        ' NumMeasurements counts present values from both methods together; it is
                        ' not reset anywhere in this method.
                        _analysis.NumMeasurements += .X.mi
                        If .X.mi >= 1 Then
                            ' X.Mh collects the sum of 1/mi here and is turned into a harmonic
                            ' mean later. For example, subjects with 2 and 3 replicates add 0.5 +
                            ' 0.333 = 0.833.
                            .X.Mean = .X.Mean / .X.mi
                            _analysis.X.Count = _analysis.X.Count + 1
                            _analysis.X.Mh = _analysis.X.Mh + 1.0 / .X.mi
                        Else
                            .X.Mean = 0
                        End If
                        ' This is a running sum of subject means; it is divided by X.Count after
                        ' the loop. For example, means of 10 and 12 give 22 / 2 = 11.
                        _analysis.X.MeanOfMeans = _analysis.X.MeanOfMeans + .X.Mean

                        ' The within-subject sum of squares needs at least two replicates. For
                        ' example, values 4 and 6 have mean 5, giving SSE = 1 + 1 = 2.
                        If .X.mi <= 1 Then
                            .X.SSE = 0
                        Else
                            .X.SSE = 0
                            For j = 1 To .X.mi
                                .X.SSE = .X.SSE + (.X1(j) - .X.Mean) ^ 2
                            Next
                        End If
                        _analysis.X.SSR += .X.SSE
                        _analysis.X.Nobs += .X.mi

                        ' The Y side mirrors the X side exactly, using X2, Yi and the method-2
                        ' cells.
                        .Y.mi = 0
                        ReDim .X2(_analysis.NumVars2)
                        .Y.Mean = 0
                        For j = 1 To _analysis.NumVars2
                            If Not _method2Cells(j).IsMissing Then
                                .Y.mi = .Y.mi + 1
                                .X2(.Y.mi) = CDbl(Yi(_method2Cells(j).VarNo))
                                .Y.Mean = SpecialFunctions.AddValues(.Y.Mean, .X2(.Y.mi))
                            End If
                        Next
                        _analysis.NumMeasurements += .Y.mi
                        If .Y.mi >= 1 Then
                            .Y.Mean = .Y.Mean / .Y.mi
                            _analysis.Y.Count = _analysis.Y.Count + 1
                            _analysis.Y.Mh = _analysis.Y.Mh + 1.0 / .Y.mi
                        Else
                            .Y.Mean = 0
                        End If
                        _analysis.Y.MeanOfMeans = _analysis.Y.MeanOfMeans + .Y.Mean

                        If .Y.mi <= 1 Then
                            .Y.SSE = 0
                        Else
                            .Y.SSE = 0
                            For j = 1 To .Y.mi
                                .Y.SSE = .Y.SSE + (.X2(j) - .Y.Mean) ^ 2
                            Next
                        End If
                        _analysis.Y.SSR += .Y.SSE
                        _analysis.Y.Nobs += .Y.mi

                        ' A difference exists only when both methods have at least one value. D.mi
                        ' = 1 marks such subjects for the second pass; the others keep a zero
                        ' difference and are skipped in the between-subject sums.
                        ReDim .Diff(1)
                        If .X.mi > 0 And .Y.mi > 0 Then
                            .D.mi = 1
                            _analysis.D.Nobs += 1.0#
                            _analysis.D.Count = _analysis.D.Count + 1
                            .Diff(1) = .X.Mean - .Y.Mean

                            _analysis.D.MeanOfMeans = _analysis.D.MeanOfMeans + .Diff(1)
                            .D.Mean = .Diff(1)
                        Else
                            .D.mi = 0
                            .Diff(1) = 0
                            .D.Mean = 0
                        End If
                    End With
                End If
            End If
        Next

        _analysis.NumSubjects = _normTestIndex
        ' This shrinks _subjects to exactly the number of kept rows, so later loops over
        ' NumSubjects see no unused slots.
        ReDim Preserve _subjects(_analysis.NumSubjects)
        If _analysis.D.Count > 0 Then _analysis.D.MeanOfMeans = _analysis.D.MeanOfMeans / _analysis.D.Count
        If _analysis.X.Count > 0 Then _analysis.X.MeanOfMeans = _analysis.X.MeanOfMeans / _analysis.X.Count
        If _analysis.Y.Nobs > 0 Then _analysis.Y.MeanOfMeans = _analysis.Y.MeanOfMeans / _analysis.Y.Count


        _analysis.D.SSR = 0
        _analysis.X.MSSIa = 0
        _analysis.Y.MSSIa = 0

        SMt = 0

        Z = 0
        SMt2 = 0
        ' The deviation sums for the difference variance and the correlation use only subjects
        ' that have a difference. Each method's between-subject sum uses every subject that has at
        ' least one value for that method.
        For I = 1 To _analysis.NumSubjects
            With _subjects(I)
                If .D.mi > 0 Then
                    _analysis.D.SSR += (.D.Mean - _analysis.D.MeanOfMeans) ^ 2
                    Dx = .X.Mean - _analysis.X.MeanOfMeans
                    Dy = .Y.Mean - _analysis.Y.MeanOfMeans
                    Z += Dx * Dx
                    SMt2 += Dy * Dy
                    SMt += Dx * Dy
                End If

                If .X.mi > 0 Then
                    _analysis.X.MSSIa += (.X.Mean - _analysis.X.MeanOfMeans) ^ 2
                End If

                If .Y.mi > 0 Then
                    _analysis.Y.MSSIa += (.Y.Mean - _analysis.Y.MeanOfMeans) ^ 2
                End If
            End With
        Next

        ' This is the Pearson correlation of subject means. When either spread is zero, a large
        ' negative value is stored in place of a correlation.
        If Z * SMt2 > 0 Then
            _analysis.Corr = SMt / Sqrt(Z * SMt2)
        Else
            _analysis.Corr = -1.7E+308
        End If

        ' Mh becomes the harmonic mean of replicate counts. With counts 2 and 3: 2 / 0.833 = 2.4.
        If _analysis.X.Mh <> 0 Then
            _analysis.X.Mh = _analysis.X.Count / _analysis.X.Mh
        Else
            _analysis.X.Mh = 0
        End If

        ' This pools the within-subject variance over Nobs - Count degrees of freedom. For
        ' example, SSR 3 with 10 observations over 4 subjects gives 3 / 6 = 0.5.
        If _analysis.X.Nobs - _analysis.X.Count > 0 Then
            _analysis.X.MSSR = _analysis.X.SSR / (_analysis.X.Nobs - _analysis.X.Count)
        Else
            _analysis.X.MSSR = 0
        End If

        ' Dividing by Count - 1 turns the summed squared deviations into the sample variance of
        ' subject means.
        If _analysis.X.Count > 1.0 Then
            _analysis.X.MSSIa = _analysis.X.MSSIa / (_analysis.X.Count - 1.0)
        End If

        If _analysis.Y.Mh <> 0 Then
            _analysis.Y.Mh = _analysis.Y.Count / _analysis.Y.Mh
        Else
            _analysis.Y.Mh = 0
        End If

        If _analysis.Y.Nobs - _analysis.Y.Count > 0 Then
            _analysis.Y.MSSR = _analysis.Y.SSR / (_analysis.Y.Nobs - _analysis.Y.Count)
        Else
            _analysis.Y.MSSR = 0
        End If

        If _analysis.Y.Count > 1.0 Then
            _analysis.Y.MSSIa = _analysis.Y.MSSIa / (_analysis.Y.Count - 1.0)
        End If

        ' D.MSSIa is the sample variance of the subject differences. It stays zero when fewer than
        ' two subjects have a difference.
        If _analysis.D.Count > 1.0 Then
            _analysis.D.MSSIa = _analysis.D.SSR / (_analysis.D.Count - 1.0)
        Else
            _analysis.D.MSSIa = 0
        End If

        ' The difference variance is D.MSSIa plus (1 - 1/Mh) times each method's pooled
        ' within-subject variance. With Mh 2.4 and MSSR 0.5, one method adds 0.583 × 0.5 ≈ 0.29.
        _analysis.D.Sigma2_d = _analysis.D.MSSIa

        If _analysis.X.Mh <> 0 Then
            _analysis.D.Sigma2_d += (1 - 1 / _analysis.X.Mh) * _analysis.X.MSSR
        End If
        If _analysis.Y.Mh <> 0 Then
            _analysis.D.Sigma2_d += (1 - 1 / _analysis.Y.Mh) * _analysis.Y.MSSR
        End If
        ' The limits are MeanOfMeans ± ZMult·sqrt(|Sigma2_d|). For example, a mean of 1, Sigma2_d
        ' of 4 and ZMult of 1.96 give limits of −2.92 and 4.92.
        _analysis.D.LoA_Upper.Value = _analysis.D.MeanOfMeans + _analysis.D.ZMult * Sqrt(Abs(_analysis.D.Sigma2_d))
        _analysis.D.LoA_Lower.Value = _analysis.D.MeanOfMeans - _analysis.D.ZMult * Sqrt(Abs(_analysis.D.Sigma2_d))

        ' Everything up to the end of this block, including the B and BC results copied into Agr
        ' below, is computed only when at least two subjects have a difference.
        If _analysis.D.Count > 1 Then
            _analysis.D.Var_LoA = _analysis.D.MSSIa / _analysis.D.Count

            ' Z is reused here as a sum. Each variance component is squared and divided by its
            ' degrees of freedom, then the total is scaled by ZCIAlpha² / (2·Sigma2_d) and added
            ' to MSSIa / Count.
            Z = _analysis.D.MSSIa * _analysis.D.MSSIa / (_analysis.D.Count - 1)

            If _analysis.X.Mh <> 0 And _analysis.X.Nobs - _analysis.D.Count > 0 Then
                Z += ((1 - 1 / _analysis.X.Mh) * _analysis.X.MSSR) ^ 2 / (_analysis.X.Nobs - _analysis.D.Count)
            End If

            If _analysis.Y.Mh <> 0 And _analysis.Y.Nobs - _analysis.D.Count > 0 Then
                Z += ((1 - 1 / _analysis.Y.Mh) * _analysis.Y.MSSR) ^ 2 / (_analysis.Y.Nobs - _analysis.D.Count)
            End If
            Z = Z * _analysis.D.ZCIAlpha * _analysis.D.ZCIAlpha / (2 * _analysis.D.Sigma2_d)

            _analysis.D.Var_LoA += Z
            _analysis.D.LoA_Upper.SD = Sqrt(Abs(_analysis.D.Var_LoA))

            ' Both limits share one standard error, so their intervals are the symmetric spans
            ' Value ± ZCIAlpha·SD.
            _analysis.D.LoA_Lower.SD = _analysis.D.LoA_Upper.SD

            _analysis.D.LoA_Lower.LCL = _analysis.D.LoA_Lower.Value - _analysis.D.ZCIAlpha * _analysis.D.LoA_Lower.SD
            _analysis.D.LoA_Lower.UCL = _analysis.D.LoA_Lower.Value + _analysis.D.ZCIAlpha * _analysis.D.LoA_Lower.SD
            _analysis.D.LoA_Upper.LCL = _analysis.D.LoA_Upper.Value - _analysis.D.ZCIAlpha * _analysis.D.LoA_Upper.SD
            _analysis.D.LoA_Upper.UCL = _analysis.D.LoA_Upper.Value + _analysis.D.ZCIAlpha * _analysis.D.LoA_Upper.SD

            Dim SigmaR, SigmaB, SigmaU As Double
            Dim Mbx, Mby, Nbx, Nby, N As Double
            Dim Bc, Bc1, Bc3, Bc3mu1, Bc4, Bc4mu1 As Double
            Dim SR, SX, SY, SR1, SX1, SY1 As Double
            Dim Dlower, Dupper, Zlupst, Zllowst As Double

            Dim Sigma2_D2, x1, x2 As Double
            Sigma2_D2 = _analysis.D.Sigma2_d
            SigmaR = _analysis.D.MSSIa
            SigmaB = _analysis.X.MSSR
            SigmaU = _analysis.Y.MSSR
            Mbx = _analysis.X.Mh
            Mby = _analysis.Y.Mh
            N = _analysis.D.Count

            Nbx = _analysis.X.Nobs
            Nby = _analysis.Y.Nobs

            ' Each TruncatedMean call pairs a tail probability (1 − CIAlpha/2 or CIAlpha/2) with
            ' one of the denominators used for the pooled variances (Nbx − N, Nby − N, N − 1).
            ' That gives six values, which scale the three variance components.
            x1 = 1 - _analysis.CIAlpha / 2
            x2 = Nbx - N
            Bc3 = DistributionFunctions.TruncatedMean(x1, x2)
            x2 = Nbx - N
            Bc3mu1 = DistributionFunctions.TruncatedMean(_analysis.CIAlpha / 2, x2)

            x1 = 1 - _analysis.CIAlpha / 2
            x2 = Nby - N
            Bc4 = DistributionFunctions.TruncatedMean(x1, x2)

            x1 = _analysis.CIAlpha / 2
            x2 = Nby - N
            Bc4mu1 = DistributionFunctions.TruncatedMean(x1, x2)

            x1 = 1 - _analysis.CIAlpha / 2
            x2 = N - 1
            Bc = DistributionFunctions.TruncatedMean(x1, x2)

            x1 = _analysis.CIAlpha / 2
            x2 = N - 1
            Bc1 = DistributionFunctions.TruncatedMean(x1, x2)

            ' SR, SX and SY shift each component using the upper-probability values, and their
            ' root sum of squares is subtracted from Sigma2_D2 to form Dlower. Abs keeps Sqrt
            ' defined when an intermediate is negative.
            SR = SigmaR * (1 - (N - 1) / Bc)
            SX = (1 - 1 / Mbx) * SigmaB * (1 - (Nbx - N) / Bc3)
            SY = (1 - 1 / Mby) * SigmaU * (1 - (Nby - N) / Bc4)

            Dlower = Sigma2_D2 - Sqrt(Abs(SR * SR + SX * SX + SY * SY))

            ' These terms mirror the previous ones with the lower-probability values, and their
            ' root sum of squares is added to Sigma2_D2 to form Dupper.
            SR1 = SigmaR * (-1 + (N - 1) / Bc1)
            SX1 = (1 - 1 / Mbx) * SigmaB * (-1 + (Nbx - N) / Bc3mu1)
            SY1 = (1 - 1 / Mby) * SigmaU * (-1 + (Nby - N) / Bc4mu1)

            Dupper = Sigma2_D2 + Sqrt(Abs(SR1 * SR1 + SX1 * SX1 + SY1 * SY1))

            ' Each half-width combines the change in ZMult·sqrt(variance) between the variance
            ' bound and Sigma2_D2 with the ZCIAlpha² · SigmaR / N term from the mean. The two are
            ' combined in quadrature.
            Zlupst = (_analysis.D.ZMult * (Sqrt(Abs(Dupper)) - Sqrt(Abs(Sigma2_D2)))) ^ 2
            Zlupst += _analysis.D.ZCIAlpha * _analysis.D.ZCIAlpha * SigmaR / N
            Zlupst = Sqrt(Abs(Zlupst))

            Zllowst = (_analysis.D.ZMult * (Sqrt(Abs(Dlower)) - Sqrt(Abs(Sigma2_D2)))) ^ 2
            Zllowst += _analysis.D.ZCIAlpha * _analysis.D.ZCIAlpha * SigmaR / N
            Zllowst = Sqrt(Abs(Zllowst))

            ' The outer edges (L6 below the lower limit, U7 above the upper limit) use the
            ' half-width built from Dupper. The inner edges (U6, L7) use the one built from
            ' Dlower.
            _analysis.D.B.L6 = _analysis.D.LoA_Lower.Value - Zlupst
            _analysis.D.B.U6 = _analysis.D.LoA_Lower.Value + Zllowst
            _analysis.D.B.L7 = _analysis.D.LoA_Upper.Value - Zllowst
            _analysis.D.B.U7 = _analysis.D.LoA_Upper.Value + Zlupst

            _analysis.D.BC.Value = _analysis.D.MeanOfMeans
            If _analysis.D.Count > 1.0 Then
                ' The interval for the mean difference uses ComputeQuantile at CIAlpha/2 with
                ' Count − 1. Abs makes the multiplier positive whatever sign that call returns.
                Z = DistributionFunctions.ComputeQuantile(_analysis.CIAlpha / 2, _analysis.D.Count - 1)
                Z = Math.Abs(Z)
                _analysis.D.BC.SD = Math.Sqrt(SigmaR)
                _analysis.D.BC.LCL = _analysis.D.MeanOfMeans - Z * Sqrt(SigmaR / _analysis.D.Count)
                _analysis.D.BC.UCL = _analysis.D.MeanOfMeans + Z * Sqrt(SigmaR / _analysis.D.Count)
            End If

        End If

        ReDim _residuals(_analysis.NumSubjects)
        ReDim _predictedValues(_analysis.NumSubjects)
        ReDim _objectX(_analysis.NumSubjects)
        ReDim _columnValues(_analysis.NumSubjects)
        ReDim _diffValues(_analysis.NumSubjects)
        ReDim _groupIds(_analysis.NumSubjects)
        ReDim _rowNames(_analysis.NumSubjects)

        MultiGroupAnalysis.ResetMean(_analysis.M1)
        MultiGroupAnalysis.ResetMean(_analysis.M2)
        MultiGroupAnalysis.ResetMean(_analysis.Diff)

        _normTestIndex = 0

        ' Only the first packed replicate of each method and the difference are copied. For a
        ' method with no values, X1(1) or X2(1) still holds the zero left by ReDim.
        For I = 1 To _analysis.NumSubjects
            With _subjects(I)
                ' X1(1) is stored twice, and so is X2(1). _residuals, _predictedValues and
                ' _diffValues are sorted later, while _objectX and _columnValues keep subject
                ' order for the cross products below.
                _residuals(I) = .X1(1)
                _predictedValues(I) = .X2(1)

                _objectX(I) = .X1(1)
                _columnValues(I) = .X2(1)
                _diffValues(I) = .Diff(1)
                _analysis.M1.Mean += .X1(1)

                _analysis.M2.Mean += .X2(1)
                _analysis.Diff.Mean += .Diff(1)

                _rowNames(I) = .Row.ToString()
                _groupIds(I) = 1
            End With
        Next
        _normTestIndex = _analysis.NumSubjects

        ChartHelpers.PollForCancel()

        _analysis.M1.N = _normTestIndex
        _analysis.M2.N = _normTestIndex
        _analysis.Diff.N = _normTestIndex

        SMt = 0
        ' The sums become means, and SMt accumulates cross products of the unsorted first
        ' replicates about those means. The guard skips this when there are no subjects.
        If _normTestIndex > 0 Then
            _analysis.M1.Mean = _analysis.M1.Mean / _analysis.M1.N
            _analysis.M2.Mean = _analysis.M2.Mean / _analysis.M2.N
            _analysis.Diff.Mean = _analysis.Diff.Mean / _analysis.Diff.N
            For I = 1 To _normTestIndex
                _deviationX = CDbl(_objectX(I) - _analysis.M1.Mean)
                _deviationY = CDbl(_columnValues(I) - _analysis.M2.Mean)
                SMt += _deviationX * _deviationY
            Next
        End If

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(825876))

        _plotTitle = ""
        _notesText = ""
        _documentName = ""
        If _analysis.M1.N > 0 Then
            ' Each array is trimmed to N entries before its sort, so the sort sees only filled
            ' subject slots.
            ReDim Preserve _residuals(CInt(_analysis.M1.N))
            ReDim Preserve _objectX(CInt(_analysis.M1.N))
            ReDim Preserve _columnValues(CInt(_analysis.M1.N))

            Call ArraySorter.SortLeadingDoubles(CInt(_analysis.M1.N), _residuals)

            ReDim Preserve _predictedValues(CInt(_analysis.M2.N))

            ChartHelpers.PollForCancel()

            Call ArraySorter.SortLeadingDoubles(CInt(_analysis.M2.N), _predictedValues)

            ChartHelpers.PollForCancel()

            ReDim Preserve _diffValues(CInt(_analysis.Diff.N))
            Call ArraySorter.SortLeadingDoubles(CInt(_analysis.Diff.N), _diffValues)

            ChartHelpers.PollForCancel()

        End If
        _analysis.M1.Alpha = _analysis.CIAlpha
        _analysis.M2.Alpha = _analysis.CIAlpha
        _analysis.Diff.Alpha = _analysis.CIAlpha

        ' The omnibus results are reset before the early return. With no subjects, they therefore
        ' hold reset values rather than figures from a previous run.
        CriticalValueTable.ResetOmnibusResult(_normTest1)
        CriticalValueTable.ResetOmnibusResult(_normTest2)
        CriticalValueTable.ResetOmnibusResult(_normTestC)
        If _analysis.M1.N <= 0 Then Return

        ' ComputeSeriesSums fills a moments array for each sorted series. Element 2 of each array
        ' is then taken as that series' sum of squares.
        Call MultiGroupAnalysis.ComputeSeriesSums(_analysis.M1.N, _residuals, _analysis.M1.Mean, _normTest1.MaxMoments, _lowerLimits, _m1Stats, _panel)
        Call MultiGroupAnalysis.ComputeSeriesSums(_analysis.M2.N, _predictedValues, _analysis.M2.Mean, _normTest2.MaxMoments, _m2Moments, _m2Stats, _panel)
        Call MultiGroupAnalysis.ComputeSeriesSums(_analysis.Diff.N, _diffValues, _analysis.Diff.Mean, _normTestC.MaxMoments, _diffMoments, _diffStats, _panel)

        _analysis.M1.SumSquares = _lowerLimits(2)
        _analysis.M2.SumSquares = _m2Moments(2)

        _analysis.Diff.SumSquares = _diffMoments(2)

        MultiGroupAnalysis.ComputeMeanInterval(_analysis.M1)
        MultiGroupAnalysis.ComputeMeanInterval(_analysis.M2)
        MultiGroupAnalysis.ComputeMeanInterval(_analysis.Diff)
        ' Agreement limits are first derived from the flat first-replicate summaries. The Select
        ' below may overwrite parts of Agr with the replicate-based results.
        Call PlotLayout.ComputeAgreementLimits(_analysis.M1, _analysis.M2, _analysis.Diff, _analysis.Eq, _analysis.Agr)

        Dim CurrentBC As Integer = 0

        ' When MeanDiffType is 0, the replicate-based mean difference and its interval replace the
        ' ones in Agr. LoaCiType 0 then takes the bounds built from the variance bounds, and 1
        ' takes the symmetric ± ZCIAlpha·SD bounds. Any other value leaves those Agr fields as
        ' they are.
        Select Case _analysis.MeanDiffType
            Case 0
                _analysis.Agr.DiffMean = _analysis.D.BC.Value
                _analysis.Agr.DiffMeanLCL = _analysis.D.BC.LCL
                _analysis.Agr.DiffMeanUCL = _analysis.D.BC.UCL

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

        ' DataFlag is set only on this path; the early return above leaves it unchanged.
        _analysis.Agr.DataFlag = 1
        If _enableFourthPlot <> 0 Then
            Call PlotSubjectSummaries()
            ChartHelpers.PollForCancel()
        End If
    End Sub
End Class
End Namespace
