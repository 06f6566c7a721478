' Lack-of-fit, equal-variance and moment calculations for a regression report. Values equal to
' -1.7E+308 are skipped everywhere as missing, and both grouping routines first rank rows by X
' through ArraySorter.ArgSortDoubles. ComputeLackOfFit and ComputeRegressionMoments write their
' results into the structures and arrays passed by reference. ComputeEqualVariance splits the
' ranked rows into cells and hands them to MultiGroupAnalysis.RunLeveneTest.
Namespace Reporting
Partial Module RegressionReport3
    ''' <summary>
    ''' Splits residual error into pure error and lack of fit, using groups of rows that share an X
    ''' value. It reads SampleCount, WeightProbability, MeanSquaredError, DegreesOfFreedom and
    ''' ErrorSumOfSquares from M, so those must already be filled.
    ''' </summary>
    Public Sub ComputeLackOfFit(ByRef XColumn() As Double, ByRef YColumn() As Double, ByRef WeightColumn() As Double, ByRef M As RegressionTypes.LinRegType)

        Dim RowOrder() As Integer
        Dim XVal As Double
        Dim YVal As Double
        Dim WVal As Double
        Dim CurXVal As Double
        Dim CurW As Double
        Dim CurYVal As Double
        Dim TotW() As Double
        Dim TotY() As Double
        Dim TotY2() As Double
        Dim NG() As Double
        Dim GroupNum As Integer
        Dim i As Integer
        Dim j As Integer
        Dim First As Boolean

        Dim N As Integer = M.SampleCount

        ' Each group holds at least two rows, so there are at most N/2 groups. For example, N=7
        ' gives CInt(5.5)=6 slots against at most 3 groups.
        Dim MaxGroups As Integer = CInt(N / 2 + 2)

        'Rank the data
        ArraySorter.ArgSortDoubles(N, XColumn, RowOrder)

        ReDim TotW(0 To MaxGroups)
        ReDim TotY(0 To MaxGroups)
        ReDim TotY2(0 To MaxGroups)
        ReDim NG(0 To MaxGroups)

        GroupNum = 0
        First = True
        ' Start at the missing marker: rows with that X are skipped, so the first usable row never
        ' matches it and starts a new X run.
        CurXVal = -1.7E+308

        ' Walking rows in X order puts equal X values next to each other, which the run detection
        ' below relies on.
        For i = 1 To N

            j = RowOrder(i)
            XVal = XColumn(j)
            YVal = YColumn(j)
            If (XVal <> -1.7E+308) And (YVal <> -1.7E+308) Then

                ' Unless weighting is active, every row counts with weight 1. Rows with weight 0
                ' or less are dropped.
                If M.WeightProbability > 0 Then
                    WVal = WeightColumn(j)
                Else
                    WVal = 1.0
                End If

                If WVal > 0 Then

                    If XVal = CurXVal Then

                        'First value in the group nG()
                        If First Then
                            ' A group is only opened when a second row with the same X appears.
                            ' Its first row, held in CurYVal and CurW, is added here so that
                            ' single-row X values never form a group.
                            GroupNum = GroupNum + 1
                            NG(GroupNum) = 1.0
                            TotW(GroupNum) = CurW
                            TotY(GroupNum) = CurYVal * CurW
                            TotY2(GroupNum) = CurYVal * CurYVal * CurW
                        End If

                        First = False

                        NG(GroupNum) = NG(GroupNum) + 1.0
                        TotW(GroupNum) = TotW(GroupNum) + WVal
                        TotY(GroupNum) = TotY(GroupNum) + YColumn(j) * WVal
                        TotY2(GroupNum) = TotY2(GroupNum) + YColumn(j) * YColumn(j) * WVal

                    Else

                        'First value with this distinct X Value
                        CurXVal = XVal
                        ' Hold this row until a duplicate X shows whether it belongs to a group.
                        CurYVal = YColumn(j)
                        CurW = WVal
                        First = True

                    End If
                End If
            End If
        Next i

        M.PureErrorSS = 0.0
        M.LOFSS = 0.0
        M.PureErrorDF = 0.0
        M.PureErrorNG = GroupNum

        ' Ungrouped data or zero mean squared error leaves all results at zero, except
        ' PureErrorNG.
        If GroupNum > 0 And M.MeanSquaredError > 0 Then

            'Calc the D.F. and S.S. for the pure error.
            For i = 1 To GroupNum
                M.PureErrorDF = M.PureErrorDF + NG(i) - 1.0
                ' Weighted within-group sum of squares, sum(w*y^2) - (sum(w*y))^2/sum(w). For
                ' example, y=2,4 with weights 1 gives 20 - 36/2 = 2, with 1 degree of freedom.
                M.PureErrorSS = M.PureErrorSS + TotY2(i) - TotY(i) / TotW(i) * TotY(i)
            Next i
            ' The lack-of-fit degrees of freedom are whatever residual degrees of freedom the pure
            ' error does not use.
            M.DFLOF = M.DegreesOfFreedom - M.PureErrorDF

            If M.DFLOF >= 1.0 And M.PureErrorDF >= 1.0 Then
                M.LOFSS = M.ErrorSumOfSquares - M.PureErrorSS

                M.PureErrorMS = M.PureErrorSS / M.PureErrorDF
                If (M.LOFSS >= 0) And (M.PureErrorMS > 0) Then
                    M.LOFMS = M.LOFSS / M.DFLOF
                    M.PureErrorF = M.LOFMS / M.PureErrorMS
                    ' Upper-tail probability of the lack-of-fit F ratio, on DFLOF and PureErrorDF
                    ' degrees of freedom.
                    M.PureErrorPr = 1 - DistributionFunctions.FDistributionCdf(M.PureErrorF, M.DFLOF, M.PureErrorDF)
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' When MinMaxFlag is nonzero, copies X and Y to the step outputs and widens MinX/MaxX to cover
    ''' each value that is not missing. Otherwise both step outputs are set to the missing marker.
    ''' </summary>
    Public Sub UpdateRange(ByRef MinMaxFlag As Integer, ByRef X As Double, ByRef Y As Double, ByRef XStep As Double, ByRef YStep As Double, ByRef MinX As Double, ByRef MaxX As Double)
        If MinMaxFlag Then

            XStep = X
            YStep = Y

            If XStep <> -1.7E+308 Then
                If XStep < MinX Then MinX = XStep
                If XStep > MaxX Then MaxX = XStep
            End If


            If YStep <> -1.7E+308 Then
                If YStep < MinX Then MinX = YStep
                If YStep > MaxX Then MaxX = YStep
            End If
        Else
            XStep = -1.7E+308
            YStep = -1.7E+308
        End If
    End Sub
    Public Sub ComputeEqualVariance(ByRef N As Integer, ByRef R As Integer, ByRef XColumn() As Double, ByRef YColumn() As Double, ByRef P As Double, ByRef V As GroupSequentialModule.EqualVarianceType)
        Call MultiGroupAnalysis.ResetEqualVariance(V)

        V.Alpha = P

        ' Fewer than 4 rows leaves V reset, with only Alpha set.
        If N < 4 Then Exit Sub

        Dim I As Integer

        ' Cells get floor(N/R) rows, and the leftover rows go one each to the first cells. For
        ' example, N=10 and R=3 give sizes 4,3,3 with MaxN=4.
        Dim MinN As Integer = CInt(Int(N / R))
        Dim CellCount() As Integer
        ReDim CellCount(0 To R)
        Dim N2 As Integer = 0
        Dim MaxN As Integer = 0


        For I = 1 To R
            CellCount(I) = MinN
            N2 = N2 + MinN
        Next I
        For I = 1 To R
            If N2 < N Then
                CellCount(I) = CellCount(I) + 1
                N2 = N2 + 1
            End If
            If CellCount(I) > MaxN Then MaxN = CellCount(I)
        Next I

        'Rank the data
        Dim RowOrder() As Integer
        ArraySorter.ArgSortDoubles(N, XColumn, RowOrder)

        'Fill Y() with distinct groups
        Dim J As Integer
        Dim Y(,) As Double
        ReDim Y(0 To R, 0 To MaxN)
        N2 = 0
        For I = 1 To R
            For J = 1 To CellCount(I)
                N2 = N2 + 1
                ' Cells are filled with consecutive runs in X order, so each cell covers a
                ' contiguous X range.
                Y(I, J) = YColumn(RowOrder(N2))
            Next J
        Next I

        MatrixPrintHelpers.SortRowsByLength(R, CellCount, Y)

        MultiGroupAnalysis.RunLeveneTest(R, Y, CellCount, V)

    End Sub

    ''' <summary>
    ''' Computes the mean and the central power sums of Y, weighted if WeightFlag is nonzero. s(1)
    ''' receives the mean and s(2..m2) the moments. Wave returns the raw sums, starting at zero
    ''' after the ReDim.
    ''' </summary>
    Public Sub ComputeRegressionMoments(ByRef n1 As Integer, ByRef SumW As Double, ByRef WeightFlag As Integer, ByRef YColumn() As Double, ByRef WeightColumn() As Double, ByRef m2 As Integer, ByRef Wave() As Double, ByRef s() As Double, ByRef Form As ZENDEZO.PanelFrm)

        ReDim Wave(0 To m2)
        ReDim s(0 To m2)

        SumW = 0.0

        If n1 < 1 Then Exit Sub

        s(1) = 0.0

        Dim i As Integer

        Dim SumY As Double
        Dim xi As Double
        Dim WT As Double
        Dim CP As Integer
        Dim NoWeight As Boolean = WeightFlag = 0
        If NoWeight Then
            For i = 1 To n1
                If YColumn(i) <> -1.7E+308 Then
                    SumY += YColumn(i)
                    SumW += 1
                End If
            Next i
        Else
            For i = 1 To n1
                xi = YColumn(i)
                WT = WeightColumn(i)
                If YColumn(i) <> -1.7E+308 And WT > 0 Then
                    SumY += xi * WT
                    SumW += WT
                End If
            Next i
        End If

        'This code assumes that SumW>0
        If SumW <= 0 Then Exit Sub

        ' For example, unweighted y=1,3 gives mean 2, deviations -1 and 1, Wave(2)=2 and
        ' Wave(3)=0.
        SumY /= SumW

        s(1) = SumY
        Dim sd As Double

        If NoWeight Then

            For i = 1 To (n1)
                ' Every 1000 rows this checks for cancellation and appends a progress line with
                ' the row count to the notes box.
                If i Mod 1000 = 0 Then
                    Call ChartHelpers.PollForCancel()

                    With Form
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & i)
                    End With

                End If
                If YColumn(i) = -1.7E+308 Then Continue For

                xi = SpecialFunctions.SafeAdd(YColumn(i), -SumY)
                sd = xi
                ' Raising the deviation by repeated multiplication gives powers 2..m2 in one pass.
                For CP = 2 To m2
                    sd *= xi
                    Wave(CP) += sd
                Next CP
            Next i
        Else

            ' In the weighted pass, cancellation is polled every 100 rows and progress is noted
            ' every 1000.
            For i = 1 To (n1)
                If i Mod 100 = 0 Then
                    Call ChartHelpers.PollForCancel()
                End If
                If i Mod 1000 = 0 Then

                    With Form
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & i)
                    End With


                End If
                If YColumn(i) = -1.7E+308 Or WeightColumn(i) <= 0.0 Then Continue For

                xi = SpecialFunctions.SafeAdd(YColumn(i), -SumY)
                sd = xi
                For CP = 2 To m2
                    sd *= xi
                    Wave(CP) += sd * WeightColumn(i)
                Next CP
            Next i
        End If

        Call ChartHelpers.PollForCancel()

        ' Moments above the first are only divided out when SumW exceeds
        ' GlobalSettings.ChartScale. Otherwise s(2..m2) stay zero.
        If SumW > GlobalSettings.ChartScale Then
            For i = 2 To m2
                If i > 4 Then
                    ' From the fifth order up, sums smaller in magnitude than ChartScale are
                    ' zeroed before dividing.
                    If Math.Abs(Wave(i)) < GlobalSettings.ChartScale Then Wave(i) = 0.0
                End If
                s(i) = Wave(i) / SumW
            Next i
        End If

    End Sub
End Module
End Namespace
