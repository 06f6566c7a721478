' Computes centre lines, sigma estimates and control limits for each view, first for the range or
' standard-deviation chart and then for the X-bar chart, and finally writes a notes header and
' builds whichever plots are switched on. Both limit routines loop over views 1 to FilterMode and
' read column _columnIndex of the shared matrices. They store results into the _chartParams arrays
' and widen running extremes (ShiftDeltaX/ShiftDeltaY or Kappa/Lambda for the dispersion chart,
' Elasticity/Conductance for X-bar) so that every view's limits fit one plot scale. These extremes
' accumulate across views and are never reset inside the loops. Each view ends with a
' ControlChartRules.Advance call.
Namespace Reporting

    ''' <summary>
    ''' Procedures to process the X-Bar &amp; R Quality Control Chart.
    ''' </summary>
    Partial Friend NotInheritable Class ChartParameters

        ''' <summary>
        ''' Fills rcenter, rsigma and either the rbar or the sbar limit pair for each view.
        ''' RangeChart chooses the formulas: zero takes the centre from MatrixA and scales
        ''' DesignMatrix by MeanFactorD3, and any other value takes the centre from CovarianceMatrix
        ''' and the scale from MeanFactorF1.
        ''' </summary>
        Private Sub ComputeControlLimits()

            For ViewIndex = 1 To FilterMode

                ' UpperBound (factor times DesignMatrix) drives the primary limits. LowerBound
                ' adds a second term from the critical-value lookup, becomes rsigma and drives the
                ' secondary band.
                If _chartParams.RangeChart = 0 Then
                    SlopeValue = _chartParams.MeanFactorD3
                    MeanValue = VarianceValue
                    InterceptValue = DistributionFunctions.ApproximateCriticalValue(_chartParams.mincount(ViewIndex), FittedValues)
                    DeviationValue = DistributionFunctions.CriticalValueLookup(_chartParams.mincount(ViewIndex), SampleValues)
                    ResidualValue = SpecialFunctions.Add(MeanValue, DeviationValue)
                    MinValue = MatrixA(ViewIndex, _columnIndex)
                    UpperBound = SlopeValue * DesignMatrix(ViewIndex, _columnIndex)
                    ExpansionRatio = InterceptValue * DesignMatrix(ViewIndex, _columnIndex)
                    LowerBound = SpecialFunctions.Add(UpperBound, ExpansionRatio)
                    ' Ceiling takes the low extreme and Floor the high extreme as they stand
                    ' before this view widens them.
                    Ceiling = ShiftDeltaY
                    Floor = ShiftDeltaX

                Else

                    BottomMargin = PlotWidth
                    MinCutoff = _chartParams.MeanFactorF1
                    PlotHeight = DistributionFunctions.GammaRatioScale(_chartParams.mincount(ViewIndex))
                    ' MaxCutoff depends on the view's minimum count through PlotHeight, so views
                    ' with different counts get different second terms.
                    MaxCutoff = DistributionFunctions.SqrtOneMinusSquare(_chartParams.mincount(ViewIndex), PlotHeight)
                    AxisScale = SpecialFunctions.Add(BottomMargin, PlotHeight)
                    ShiftY = SpecialFunctions.Add(MinCutoff, MaxCutoff)
                    MinValue = CovarianceMatrix(ViewIndex, _columnIndex)
                    UpperBound = MinCutoff * DesignMatrix(ViewIndex, _columnIndex)
                    ExpansionRatio = MaxCutoff * DesignMatrix(ViewIndex, _columnIndex)
                    LowerBound = SpecialFunctions.Add(UpperBound, ExpansionRatio)
                    ' Snapshots Lambda (low) and Kappa (high) before this view widens them.
                    Ceiling = Lambda
                    Floor = Kappa

                End If

                _chartParams.rcenter(ViewIndex) = MinValue
                _chartParams.rsigma(ViewIndex) = LowerBound

                ' Primary limits are centre ± PrimaryMult times UpperBound; for example, centre
                ' 10, multiplier 3 and UpperBound 2 give 16 and 4. A zero multiplier leaves the
                ' limit arrays unset for this view.
                If _chartParams.PrimaryMult <> 0 Then

                    PercentileValue = MinValue + (_chartParams.PrimaryMult * UpperBound)
                    MedianValue = MinValue - (_chartParams.PrimaryMult * UpperBound)

                    If _chartParams.RangeChart = 0 Then
                        '           "Plot the limits together - High"
                        If ShiftDeltaX < PercentileValue Then ShiftDeltaX = PercentileValue
                        '           "Plot the limits together - Low"
                        If ShiftDeltaY > MedianValue Then ShiftDeltaY = MedianValue

                        ' Only the pair matching the chart kind receives the limits, and the other
                        ' pair is set to zero.
                        _chartParams.rbarLow(ViewIndex) = MedianValue
                        _chartParams.rbarUp(ViewIndex) = PercentileValue
                        _chartParams.sbarLow(ViewIndex) = 0
                        _chartParams.sbarUp(ViewIndex) = 0
                    Else
                        '           "Plot the limits together - High"
                        If Kappa < PercentileValue Then Kappa = PercentileValue
                        '           "Plot the limits together - Low"
                        If Lambda > MedianValue Then Lambda = MedianValue
                        _chartParams.rbarLow(ViewIndex) = 0
                        _chartParams.rbarUp(ViewIndex) = 0
                        _chartParams.sbarLow(ViewIndex) = MedianValue
                        _chartParams.sbarUp(ViewIndex) = PercentileValue

                    End If

                End If

                ChartHelpers.PollForCancel()
                ' The secondary band is switched on by SecondaryFlag and uses SecondaryMult with
                ' LowerBound (rsigma) rather than UpperBound. It only widens the plot extremes and
                ' stores no limits.
                If _chartParams.SecondaryFlag <> 0 Then
                    PercentileValue = MinValue + (_chartParams.SecondaryMult * LowerBound)
                    MedianValue = MinValue - (_chartParams.SecondaryMult * LowerBound)

                    If _chartParams.RangeChart = 0 Then
                        '           "Plot the limits together - High"
                        If ShiftDeltaX < PercentileValue Then ShiftDeltaX = PercentileValue
                        '           "Plot the limits together - Low"
                        If ShiftDeltaY > MedianValue Then ShiftDeltaY = MedianValue
                    Else
                        '           "Plot the limits together - High"
                        If Kappa < PercentileValue Then Kappa = PercentileValue
                        '           "Plot the limits together - Low"
                        If Lambda > MedianValue Then Lambda = MedianValue
                    End If
                End If

                ' Runs the rules step for this view with its arbar and brbar entries;
                ' PollForCancel is called after each stage of the view.
                ControlChartRules.Advance(ViewIndex, _chartParams.obscount, _chartParams.ChartType, _chartParams.RangeChart, XbarItems, _chartParams.arbar(ViewIndex), _chartParams.brbar(ViewIndex), PanelForm)
                ChartHelpers.PollForCancel()

            Next

        End Sub

        ''' <summary>
        ''' Sets X-bar centre lines, sigmas and primary limits for each view, and widens Elasticity
        ''' (highest) and Conductance (lowest) so that all views and the spec limits share one
        ''' scale.
        ''' </summary>
        Private Sub ComputeXbarLimits()

            ' Spec limits are handled before the loop, using the extremes as they stand on entry.
            ' The upper flag must equal -1 (True), while the lower flag accepts any nonzero value.
            If _chartParams.showspecs = 1 Then
                If _chartParams.UpperSpecFlag = -1 Then SpecialFunctions.AdjustLimit(_chartParams.UpperSpec, Conductance, Elasticity)
                If _chartParams.LowerSpecFlag <> 0 Then SpecialFunctions.AdjustLimit(_chartParams.LowerSpec, Conductance, Elasticity)
            End If

            ' Every view's sigma uses the largest count; for example, DesignMatrix 4 with MaxCount
            ' 16 gives XSigma 1.
            Weight = Math.Sqrt(_chartParams.MaxCount)

            For ViewIndex = 1 To FilterMode

                ' A nonzero FixedMeanInt takes the centre from column 0 of StiffnessMatrix,
                ' otherwise from column 1.
                If _chartParams.FixedMeanInt <> 0 Then
                    MinValue = StiffnessMatrix(ViewIndex, 0)
                Else
                    MinValue = StiffnessMatrix(ViewIndex, 1)
                End If

                _chartParams.XCenter(ViewIndex) = MinValue

                _chartParams.XSigma(ViewIndex) = DesignMatrix(ViewIndex, _columnIndex) / Weight

                If _chartParams.PrimaryMult <> 0 Then

                    _chartParams.xbarUp(ViewIndex) = MinValue +
                        (_chartParams.PrimaryMult * _chartParams.XSigma(ViewIndex))
                    _chartParams.xbarLow(ViewIndex) = MinValue -
                        (_chartParams.PrimaryMult * _chartParams.XSigma(ViewIndex))

                    ' Bias divides by the view's own mincount instead of MaxCount, so the extremes
                    ' can reach past the stored limits. With DesignMatrix 4, mincount 4 and
                    ' multiplier 3, the limits are centre ± 3 while the extremes widen to centre ±
                    ' 6.
                    Bias = _chartParams.PrimaryMult * DesignMatrix(ViewIndex, _columnIndex) /
                       Math.Sqrt(_chartParams.mincount(ViewIndex))

                    If Elasticity < MinValue + Bias Then Elasticity = MinValue + Bias

                    If Conductance > MinValue - Bias Then Conductance = MinValue - Bias

                End If

                ' For the secondary band, only the extremes are widened, using the same Bias
                ' formula with SecondaryMult.
                If _chartParams.SecondaryFlag <> 0 Then
                    Phi = MinValue + (_chartParams.SecondaryMult * _chartParams.XSigma(ViewIndex))
                    Omega = MinValue - (_chartParams.SecondaryMult * _chartParams.XSigma(ViewIndex))
                    Bias = _chartParams.SecondaryMult * DesignMatrix(ViewIndex, _columnIndex) /
                       Math.Sqrt(_chartParams.mincount(ViewIndex))

                    If Elasticity < MinValue + Bias Then Elasticity = MinValue + Bias

                    If Conductance > MinValue - Bias Then Conductance = MinValue - Bias
                End If

                ' Runs the rules step for this view with its axbar and ScaledXBarHigh entries.
                ControlChartRules.Advance(ViewIndex, _chartParams.obscount, _chartParams.ChartType, _chartParams.RangeChart, XbarItems, _chartParams.axbar(ViewIndex), _chartParams.ScaledXBarHigh(ViewIndex), PanelForm)

            Next

        End Sub

        ''' <summary>
        ''' Appends header 46 to the notes box, then builds the X-bar plot and the range plot when
        ''' their flags are nonzero, setting SortOrder to 1 before each build.
        ''' </summary>
        Private Sub UpdateNotesAndPlots()

            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(46))

            If _chartParams.ShowXBARplot <> 0 Then
                SortOrder = 1
                BuildXbarChart()
            End If

            If _chartParams.ShowRplot <> 0 Then
                SortOrder = 1
                BuildRangeChart()
            End If

        End Sub

    End Class
End Namespace
