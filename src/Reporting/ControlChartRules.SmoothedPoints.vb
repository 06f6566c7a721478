Namespace Reporting
Partial Module ControlChartRules

    ''' <summary>
    ''' Takes the EWMA and moving average of point pointIndex of a control chart segment
    ''' (UpdateSmoothedPoint) from the points of the same segment up to it that have data, before
    ''' EvaluateRules tests the run rules there. The chart is the means chart when
    ''' parameters.ChartType is 1 (center XCenter, sigma XSigma), else the range chart (Range when
    ''' RangeChart is set, else SD; center rcenter, sigma rsigma); the limits are PrimaryMult sigmas
    ''' (3 when unset).
    ''' </summary>
    Private Sub SmoothPoint(ByVal column As Integer, ByVal pointIndex As Integer, ByRef parameters As ChartParameterTypes.QCXbarParmsType, ByRef points() As ChartParameterTypes.Xbartype)
        Dim values As New List(Of Double)
        Dim center, sigma, value, mult As Double
        Dim k As Integer

        If points Is Nothing OrElse pointIndex < 1 OrElse pointIndex > UBound(points) Then Exit Sub
        If parameters.ChartType = 1 Then
            If parameters.XCenter Is Nothing OrElse parameters.XSigma Is Nothing OrElse column > UBound(parameters.XCenter) OrElse column > UBound(parameters.XSigma) Then Exit Sub
            center = parameters.XCenter(column)
            sigma = parameters.XSigma(column)
        Else
            If parameters.rcenter Is Nothing OrElse parameters.rsigma Is Nothing OrElse column > UBound(parameters.rcenter) OrElse column > UBound(parameters.rsigma) Then Exit Sub
            center = parameters.rcenter(column)
            sigma = parameters.rsigma(column)
        End If
        mult = If(parameters.PrimaryMult <> 0, parameters.PrimaryMult, 3)

        For k = 1 To pointIndex
            With points(k)
                If Math.Abs(.Segment) = column AndAlso .Count > 0 AndAlso .Missing = 0 Then
                    If parameters.ChartType = 1 Then
                        value = .xbar
                    ElseIf parameters.RangeChart <> 0 Then
                        value = .Range
                    Else
                        value = .SD
                    End If
                    If value <> -1.7E+308 Then
                        values.Add(value)
                    ElseIf k = pointIndex Then
                        Exit Sub
                    End If
                ElseIf k = pointIndex Then
                    Exit Sub
                End If
            End With
        Next k
        If values.Count = 0 Then Exit Sub
        UpdateSmoothedPoint(column, pointIndex, parameters, points, values, center, sigma, mult)
    End Sub

    ''' <summary>
    ''' The smoothed statistics of the point, which the chart builders mark as not yet computed
    ''' and reset per segment (EwmaFirstFlag, Newma, NewmaR, MovingAverageCount) before the run
    ''' tests. On the means pass: with ShowEwmaXbar the EWMA of the means, Ewmaxbar =
    ''' Ewma * xbar + (1 - Ewma) * the previous one (the center for the first), with the limits
    ''' center +/- mult * sigma * Sqr(Ewma / (2 - Ewma) * (1 - (1 - Ewma)^(2 Newma))); with ShowMA the
    ''' moving average MA of the last MaWidth means, with the limits center +/- mult * sigma /
    ''' Sqr(k) for the k means in it. On the range pass, with ShowEwmaR, the EWMA of the ranges
    ''' (EwmaRbar, ErLimits) in the same way. The extremes xewmamin/xewmamax, MAmin/MAmax and
    ''' REWMAmin/REWMAmax take in each value and its limits.
    ''' </summary>
    Private Sub UpdateSmoothedPoint(ByVal column As Integer, ByVal pointIndex As Integer, ByRef parameters As ChartParameterTypes.QCXbarParmsType, ByRef points() As ChartParameterTypes.Xbartype, ByVal values As List(Of Double), ByVal center As Double, ByVal sigma As Double, ByVal mult As Double)
        Dim lambda As Double = parameters.Ewma
        Dim x As Double = values(values.Count - 1)
        Dim previous, halfWidth As Double
        Dim useLambda As Boolean = lambda > 0 And lambda <= 1

        If parameters.ChartType = 1 Then
            If parameters.ShowEwmaXbar = 1 And useLambda Then
                previous = If(parameters.EwmaFirstFlag = 0, center, PreviousSmoothed(column, pointIndex, points, True, center))
                parameters.EwmaFirstFlag = 1
                parameters.Newma += 1
                points(pointIndex).Ewmaxbar = lambda * x + (1 - lambda) * previous
                halfWidth = mult * sigma * Math.Sqrt(lambda / (2 - lambda) * (1 - (1 - lambda) ^ (2 * parameters.Newma)))
                points(pointIndex).ExLimits.Upper = center + halfWidth
                points(pointIndex).ExLimits.Lower = center - halfWidth
                TakeExtremes(points(pointIndex).Ewmaxbar, points(pointIndex).ExLimits, parameters.xewmamin, parameters.xewmamax)
            End If
            If parameters.ShowMA = 1 Then
                Dim width As Integer = Math.Max(1, parameters.MaWidth)
                Dim k As Integer = Math.Min(width, values.Count)
                Dim total As Double = 0
                For i As Integer = values.Count - k To values.Count - 1
                    total += values(i)
                Next i
                parameters.MovingAverageCount += 1
                points(pointIndex).MA = total / k
                halfWidth = mult * sigma / Math.Sqrt(k)
                points(pointIndex).MaLimits.Upper = center + halfWidth
                points(pointIndex).MaLimits.Lower = center - halfWidth
                TakeExtremes(points(pointIndex).MA, points(pointIndex).MaLimits, parameters.MAmin, parameters.MAmax)
            End If
        ElseIf parameters.ShowEwmaR = 1 And useLambda Then
            previous = If(parameters.NewmaR = 0, center, PreviousSmoothed(column, pointIndex, points, False, center))
            parameters.NewmaR += 1
            points(pointIndex).EwmaRbar = lambda * x + (1 - lambda) * previous
            halfWidth = mult * sigma * Math.Sqrt(lambda / (2 - lambda) * (1 - (1 - lambda) ^ (2 * parameters.NewmaR)))
            points(pointIndex).ErLimits.Upper = center + halfWidth
            points(pointIndex).ErLimits.Lower = Math.Max(0, center - halfWidth)
            TakeExtremes(points(pointIndex).EwmaRbar, points(pointIndex).ErLimits, parameters.REWMAmin, parameters.REWMAmax)
        End If
    End Sub

    ''' <summary>
    ''' The EWMA (of the means, or with means False of the ranges) of the last point before
    ''' pointIndex in the segment that has one, or center when none has.
    ''' </summary>
    Private Function PreviousSmoothed(ByVal column As Integer, ByVal pointIndex As Integer, ByRef points() As ChartParameterTypes.Xbartype, ByVal means As Boolean, ByVal center As Double) As Double
        For k As Integer = pointIndex - 1 To 1 Step -1
            If Math.Abs(points(k).Segment) = column Then
                Dim value As Double = If(means, points(k).Ewmaxbar, points(k).EwmaRbar)
                If value <> -1.7E+308 Then Return value
            End If
        Next k
        Return center
    End Function

    ''' <summary>Widens low..high to take in value and both limits.</summary>
    Private Sub TakeExtremes(ByVal value As Double, ByVal limits As ChartParameterTypes.LimitsType, ByRef low As Double, ByRef high As Double)
        low = Math.Min(low, Math.Min(value, limits.Lower))
        high = Math.Max(high, Math.Max(value, limits.Upper))
    End Sub

End Module
End Namespace
