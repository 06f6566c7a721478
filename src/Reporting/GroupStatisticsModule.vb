Namespace Reporting
    Module GroupStatisticsModule
        Public Sub InitializeGroupStatistics(ByRef data As TslsDefinitions.T2Type, ByRef count As Double, ByRef hypothesizedMean As Double, ByRef dataValues As Double(), ByRef panel As ZENDEZO.PanelFrm)

            ' A necessary subroutine

            ' This subroutine performs the T-Squared calculations.

            ' Declare Variables
            Dim row As Integer ' cursor
            Dim col As Integer ' cursor

            Dim product As Double ' Cross-product

            Dim records() As TslsDefinitions.Observation
            Dim rec As Integer ' Record cursor
            Dim deviations() As Double

            ' Allocate storage
            data.NumXs = 1
            data.NG = 1
            data.ErrFlag = 0
            ReDim data.G(data.NG - 1)
            ReDim data.V(data.NumXs)

            ReDim data.G(0).Mean(data.NumXs)
            ReDim data.G(0).Vc(data.NumXs, data.NumXs)
            ReDim data.G(0).Ss(data.NumXs, data.NumXs)
            With data.G(0)
                .N = CInt(count)
                data.Nobs = CInt(count)
            End With

            ' Tabulate each of these groups.

            ReDim records(data.G(0).N)
            For rec = 1 To data.G(0).N

                With records(rec)
                    .Length = rec
                    .Position = 0
                    ReDim .Values(data.NumXs)

                    For row = 1 To data.NumXs
                        ' Values are stored relative to the hypothesized mean, so every later test
                        ' is against a mean of zero. records and dataValues are read from index 1,
                        ' and index 0 stays unused.
                        .Values(row) = dataValues(rec) - hypothesizedMean
                        data.G(0).Mean(row) = data.G(0).Mean(row) + .Values(row)
                    Next row
                End With
            Next rec

            ' Compute the means.
            With data.G(0)
                If .N > 0 Then
                    For row = 1 To data.NumXs
                        .Mean(row) = .Mean(row) / .N
                    Next row
                End If
            End With

            ' Do the pass of the data for the sumes of squares and
            '   cross-products.
            ReDim deviations(data.NumXs)
            With data.G(0)
                For rec = 1 To data.Nobs
                    If rec Mod 200 = 0 Then Call ChartHelpers.PollForCancel()
                    ' Compute and save the deviations.
                    With records(rec)
                        For row = 1 To data.NumXs
                            deviations(row) = SpecialFunctions.Add(.Values(row), (-data.G(0).Mean(row)))
                        Next row
                        For row = 1 To data.NumXs
                            Dim deviation As Double = deviations(row)
                            ' Only the upper triangle is accumulated here; it is mirrored after
                            ' the division below.
                            For col = row To data.NumXs
                                product = deviation * deviations(col)
                                data.G(0).Ss(row, col) = data.G(0).Ss(row, col) + product
                            Next col
                        Next row
                    End With
                Next rec

                ' Compute the variances, covariances, and
                '    standard deviations.
                Dim degreesOfFreedom As Double = .N - 1.0#

                For row = 1 To data.NumXs
                    For col = row To data.NumXs
                        .Vc(row, col) = .Ss(row, col) / degreesOfFreedom
                        .Vc(col, row) = .Vc(row, col)
                        .Ss(col, row) = .Ss(row, col)
                    Next col
                Next row
            End With

            ' Perform the first kind of T-Squared
            Call ChartHelpers.PollForCancel()

            Call ComputeT2(data.NumXs, data.G(0), data.t2)
            Call ComputeConstrainedT2(data.NumXs, data.G(0), data.t2)
            Call ComputeOmitResults(data.NumXs, data.G, data.t2, data.T2O)

            ' Now, perform the Monte Carlo parts of the analysis.
            Call RunMonteCarlo(data, records, panel)
        End Sub

        Public Sub ComputeT2(ByRef numXs As Integer, ByRef group As TslsDefinitions.T2GroupType, ByRef results As TslsDefinitions.T2ResultsType)

            Dim row As Integer ' cursor
            Dim col As Integer ' cursor

            Dim determinant As Double

            Dim inverse(,) As Double ' Copy of vc, then its inverse

            ' -1.7E+308 marks "no result" throughout, and callers test for it rather than for
            ' zero.
            If group.N <= 1 Then
                results.t2 = -1.7E+308
                results.T2Prob = -1.7E+308
                Exit Sub
            End If

            ' Allocate Variables
            ReDim results.Diff(numXs)
            ' The inversion works in place, so Vc is copied first to leave the group unchanged.
            ReDim inverse(numXs, numXs)

            ' Put the difference vector in the directions
            For row = 1 To numXs
                results.Diff(row) = group.Mean(row)

                ' Copy vc matrix to inverse
                For col = 1 To numXs
                    inverse(row, col) = group.Vc(row, col)
                Next col

            Next row

            ' Here we invert the Vc matrix
            results.t2 = 0
            Call MatrixPrintHelpers.InvertWithDeterminant(inverse, numXs, determinant, GlobalSettings.ChartScale)
            ' A determinant at or below GlobalSettings.ChartScale is treated as singular and gives
            ' no result.
            If determinant > GlobalSettings.ChartScale Then

                ' Compute t2
                For row = 1 To numXs
                    For col = 1 To numXs
                        results.t2 = results.t2 + inverse(row, col) * results.Diff(row) * results.Diff(col)
                    Next col
                Next row

                results.t2 = results.t2 * group.N

                ' Save the degrees of freedom.
                results.Df1 = numXs
                results.Df2 = group.N - 1

                ' Compute the probability.
                results.T2Prob = 1.0# - DistributionFunctions.BinomialTailProbability(results.t2, numXs, results.Df2)
            Else
                results.t2 = -1.7E+308
                results.T2Prob = -1.7E+308
            End If

        End Sub

        Public Sub ComputeConstrainedT2(ByRef numXs As Integer, ByRef group As TslsDefinitions.T2GroupType, ByRef results As TslsDefinitions.T2ResultsType)

            Dim contrast As TslsDefinitions.T2GroupType ' An exact copy of group to modify

            Dim row As Integer ' cursor
            Dim nextRow As Integer ' cursor
            Dim col As Integer ' cursor
            Dim nextCol As Integer ' cursor

            Dim numContrasts As Integer ' Number x's - 1
            Dim count As Double ' copy of n
            Dim contrastResults As TslsDefinitions.T2ResultsType ' Contrast T-Squared

            ' This subroutine computes and returns T-Squared for an omit-one
            '   contrast.  The group being analyzed is passed as group, contains the
            '   vector means, variance-covariance matrix, and the number of
            '   observations N.  This group is not modified.  numXs contains the
            '   number of items in this subset.

            ' Clone the group.
            contrast = CType(group.Clone(), TslsDefinitions.T2GroupType)

            count = group.N
            ' Contrasts need at least two variables and at least two observations.
            If count <= 1 Or numXs <= 1 Then
                results.T2Con = -1.7E+308  ' No output
                results.T2ConProb = -1.7E+308
                results.T2ConDF = -1.7E+308
                Exit Sub
            End If

            ' Compute the means and variance-covariances of these contrasts.
            numContrasts = numXs - 1
            For row = 1 To numContrasts
                nextRow = row + 1
                ' Contrast i is variable i minus variable i+1. Its covariance with contrast j
                ' expands to V(i,j) + V(i+1,j+1) - V(i,j+1) - V(i+1,j).
                contrast.Mean(row) = group.Mean(row) - group.Mean(nextRow)
                For col = row To numContrasts
                    nextCol = col + 1
                    contrast.Vc(row, col) = group.Vc(row, col) + group.Vc(nextRow, nextCol) - group.Vc(row, nextCol) - group.Vc(nextRow, col)
                    contrast.Vc(col, row) = contrast.Vc(row, col)
                Next col
            Next row

            ' Compute T-Squared for this group.
            Call ComputeT2(numContrasts, contrast, contrastResults)
            results.T2Con = contrastResults.t2
            results.T2ConProb = contrastResults.T2Prob
            results.T2ConDF = contrastResults.Df2
        End Sub

        Public Sub ComputeOmitResults(ByRef numXs As Integer, ByRef groups() As TslsDefinitions.T2GroupType, ByRef overall As TslsDefinitions.T2ResultsType, ByRef results() As TslsDefinitions.T2ResultsType)
            ' Perform the omit-one calculations.  The results are placed in results(i).

            ' Declare Variables
            Dim omit As Integer ' Cursor

            Dim subset() As TslsDefinitions.T2GroupType

            Dim srcRow As Integer ' Cursor
            Dim srcCol As Integer ' Cursor
            Dim row As Integer ' Cursor
            Dim col As Integer ' Cursor

            Dim numLeft As Integer ' Number x's - 1
            Dim count As Double ' Saved groups(0).N
            Dim fValue As Double ' Temporary

            Dim aloneResults As TslsDefinitions.T2ResultsType

            ' Allocate storage.
            ReDim results(numXs)

            numLeft = numXs - 1
            count = groups(0).N

            ' Here we omit one vector.
            If numLeft > 0 Then
                For omit = 1 To numXs
                    ' Put the data in vector subset.
                    ReDim subset(0)
                    ReDim subset(0).Vc(numLeft, numLeft)
                    ReDim subset(0).Mean(numLeft)
                    subset(0).N = groups(0).N

                    row = 0
                    ' row and col count only the kept variables, so the reduced matrix stays
                    ' packed from index 1.
                    For srcRow = 1 To numXs
                        If srcRow <> omit Then
                            row = row + 1
                            subset(0).Mean(row) = groups(0).Mean(srcRow)
                            col = 0
                            For srcCol = 1 To numXs
                                If srcCol <> omit Then
                                    col = col + 1
                                    subset(0).Vc(row, col) = groups(0).Vc(srcRow, srcCol)
                                End If
                            Next srcCol
                        End If
                    Next srcRow

                    ' Perform the T-Squared on this omitted group.
                    Call ComputeT2(numLeft, subset(0), results(omit))

                    ' Test for large T not present.
                    If overall.t2 >= results(omit).t2 And results(omit).t2 >= 0 Then
                        ' Compute T-Squared.
                        results(omit).T2Omit = overall.t2 - results(omit).t2

                        ' Change to an F statistic
                        fValue = results(omit).T2Omit / (count - 1.0# + results(omit).t2)
                        fValue = fValue * (count - numXs)
                        results(omit).T2OmitProb = 1.0# - DistributionFunctions.FDistributionCdf(fValue, 1.0#, count - numXs)
                    Else
                        ' Throw away the group.
                        results(omit).T2Omit = -1.7E+308
                        results(omit).T2OmitProb = -1.7E+308
                    End If
                Next omit
            End If

            ' Here we look at each of the variables by itself.
            ReDim subset(0)
            ReDim subset(0).Vc(1, 1)
            ReDim subset(0).Mean(1)
            subset(0).N = groups(0).N

            For omit = 1 To numXs
                With results(omit)
                    subset(0).Mean(1) = groups(0).Mean(omit)
                    subset(0).Vc(1, 1) = groups(0).Vc(omit, omit)
                    Call ComputeT2(1, subset(0), aloneResults)
                    .T2Alone = aloneResults.t2
                    ' For one variable T-squared is N * mean^2 / variance, so T is the absolute t
                    ' statistic.
                    If aloneResults.t2 <> -1.7E+308 Then .T = Math.Sqrt(Math.Abs(aloneResults.t2)) Else .T = -1.7E+308
                    .T2AloneProb = aloneResults.T2Prob
                End With
            Next omit

        End Sub

        Public Sub RunMonteCarlo(ByRef data As TslsDefinitions.T2Type, ByRef records() As TslsDefinitions.Observation, ByRef panel As ZENDEZO.PanelFrm)

            ' A necessary subroutine

            ' This routine performs the Monte Carlo study (T2 part).

            ' Declare Variables
            Dim sample As Integer ' Cursor
            Dim rejected() As Integer ' Reject mark
            Dim contrastRejected As Integer ' Another one
            Dim varIndex As Integer ' Cursor
            Dim controlValues() As Double ' Control values
            Dim contrastValue As Double ' Control values

            ' With no samples requested, the Monte Carlo fields are left unallocated.
            If data.MCSamples = 0 Then Exit Sub

            ' Allocate storage
            ReDim data.Ri(data.Nobs)
            ReDim data.RD(data.Nobs)
            ReDim data.t2.T2MCProb(data.NumXs)
            ReDim data.t2.T2MCCnt(data.NumXs)

            ' Allocate Variables
            ReDim controlValues(data.NumXs)

            ' Initialize variables
            data.t2.T2MCSProb = 1
            data.t2.T2MCSCnt = 1
            If data.NumXs > 1 Then
                data.t2.T2MCCProb = 1
                data.t2.T2MCCCnt = 1
            Else
                data.t2.T2MCCProb = 0
                data.t2.T2MCCCnt = 0
            End If

            For sample = 0 To data.NumXs
                data.t2.T2MCProb(sample) = 1
                data.t2.T2MCCnt(sample) = 1
            Next sample

            ' Here is the main Monte Carlo loop.
            For sample = 2 To data.MCSamples

                ' Every 200 samples, a progress note is written and cancellation is checked.
                If sample Mod 200 = 0 Then
                    With panel
                        Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1142393) & sample)
                    End With
                    Call ChartHelpers.PollForCancel()
                End If

                ' Generate the random sample, compute the
                '   sample statistics, compute the control values, and test the
                '   random sample.
                Call ComputeTestStatistics(data, records, controlValues, contrastValue, rejected, contrastRejected)

                ' Tabulate for overall T-Squared
                If rejected(0) = 0 Then
                    If data.t2.t2 <= controlValues(0) Then data.t2.T2MCProb(0) = data.t2.T2MCProb(0) + 1
                    data.t2.T2MCCnt(0) = data.t2.T2MCCnt(0) + 1
                End If

                For varIndex = 1 To data.NumXs

                    If rejected(varIndex) = 0 Then
                        ' Both sides are absolute t values: T from the single-variable T-squared,
                        ' and sqrt(n) * |mean| / sd from the flipped sample.
                        If data.T2O(varIndex).T <= controlValues(varIndex) Then data.t2.T2MCProb(varIndex) = data.t2.T2MCProb(varIndex) + 1
                        data.t2.T2MCCnt(varIndex) = data.t2.T2MCCnt(varIndex) + 1
                    End If

                Next varIndex

                ' Include the contrast when appropriate
                If contrastRejected = 0 Then
                    data.t2.T2MCCCnt = data.t2.T2MCCCnt + 1
                    If data.t2.T2Con <= contrastValue Then data.t2.T2MCCProb = data.t2.T2MCCProb + 1
                End If
            Next sample

            ' Compute probabilities
            For varIndex = 0 To data.NumXs
                If data.t2.T2MCCnt(varIndex) > 0 Then data.t2.T2MCProb(varIndex) = data.t2.T2MCProb(varIndex) / data.t2.T2MCCnt(varIndex) Else data.t2.T2MCProb(varIndex) = -1.7E+308
            Next varIndex

            If data.t2.T2MCCCnt > 0 Then data.t2.T2MCCProb = data.t2.T2MCCProb / data.t2.T2MCCCnt Else data.t2.T2MCCProb = -1.7E+308

        End Sub

        Public Sub ComputeTestStatistics(ByRef data As TslsDefinitions.T2Type, ByRef records() As TslsDefinitions.Observation, ByRef controlValues() As Double, ByRef contrastT2 As Double, ByRef rejected() As Integer, ByRef contrastRejected As Integer)
            ' A necessary subroutine

            ' This subroutine is run once per MC iteration.  It randomizes
            '   the signs of the data, computes the statistics, then tests
            '   the random sample.

            ' Declare Variables
            Dim h As Integer ' Cursor
            Dim k2 As Integer ' Cursor
            Dim k3 As Integer ' Cursor
            Dim j4 As Integer ' Cursor
            Dim j5 As Integer ' Cursor

            Dim sampleGroup As TslsDefinitions.T2GroupType ' A T-Squared group
            Dim ans As Double ' saved data.G(0).N
            Dim sqrn As Double ' sqrt of n
            Dim nm1 As Double ' n-1
            Dim tot As Double ' running count
            Dim tmp1 As Double ' dev for mean
            Dim tmp2 As Double ' prod for cov
            Dim tmp3 As Double ' previous count
            Dim an As Double
            Dim seq() As Double
            Dim nxm1 As Integer
            Dim conMean() As Double
            Dim conVc(,) As Double
            Dim cov As Double
            Dim conDet As Double

            Dim numXs As Integer = data.NumXs

            ' Allocate storage.

            ReDim rejected(numXs)
            ReDim seq(numXs)
            contrastRejected = 0

            ' Allocate Variables passed.
            ans = data.G(0).N
            sqrn = Math.Sqrt(ans)
            nm1 = ans - 1

            ReDim sampleGroup.Mean(numXs)
            ReDim sampleGroup.Vc(numXs, numXs)

            tot = 0R

            nxm1 = numXs - 1
            If nxm1 >= 1 Then
                ReDim conMean(nxm1)
                ReDim conVc(nxm1, nxm1)
            End If

            For j4 = 1 To data.G(0).N

                With sampleGroup
                    ' Add the new included sampling unit to the total.
                    ' Adjust counts, totals, means, and variance-covariances.
                    .N = .N + 1
                    tmp3 = tot
                    tot = tot + 1

                    ' Each observation keeps or negates all of its values together, each with
                    ' probability one half. The records already hold values shifted by the
                    ' hypothesized mean, so the flips are about that mean.
                    If TextBuilder.NextDouble() > 0.5 Then
                        For h = 1 To numXs
                            an = records(j4).Values(h)
                            seq(h) = an
                        Next h
                    Else
                        For h = 1 To numXs
                            an = -records(j4).Values(h)
                            seq(h) = an
                        Next h
                    End If

                    ' Row h reads only columns k2 >= h, whose means are not yet updated, and
                    ' Mean(h) changes only after its row is done. So every product uses the means
                    ' from before this observation; moving the mean update above this loop would
                    ' corrupt the running sums.
                    For h = 1 To numXs
                        ' Update the mean and the variance-covariance sums.
                        If .N > 1 Then
                            ' Running update: with n observations so far and d = x - old mean, the
                            ' mean moves by d / n and each cross-product sum gains (n - 1) / n *
                            ' d_h * d_k. For values 2 then 4 the mean goes 2 then 3, the sum gains
                            ' 1 * 1 * 2 = 2, and dividing by n - 1 later gives a variance of 2.
                            tmp1 = (seq(h) - .Mean(h)) / tot
                            tmp2 = tmp3 * tmp1
                            For k2 = h To numXs
                                .Vc(h, k2) = .Vc(h, k2) + tmp2 * (seq(k2) - .Mean(k2))
                            Next k2
                        ' For the first observation the mean becomes the value itself and the sums
                        ' stay zero.
                        ElseIf .N = 1 Then
                            tmp1 = (seq(h) - .Mean(h)) / tot
                        End If

                        ' Adjust the mean vector and variance-covariance matrix.
                        .Mean(h) = .Mean(h) + tmp1
                    Next h

                End With
            Next j4
            ' Adjust the variances and covariances
            For h = 1 To numXs
                For k2 = h To numXs
                    sampleGroup.Vc(h, k2) = sampleGroup.Vc(h, k2) / nm1
                    If h <> k2 Then sampleGroup.Vc(k2, h) = sampleGroup.Vc(h, k2)
                Next k2

                ' A zero variance leaves t undefined, so this variable is rejected for this
                ' sample.
                If sampleGroup.Vc(h, h) > 0R Then
                    controlValues(h) = sqrn * Math.Abs(sampleGroup.Mean(h) / Math.Sqrt(Math.Abs(sampleGroup.Vc(h, h))))
                Else
                    controlValues(h) = 0
                    rejected(h) = 1
                End If
            Next h

            ' Build the contrasts of adjacent variables, if there are any.
            For j4 = 1 To nxm1
                j5 = j4 + 1
                conMean(j4) = sampleGroup.Mean(j4) - sampleGroup.Mean(j5)
                For k2 = j4 To nxm1
                    k3 = k2 + 1
                    conVc(j4, k2) = sampleGroup.Vc(j4, k2) + sampleGroup.Vc(j5, k3) - sampleGroup.Vc(j4, k3) - sampleGroup.Vc(j5, k2)
                    If j4 <> k2 Then conVc(k2, j4) = conVc(j4, k2)
                Next k2
            Next j4

            ' From here on sampleGroup.Vc holds the inverse, and cov receives the determinant.
            Call MatrixPrintHelpers.InvertWithDeterminant(sampleGroup.Vc, numXs, cov, GlobalSettings.ChartScale)

            If nxm1 > 0 Then
                Call MatrixPrintHelpers.InvertWithDeterminant(conVc, nxm1, conDet, GlobalSettings.ChartScale)
                contrastT2 = 0R
            End If

            controlValues(0) = 0R

            ' This is the same form as ComputeT2, n * m' S^-1 m, so controlValues(0) is directly
            ' comparable with the observed overall T-squared.
            If cov > GlobalSettings.ChartScale Then
                For h = 1 To numXs
                    For k2 = 1 To numXs
                        ' Note that Cov is inverted
                        controlValues(0) = controlValues(0) + sampleGroup.Vc(h, k2) * sampleGroup.Mean(h) * sampleGroup.Mean(k2)
                    Next k2
                Next h
                controlValues(0) = controlValues(0) * ans
            Else
                rejected(0) = 1
            End If

            If conDet > GlobalSettings.ChartScale Then
                For h = 1 To nxm1
                    For k2 = 1 To nxm1
                        contrastT2 = contrastT2 + conVc(h, k2) * conMean(h) * conMean(k2)
                    Next k2
                Next h
                contrastT2 = contrastT2 * ans
            Else
                contrastRejected = 1
            End If

        End Sub

    End Module
End Namespace
