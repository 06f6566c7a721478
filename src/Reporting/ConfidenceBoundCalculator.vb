' Tests an observed binomial proportion against a hypothesized one and fills in confidence limits
' for it. ComputeBounds reads EventCount, TrialCount, Alpha and ZValue from class fields, which
' must be set before it is called. It writes working values back into fields and returns results
' through ByRef Hypo2Type arguments, each holding Lower, Upper and Both (two-sided) entries. The
' results are normal-approximation z scores and p-values, with and without continuity correction
' and with null or sample standard error, plus exact binomial tail probabilities. Confidence
' limits from four methods land in ConstraintOne to ConstraintFour.
Namespace Reporting
Partial Friend NotInheritable Class ConfidenceBoundCalculator
    Dim PanelRowCount As Integer
    Dim PanelColumnCount As Integer
    Dim HeaderRowCount As Integer
    Dim FooterRowCount As Integer
    Dim FirstSectionIndex As Integer
    Dim LastSectionIndex As Integer
    Dim SelectedPanelIndex As Integer
    Dim SelectedSectionIndex As Integer
    Dim RulerIndex As Integer
    Dim BreakIndex As Integer
    Dim FactorIndex As Integer
    Dim ConstraintIndex As Integer
    Dim PanelTitle, PanelSubtitle As String
    ''' <summary>
    ''' Tail probabilities and the observed distance from the expected count, used by the exact
    ''' two-sided search in ComputeBounds.
    ''' </summary>
    Dim UpperTailProbability, LowerTailProbability, AbsoluteDeviation As Double
    ''' <summary>
    ''' Double-typed search state: the loop counter and the first counts inside and back outside the
    ''' observed distance, with -1 meaning not found.
    ''' </summary>
    Dim SearchIndex, UpperSearchBound, LowerSearchBound As Double
    Dim MinimumDeviation, ExpectedCount, NullStandardError As Double
    Dim StandardError, ContinuityCorrection, ZValue As Double
    Dim CriticalZ, Proportion As Double
    Dim SampleRound As Integer
    ''' <summary>
    ''' EventCount and TrialCount are kept as Double, so EventCount / TrialCount is a real ratio and
    ''' not integer division.
    ''' </summary>
    Dim ResultLowerLimit, Alpha, ResultUpperLimit, EventCount As Double
    Dim ReportLabel As String
    Dim TrialCount As Double
    Dim ReportTitle, ReportNote, HeaderText, FooterText As String
    Dim UnitLabel, FactorLabel As String
    Dim PanelCount As Integer
    Dim RowSpacing As Integer
    Dim ColumnSpacing As Integer
    Dim LeftMargin As Integer
    Dim TopMargin As Integer
    Dim RightMargin As Integer
    Dim BottomMargin As Integer
    Dim PageWidth As Integer
    Dim PageHeight As Integer
    Dim FontSize As Integer
    Dim LineWeight As Integer
    Dim HeadingSetting As Reporting2.HeType
    Dim SectionList(1) As Reporting2.SectionListType
    Dim HypoOneLower, HypoTwoLower, HypoThreeLower As GroupSequentialModule.Hypo2Type
    ''' <summary>
    ''' Filled by ComputeSingleProportionLimits with method codes 2, 3, 0 and 1 in that order (One,
    ''' Two, Three, Four).
    ''' </summary>
    Dim ConstraintOne, ConstraintTwo, ConstraintThree, ConstraintFour As EstimateTypes.ConLimType
    Dim HypoFourLower, HypoFiveLower, HypoSixLower, HypoSevenLower As GroupSequentialModule.Hypo2Type
    Dim RangeSetting As Reporting2.AxisInfo
    Dim ValueRow(), CachedValueA, CachedValueB, CachedValueC, CachedValueD, CachedValueE, CachedValueF, CachedValueG, CachedValueH, CachedValueI, CachedValueJ, CachedValueK, CachedValueL, CachedValueM, CachedValueN, CachedValueO, CachedValueP, CachedValueQ, CachedValueR, CachedValueS, CachedValueT, CachedValueU, CachedValueV, CachedValueW, CachedValueX, CachedValueY As Object
    Dim LabelOne, LabelTwo, LabelThree As String
    Dim RulerItems(8) As Reporting2.RulerType
    Dim NameList() As String
    Dim PanelObjects() As Reporting2.PanelObjType
    Dim TitleList(4) As String
    Dim FirstIndex As Integer
    Dim LastIndex As Integer
    Dim CurrentBoundMethod As ConfidenceBoundCalculator.BoundMethod
    Dim SourceName As String
    Dim Panel As ZENDEZO.PanelFrm
    Dim BreakParameters As Reporting2.BreakParmType
    Dim FactorItems(10) As Factors.FactorType
    Dim ValueArray() As Double
    Dim ValueGrid(,) As Object
    Dim GridSize As Integer
    Dim IndexArray() As Integer
    Dim LabelGrid(,) As Object
    Dim ObjectArray(5) As Object
    Dim RowOffset As Integer
    Dim ColumnOffset As Integer
    Dim LevelIndex As Integer
    Dim FactorList() As Factors.FactorType
    Dim GroupIndex As Integer
    Dim SelectedItem As Object
    Dim SelectedLabel As String
    Dim PreviousItem As Object
    Dim NextItem As Object
    Dim ResultGrid(,) As Object
    Dim WeightArray() As Double
    Dim WeightCount As Integer
    Dim WeightLabel As String
    Dim MinimumValue, MaximumValue As Double
    Dim MinimumIndex As Integer
    Dim MaximumIndex As Integer
    Dim LowerBoundA, UpperBoundA, LowerBoundB, UpperBoundB As Double
    Dim HypoEightLower, HypoNineLower, HypoTenLower, HypoElevenLower, HypoTwelveLower, HypoThirteenLower, HypoFourteenLower, HypoFifteenLower, HypoSixteenLower, HypoSeventeenLower, HypoEighteenLower, HypoNineteenLower, HypoTwentyLower, HypoTwentyOneLower As GroupSequentialModule.Hypo2Type

    ''' <summary>
    ''' TrialCount must be positive; with zero the Double divisions yield infinity or NaN instead of
    ''' raising an error.
    ''' </summary>
    Private Sub ComputeBounds(ByVal nullProportion As Double, ByRef exactProbabilities As GroupSequentialModule.Hypo2Type, ByRef correctedNullProbabilities As GroupSequentialModule.Hypo2Type, ByRef correctedSampleProbabilities As GroupSequentialModule.Hypo2Type, ByRef correctedNullZ As GroupSequentialModule.Hypo2Type, ByRef correctedSampleZ As GroupSequentialModule.Hypo2Type, ByRef nullZ As GroupSequentialModule.Hypo2Type, ByRef nullProbabilities As GroupSequentialModule.Hypo2Type)

        Proportion = EventCount / TrialCount ' sample ratio

        ' Two-sided critical value, e.g. Alpha = 0.05 gives the 0.975 quantile, about 1.96.
        CriticalZ = DistributionFunctions.NormalQuantile(1.0 - Alpha / 2.0)
        IntervalCalculator.ComputeSingleProportionLimits(0, EventCount, TrialCount, Alpha, CriticalZ, ConstraintThree)
        IntervalCalculator.ComputeSingleProportionLimits(1, EventCount, TrialCount, ZValue, CriticalZ, ConstraintFour)
        IntervalCalculator.ComputeSingleProportionLimits(2, EventCount, TrialCount, ZValue, CriticalZ, ConstraintOne)
        IntervalCalculator.ComputeSingleProportionLimits(3, EventCount, TrialCount, ZValue, CriticalZ, ConstraintTwo)
        ' Equals 1/(2n); for n = 10 this is 0.05.
        ContinuityCorrection = 1 / (TrialCount + TrialCount) ' Cc continuity correction for binomial
        StandardError = Math.Sqrt(Proportion * (1 - Proportion) / TrialCount)
        NullStandardError = Math.Sqrt(nullProportion * (1 - nullProportion) / TrialCount) ' SEo for 1 proportion
        ' The correction always moves the statistic toward the null: it is added when below p0 and
        ' subtracted otherwise. For x = 8, n = 10, p0 = 0.5 the numerator is 0.8 - 0.5 - 0.05 =
        ' 0.25.
        If Proportion < nullProportion Then ' sample is less than hypothesis
            correctedNullZ.Lower = (Proportion - nullProportion + ContinuityCorrection) / NullStandardError
            ' The sample standard error is zero when x is 0 or n, so the sample-based statistic is
            ' only formed strictly between; otherwise the caller's value is left untouched.
            If EventCount > 0 And EventCount < TrialCount Then
                correctedSampleZ.Lower = (Proportion - nullProportion + ContinuityCorrection) / StandardError
            End If
        Else ' sample greater than or equal to hypothesis
            correctedNullZ.Lower = (Proportion - nullProportion - ContinuityCorrection) / NullStandardError
            If EventCount > 0 And EventCount < TrialCount Then
                correctedSampleZ.Lower = (Proportion - nullProportion - ContinuityCorrection) / StandardError
            End If
        End If
        ' One z serves all three entries; only the probabilities below differ by side.
        correctedNullZ.Upper = correctedNullZ.Lower ' symmetrical
        correctedNullZ.Both = correctedNullZ.Lower ' symmetrical
        correctedSampleZ.Upper = correctedSampleZ.Lower
        correctedSampleZ.Both = correctedSampleZ.Lower

        ChartHelpers.PollForCancel()

        correctedNullProbabilities.Lower = DistributionFunctions.NormalCdf(correctedNullZ.Lower)
        correctedNullProbabilities.Upper = 1 - correctedNullProbabilities.Lower
        ' Two-sided p-value is twice the tail beyond |z|, whatever the sign of z.
        correctedNullProbabilities.Both = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(correctedNullZ.Both)))
        If EventCount > 0 And EventCount < TrialCount Then
            correctedSampleProbabilities.Lower = DistributionFunctions.NormalCdf(correctedSampleZ.Lower)
            correctedSampleProbabilities.Upper = 1 - correctedSampleProbabilities.Lower
            correctedSampleProbabilities.Both = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(correctedSampleZ.Both)))
        End If

        ' Uncorrected statistic uses the null standard error and shares the same 0 < x < n guard,
        ' so at the extremes these outputs also keep their incoming values.
        If EventCount > 0 And EventCount < TrialCount Then
            nullZ.Lower = (Proportion - nullProportion) / NullStandardError
            nullZ.Upper = nullZ.Lower
            nullZ.Both = nullZ.Lower
            nullProbabilities.Lower = DistributionFunctions.NormalCdf(nullZ.Lower)
            nullProbabilities.Upper = 1 - DistributionFunctions.NormalCdf(nullZ.Lower)
            nullProbabilities.Both = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(nullZ.Both)))
        End If

        ' Lower uses the cumulative value at x and Upper one minus that at x - 1, so the observed
        ' count belongs to both one-sided tails.
        exactProbabilities.Lower = BinomialFunctions.RegularizedBeta(0, EventCount, TrialCount, nullProportion)
        exactProbabilities.Upper = 1.0 - BinomialFunctions.RegularizedBeta(0, EventCount - 1.0, TrialCount, nullProportion)

        ' TO INCLUDE THE TEST STATISTIC VALUE INSIDE THE RR - APPROXIMATE
        ExpectedCount = TrialCount * nullProportion
        ' The two-sided exact test counts every outcome at least as far from n*p0 as the observed
        ' one, approximated by finding the run of counts strictly closer.
        MinimumDeviation = (Math.Abs(EventCount - ExpectedCount))
        LowerSearchBound = -1
        UpperSearchBound = -1
        ' Scans 0..n inclusive: LowerSearchBound is the first count strictly closer than the
        ' observed distance, UpperSearchBound the first count after it that is not. Example n =
        ' 10, p0 = 0.5, x = 8: distance 3, so LowerSearchBound = 3 and UpperSearchBound = 8.
        For SearchIndex = 0 To TrialCount
            AbsoluteDeviation = (Math.Abs(SearchIndex - ExpectedCount))
            If LowerSearchBound = -1 Then
                If AbsoluteDeviation < MinimumDeviation Then
                    LowerSearchBound = SearchIndex
                End If
            Else
                If AbsoluteDeviation >= MinimumDeviation Then
                    UpperSearchBound = SearchIndex
                    Exit For
                End If
            End If
        Next

        ' -1 means no count is closer than the observed one, so the whole distribution counts as
        ' extreme; 0 means count 0 is already inside the closer run, leaving no lower tail.
        ' Otherwise the tail runs up to LowerSearchBound - 1, e.g. counts 0..2 in the example.
        Select Case LowerSearchBound
            Case -1
                LowerTailProbability = 1.0
            Case 0
                LowerTailProbability = 0.0
            Case Else
                LowerTailProbability = BinomialFunctions.RegularizedBeta(0, LowerSearchBound - 1.0, TrialCount, nullProportion)
        End Select
        ' The upper tail is only recomputed when a closer run exists.
        If LowerSearchBound > -1 Then
            Select Case UpperSearchBound
                ' No count after the run reached the observed distance, so there is no upper tail;
                ' otherwise it starts at UpperSearchBound, e.g. counts 8..10 in the example.
                Case -1
                    UpperTailProbability = 0.0
                Case 0
                    UpperTailProbability = 1.0
                Case Else
                    UpperTailProbability = 1.0 - BinomialFunctions.RegularizedBeta(0, UpperSearchBound - 1.0, TrialCount, nullProportion)
            End Select
        End If
        'ENDS INCLUDE THE TEST STATISTIC VALUE INSIDE THE RR

        exactProbabilities.Both = UpperTailProbability + LowerTailProbability
    End Sub

End Class
End Namespace
