' Estimates a group's scale parameter by least squares on adjusted ranks, derives summary
' statistics from shape, scale and threshold, and turns per-row curve values or a precomputed
' array into plot points. EstimateGroupScale reads the shape and threshold already stored on the
' group, so those must be set before it runs. Both plot routines reset LineData.XYData, append
' points through KMPlotFileModule.AddDataPoint and trim the array to NumDataPoints at the end.
Namespace Reporting
Module WeibullCalculations
    ''' <summary>
    ''' Walks rows 1 to N of the group given by State.ColumnCount in order, so Row must be sorted by
    ''' time because ties are checked only against the next row. Each row with Censor 1 gets Y as
    ''' time minus threshold and X from its plotting position.
    ''' </summary>
    Public Sub EstimateGroupScale(ByRef State As AnalysisModels.WeibullState, ByRef Row() As AnalysisModels.WeibullRowType)
        Dim GroupNum As Integer
        Dim SumDenom, Wp As Double
        'Initialize variables
        GroupNum = State.ColumnCount
        Dim NRows As Integer
        NRows = State.Groups(GroupNum).N
        Dim Yi As Double
        Yi = 0.0
        Dim Yprime As Double = 0.0
        Dim SumY As Double
        Dim TotalCount As Double = State.Groups(GroupNum).SumTotalCount
        Dim SumX2 As Double = 0
        Dim SumXY As Double = 0
        Dim SumY2 As Double = 0
        SumY = 0
        SumDenom = 0
        Dim Added As Integer = 0
        State.Groups(GroupNum).Nxy = 0
        Wp = State.Groups(GroupNum).wPP.Shape.Value
        Dim I As Integer
        For I = 1 To NRows
            If Row(I).Censor = 1 Then
                'Calculate Zi
                State.Groups(GroupNum).Nxy = State.Groups(GroupNum).Nxy + 1
                Row(I).Y = Row(I).Time - State.Groups(GroupNum).wPP.Threshold.Value
                'Calculate Count in denominator (SumDenom)
                If I + 1 <= NRows Then
                    If Row(I).Time = Row(I + 1).Time And Row(I + 1).Censor = 0 Then
                        SumDenom = SumDenom + Row(I + 1).Count
                        Added = 1
                    End If
                End If
                'Calculate survival function and rank
                Yi = ((TotalCount + 1 - Yprime) / (1 + TotalCount - SumDenom)) ' ADDED +1 to denominator
                'adjust sumY
                SumY = SumY + Row(I).Count
                Yprime = Yprime + Yi * Row(I).Count
                'Calculate X values
                Dim MedianF As Double = WeibullFitter2.PlottingPosition(State.GroupCount, Yprime, TotalCount)
                Row(I).X = DistributionFunctions.InverseRegularizedGamma(MedianF, Wp)
                'Do Sums
                SumXY = SumXY + Row(I).X * Row(I).Y * Row(I).Count
                SumX2 = SumX2 + Row(I).X * Row(I).X * Row(I).Count
                SumY2 = SumY2 + Row(I).Y * Row(I).Y * Row(I).Count
                SumDenom = SumDenom + Row(I).Count
            Else
                If Added = 0 Then
                    SumDenom = SumDenom + Row(I).Count
                Else
                    Added = 0
                End If
            End If
        Next
        ' When Count12 is 0 the scale is SumXY/SumX2, and otherwise it is SumY2/SumXY. A
        ' denominator that is not positive, including when no row had Censor 1, gives a scale of
        ' 1.
        If State.Count12 = 0 Then
            If SumX2 > 0.0 Then
                '  Eta
                State.Groups(GroupNum).wPP.Scale.Value = SumXY / SumX2
            Else
                State.Groups(GroupNum).wPP.Scale.Value = 1.0
            End If
        Else
            '  Sigma
            If SumXY > 0.0 Then
                State.Groups(GroupNum).wPP.Scale.Value = SumY2 / SumXY
            Else
                State.Groups(GroupNum).wPP.Scale.Value = 1.0
            End If
        End If
    End Sub

    ''' <summary>
    ''' With shape 2, scale 3 and threshold 1 this gives a mean of 7, a variance of 18 and a mode of
    ''' 4. The threshold shifts the mean, mode and median but not the variance.
    ''' </summary>
    Public Sub CalculateParameterStatistics(ByRef Wparm As AnalysisModels.WeibullParmsType)
        ' Mean
        Wparm.Mean = Wparm.Threshold.Value + Wparm.Scale.Value * Wparm.Shape.Value
        ' Variance
        Wparm.Variance = Wparm.Scale.Value * Wparm.Scale.Value * Wparm.Shape.Value
        ' Mode
        If Wparm.Shape.Value > 1 Then
            Wparm.Mode = Wparm.Scale.Value * (Wparm.Shape.Value - 1) + Wparm.Threshold.Value
        Else
            Wparm.Mode = Wparm.Threshold.Value
        End If
        Wparm.median = Wparm.Threshold.Value + DistributionFunctions.InverseRegularizedGamma(0.5, Wparm.Shape.Value) * Wparm.Scale.Value
    End Sub

    ''' <summary>
    ''' Starts at time 0 with 1 for survival or 0 for hazard. Each row with nonzero Censor adds two
    ''' points at its time, the old value and then the new one from State.Index3, which draws a
    ''' vertical step. Rows with Censor 0 add a point flagged 1 with zero limits.
    ''' </summary>
    Public Sub FillCurvePlotData(ByVal PlotType As KMPlotFileModule.PlotKind, ByVal GrpNum As Integer, ByRef State As AnalysisModels.WeibullState, ByRef Row() As AnalysisModels.WeibullRowType, ByRef LineData As LegendStructures.LinePlotDataType)
        'Initialize variables
        Dim Censored, SumCount, CensCount, I As Integer
        Dim YL(3), Y As Double
        If State.RowCount < 1 Then Exit Sub
        LineData.XMinMax.Min = State.Sigma
        LineData.XMinMax.Max = State.Rho2
        ReDim Preserve LineData.XYData(0)
        Select Case PlotType
            Case KMPlotFileModule.PlotKind.SurvivalCurve
                Y = 1.0
                YL(3) = 1.0
                YL(1) = 1.0
            Case KMPlotFileModule.PlotKind.Hazard
                Y = 0.0
                YL(3) = 0.0
                YL(1) = 0.0
        End Select
        Dim X As Double = 0.0
        KMPlotFileModule.AddDataPoint(X, Y, YL(1), YL(3), 0, LineData)
        Dim LastX As Double = X
        Dim LastY As Double = Y
        ' SumCount drops by each row's count after that row is plotted.
        SumCount = CInt(State.Groups(GrpNum).SumTotalCount)
        For I = 1 To State.RowCount
            If Row(I).GroupNum = GrpNum Then
                If Row(I).Censor <> 0 Then
                    CensCount = CInt(CensCount + Row(I).Count)
                    ' LastY holds the value before the step at this time, so a Censor 0 row tied
                    ' to it is drawn at the level before the drop.
                    If LastX <> Row(I).Time Then
                        LastX = Row(I).Time
                        LastY = Y
                    End If
                    KMPlotFileModule.AddDataPoint(Row(I).Time, Y, YL(1), YL(3), 0, SumCount, Censored, CensCount, LineData, True)
                    Select Case PlotType
                        Case KMPlotFileModule.PlotKind.SurvivalCurve
                            Y = Row(I).SurvivalCL(State.Index3).Value
                            YL(3) = Row(I).SurvivalCL(State.Index3).Upper
                            YL(1) = Row(I).SurvivalCL(State.Index3).Lower
                        Case KMPlotFileModule.PlotKind.Hazard
                            Y = Row(I).Hazard(State.Index3).Value
                            YL(3) = Row(I).Hazard(State.Index3).Upper
                            YL(1) = Row(I).Hazard(State.Index3).Lower
                    End Select
                    KMPlotFileModule.AddDataPoint(Row(I).Time, Y, YL(1), YL(3), 0, SumCount, Censored, CensCount, LineData, True)
                Else
                    Censored = CInt(Censored + Row(I).Count)
                    If Row(I).Time = LastX Then
                        KMPlotFileModule.AddDataPoint(Row(I).Time, LastY, 0.0, 0.0, 1, SumCount, Censored, CensCount, LineData, True)
                    Else
                        KMPlotFileModule.AddDataPoint(Row(I).Time, Y, 0.0, 0.0, 1, SumCount, Censored, CensCount, LineData, True)
                    End If
                End If
                SumCount = CInt(SumCount - Row(I).Count)
            End If
        Next
        ' Extends the curve flat to the largest censored time when that time is past the largest
        ' failure time, but only when more than the starting point exists.
        If State.Groups(GrpNum).TMaxFail < State.Groups(GrpNum).TMaxCensor Then
            If LineData.NumDataPoints > 1 Then
                KMPlotFileModule.AddDataPoint(State.Groups(GrpNum).TMaxCensor, Y, YL(1), YL(3), 0, LineData)
            End If
        End If
        ReDim Preserve LineData.XYData(LineData.NumDataPoints)
    End Sub

    ''' <summary>
    ''' SigmaLine index 0 holds X, 1 the lower limit, 2 the value and 3 the upper limit. Nothing
    ''' changes when PointCount is below 1.
    ''' </summary>
    Public Sub FillPlotDataFromArray(ByVal GrpNum As Integer, ByRef PointCount As Integer, ByRef State As AnalysisModels.WeibullState, ByRef SigmaLine(,,) As Double, ByRef LineData As LegendStructures.LinePlotDataType)
        Dim J As Integer
        If PointCount < 1 Then Exit Sub
        LineData.XMinMax.Min = State.Sigma
        LineData.XMinMax.Max = State.Rho2
        ReDim Preserve LineData.XYData(0)
        For J = 1 To PointCount
            KMPlotFileModule.AddDataPoint(SigmaLine(0, GrpNum, J), SigmaLine(2, GrpNum, J), SigmaLine(1, GrpNum, J), SigmaLine(3, GrpNum, J), 0, LineData)
        Next J
        ReDim Preserve LineData.XYData(LineData.NumDataPoints)
    End Sub
End Module
End Namespace
