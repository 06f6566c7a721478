' Builds actuarial life tables and their plot curves, and runs permutation tests for group
' comparisons and regression slopes. ComputeLifeTable tallies rows into a Cells grid by group and
' relative-time interval. It then derives survival, cumulative hazard, density, hazard rate and
' median residual time with standard errors, and sets their confidence limits.
' FillSurvivalPlotData and FillFailurePlotData read that grid to build step curves, so the grid
' must be filled first. ComputeRandomProbabilities shuffles group labels and compares recomputed
' KM.CensorScores with the observed ones, while ComputeRandomizationProbability calls
' ComputeRandomSlope repeatedly to permute Y against X; both count the observed sample once in
' numerator and denominator.
Namespace Reporting
Module LifeTableCalculator

    ''' <summary>
    ''' Permutation test of the between-group statistics. The pooled sample is expanded to one row
    ''' per counted subject, and group labels are shuffled over those rows KM.NMC - 1 times.
    ''' KM.RandProb(J) ends as the share of tables, the observed one included, whose score reaches
    ''' or exceeds the observed KM.CensorScores(J). Example: NMC = 1000 with 49 shuffled scores at
    ''' or above the observed gives (1 + 49) / 1000 = 0.05. The Count total of the first
    ''' KM.SampleCount rows of Tms must equal NewN, or RndTms and Jndex are indexed past their end.
    ''' </summary>
    Public Sub ComputeRandomProbabilities(ByRef KM As ChartParameterTypes.KMType, ByRef Tms() As ChartParameterTypes.KMRowType, ByRef PF As ZENDEZO.PanelFrm)
        Dim TmpKM As ChartParameterTypes.KMType
        Call LabelSetup.InitializeLinePlotParms(TmpKM.LinePlotParameters)

        ' With one group there is nothing to permute, and with NMC = 0 no draws are requested;
        ' both leave KM.RandProb as it was.
        If KM.NumGroups <= 1 Then
            Exit Sub
        End If

        If KM.NMC = 0 Then
            Exit Sub
        End If

        ' Seeds the generator from KM.RandomSeed before any draw; a nonempty FormError from
        ' seeding stops the test before RandProb is touched.
        Call TextBuilder.InitializeRandom(KM.RandomSeed, KM.SeedWasGenerated, KM.FormError)
        If KM.FormError <> "" Then Exit Sub

        ' Work happens on a copy so that SummarizeGroups can overwrite TmpKM's scores each pass
        ' while KM keeps the observed CensorScores used for comparison.
        Dim ClonedKM As Object = KM.Clone()
        TmpKM = CType(ClonedKM, ChartParameterTypes.KMType)

        Dim Counts() As Integer
        ReDim Counts(KM.NumGroups)

        TmpKM.SampleCount = 0
        ' Each group's size is its SumRowsCensor plus SumRowsFail, and their total is the length
        ' of the pooled unit-row sample.
        For i As Integer = 1 To KM.NumGroups
            Counts(i) = CInt(TmpKM.KMGroups(i).SumRowsCensor + TmpKM.KMGroups(i).SumRowsFail)
            TmpKM.SampleCount += Counts(i)
        Next

        Dim Grp() As Integer
        ReDim Grp(TmpKM.SampleCount)
        Dim J As Integer = 0
        ' Grp lists one group number per subject in group order, e.g. sizes 3 and 2 give Grp(1..5)
        ' = 1,1,1,2,2; shuffling indexes into it keeps every group's size fixed.
        For i As Integer = 1 To KM.NumGroups
            For k As Integer = 1 To Counts(i)
                J += 1
                Grp(J) = i
            Next
        Next

        Dim NewN As Integer = TmpKM.SampleCount

        Dim Beta() As Double
        ReDim Beta(NewN)

        Dim Jndex() As Integer
        ReDim Jndex(NewN)

        ' Each RandProb starts at 1 to count the observed sample as one outcome at or above
        ' itself, matching TestCount's start of 1.
        ReDim KM.RandProb(KM.NumTests)
        For J = 1 To KM.NumTests
            KM.RandProb(J) = 1.0#
        Next

        Dim TestCount As Double = 1.0#

        ' K starts at 2 because the observed data fills the first slot, so NMC - 1 shuffles run
        ' and TestCount ends at NMC.
        For K As Integer = 2 To KM.NMC

            ' Every tenth pass posts progress to the notes box and gives the user a chance to
            ' cancel.
            If K Mod 10 = 0 Then
                Call StyleMapper.AppendLine(PF.RichTextBox_Notes, StringTable.ReadString(1158764) & CStr(K))
                ChartHelpers.PollForCancel()
            End If

            '--- Generate a random order ---------------------------------------
            TmpKM.SampleCount = NewN

            ' Sorting independent uniform draws and keeping the sort order in Jndex yields a
            ' random permutation of 1..NewN; TmpKM.SampleCount is set back to NewN beforehand on
            ' every pass, whatever SummarizeGroups left in it.
            For J = 1 To NewN
                Beta(J) = TextBuilder.NextDouble()
            Next
            Call ArraySorter.ArgSortDoubles(NewN, Beta, Jndex)

            ' RndTms is rebuilt each pass with NewN + 1 slots, slot 0 unused.
            Dim RndTms(NewN) As ChartParameterTypes.KMRowType

            '--- Form the randomized table, one row per count, with the shuffled group numbers
            Dim RowCount As Integer = 0
            ' Each input row with Count c becomes c rows of Count 1, and the RowCount-th expanded
            ' row takes the label Grp(Jndex(RowCount)); times and censoring stay in place while
            ' only group membership moves.
            For J = 1 To KM.SampleCount
                For FIndex As Integer = 1 To CInt(Tms(J).Count)
                    RowCount += 1
                    RndTms(RowCount) = CType(Tms(J).Clone, ChartParameterTypes.KMRowType)
                    RndTms(RowCount).Count = 1.0#
                    RndTms(RowCount).GroupNum = Grp(Jndex(RowCount))
                Next
            Next
            ' The comparison below reads TmpKM.CensorScores as recomputed by SummarizeGroups from
            ' the shuffled rows.
            Call HazardRatioCalculator.SummarizeGroups(TmpKM, RndTms, PF)

            For J = 1 To KM.NumTests
                ' Ties count as at or above the observed score.
                If TmpKM.CensorScores(J) >= KM.CensorScores(J) Then KM.RandProb(J) += 1.0#
            Next
            TestCount += 1.0#

        Next

        '--- Convert the number of greater than statistics to the pueudo p value ---

        If TestCount > 0 Then

            ' TestCount equals NMC here (1 observed plus NMC - 1 shuffles), so each count becomes
            ' a proportion of all tables.
            For J = 1 To KM.NumTests
                KM.RandProb(J) = KM.RandProb(J) / TestCount
            Next

        End If

    End Sub

    ''' <summary>
    ''' Draws one random permutation of Y against fixed X and W and returns the weighted
    ''' least-squares slope in TheSlope, or -1.7E+308 when the weighted spread of X is not above
    ''' GlobalSettings.ChartScale. Index and RandomValues are caller-owned scratch arrays, 1-based
    ''' with at least N + 1 slots, and both are overwritten. With NoIntercept = 0 the fit is about
    ''' weighted means, otherwise through the origin.
    ''' </summary>
    Public Sub ComputeRandomSlope(ByRef TheSlope As Double, ByRef N As Integer, ByRef NoIntercept As Integer, ByRef X() As Double, ByRef Y() As Double, ByRef W() As Double, ByRef Index() As Integer, ByRef RandomValues() As Double)
        Dim I As Integer, K As Integer
        Dim NumRows As Integer = N
        Dim SumW As Double, PrevSumW As Double, SumXX As Double, SumXY As Double, SumYY As Double
        Dim Weight As Double, Factor As Double, XValue As Double, XMean As Double, YValue As Double, YMean As Double

        ' Arg-sorting uniform draws gives Index as a random permutation of 1..N; Y(Index(K)) then
        ' pairs row K's X and weight with a shuffled Y.
        For I = 1 To NumRows
            RandomValues(I) = TextBuilder.NextDouble()
        Next
        Call ArraySorter.ArgSortDoubles(NumRows, RandomValues, Index)

        SumW = 0.0#
        SumXX = 0.0#
        SumXY = 0.0#
        SumYY = 0.0#

        ' Single-pass weighted update of means and centered cross-products. Example with unit
        ' weights, X = 1,2 and shuffled Y = 3,5: row 1 sets means 1 and 3. Row 2 has PrevSumW = 1,
        ' SumW = 2, deviations 1 and 2, new means 1.5 and 4, and Factor = 0.5. That gives SumXX =
        ' 0.5, SumXY = 1 and a slope of 2.
        If NoIntercept = 0 Then
            For K = 1 To NumRows
                Weight = W(K)
                XValue = X(K)
                YValue = Y(Index(K))
                If K > 1 Then
                    PrevSumW = SumW
                    SumW += Weight
                    Factor = Weight / SumW
                    XValue -= XMean
                    YValue -= YMean
                    XMean += XValue * Factor
                    YMean += YValue * Factor
                    ' Factor becomes PrevSumW * Weight / SumW times the X deviation taken against
                    ' the mean before this row, the weight each new row carries into the centered
                    ' sums.
                    Factor = PrevSumW * Factor * XValue
                    SumXX += Factor * XValue
                    SumXY += Factor * YValue
                Else
                    SumW = Weight
                    XMean = XValue
                    YMean = YValue
                End If
            Next
        Else
            ' Without an intercept the sums are raw, SumXX = sum of W*X^2 and SumXY = sum of
            ' W*X*Y, giving a line through the origin.
            For K = 1 To NumRows
                Weight = W(K)
                XValue = X(K)
                YValue = Y(Index(K))
                SumW += Weight
                Factor = Weight * YValue
                SumXY += Factor * XValue
                SumXX += Weight * XValue * XValue
            Next
        End If

        '--- Compute the slope ---------------------------------
        If SumXX > GlobalSettings.ChartScale Then
            ' A weighted X spread at or below GlobalSettings.ChartScale gives no slope; the caller
            ' skips such draws by testing for -1.7E+308.
            TheSlope = SumXY / SumXX
        Else
            TheSlope = -1.7E+308
        End If

    End Sub

    ''' <summary>
    ''' Writes LinReg.ProbRand as the share of slopes, observed included, whose absolute value
    ''' strictly exceeds |LinReg.Beta(1)|, and LinReg.ProbRandN as the number of slopes counted.
    ''' Permutations that yield no slope are left out of both numerator and denominator.
    ''' </summary>
    Public Sub ComputeRandomizationProbability(ByRef X() As Double, ByRef Y() As Double, ByRef W() As Double, ByRef LinReg As RegressionTypes.LinRegType, ByRef PF As ZENDEZO.PanelFrm)
        '------------------------------------------------------------------------------------------------
        ' PURPOSE: This subroutine does a randomization test of the slope parameter
        ' 1. The Y values are randomly permuted against the X values.
        ' 2. The slope is computed for each permutation.
        ' 3. Each slope is compared to the slope from the original sample.
        '-------------------------------------------------------------------------------------------------
        Dim Self As Double
        Dim II As Integer
        Dim ProbTestStatGreaterThanSample As Double
        Dim TotalNumTmsPreformRandTest As Double

        ' These defaults remain when no test is requested or fewer than two rows exist.
        LinReg.ProbRand = -1.7E+308
        LinReg.ProbRandN = 0.0#

        If LinReg.NRandTest <= 0 Or LinReg.SampleCount <= 1.0# Then Exit Sub

        ' Both counters start at 1 for the observed sample, so the result is never 0; with
        ' NRandTest = 500, all slopes valid and 24 exceeding, ProbRand = 25 / 500 = 0.05.
        TotalNumTmsPreformRandTest = 1.0#
        ProbTestStatGreaterThanSample = 1.0#

        Dim Xmt() As Double, JDate() As Integer
        ' Xmt and JDate are the scratch arrays handed to ComputeRandomSlope as RandomValues and
        ' Index, sized once for all passes.
        ReDim Xmt(CInt(LinReg.SampleCount)), JDate(CInt(LinReg.SampleCount))

        ' Starting at 2 gives NRandTest - 1 permutations; progress and cancel polling happen every
        ' 200th pass.
        For II = 2 To LinReg.NRandTest

            If II Mod 200 = 0 Then
                Call StyleMapper.AppendLine(PF.RichTextBox_Notes, StringTable.ReadString(1142393) & CStr(II))
                ChartHelpers.PollForCancel()
            End If

            Call ComputeRandomSlope(Self, CInt(LinReg.SampleCount), LinReg.NoIntercept, X, Y, W, JDate, Xmt)

            If Self <> -1.7E+308 Then
                TotalNumTmsPreformRandTest = TotalNumTmsPreformRandTest + 1.0#
                ' Comparing absolute values makes the test two-sided, and equal magnitudes do not
                ' count.
                If Math.Abs(Self) > Math.Abs(LinReg.Beta(1)) Then ProbTestStatGreaterThanSample = ProbTestStatGreaterThanSample + 1.0#
            End If

        Next

        LinReg.ProbRand = ProbTestStatGreaterThanSample / TotalNumTmsPreformRandTest
        LinReg.ProbRandN = TotalNumTmsPreformRandTest

    End Sub

    ''' <summary>
    ''' Several KMCell fields hold quantities other than their names suggest. After the tally pass,
    ''' Variance is the count entering interval i2, UpperLimit the Cen = 1 count inside it and
    ''' StdError the Cen = 0 count. In the estimate pass, Rate becomes the effective number at risk,
    ''' Mean3 the interval probability q and Ratio 1 - q.
    ''' </summary>
    Public Sub ComputeLifeTable(ByRef KM As ChartParameterTypes.KMType, ByRef Tms() As ChartParameterTypes.KMRowType, ByRef Cells(,) As ChartParameterTypes.KMCell)
        '------------------------------------------------------------------------------------------------
        '   PURPOSE: Determine the Cumlative Survival Estimate, the cumulative hazard, the hazard rate
        '       and their standard errors and confidence limits for each relative time.
        '
        '   Function Input Variables:
        '   --------------------------
        '   Tms = Time, Censor, Count, GroupNum - Must be sorted into ascending order by time
        '
        '   Function Output Variables:
        '   --------------------------
        '      Cells - 2-dimensional array Cells(Group, i) with the results for each group
        '           and relative time i
        '------------------------------------------------------------------------------------------------
        Dim TimeTest1 As Double, F As Double
        Dim I As Integer, J As Integer, Cen As Integer, i2 As Integer
        Dim wic As Double, v As Double
        Dim sume As Double, sumh As Double
        Dim value As Double
        Dim sumh1 As Double

        ' ReDim discards earlier contents, so the tallies below start from fresh cells.
        ReDim Cells(KM.NumGroups, KM.NumRelTimes)

        '--- For every unique time that either censored or failed.  ---------------------------------------------
        '--      Separated by group ---------------------------------------------------------------------------
        For I = 1 To KM.SampleCount

            TimeTest1 = Tms(I).Time
            Cen = Tms(I).Censor
            F = Tms(I).Count
            J = Tms(I).GroupNum

            ' Interval i2 runs from RelTimes(i2) up to but not including RelTimes(i2 + 1), and the
            ' last one is open-ended. A row enters every interval whose start is at or before its
            ' time, but its Cen tally goes only to the interval containing that time. Example:
            ' RelTimes 0,5,10 and a row at time 7 adds to Variance of intervals 1 and 2 and to a
            ' tally of interval 2 only.
            For i2 = 1 To KM.NumRelTimes
                If KM.RelTimes(i2) <= TimeTest1 Then

                    '--- Increment number at start of and it gets incremented everytime
                    '       TestTime1 >= RP(i2 fails or is censored) ---------------------------------------
                    Cells(J, i2).Variance = Cells(J, i2).Variance + CDbl(F)

                    '--- When TimeTest1 is between RP(i2) and RP(i2+1) or TestTime1 >= RP(MaxI2),
                    '       then increment the number of failures or censures.
                    If i2 < KM.NumRelTimes Then

                        If TimeTest1 < KM.RelTimes(i2 + 1) Then

                            ' Rows whose Cen is neither 0 nor 1 add to the entering count only.
                            If Cen = 1 Then
                                Cells(J, i2).UpperLimit = Cells(J, i2).UpperLimit + CDbl(F)
                            Else
                                If Cen = 0 Then
                                    Cells(J, i2).StdError = Cells(J, i2).StdError + CDbl(F)
                                End If
                            End If

                        End If

                    Else

                        '--- TestTime1 >= RP(NumRelTimes) ----------------------------------------------

                        If Cen = 1 Then
                            Cells(J, i2).UpperLimit = Cells(J, i2).UpperLimit + CDbl(F)
                        Else
                            If Cen = 0 Then
                                Cells(J, i2).StdError = Cells(J, i2).StdError + CDbl(F)
                            End If
                        End If
                    End If
                End If
            Next
        Next


        '--- Compute the Number In, Censored, Failed, Number at Risk, and the survival estimate ---------------
        '--- for all times and groups ----------------------------------------------------------------------

        For J = 1 To KM.NumGroups

            ' Per-group running values: wic is cumulative survival at the start of the current
            ' interval, sumh the Greenwood sum of q / (n' * p), and v the cumulative sum of q.
            ' sume is the accumulator updated by HazardRatioCalculator.UpdateAccumulator according
            ' to KM.HazardVarType.
            wic = 1.0#
            sumh = 0.0#
            v = 0.0#
            sume = 0.0#

            For i2 = 1 To KM.NumRelTimes

                If i2 < KM.NumRelTimes Then

                    Cells(J, i2).MinValue = KM.RelTimes(i2)
                    Cells(J, i2).MaxValue = KM.RelTimes(i2 + 1)
                    Cells(J, i2).Estimate = Cells(J, i2).MaxValue - Cells(J, i2).MinValue
                    Cells(J, i2).Offset = (Cells(J, i2).MinValue + Cells(J, i2).MaxValue) / 2.0#
                    ' Rate = n - w / 2, the actuarial effective number at risk, where n is the
                    ' entering count and w the Cen = 0 count. Example: n = 100, w = 10 and 19 Cen
                    ' = 1 rows give Rate = 95, Mean3 = q = 0.2 and Ratio = p = 0.8.
                    Cells(J, i2).Rate = Cells(J, i2).Variance - Cells(J, i2).StdError / 2.0#

                    ' When nothing is at risk, Mean3 keeps whatever the cell held and this
                    ' interval adds nothing to v or sume.
                    If Cells(J, i2).Rate > 0.0# Then
                        Cells(J, i2).Mean3 = Cells(J, i2).UpperLimit / Cells(J, i2).Rate
                        v = v + Cells(J, i2).Mean3
                        Call HazardRatioCalculator.UpdateAccumulator(KM.HazardVarType, sume, Cells(J, i2).UpperLimit, Cells(J, i2).Rate)
                    End If

                    Cells(J, i2).Ratio = 1.0# - Cells(J, i2).Mean3
                    ' SumLimits holds survival at the start of the interval, with SE = S *
                    ' sqrt(Greenwood sum of earlier intervals), because wic and sumh are updated
                    ' only after this interval's outputs.
                    Cells(J, i2).SumLimits.Value = wic
                    Cells(J, i2).SumLimits.SE = wic * Math.Sqrt(Math.Abs(sumh))
                    ' StdErrLimits is the cumulative hazard as a running sum of q, this interval
                    ' included.
                    Cells(J, i2).StdErrLimits.Value = v
                    Cells(J, i2).StdErrLimits.SE = Math.Sqrt(sume)

                    ' Density = S * q / width and hazard rate = 2q / (width * (1 + p)), each with
                    ' its actuarial standard error. Continuing the example with S = 1 and width 2
                    ' gives density 0.1 and hazard 0.4 / 3.6, about 0.111. Zero width, q or
                    ' at-risk count marks all four as missing.
                    If Cells(J, i2).Estimate > 0.0# And Cells(J, i2).Mean3 > 0.0# And Cells(J, i2).Rate > 0.0# Then
                        Cells(J, i2).EstimateLimits.Value = wic * Cells(J, i2).Mean3 / Cells(J, i2).Estimate
                        Cells(J, i2).BoundLimits.Value = 2.0# * Cells(J, i2).Mean3 / Cells(J, i2).Estimate / (1.0# + Cells(J, i2).Ratio)
                        Cells(J, i2).EstimateLimits.SE = wic * Cells(J, i2).Mean3 / Cells(J, i2).Estimate * Math.Sqrt(Math.Abs(sumh + Cells(J, i2).Ratio / Cells(J, i2).Rate / Cells(J, i2).Mean3))
                        Cells(J, i2).BoundLimits.SE = Math.Sqrt(Math.Abs(Cells(J, i2).Rate * Cells(J, i2).Mean3))

                        ' If Rate * q is zero the hazard SE cannot be scaled, so it is marked
                        ' missing.
                        If Cells(J, i2).BoundLimits.SE > 0.0# Then
                            Cells(J, i2).BoundLimits.SE = Cells(J, i2).BoundLimits.Value / Cells(J, i2).BoundLimits.SE * Math.Sqrt(Math.Abs(1.0# - (Cells(J, i2).BoundLimits.Value * Cells(J, i2).Estimate / 2.0#) ^ 2))
                        Else
                            Cells(J, i2).BoundLimits.SE = -1.7E+308
                        End If

                    Else
                        Cells(J, i2).EstimateLimits.Value = -1.7E+308
                        Cells(J, i2).BoundLimits.Value = -1.7E+308
                        Cells(J, i2).EstimateLimits.SE = -1.7E+308
                        Cells(J, i2).BoundLimits.SE = -1.7E+308
                    End If

                    ' The Greenwood increment is added only after this interval's SEs are set, and
                    ' only when p > 0 to avoid dividing by zero; wic then moves to the next
                    ' interval's start.
                    If Cells(J, i2).Rate > 0.0# Then

                        If Cells(J, i2).Ratio > 0.0# Then
                            sumh += Cells(J, i2).Mean3 / Cells(J, i2).Rate / Cells(J, i2).Ratio
                        End If

                    End If

                    wic *= Cells(J, i2).Ratio

                Else

                    ' The last interval is open-ended: density and hazard are marked missing, but
                    ' survival, cumulative hazard and their SEs are still filled. MaxValue is not
                    ' assigned here, so Estimate uses whatever MaxValue the cell holds.
                    Cells(J, i2).MinValue = KM.RelTimes(i2)
                    Cells(J, i2).Estimate = Cells(J, i2).MaxValue - Cells(J, i2).MinValue
                    Cells(J, i2).Rate = Cells(J, i2).Variance - Cells(J, i2).StdError / 2.0#

                    If Cells(J, i2).Rate > 0.0# Then

                        Cells(J, i2).Mean3 = Cells(J, i2).UpperLimit / Cells(J, i2).Rate
                        v = v + Cells(J, i2).Mean3
                        Call HazardRatioCalculator.UpdateAccumulator(KM.HazardVarType, sume, Cells(J, i2).UpperLimit, Cells(J, i2).Rate)

                    End If

                    Cells(J, i2).StdErrLimits.Value = v
                    Cells(J, i2).StdErrLimits.SE = Math.Sqrt(sume)
                    Cells(J, i2).Ratio = 1.0# - Cells(J, i2).Mean3
                    Cells(J, i2).SumLimits.Value = wic
                    Cells(J, i2).EstimateLimits.Value = -1.7E+308
                    Cells(J, i2).BoundLimits.Value = -1.7E+308
                    Cells(J, i2).EstimateLimits.SE = -1.7E+308
                    Cells(J, i2).BoundLimits.SE = -1.7E+308
                    Cells(J, i2).SumLimits.SE = wic * Math.Sqrt(Math.Abs(sumh))

                    If i2 > 1 Then
                        wic *= Cells(J, i2).Ratio
                    Else
                        wic = 1.0#
                    End If

                End If
            Next


            For i2 = 1 To KM.NumRelTimes

                If i2 = KM.NumRelTimes Then
                    Cells(J, i2).SpreadLimits.Value = -1.7E+308
                    Cells(J, i2).SpreadLimits.SE = -1.7E+308
                Else

                    '--- Find the time at which the survival estimate falls to half its value at this time ---
                    sumh = Cells(J, i2).SumLimits.Value / 2.0#

                    '---Initialize the percentile value to a missing data value------
                    Cells(J, i2).SpreadLimits.Value = -1.7E+308
                    Cells(J, i2).SpreadLimits.SE = -1.7E+308
                    For I = i2 To KM.NumRelTimes - 1
                        If Cells(J, I).SumLimits.Value >= sumh Then
                            If Cells(J, I + 1).SumLimits.Value < sumh Then
                                value = Cells(J, i2).MinValue
                                sumh1 = Cells(J, I).SumLimits.Value - Cells(J, I + 1).SumLimits.Value
                                If sumh1 > 0.0# Then
                                    Cells(J, i2).SpreadLimits.Value = Cells(J, I).MinValue - value + Cells(J, I).Estimate * (Cells(J, I).SumLimits.Value - sumh) / sumh1
                                    ' The SE starts as half the starting survival over the
                                    ' crossing interval's density, and is then divided by the
                                    ' square root of the starting interval's Rate.
                                    Cells(J, i2).SpreadLimits.SE = Math.Abs(sumh / Cells(J, I).EstimateLimits.Value)
                                End If
                                Exit For
                            End If
                        End If
                    Next

                    If (Cells(J, i2).SpreadLimits.SE <> -1.7E+308 And Cells(J, i2).Rate > 0.0#) Then
                        Cells(J, i2).SpreadLimits.SE = Math.Abs(Cells(J, i2).SpreadLimits.SE / Math.Sqrt(Math.Abs(Cells(J, i2).Rate)))
                    End If
                End If
            Next

            '------------------------------------------------------------------------------------------------
            '--- Quick Fix to put the confidence limits on the HR's
            '------------------------------------------------------------------------------------------------
            For i2 = 1 To KM.NumRelTimes

                ' Limits are computed from each Value and SE per KM.CL_Type and KM.ZAlpha,
                ' survival with ComputeSurvivalLimits and the other three with
                ' ComputeHazardLimits. The cumulative hazard and hazard rate values and limits
                ' then go to AdjustLimit with the KM range fields that the plot routines use as
                ' axis ranges.
                Call HazardRatioCalculator.ComputeSurvivalLimits(KM.CL_Type, KM.ZAlpha, Cells(J, i2).SumLimits)
                Call HazardRatioCalculator.ComputeHazardLimits(KM.CL_Type, KM.ZAlpha, Cells(J, i2).EstimateLimits)
                Call HazardRatioCalculator.ComputeHazardLimits(KM.CL_Type, KM.ZAlpha, Cells(J, i2).StdErrLimits)
                Call SpecialFunctions.AdjustLimit(Cells(J, i2).StdErrLimits.Value, KM.HazardMin, KM.HazardMax)
                Call SpecialFunctions.AdjustLimit(Cells(J, i2).StdErrLimits.Lower, KM.HazardCLMin, KM.HazardCLMax)
                Call SpecialFunctions.AdjustLimit(Cells(J, i2).StdErrLimits.Upper, KM.HazardCLMin, KM.HazardCLMax)
                Call HazardRatioCalculator.ComputeHazardLimits(KM.CL_Type, KM.ZAlpha, Cells(J, i2).BoundLimits)
                Call SpecialFunctions.AdjustLimit(Cells(J, i2).BoundLimits.Value, KM.MinHazardRate, KM.MaxHazardRate)
                Call SpecialFunctions.AdjustLimit(Cells(J, i2).BoundLimits.Lower, KM.MinHazardRateCL, KM.MaxHazardRateCL)
                Call SpecialFunctions.AdjustLimit(Cells(J, i2).BoundLimits.Upper, KM.MinHazardRateCL, KM.MaxHazardRateCL)
                Call HazardRatioCalculator.ComputeHazardLimits(KM.CL_Type, KM.ZAlpha, Cells(J, i2).SpreadLimits)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Draws one group's step curve from Cells, which ComputeLifeTable must have filled. XAxisLine
    ''' plots survival from SumLimits, starting at 1. YAxisLine plots cumulative hazard from
    ''' StdErrLimits, starting at 0, and also sets the hazard ranges.
    ''' </summary>
    Public Sub FillSurvivalPlotData(ByVal PlotType As KMPlotFileModule.PlotKind, ByVal Group As Integer, ByRef KM As ChartParameterTypes.KMType, ByRef Cells(,) As ChartParameterTypes.KMCell, ByRef Plot As LegendStructures.LinePlotDataType)
        '------------------------------------------------------------------------------------------------
        ' PURPOSE: Fill the line plot array for the Cumulative Survival plots.
        '    Intput Variables
        '    ----------------
        '       KM - the Kaplan-Meier results
        '       Group - the group for which the curve is desired.
        '       Cells - the results for each group and relative time.
        '    Output Variables
        '    ----------------
        '      Plot - The filled plot variables.
        '------------------------------------------------------------------------------------------------

        Dim SWt As Double, Yvalue As Double, LowerY As Double, UpperY As Double
        Dim LastXValue As Double
        Dim LastTime As Double
        Dim N2 As Integer
        Dim Ncensor As Integer, I2 As Integer

        If KM.NumRelTimes < 1 Then Exit Sub

        Plot.Label = KM.GroupLabels(Group)
        Plot.XMinMax.Min = KM.TMin
        Plot.XMinMax.Max = KM.TMax

        ' Preserve keeps only slot 0, clearing earlier points before the curve is rebuilt.
        ReDim Preserve Plot.XYData(0)

        Select Case PlotType
            Case KMPlotFileModule.PlotKind.XAxisLine
                Yvalue = 1.0#
                UpperY = 1.0#
                LowerY = 1.0#

            Case KMPlotFileModule.PlotKind.YAxisLine
                Yvalue = 0.0#
                UpperY = 0.0#
                LowerY = 0.0#
                Plot.YMinMax.Min = KM.HazardMin
                Plot.YMinMax.Max = KM.HazardMax
                Plot.CLMinMax.Min = KM.HazardCLMin
                Plot.CLMinMax.Max = KM.HazardCLMax
        End Select

        SWt = 0.0#

        ' The curve opens at x = 0 with the starting value.
        Call KMPlotFileModule.AddDataPoint(SWt, Yvalue, LowerY, UpperY, 0, Plot)

        '--- Initialization -------------------------------------------------
        LastXValue = SWt

        LastTime = Yvalue

        '--- For each relative time save the cumlative survival esstimate and the number of censored and failed
        '       at each relative time ------------------------------------------
        For I2 = 1 To KM.NumRelTimes

            If LastXValue <> Cells(Group, I2).MinValue Then
                LastXValue = Cells(Group, I2).MinValue
                LastTime = Yvalue
            End If

            ' Each interval start gets two points at the same x, first with the previous value and
            ' then the cell's, so the line changes vertically there. Each point carries the
            ' interval's entering count and the running totals N2 and Ncensor.
            KMPlotFileModule.AddDataPoint(Cells(Group, I2).MinValue, Yvalue, LowerY, UpperY, 0, CInt(Cells(Group, I2).Variance), N2, Ncensor, Plot, True)

            Select Case PlotType
                Case KMPlotFileModule.PlotKind.XAxisLine
                    Yvalue = Cells(Group, I2).SumLimits.Value
                    UpperY = Cells(Group, I2).SumLimits.Upper
                    LowerY = Cells(Group, I2).SumLimits.Lower
                Case KMPlotFileModule.PlotKind.YAxisLine
                    Yvalue = Cells(Group, I2).StdErrLimits.Value
                    UpperY = Cells(Group, I2).StdErrLimits.Upper
                    LowerY = Cells(Group, I2).StdErrLimits.Lower
            End Select

            KMPlotFileModule.AddDataPoint(Cells(Group, I2).MinValue, Yvalue, LowerY, UpperY, 0, CInt(Cells(Group, I2).Variance), N2, Ncensor, Plot, True)

            '--- Add the number censored and the number failed
            N2 = CInt(N2 + Cells(Group, I2).StdError)
            ' Totals are added after both points, so each point reports only earlier intervals; N2
            ' takes the Cen = 0 tally and Ncensor the Cen = 1 tally.
            Ncensor = CInt(Ncensor + Cells(Group, I2).UpperLimit)

        Next

        ' When the group's last censored time is past its last failure, a final point carries the
        ' last value flat out to that time; a curve holding only the opening point gets none.
        If KM.KMGroups(Group).TMaxFail < KM.KMGroups(Group).TMaxCensor AndAlso Plot.NumDataPoints > 1 Then
            KMPlotFileModule.AddDataPoint(KM.KMGroups(Group).TMaxCensor, Yvalue, LowerY, UpperY, 0, CInt(Cells(Group, KM.NumRelTimes).Variance), N2, Ncensor, Plot, True)
        End If

        ' Shrinks XYData to NumDataPoints entries so no unused slots trail the last point.
        ReDim Preserve Plot.XYData(Plot.NumDataPoints)

    End Sub

    ''' <summary>
    ''' Draws one group's hazard-rate step curve from BoundLimits, over the failure-time x range
    ''' with the hazard-rate ranges that ComputeLifeTable also passed to AdjustLimit. It follows the
    ''' same two-points-per-interval pattern as FillSurvivalPlotData, starting at (0, 0) with zero
    ''' limits.
    ''' </summary>
    Public Sub FillFailurePlotData(ByVal Group As Integer, ByRef KM As ChartParameterTypes.KMType, ByRef Cells(,) As ChartParameterTypes.KMCell, ByRef Plot As LegendStructures.LinePlotDataType)
        '------------------------------------------------------------------------------------------------
        ' PURPOSE: Fill the line plot array for the Hazard Rate plots.
        '    Intput Variables
        '    ----------------
        '       KM - the Kaplan-Meier results
        '       Group - the group for which the curve is desired.
        '       Cells - the results for each group and relative time.
        '    Output Variables
        '    ----------------
        '      Plot - The filled plot variables.
        '------------------------------------------------------------------------------------------------
        Dim I2 As Integer
        Dim Aver As Double, Y As Double
        Dim Ym As Double, Yp As Double, LastX As Double, LastYD As Double

        If KM.NumRelTimes < 1 Then Exit Sub

        Plot.Label = KM.GroupLabels(Group)
        Plot.XMinMax.Min = KM.TMinFail
        Plot.XMinMax.Max = KM.TMaxFail

        Plot.YMinMax.Min = KM.MinHazardRate
        Plot.YMinMax.Max = KM.MaxHazardRate

        Plot.CLMinMax.Min = KM.MinHazardRateCL
        Plot.CLMinMax.Max = KM.MaxHazardRateCL

        ReDim Preserve Plot.XYData(0)

        Aver = 0.0#
        Y = 0.0#

        Call KMPlotFileModule.AddDataPoint(Y, Aver, 0.0#, 0.0#, 0, Plot)

        For I2 = 1 To KM.NumRelTimes

            '--- Initialization -------------------------------------------------
            If LastX <> Cells(Group, I2).MinValue Then
                LastX = Cells(Group, I2).MinValue
                LastYD = Aver
            End If

            ' The first point repeats the previous interval's rate and limits; the second switches
            ' to this interval's, making a vertical step at MinValue.
            KMPlotFileModule.AddDataPoint(Cells(Group, I2).MinValue, Aver, Ym, Yp, 0, Plot)
            Aver = Cells(Group, I2).BoundLimits.Value
            Yp = Cells(Group, I2).BoundLimits.Upper
            Ym = Cells(Group, I2).BoundLimits.Lower

            KMPlotFileModule.AddDataPoint(Cells(Group, I2).MinValue, Aver, Ym, Yp, 0, Plot)
        Next

        ' Extends the last rate flat to the last censored time when censoring outlasts the final
        ' failure.
        If KM.KMGroups(Group).TMaxFail < KM.KMGroups(Group).TMaxCensor AndAlso Plot.NumDataPoints > 1 Then
            KMPlotFileModule.AddDataPoint(KM.KMGroups(Group).TMaxCensor, Aver, Ym, Yp, 0, Plot)
        End If

        ReDim Preserve Plot.XYData(Plot.NumDataPoints)

    End Sub

End Module
End Namespace
