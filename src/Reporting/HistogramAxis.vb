' Works out histogram bin layouts, axis ranges and per-group bar counts, and passes bin settings
' to a histogram form. ScaleHistogramAxes picks the bin width and count and writes XMin, XMax and
' the nice axis limits. It chooses a unit-wide Likert layout, the interval unit nearest
' ComputeNumBins, or user limits. ComputeHistogram then reads those fields from the same
' HistoParmsType to fill Bins, means, standard deviations, scale factors and MaxCount.
' ExtractUniqueSorted gathers the distinct values of a variable up to a cap. The value -1.7E+308
' marks a missing data value or an unset limit throughout.
Namespace Reporting
Partial Module HistogramAxis

#Region "Histogram - Utilities"
    ' ================================================================================
    ' Histogram - Utilities
    ' ================================================================================
    Public Function ComputeNumBins(ByVal n As Integer) As Integer
        ' Takes the larger of Int(Log(n,2)+1) and Int(c*Ln(n)), where c is 3 above 50 cases and 5
        ' otherwise, adds half again above 500 cases, and never returns fewer than 2. With base-2
        ' Log and natural Ln, n=10 gives 4 against Int(11.51)=11, so 11; n=100 gives 7 against 13,
        ' so 13; n=1000 gives 10 against 20, then 30.
        Dim numBins As Integer = Nothing
        ' Estimates the number of histogram bars. Sturge's Rule for large N.
        Dim J1 As Double ' J is a temp for Int() calculations.
        Dim K1 As Double ' K is a temp for Int() calculations.

        J1 = Int(SpecialFunctions.Log(n, 2.0#) + 1.0#)
        If n > 50 Then
            K1 = Int(3.0# * SpecialFunctions.Ln(n))
        Else
            K1 = Int(5.0# * SpecialFunctions.Ln(n))
        End If
        If (J1 > K1) Then
            numBins = J1
        Else
            numBins = K1
        End If
        If n > 500 Then numBins = Int(numBins * 1.5)
        ' n=1 gives Int(0+1)=1 and Int(5*0)=0, so this floor lifts the result to 2.
        If numBins <= 2 Then numBins = 2
        ComputeNumBins = numBins
    End Function

    ''' <summary>
    ''' Copies the non-missing values into a scratch array, gets a sort order from ArgSortDoubles,
    ''' then walks that order and keeps a value only when it differs from the last one kept.
    ''' Example: x = 3, 1, 3, missing, 2 with maxUniques 2 keeps the first two distinct values in
    ''' sorted order, meets a third, and returns numUniques 3 with uniques sized to 3 and slot 3
    ''' left unfilled.
    ''' </summary>
    Public Sub ExtractUniqueSorted(ByVal maxUniques As Integer, ByVal n As Integer, ByVal x() As Double, ByRef numUniques As Integer, ByRef uniques() As Double)
        ' ---------------------------------------------------------------------------
        ' On entry:  x(1:n) is a variable.
        ' On exit:   numUniques = the number of unique values
        '            uniques(1:numUniques) has the unique values.
        '            If numUniques > maxUniques, then numUniques is set
        '            to maxUniques+1 and there may be more unique values.
        ' ---------------------------------------------------------------------------
        If n < 1 Then
            ' With no cases, numUniques becomes 0 and uniques is left as it was passed in.
            numUniques = 0
            Return
        End If

        Dim LU As Double ' last unique value

        Dim lastRank As Integer ' rank of the last unique value (temp)

        Dim X_Newest As Double ' newest  value
        Dim index() As Integer
        Dim i As Integer
        Dim temp As Integer ' temp for rank.
        Dim NUT() As Double

        ' NUT is used from index 1, so it is sized n to hold up to n non-missing values; temp ends
        ' as their count.
        NUT = New Double(n) {}
        temp = 0
        For i = 1 To n
            ' Exact comparison with the missing marker; only values equal to -1.7E+308 are
            ' dropped.
            If (x(i) <> -1.7E+308) Then
                temp = temp + 1
                NUT(temp) = x(i)
            End If
        Next i

        If temp = 0 Then
            ' The are ALL missing!  No data.
            numUniques = 0
            Return
        End If

        ' Sort
        ArraySorter.ArgSortDoubles(temp, NUT, index) ' Sort all nonmissing data.

        ' Compute unique values, and put them in uniques which is dimensioned 1 to (total number).
        ReDim uniques(temp)

        ' Set the first case to be the first data element.

        lastRank = index(1) ' rank of the last unique value,
        ' index(1) names the NUT slot that comes first in the sort order, so that value seeds the
        ' list of uniques.
        LU = NUT(lastRank) ' the last unique value.
        numUniques = 1 ' total number of unique value.
        uniques(numUniques) = NUT(lastRank)

        ' Additional cases
        For i = 2 To temp
            lastRank = index(i)
            X_Newest = NUT(lastRank)
            ' Equal values sit next to each other once sorted, so comparing with the last kept
            ' value alone is enough to spot a new one.
            If (X_Newest <> LU) Then 'X_Newest is a new unique value
                numUniques = numUniques + 1
                ' The cap is checked before storing, so at most maxUniques real values are
                ' written; the extra slot only signals that the cap was passed.
                If (numUniques > maxUniques) Then
                    ' Too many unique values in data to find them all
                    numUniques = maxUniques + 1
                    ReDim Preserve uniques(numUniques)
                    Return
                Else ' Add new unique value to list.
                    LU = X_Newest
                    uniques(numUniques) = X_Newest
                End If
            End If
        Next i
        ' Trims uniques from its provisional size temp down to numUniques.
        If numUniques > 0 Then ReDim Preserve uniques(numUniques)

        NUT = Nothing
    End Sub
#End Region

#Region "Histogram - Helper"
    ' ================================================================================
    ' Histogram - Helper
    ' ================================================================================
    Public Sub SyncAxisVisibility(ByRef histogram As HistogramType)
        ' Axis(3) is paired with ShowAxis(0) then ShowAxis(1), and Axis(0) with ShowAxis(3) then
        ' ShowAxis(2); the order of the flags differs between the two calls.
        AxisScaling.SetAxisSideFlags(histogram.Axis(3).Line.Active, histogram.Axis(3).Ref.Active, _
                                     histogram.Meta.ShowAxis(0), histogram.Meta.ShowAxis(1))
        AxisScaling.SetAxisSideFlags(histogram.Axis(0).Line.Active, histogram.Axis(0).Ref.Active, _
                                     histogram.Meta.ShowAxis(3), histogram.Meta.ShowAxis(2))
    End Sub


    ''' <summary>
    ''' Does nothing unless showForm is True and formType is HistogramFrm. setting7 to setting10
    ''' become the bin boundary and bin midpoint skip count and type, in that order.
    ''' </summary>
    Public Sub CreateHistogramForm(ByVal showForm As Boolean, ByVal formType As ZENDEZO.Enums._FormType, _
                                   ByVal setting7 As Integer, ByVal setting8 As Integer, _
                                   ByVal setting9 As Integer, ByVal setting10 As Integer, _
                                   ByVal firstAxis As LegendStructures.AxisParmsType, ByVal secondAxis As LegendStructures.AxisParmsType)
        ' ===================================================================================
        ' Purpose: This procedure sets up a histogram form with the given axis parameters.
        ' ===================================================================================
        Dim frm As ZENDEZO.HistogramFrm

        If (showForm) Then
            Select Case formType
                Case ZENDEZO.Enums._FormType.HistogramFrm : frm = AppHost.Forms.GetHistogramFrm()
                Case Else
                    Return
            End Select
            ' Every field, including the ghost line part reset to 0, is written before GhostReset
            ' runs, so that call runs with the new settings already in place.
            frm._ghostLinePart = 0
            frm._axisParmsFirst = firstAxis.Clone
            frm._axisParmsSecond = secondAxis.Clone
            frm._binBndSkipCount = setting7
            frm._binBndSkipType = setting8
            frm._binMidSkipCount = setting9
            frm._binMidSkipType = setting10

            frm.GhostReset()

            ' Only the local reference is cleared; the form obtained from AppHost.Forms is not
            ' closed by this.
            frm = Nothing
        End If
    End Sub


    ''' <summary>
    ''' rowIndex(k) maps case k to its slot in data, and groupIds(k) gives its group. Bins(group, 0)
    ''' collects values outside the bin range and is never scaled or totalled; bins 1 to NumBins
    ''' hold the counts.
    ''' </summary>
    Public Sub ComputeHistogram(ByRef parms As HistoParmsType, ByVal data() As Double, _
                                ByVal rowIndex() As Integer, ByVal groupIds() As Integer)
        ' ===================================================================================
        ' Purpose: This subroutine computes counts for Histogram bars (Bins).
        ' ===================================================================================
        Dim grp As Integer
        Dim X As Double
        Dim Group As Integer
        Dim BinNum As Double
        Dim i As Integer
        Dim k As Integer
        Dim Temp As Double
        Dim xMax As Double
        Dim xMin As Double
        Dim xRange As Double
        Dim firstGroup As Integer
        Dim sum As Double
        Dim mean As Double
        Dim normalMax As Double
        Dim bin As Integer
        Dim J1 As Double
        Dim K1 As Double
        grp = 0
        ' With no cases nothing is reset, so parms keeps its earlier results.
        If (parms.N < 1) Then Return

        parms.MaxCount = 0.0#
        parms.MaxNormal = 0.0#
        parms.MaxCountX = 0.0#
        xMax = parms.XMax
        xMin = parms.XMin
        xRange = xMax - xMin

        ' HistoType 2 pools every case into group 0; other types count groups 1 to NumGroups and
        ' leave row 0 of each per-group array unused.
        parms.NumGroupsActive = parms.NumGroups
        firstGroup = 1
        If (parms.HistoType = 2) Then
            parms.NumGroupsActive = 0
            firstGroup = 0
        End If

        ' Set bin information.
        Select Case parms.BinType

            Case 0 ' Default (Automatic)
                ' When the Likert layout is already chosen, NumBins is kept as it stands in parms;
                ' otherwise the ComputeNumBins rule is applied, with a floor of 1 here instead of
                ' 2.
                If parms.LikertScale <> 1 Then
                    J1 = Int(SpecialFunctions.Log(parms.N, 2.0#) + 1.0#)
                    If (parms.N > 50) Then
                        K1 = Int(3.0# * SpecialFunctions.Ln(parms.N))
                    Else
                        K1 = Int(5.0# * SpecialFunctions.Ln(parms.N))
                    End If
                    If (J1 > K1) Then
                        parms.NumBins = J1
                    Else
                        parms.NumBins = K1
                    End If
                    If parms.N > 500 Then
                        parms.NumBins = Int(parms.NumBins * 1.5)
                    End If
                    If (parms.NumBins <= 1) Then
                        parms.NumBins = 1
                    End If
                End If

            Case 1 ' Number
                parms.NumBins = parms.BinCountIn

            Case 2 ' Interval
                ' xMax and xRange are reread from parms after ComputeBins, while xMin keeps the
                ' value taken before the call.
                ComputeBins(parms)
                xMax = parms.XMax
                xRange = parms.XMax - parms.XMin
        End Select

        ' Set BinWidth, and the Bins for each group.
        parms.BinWidth = xRange / parms.NumBins
        ' Bins has columns 0 to NumBins+1; column 0 is the catch-all for values outside the range.
        ReDim parms.Bins(parms.NumGroupsActive, parms.NumBins + 1)
        ReDim parms.Means(parms.NumGroupsActive)
        ReDim parms.StdDevs(parms.NumGroupsActive)
        ' This fallback width is set after Bins is sized, so it only keeps the divisions below
        ' from using a zero or negative width.
        If (parms.BinWidth <= 0.0#) Then parms.BinWidth = 0.05

        ' xMax moves to the right edge of the last bin, the edge the X = xMax test below compares
        ' against; xMin 0, width 2 and 5 bins give xMax 10.
        xMax = xMin + (parms.NumBins * parms.BinWidth)
        For Group = firstGroup To parms.NumGroupsActive
            sum = 0.0#
            Temp = 0.0#
            For k = 1 To parms.N
                If (parms.NumGroupsActive = 0) Then
                    grp = 0
                Else
                    grp = groupIds(k)
                End If
                If (grp = Group) Then
                    X = data(rowIndex(k))
                    sum = sum + X
                    Temp = Temp + 1.0#

                    ' Add to BinNum (a new value)
                    ' Begin with X and subtract Anchor.  Result should be X - minjust,
                    ' or it should equal an integer multiple of h.  The result is divided by h, and any
                    ' nonzero decimal portion or a zero value yields an integer one greater than the
                    ' largest integer less than or equal to the result; this integer is always BinNum.

                    BinNum = (X - xMin) / parms.BinWidth
                    ' Bins are closed on the right. With xMin 0 and width 2, X=3 gives 1.5, then
                    ' 2.5, then bin 2; X=4 gives exactly 2 and stays in bin 2, so bin 2 covers
                    ' values above 2 up to 4.
                    If (Int(BinNum) <> BinNum) Then BinNum = BinNum + 1.0#
                    ' Values far past the range and values below xMin both land in bin 0.
                    If (BinNum > parms.NumBins + 1) Then
                        BinNum = 0.0#
                    End If
                    If (BinNum < 0.0#) Then BinNum = 0.0#
                    BinNum = Int(BinNum)

                    ' Special cases.
                    If (X = xMax) Then BinNum = parms.NumBins
                    ' X equal to xMin would compute to 0, so it is forced into bin 1; X equal to
                    ' the right edge goes to the last bin even if the quotient drifted in
                    ' rounding.
                    If (X = xMin) Then BinNum = 1.0#
                    If (BinNum < 0.0#) Then BinNum = 0.0#
                    ' A value just past the last edge computes to NumBins+1 and is moved to bin 0
                    ' here.
                    If (BinNum > parms.NumBins) Then BinNum = 0.0#

                    ' End of special cases.
                    i = BinNum
                    With parms.Bins(grp, i)
                        .Count = .Count + 1.0#
                    End With
                End If
            Next k

            ' Sample standard deviation with divisor count-1, from a second pass around the mean.
            ' A group with fewer than 2 values gets the missing marker for both mean and
            ' deviation.
            If (Temp >= 2.0#) Then
                parms.Means(Group) = sum / Temp
                sum = 0.0#
                mean = parms.Means(Group)
                For k = 1 To parms.N
                    If (parms.NumGroupsActive = 0) Then
                        grp = 0
                    Else
                        grp = groupIds(k)
                    End If
                    If (grp = Group) Then
                        X = data(rowIndex(k))
                        sum = sum + (X - mean) * (X - mean)
                    End If
                Next k
                parms.StdDevs(Group) = System.Math.Sqrt(sum / (Temp - 1.0#))
            Else
                parms.Means(Group) = -1.7E+308
                parms.StdDevs(Group) = -1.7E+308
            End If
        Next Group

        ' Put data in appropriate bins
        ReDim parms.TotalCount(parms.NumGroupsActive)
        ' Limits are filled for bins 1 to NumBins of each group; bin 0 gets none, and its count is
        ' left out of TotalCount.
        For grp = firstGroup To parms.NumGroupsActive
            For i = 1 To parms.NumBins
                With parms.Bins(grp, i)

                    ' Compute lower limit, upper limit, midpoint.
                    .Lower = xMin + parms.BinWidth * (i - 1.0#)
                    .Upper = xMin + parms.BinWidth * i
                    .Midpoint = (.Lower + .Upper) / 2.0#
                    parms.TotalCount(grp) += .Count
                End With
            Next i
        Next grp

        ' Compute the normal approximation
        ReDim parms.ScaleFactor(parms.NumGroupsActive)
        ReDim parms.ScaleC(parms.NumGroupsActive)
        parms.MaxNormal = 0.0#
        For grp = firstGroup To parms.NumGroupsActive
            ' A group with a missing or zero deviation gets factor 1 whatever HistoScale says, so
            ' its bars stay raw counts.
            If (parms.StdDevs(grp) > 0.0#) Then
                ' 0.39894227636383106 is 1/sqrt(2*pi), so ScaleC is the peak bar height of a
                ' normal curve fitted to the group: count 100, width 2 and deviation 4 give about
                ' 19.95.
                parms.ScaleC(grp) = 0.39894227636383106 * parms.TotalCount(grp) * parms.BinWidth / parms.StdDevs(grp)
                ' For percent, a TotalCount of 50 gives factor 2, so a bar of 7 cases shows as 14.
                Select Case parms.HistoScale
                    Case 2 : parms.ScaleFactor(grp) = 100.0# / parms.TotalCount(grp) ' Percent
                    Case 0 : parms.ScaleFactor(grp) = 1.0# ' Count
                    Case 1 : parms.ScaleFactor(grp) = 1.0# / parms.TotalCount(grp) ' Relative Frequency
                End Select
                normalMax = parms.ScaleC(grp) * parms.ScaleFactor(grp)
                If (normalMax > parms.MaxNormal) Then parms.MaxNormal = normalMax
            Else
                parms.ScaleFactor(grp) = 1.0#
                parms.ScaleC(grp) = 1.0#
            End If
        Next grp

        ' Adjust Bins for scaling
        For grp = firstGroup To parms.NumGroupsActive
            ' Groups with no values inside the bins are left untouched.
            If (parms.TotalCount(grp) > 0) Then
                For bin = 1 To parms.NumBins
                    With parms.Bins(grp, bin)

                        ' Scaling
                        .Count = .Count * parms.ScaleFactor(grp)
                        ' With CumulativeScale 1 each bar adds the already-accumulated bar before
                        ' it, turning scaled counts 2, 3, 5 into 2, 5, 10.
                        If (parms.CumulativeScale = 1) Then
                            If (bin > 1) Then .Count = .Count + parms.Bins(grp, bin - 1).Count
                        End If
                        ' MaxCount and MaxCountX track the tallest bar and its midpoint; on a tie
                        ' the first bar found is kept.
                        If (parms.MaxCount < .Count) Then
                            parms.MaxCount = .Count
                            parms.MaxCountX = .Midpoint
                        End If
                    End With
                Next bin
            End If
        Next grp

        ' For regular and normal, compute scaled values for relative frequency and percent.
        Select Case parms.HistoType
            ' Bars are already final here, so this pass repeats the maximum check made above.
            Case 0 '  Regular
                For k = 1 To parms.NumBins
                    For grp = firstGroup To parms.NumGroupsActive
                        With parms.Bins(grp, k)
                            If (parms.MaxCount < .Count) Then
                                parms.MaxCount = .Count
                                parms.MaxCountX = .Midpoint
                            End If
                        End With
                    Next grp
                Next k

            ' Groups are stacked per bin: GroupCum is the top of this group's segment and
            ' GroupCumBefore its base. Counts 3 and 4 in one bin give segments 0 to 3 and 3 to 7,
            ' and MaxCount follows the stacked heights.
            Case 1, 2 ' Cumulative
                For k = 1 To parms.NumBins
                    For grp = firstGroup To parms.NumGroupsActive
                        With parms.Bins(grp, k)
                            If (grp = firstGroup) Then
                                .GroupCum = .Count
                            Else
                                .GroupCum = parms.Bins(grp - 1, k).GroupCum + .Count
                            End If
                            .GroupCumBefore = .GroupCum - .Count
                            If (parms.MaxCount < .GroupCum) Then
                                parms.MaxCount = .GroupCum
                                parms.MaxCountX = .Midpoint
                            End If
                        End With
                    Next grp
                Next k

        End Select
    End Sub


    ''' <summary>
    ''' Sets the bin layout for the x variable and matching nice axis limits, reading the distinct
    ''' values in parms.U(1 to NumUniques). For BinType 0, parms may be replaced by the best trial
    ''' layout, which carries BinType 2 and BinUnitType 1 from then on.
    ''' </summary>
    Public Sub ScaleHistogramAxes(ByVal n As Integer, ByRef parms As HistoParmsType, _
                                  ByRef xAxis As LegendStructures.AxisParmsType, ByRef yAxis As LegendStructures.AxisParmsType)
        ' ===================================================================================
        ' Purpose: This subroutine sets bin information.
        ' ===================================================================================
        Dim J1 As Integer
        Dim X As Double
        Dim upper As Double
        Dim unitIndex As Integer
        Dim numDivisors As Integer
        Dim targetBins As Object ' number of bins suggested for the sample size
        Dim divisors() As Double ' Vector with all of the points.
        Dim halfUnit As Double ' Likert Scale Variable
        Dim L1() As Integer ' Likert Scale Variable
        Dim trialParms As HistoParmsType
        Dim bestParms As HistoParmsType

        Dim c As Integer
        Dim bestDiff As Integer
        Dim X_ As Double
        Dim temp_ As Double
        Select Case parms.BinType
            Case 0 ' Default (Automatic)
                parms.LikertScale = 0
                ' Likert test: each distinct value is checked with Mod 1. halfUnit ends as 0.5
                ' only if all of them are whole numbers, and stays 0 if any has a fraction.
                If (parms.NumUniques <= parms.MaxUniques) Then
                    ' Consider Likert scale if NumUniques <= MaxUniques.
                    parms.BinUnitType = 0
                    numDivisors = 1
                    divisors = New Double() {0.0#, 1.0#}
                    L1 = New Integer() {0, 0}
                    For J1 = 1 To parms.NumUniques
                        For c = 1 To numDivisors
                            halfUnit = parms.U(J1) Mod divisors(c)
                            If halfUnit <> 0.0# Then L1(c) = 1
                        Next c
                    Next J1
                    halfUnit = 0.0#
                    For c = 1 To numDivisors
                        If L1(c) <> 0 Then Exit For
                        halfUnit = divisors(c) / 2.0#
                    Next c
                    If (parms.NumUniques <= 1) Then
                        parms.BinWidth = 1.0#
                        parms.NumBins = 1
                    Else
                        parms.BinWidth = 1.0#
                        ' With unit width the bin count is the span plus one, one bar per whole
                        ' number. DataMin 1 and DataMax 5 give 5 bins, so values 1 to 5 qualify as
                        ' Likert when MaxUniques is at least 5.
                        parms.NumBins = (xAxis.Ref.DataMax - xAxis.Ref.DataMin + 1.0#) / parms.BinWidth
                    End If
                    If parms.NumBins <= parms.MaxUniques And halfUnit = 0.5 Then
                        parms.LikertScale = 1
                    End If
                End If
                If parms.LikertScale = 1 Then
                    parms.BinUnitType = 0
                    ' bestDiff is reused here as the divisor count, 1, not as a difference.
                    bestDiff = 1
                    divisors = New Double() {0.0#, 1.0#}
                    L1 = New Integer() {0, 0}
                    For J1 = 1 To parms.NumUniques
                        For c = 1 To bestDiff
                            X_ = parms.U(J1) Mod divisors(c)
                            If X_ <> 0.0# Then L1(c) = 1
                        Next c
                    Next J1
                    X_ = 0.0#
                    For c = 1 To bestDiff
                        If L1(c) <> 0 Then Exit For
                        X_ = divisors(c) / 2.0#
                    Next c
                    ' Widening by half a unit on each side centres every whole number in its bar,
                    ' so 1 to 5 becomes 0.5 to 5.5; the y axis nice limits get the same values.
                    xAxis.Ref.DataMinNice = xAxis.Ref.DataMin - X_
                    xAxis.Ref.DataMaxNice = xAxis.Ref.DataMax + X_
                    yAxis.Ref.DataMinNice = xAxis.Ref.DataMinNice
                    yAxis.Ref.DataMaxNice = xAxis.Ref.DataMaxNice
                    parms.XMin = xAxis.Ref.DataMinNice
                    parms.XMax = xAxis.Ref.DataMaxNice
                    If (parms.NumUniques <= 1) Then
                        parms.BinWidth = 1.0#
                        parms.NumBins = 1
                    Else
                        parms.BinWidth = 1.0#
                        parms.NumBins = (xAxis.Ref.DataMax - xAxis.Ref.DataMin + 1.0#) / parms.BinWidth
                    End If
                Else
                    ' Not a Likert scale.
                    targetBins = ComputeNumBins(n)
                    ' Tries units 1, 2, 4 and 5 as interval layouts and keeps the one whose bin
                    ' count is nearest ComputeNumBins(n). The strict less-than keeps the smaller
                    ' unit on ties, and the first trial is the fallback if none has a bin. A
                    ' target of 13 against trial counts 20, 10, 5 and 4 picks unit 2.
                    bestDiff = 10000000
                    divisors = New Double() {0.0#, 1.0#, 2.0#, 4.0#, 5.0#}
                    For unitIndex = 1 To 4
                        trialParms = parms.Clone
                        trialParms.BinType = 2 ' Interval
                        ' The missing marker leaves the interval minimum unset, the same way the
                        ' Interval case below treats it.
                        trialParms.BinIntMin = -1.7E+308
                        trialParms.XMin = xAxis.Ref.DataMinNice
                        trialParms.XMax = xAxis.Ref.DataMaxNice
                        trialParms.BinUnitType = 1
                        trialParms.BinUnitIn = divisors(unitIndex)
                        ComputeBins(trialParms)
                        numDivisors = System.Math.Abs(targetBins - trialParms.NumBins)
                        If unitIndex = 1 Then bestParms = trialParms.Clone
                        If (numDivisors < bestDiff) And (trialParms.NumBins >= 1) Then
                            bestDiff = numDivisors
                            bestParms = trialParms.Clone
                        End If
                    Next unitIndex
                    ' parms is replaced as a whole, so every field now comes from the chosen
                    ' trial.
                    parms = bestParms.Clone
                    upper = parms.XMin + (parms.BinWidth * parms.NumBins)
                    ' If the last bin's right edge passes the data maximum, both axes and XMax are
                    ' stretched to that edge.
                    If (upper > xAxis.Ref.DataMax) Then
                        xAxis.Ref.DataMaxNice = upper
                        yAxis.Ref.DataMaxNice = upper
                        parms.XMax = upper
                    End If
                End If

            Case 2 ' Interval
                ' A user interval minimum becomes the axis start only when it is at or below
                ' DataMin, so it never cuts off data.
                If (parms.BinIntMin <> -1.7E+308) Then
                    If (parms.BinIntMin <= xAxis.Ref.DataMin) Then
                        xAxis.Ref.DataMinNice = parms.BinIntMin
                        yAxis.Ref.DataMinNice = parms.BinIntMin
                    End If
                End If
                parms.XMin = xAxis.Ref.DataMinNice
                parms.XMax = xAxis.Ref.DataMaxNice
                ComputeBins(parms)
                ' With a user minimum the right edge is measured from BinIntMin and only the nice
                ' axis maxima move; otherwise it is measured from XMin and XMax moves too.
                If (parms.BinIntMin <> -1.7E+308) Then
                    temp_ = parms.BinIntMin + (parms.BinWidth * parms.NumBins)
                    If (temp_ > xAxis.Ref.DataMax) Then
                        xAxis.Ref.DataMaxNice = temp_
                        yAxis.Ref.DataMaxNice = temp_
                    End If
                Else
                    X = parms.XMin + (parms.BinWidth * parms.NumBins)
                    If (X > xAxis.Ref.DataMax) Then
                        xAxis.Ref.DataMaxNice = X
                        yAxis.Ref.DataMaxNice = X
                        parms.XMax = X
                    End If
                End If

            Case 1 ' Number
                ' User limits for BinType 1 only ever widen the axis; a minimum above DataMin or a
                ' maximum below DataMax is ignored.
                If (parms.BinNumMin <> -1.7E+308) Then
                    If (parms.BinNumMin <= xAxis.Ref.DataMin) Then
                        xAxis.Ref.DataMinNice = parms.BinNumMin
                        yAxis.Ref.DataMinNice = parms.BinNumMin
                    End If
                End If
                If (parms.BinNumMax <> -1.7E+308) Then
                    If (parms.BinNumMax >= xAxis.Ref.DataMax) Then
                        xAxis.Ref.DataMaxNice = parms.BinNumMax
                        yAxis.Ref.DataMaxNice = parms.BinNumMax
                    End If
                End If
                parms.XMin = xAxis.Ref.DataMinNice
                parms.XMax = xAxis.Ref.DataMaxNice
        End Select
    End Sub


    ''' <summary>
    ''' target is ByRef, so a change reaches the caller's variable.
    ''' </summary>
    Public Sub AssignNonEmptyText(ByVal plotSubType As Integer, ByVal text As String, ByRef target As String)
        ' target changes only when plotSubType is 1 and text is non-empty; otherwise it keeps its value.
        If (plotSubType = 1) Then
            If (text <> Nothing) Then
                If (text.Length > 0) Then target = text
            End If
        End If
    End Sub
#End Region

End Module
End Namespace
