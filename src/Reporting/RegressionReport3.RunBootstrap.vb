' Bootstraps a weighted straight-line fit and lays the results out as report rows. RunBootstrap
' standardizes and centres the residuals of the original fit. It then repeatedly draws index sets
' and calls FitBootstrapSample, which refits one resample and stores the results in the replicate
' slot named by the shared loop counter BootstrapType.j. Afterwards RunBootstrap builds confidence
' and prediction replicates at each requested x and passes every replicate set to
' ComputeBootLimits. WriteBootSummaryRows and WriteBootDetailRows write one such result as a
' titled block of estimate rows and interval rows.
Namespace Reporting
Partial Module RegressionReport3

    Public Sub RunBootstrap(ByRef xValues As Double(), ByRef yValues As Double(), ByRef weights As Double(), ByRef reg As RegressionTypes.LinRegType, ByRef panel As ZENDEZO.PanelFrm)
        Dim k As Integer, index As Integer, pick As Integer, scale As Double, adjust As Double, leverage As Double
        Dim bootCount As Integer, sampleIndex() As Integer
        ' Replicates use indices 1 to bootCount, so each ReDim below gives bootCount+1 elements
        ' and element 0 stays unused.
        bootCount = reg.BootstrapType.Nb
        ReDim reg.BootstrapType.LRB.Bo0.X(bootCount)
        ReDim reg.BootstrapType.LRB.B0.X(bootCount)
        ReDim reg.BootstrapType.LRB.Bo1.X(bootCount)
        ReDim reg.BootstrapType.LRB.B1.X(bootCount)
        ReDim reg.BootstrapType.LRB.r.X(bootCount)
        ReDim reg.BootstrapType.LRB.R2.X(bootCount)
        ReDim reg.BootstrapType.LRB.S.X(bootCount)
        ' Prediction x values are copied into BootstrapType, so its later loops read only that
        ' copy.
        If reg.NXVals > 0 Then
            ReDim reg.BootstrapType.LRB.YCL(reg.NXVals)
            ReDim reg.BootstrapType.LRB.YPL(reg.NXVals)
            reg.BootstrapType.NXVals = reg.NXVals
            ReDim reg.BootstrapType.XVals(reg.BootstrapType.NXVals)
            For k = 1 To reg.NXVals
                reg.BootstrapType.XVals(k) = reg.XVals(k)
            Next
            ' Only element NXVals gets a replicate array here, because the prediction loop below
            ' uses it as the working slot for every x before cloning it into the lower slots.
            ReDim reg.BootstrapType.LRB.YCL(reg.NXVals).X(bootCount)
            ReDim reg.BootstrapType.LRB.YPL(reg.NXVals).X(bootCount)
        End If
        ' The Beta values copied here are the centre that residual resampling in
        ' FitBootstrapSample rebuilds y around.
        reg.BootstrapType.N = CInt(reg.SampleCount)
        reg.BootstrapType.Beta(0) = reg.Beta(0)
        reg.BootstrapType.Beta(1) = reg.Beta(1)
        Dim residuals() As Double
        ReDim residuals(CInt(reg.SampleCount))
        Dim meanResidual As Double = 0.0
        Dim randomValue As Double
        Dim attempt As Integer
        Dim sumWeights As Double = 0.0
        ' Each raw residual from the fitted line is divided by sqrt((1 − h)/w), where h is the
        ' point's leverage from the inverse cross-product matrix. For example, h = 0.2 and w = 1
        ' give a scale of about 0.894, so a residual of 1.0 becomes about 1.118.
        For index = 1 To reg.SampleCount
            If reg.NoIntercept = 0 Then
                residuals(index) = yValues(index) - reg.Beta(0) - (reg.Beta(1) * xValues(index))
                ' With an intercept, the leverage is the quadratic form [1 x]·M·[1 x]ᵀ; without
                ' one, only the slope term x²·M(1,1) remains.
                leverage = reg.InverseCrossProductMatrix(0, 0) + (2 * xValues(index) * reg.InverseCrossProductMatrix(0, 1)) + (xValues(index) * xValues(index) * reg.InverseCrossProductMatrix(1, 1))
            Else
                residuals(index) = yValues(index) - reg.Beta(1) * xValues(index)
                leverage = xValues(index) * xValues(index) * reg.InverseCrossProductMatrix(1, 1)
            End If
            If weights(index) > 0 Then leverage *= weights(index)
            scale = System.Math.Sqrt(System.Math.Abs(1.0 - leverage) / weights(index))
            ' When h is exactly 1 the scale is 0, and the residual is left unscaled rather than
            ' divided by zero.
            If scale > 0.0 Then residuals(index) /= scale
            meanResidual += residuals(index) * weights(index)
            sumWeights += weights(index)
        Next index
        ' Subtracting the weighted mean centres the resampled residuals on zero. Without it,
        ' residual resampling would shift every rebuilt y by the same bias.
        If sumWeights > 0.0 Then
            meanResidual /= sumWeights
            For index = 1 To reg.SampleCount
                residuals(index) -= meanResidual
            Next
        End If
        With reg.BootstrapType
            ' The loop counter is the field BootstrapType.j itself, because FitBootstrapSample
            ' reads it to choose which replicate slot to fill.
            For .j = 1 To bootCount
                ' Each attempt draws its own index set, so a redo uses a new resample.
                For attempt = 1 To reg.BootstrapType.Redos 'redos due to accuracy problems in regression calcs.
                    ChartHelpers.GenerateRandomIndices(reg.BootstrapType.N, sampleIndex)
                    FitBootstrapSample(xValues, yValues, weights, residuals, sampleIndex, reg.BootstrapType)
                    If reg.BootstrapType.Trouble = 0 Then Exit For
                Next attempt
                ' If every attempt for a replicate failed, the routine returns here, before any
                ' limits are computed.
                If reg.BootstrapType.Trouble > 0 Then
                    Exit Sub
                ElseIf reg.BootstrapType.j Mod 100 = 0 Then
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(963946) & reg.BootstrapType.j)
                    End With
                    ChartHelpers.PollForCancel()
                End If
            Next .j
        End With
        For k = 1 To reg.BootstrapType.NXVals
            ' Min and Max are set to the full ±1.7E+308 range, which places no bound on predicted
            ' values.
            reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Min = -1.7E+308
            reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Max = System.Math.Abs(-1.7E+308)
            reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).Min = -1.7E+308
            reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).Max = System.Math.Abs(-1.7E+308)
            If reg.NoIntercept = 0 Then
                reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Value = reg.Beta(0) + reg.Beta(1) * reg.BootstrapType.XVals(k)
                reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).Value = reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Value
                For index = 1 To bootCount
                    ' Confidence replicate: the replicate line evaluated at x.
                    reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).X(index) = reg.BootstrapType.LRB.B0.X(index) + reg.BootstrapType.LRB.B1.X(index) * reg.BootstrapType.XVals(k)
                    randomValue = TextBuilder.NextDouble()
                    ' NextDouble is in [0, 1), so pick runs from 1 to SampleCount. For example, 20
                    ' samples and a draw of 0.97 give Int(20.4) = 20.
                    pick = CInt(Int(reg.SampleCount * randomValue + 1))
                    ' YPL = YCL − adjust works out to YCL − x·(b1* − b1) + e*. It adds a resampled
                    ' standardized residual to the confidence value, so the prediction spread
                    ' covers both line uncertainty and point scatter.
                    adjust = reg.BootstrapType.XVals(k) * (reg.BootstrapType.LRB.B1.X(index) - reg.Beta(1)) - residuals(pick)
                    reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).X(index) = reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).X(index) - adjust
                Next index
            Else
                reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Value = reg.Beta(1) * reg.BootstrapType.XVals(k)
                reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).Value = reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Value
                For index = 1 To bootCount
                    reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).X(index) = reg.BootstrapType.LRB.B1.X(index) * reg.BootstrapType.XVals(k)
                    randomValue = TextBuilder.NextDouble()
                    pick = CInt(Int(reg.SampleCount * randomValue + 1))
                    adjust = reg.BootstrapType.XVals(k) * (reg.BootstrapType.LRB.B1.X(index) - reg.Beta(1)) - residuals(pick)
                    reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).X(index) = reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).X(index) - adjust
                Next index
            End If
            ' The confidence and prediction limits are computed while slot NXVals still holds this
            ' x's replicates.
            ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals))
            ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals))
            ' For every x except the last, the working slot is cloned into slot k. The last x's
            ' results simply remain in slot NXVals, so this order must be kept.
            If k < reg.BootstrapType.NXVals Then
                reg.BootstrapType.LRB.YCL(k) = DirectCast(reg.BootstrapType.LRB.YCL(reg.BootstrapType.NXVals).Clone(), AnalysisModels.BootDetailType)
                reg.BootstrapType.LRB.YPL(k) = DirectCast(reg.BootstrapType.LRB.YPL(reg.BootstrapType.NXVals).Clone(), AnalysisModels.BootDetailType)
            End If
        Next k
        ' Intercept limits exist only for fits with an intercept, which matches FitBootstrapSample
        ' storing B0 only in that case.
        If reg.NoIntercept = 0 Then
            reg.BootstrapType.LRB.B0.Value = reg.Beta(0)
            reg.BootstrapType.LRB.B0.Min = -1.7E+308
            reg.BootstrapType.LRB.B0.Max = System.Math.Abs(-1.7E+308)
            ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.B0)
        End If
        reg.BootstrapType.LRB.B1.Value = reg.Beta(1)
        reg.BootstrapType.LRB.B1.Min = -1.7E+308
        reg.BootstrapType.LRB.B1.Max = System.Math.Abs(-1.7E+308)
        ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.B1)
        ' Bo0 and Bo1 are centred on SlopeYOnX, which matches the orthogonal-slope replicates that
        ' FitBootstrapSample stores in them.
        If reg.NoIntercept = 0 Then
            reg.BootstrapType.LRB.Bo0.Value = reg.SlopeYOnX(0)
            reg.BootstrapType.LRB.Bo0.Min = -1.7E+308
            reg.BootstrapType.LRB.Bo0.Max = System.Math.Abs(-1.7E+308)
            ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.Bo0)
        End If
        reg.BootstrapType.LRB.Bo1.Value = reg.SlopeYOnX(1)
        reg.BootstrapType.LRB.Bo1.Min = -1.7E+308
        reg.BootstrapType.LRB.Bo1.Max = System.Math.Abs(-1.7E+308)
        ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.Bo1)
        ' R2, r and S get their natural ranges (0 to 1, −1 to 1, and 0 upward) before their limits
        ' are computed.
        reg.BootstrapType.LRB.R2.Value = reg.RSquared
        reg.BootstrapType.LRB.R2.Min = 0.0
        reg.BootstrapType.LRB.R2.Max = 1.0
        ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.R2)
        reg.BootstrapType.LRB.r.Value = reg.Corr
        reg.BootstrapType.LRB.r.Min = -1.0
        reg.BootstrapType.LRB.r.Max = 1.0
        ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.r)
        reg.BootstrapType.LRB.S.Value = reg.RootMSE
        reg.BootstrapType.LRB.S.Min = 0.0
        reg.BootstrapType.LRB.S.Max = System.Math.Abs(-1.7E+308)
        ComputeBootLimits(bootCount, reg.BootstrapType.NAlphas, reg.BootstrapType.Percentiles, reg.BootstrapType.CL_Type, reg.BootstrapType.Alpha, reg.BootstrapType.LRB.S)
    End Sub

    ''' <summary>
    ''' Writes one bootstrap result as a block of max(alphaCount, 5) rows. Rows 1–5 carry point
    ''' estimates, and rows up to alphaCount carry an alpha with its lower and upper limit. Nothing
    ''' values in alphas, LCL or UCL leave those cells empty.
    ''' </summary>
    Public Sub WriteBootSummaryRows(ByRef title As String, ByRef valueFormat As String, ByRef otherFormat As String, ByRef alphaFormat As String, ByRef detail As AnalysisModels.BootDetailType, ByRef alphaCount As Integer, ByRef alphas() As Double, ByRef width As Integer, ByRef report As Reporting2.HeType)
        Dim row As Integer, rowCount As Integer
        If alphaCount > 5 Then rowCount = alphaCount Else rowCount = 5
        ' The title cell spans rowCount+1 lines, which covers every row this loop appends.
        AutoReportModule.WriteCell(title, 0, report, rowCount + 1, True, True, "", StringTable.ReadString(50523), 0)
        For row = 1 To rowCount
            Dim estimate As Double, cells() As Object
            ' The array is reallocated for each row, so rows past 5 have empty label and value
            ' cells and rows past alphaCount have empty interval cells.
            ReDim cells(6)
            Select Case row
                Case 1 : cells(1) = StringTable.ReadString(1167691) : cells(2) = ListSamples.FormatNumberValue(detail.Value, valueFormat)
                Case 2 : cells(1) = StringTable.ReadString(1167720) : cells(2) = ListSamples.FormatNumberValue(detail.Mean, valueFormat)
                Case 3
                    cells(1) = StringTable.ReadString(1167749)
                    ' −1.7E+308 marks a missing value. Bias is Mean − Value, and it is left
                    ' missing if either input is missing.
                    If detail.Value <> -1.7E+308 And detail.Mean <> -1.7E+308 Then estimate = detail.Mean - detail.Value Else estimate = -1.7E+308
                    cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)
                Case 4
                    ' Bias-corrected estimate = Value − bias. For example, Value 2.0 and Mean 2.3
                    ' give a bias of 0.3 and a corrected value of 1.7.
                    If detail.Value <> -1.7E+308 And detail.Mean <> -1.7E+308 Then estimate = detail.Value - (detail.Mean - detail.Value) Else estimate = -1.7E+308
                    cells(1) = StringTable.ReadString(1167778)
                    cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)
                Case 5 : cells(1) = StringTable.ReadString(366056) : cells(2) = ListSamples.FormatNumberValue(detail.S, valueFormat)
            End Select
            If row <= alphaCount Then
                If alphas IsNot Nothing Then cells(3) = ListSamples.FormatNumberValue(alphas(row), alphaFormat) & StringTable.ReadString(29421)
                If detail.LCL IsNot Nothing Then cells(4) = ListSamples.FormatNumberValue(detail.LCL(row), valueFormat)
                If detail.UCL IsNot Nothing Then cells(5) = ListSamples.FormatNumberValue(detail.UCL(row), valueFormat)
                cells(6) = StringTable.ReadString(244252)
            End If
            ' The columns are written in the order label, value, cells(6), alpha, LCL, UCL, which
            ' is not the array's index order.
            AutoReportModule.AppendValues(cells(1), 0, cells(2), width, cells(6), 0, cells(3), width, cells(4), width, cells(5), width, report, "", 0)
        Next row
    End Sub

    ''' <summary>
    ''' Same layout as WriteBootSummaryRows, but with a different label on row 4, no suffix after
    ''' the alpha value, and no Nothing checks. Here alphas, LCL and UCL must hold at least
    ''' alphaCount entries.
    ''' </summary>
    Public Sub WriteBootDetailRows(ByRef title As String, ByRef valueFormat As String, ByRef alphaFormat As String, ByRef detail As AnalysisModels.BootDetailType, ByRef alphaCount As Integer, ByRef alphas As Double(), ByRef width As Integer, ByRef report As Reporting2.HeType)
        Dim row As Integer, rowCount As Integer
        If alphaCount > 5 Then rowCount = alphaCount Else rowCount = 5
        AutoReportModule.WriteCell(title, 0, report, rowCount + 1, True, True, "", StringTable.ReadString(50523), 0)
        For row = 1 To rowCount
            Dim estimate As Double, cells(6) As Object
            Select Case row
                Case 1 : cells(1) = StringTable.ReadString(1167691) : cells(2) = ListSamples.FormatNumberValue(detail.Value, valueFormat)
                Case 2 : cells(1) = StringTable.ReadString(1167720) : cells(2) = ListSamples.FormatNumberValue(detail.Mean, valueFormat)
                Case 3
                    cells(1) = StringTable.ReadString(1167749)
                    If detail.Value <> -1.7E+308 And detail.Mean <> -1.7E+308 Then estimate = detail.Mean - detail.Value Else estimate = -1.7E+308
                    cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)
                Case 4
                    If detail.Value <> -1.7E+308 And detail.Mean <> -1.7E+308 Then estimate = detail.Value - (detail.Mean - detail.Value) Else estimate = -1.7E+308
                    cells(1) = StringTable.ReadString(1167819)
                    cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)
                Case 5 : cells(1) = StringTable.ReadString(366056) : cells(2) = ListSamples.FormatNumberValue(detail.S, valueFormat)
            End Select
            If row <= alphaCount Then
                cells(3) = ListSamples.FormatNumberValue(alphas(row), alphaFormat)
                cells(4) = ListSamples.FormatNumberValue(detail.LCL(row), valueFormat)
                cells(5) = ListSamples.FormatNumberValue(detail.UCL(row), valueFormat)
                cells(6) = StringTable.ReadString(244252)
            End If
            AutoReportModule.AppendValues(cells(1), 0, cells(2), width, cells(6), 0, cells(3), width, cells(4), width, cells(5), width, report, "", 0)
        Next row
    End Sub

    ''' <summary>
    ''' Refits one resample into replicate slot boot.j. Trouble is 0 on success, 1 when the total
    ''' weight is below Azero, and 2 when sxx or syy is at or below Azero. Method 0 resamples whole
    ''' (w, x, y) rows. Any other Method keeps row i's x and weight and rebuilds y from boot.Beta
    ''' plus a resampled residual.
    ''' </summary>
    Public Sub FitBootstrapSample(ByRef xValues As Double(), ByRef yValues As Double(), ByRef weights As Double(), ByRef residuals As Double(), ByRef sampleIndex As Integer(), ByRef boot As PlotStructures.BootType)
        Dim slope As Double
        Dim slot As Integer = boot.j
        boot.Trouble = 0
        Dim row As Integer, pick As Integer
        Dim sumW As Double = 0.0
        Dim prevSumW As Double
        Dim sxx As Double = 0.0, sxy As Double = 0.0, syy As Double = 0.0
        Dim w As Double, factor As Double, xi As Double, meanX As Double, yi As Double, meanY As Double
        ' The intercept model accumulates weighted means and centred sums in one pass. Each new
        ' point's deviation from the running mean updates the mean by w/sumW, and the products
        ' grow by prevSumW·w/sumW·dx·dy.
        If boot.NoInt = 0.0 Then
            For row = 1 To boot.N
                pick = sampleIndex(row)
                If boot.Method = 0 Then
                    w = weights(pick)
                    xi = xValues(pick)
                    yi = yValues(pick)
                Else
                    w = weights(row)
                    xi = xValues(row)
                    yi = boot.Beta(0) + boot.Beta(1) * xi + residuals(pick)
                End If
                ' Worked example with unit weights and x values 1 and 3: the second row gives
                ' prevSumW = 1, sumW = 2 and factor = 0.5. meanX moves to 2, and sxx grows by
                ' 0.5·2·2 = 2, which equals (1−2)² + (3−2)².
                If row > 1 Then
                    prevSumW = sumW
                    sumW += w
                    factor = w / sumW
                    xi -= meanX
                    yi -= meanY
                    meanX += xi * factor
                    meanY += yi * factor
                    ' The deviations were taken against the old means, so the product scale
                    ' prevSumW·w/sumW is needed rather than w.
                    factor = prevSumW * factor
                    syy += factor * yi * yi
                    factor *= xi
                    sxx += factor * xi
                    sxy += factor * yi
                Else
                    sumW = w
                    meanX = xi
                    meanY = yi
                End If
            Next row
        Else
            ' The no-intercept model uses raw weighted sums about zero, because its line is forced
            ' through the origin.
            For row = 1 To boot.N
                pick = sampleIndex(row)
                If boot.Method = 0 Then
                    w = weights(pick)
                    xi = xValues(pick)
                    yi = yValues(pick)
                Else
                    w = weights(row)
                    xi = xValues(row)
                    yi = boot.Beta(1) * xi + residuals(pick)
                End If
                sumW += w
                factor = w * yi
                syy += factor * yi
                sxy += factor * xi
                sxx += w * xi * xi
            Next row
        End If
        If sumW < boot.Azero Then
            boot.Trouble = 1
            Exit Sub
        End If
        If boot.NoInt = 0.0 Then
            ' Ordinary slope sxy/sxx, with the intercept passing through the weighted means.
            If sxx > boot.Azero Then
                boot.LRB.B1.X(slot) = sxy / sxx
                boot.LRB.B0.X(slot) = meanY - boot.LRB.B1.X(slot) * meanX
                If System.Math.Abs(sxy) > boot.Azero Then
                    ' This is the orthogonal (major-axis) slope, (syy − sxx + sqrt((syy − sxx)² +
                    ' 4·sxy²)) / (2·sxy). It is only defined when sxy is not near zero, and
                    ' otherwise it is taken as a flat line through meanY.
                    slope = syy - sxx + System.Math.Sqrt(System.Math.Abs(System.Math.Pow(syy - sxx, 2.0) + 4.0 * System.Math.Pow(sxy, 2.0)))
                    slope /= 2.0 * sxy
                    boot.LRB.Bo1.X(slot) = slope
                    boot.LRB.Bo0.X(slot) = meanY - slope * meanX
                Else
                    boot.LRB.Bo1.X(slot) = 0.0
                    boot.LRB.Bo0.X(slot) = meanY
                End If
                If syy > boot.Azero Then
                    ' R² = B1·sxy/syy = sxy²/(sxx·syy), and r takes the sign of the slope.
                    boot.LRB.R2.X(slot) = (boot.LRB.B1.X(slot) * sxy) / syy
                    boot.LRB.r.X(slot) = System.Math.Sign(boot.LRB.B1.X(slot)) * System.Math.Sqrt(System.Math.Abs(boot.LRB.R2.X(slot)))
                    ' Residual SD uses N−2 degrees of freedom. For example, N = 10, syy = 20 and
                    ' R² = 0.8 give sqrt(4/8) ≈ 0.707.
                    boot.LRB.S.X(slot) = System.Math.Sqrt(System.Math.Abs(syy * (1.0 - boot.LRB.R2.X(slot))) / (boot.N - 2.0))
                Else
                    ' Slope values already written for this slot stay in place, and a later
                    ' attempt in RunBootstrap overwrites them.
                    boot.Trouble = 2
                End If
            Else
                boot.Trouble = 2
            End If
        Else
            If sxx > boot.Azero Then
                boot.LRB.B1.X(slot) = sxy / sxx
                If System.Math.Abs(sxy) > boot.Azero Then
                    slope = syy - sxx + System.Math.Sqrt(System.Math.Abs(System.Math.Pow(syy - sxx, 2.0) + 4.0 * System.Math.Pow(sxy, 2.0)))
                    boot.LRB.Bo1.X(slot) = slope / (2.0 * sxy)
                Else
                    boot.LRB.Bo1.X(slot) = 0.0
                End If
                If syy > boot.Azero Then
                    boot.LRB.R2.X(slot) = (boot.LRB.B1.X(slot) * sxy) / syy
                    boot.LRB.r.X(slot) = System.Math.Sign(boot.LRB.B1.X(slot)) * System.Math.Sqrt(System.Math.Abs(boot.LRB.R2.X(slot)))
                    ' Without an intercept only one parameter is fitted, so N−1 degrees of freedom
                    ' are used.
                    boot.LRB.S.X(slot) = System.Math.Sqrt(System.Math.Abs(syy * (1.0 - boot.LRB.R2.X(slot))) / (boot.N - 1.0))
                Else
                    boot.Trouble = 2
                End If
            Else
                boot.Trouble = 2
            End If
        End If
    End Sub

    Public Function BuildPanelLabel(ByRef panels() As Reporting2.PanelObjType, ByRef reg As RegressionTypes.LinRegType, ByRef column1() As Object, ByRef column2() As Object, ByRef column3() As Object, ByRef result As RegressionTypes.LinearRegressionResult, ByRef panel As ZENDEZO.PanelFrm) As String

    End Function

End Module
End Namespace
