' Computes each subgroup's center, sigma spread and multiplier-based limit pair for a control
' chart's dispersion and mean panels, then draws the plots that are switched on.
' ComputeControlLimits and ComputeXbarPoints each walk subgroups 1 to BinWidth. Each stores its
' results in _chartParams arrays and widens running extremes held in shared fields:
' Intercept/Correlation or MaxRangeUpper/Height for dispersion, and Percentile/Quantile for the
' mean. Both read CountMatrix at ColumnIndex and mincount, so these must be filled first, and both
' pass every subgroup to ControlChartRules.Advance. RenderPlots then calls DrawXbarChart and
' DrawRangeChart according to the show flags.
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports Nevron.System

Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder

    Private Sub ComputeControlLimits()

        For CurrentSubgroup = 1 To BinWidth

            ' RangeChart decides everything for the subgroup. Zero uses Matrix, MeanFactorD3 and
            ' the Intercept/Correlation extremes. Any other value uses AltCenterMatrix,
            ' MeanFactorF1 and the MaxRangeUpper/Height extremes.
            If _chartParams.RangeChart = 0 Then
                ConstantD3 = _chartParams.MeanFactorD3
                CenterX = CenterY
                ScaledMean = DistributionFunctions.ApproximateCriticalValue(_chartParams.mincount(CurrentSubgroup), MeanWeights)
                Radius = DistributionFunctions.CriticalValueLookup(_chartParams.mincount(CurrentSubgroup), SampleWeights)
                CombinedVariance = SpecialFunctions.Add(CenterX, Radius)
                MinimumX = Matrix(CurrentSubgroup, ColumnIndex)
                PrimaryDelta = ConstantD3 * CountMatrix(CurrentSubgroup, ColumnIndex)
                Increment = ScaledMean * CountMatrix(CurrentSubgroup, ColumnIndex)
                SigmaSpread = SpecialFunctions.Add(PrimaryDelta, Increment)
                ' LastBarLow and Drift take the extremes before this subgroup widens them, so they
                ' reflect earlier subgroups only; the first subgroup sees whatever the fields held
                ' on entry.
                LastBarLow = Correlation
                Drift = Intercept
            Else
                BottomMargin = GrandMean
                CenterLine = _chartParams.MeanFactorF1
                PlotHeight = DistributionFunctions.GammaRatioScale(_chartParams.mincount(CurrentSubgroup))
                LowerControl = DistributionFunctions.SqrtOneMinusSquare(_chartParams.mincount(CurrentSubgroup), PlotHeight)
                SigmaCombined = SpecialFunctions.Add(BottomMargin, PlotHeight)
                CombinedSigma = SpecialFunctions.Add(CenterLine, LowerControl)
                MinimumX = AltCenterMatrix(CurrentSubgroup, ColumnIndex)
                PrimaryDelta = CenterLine * CountMatrix(CurrentSubgroup, ColumnIndex)
                Increment = LowerControl * CountMatrix(CurrentSubgroup, ColumnIndex)
                SigmaSpread = SpecialFunctions.Add(PrimaryDelta, Increment)
                LastBarLow = Height
                Drift = MaxRangeUpper
            End If
            ' Center and spread are stored for every subgroup, even when both multipliers are off.
            _chartParams.rcenter(CurrentSubgroup) = MinimumX
            _chartParams.rsigma(CurrentSubgroup) = SigmaSpread
            ' With center 10, PrimaryMult 3 and PrimaryDelta 2, Span is 16 and Gamma is 4. A zero
            ' multiplier skips this block, leaving this subgroup's rbar/sbar entries as they were.
            If _chartParams.PrimaryMult <> 0.0# Then
                'set sigma limits
                Span = MinimumX + _chartParams.PrimaryMult * PrimaryDelta
                Gamma = MinimumX - _chartParams.PrimaryMult * PrimaryDelta
                ' The extremes only grow: Span can raise the upper one and Gamma can lower the
                ' bottom one. The limits go into one array pair and the other pair is zeroed for
                ' this subgroup.
                If _chartParams.RangeChart = 0 Then
                    If Intercept < Span Then Intercept = Span
                    If Correlation > Gamma Then Correlation = Gamma
                    'also store in r arrays
                    _chartParams.rbarLow(CurrentSubgroup) = Gamma
                    _chartParams.rbarUp(CurrentSubgroup) = Span
                    _chartParams.sbarLow(CurrentSubgroup) = 0.0#
                    _chartParams.sbarUp(CurrentSubgroup) = 0.0#
                Else
                    If MaxRangeUpper < Span Then MaxRangeUpper = Span
                    If Height > Gamma Then Height = Gamma
                    'also store in s arrays
                    _chartParams.rbarLow(CurrentSubgroup) = 0.0#
                    _chartParams.rbarUp(CurrentSubgroup) = 0.0#
                    _chartParams.sbarLow(CurrentSubgroup) = Gamma
                    _chartParams.sbarUp(CurrentSubgroup) = Span
                End If
            End If

            ' Cancellation is checked between the primary and secondary steps and again after
            ' Advance, once per pass each.
            ChartHelpers.PollForCancel()

            ' Secondary limits scale SigmaSpread rather than PrimaryDelta and only widen the
            ' extremes; nothing is stored per subgroup.
            If _chartParams.SecondaryFlag <> 0 Then
                'set sigma limits
                Span = MinimumX + _chartParams.SecondaryMult * SigmaSpread
                Gamma = MinimumX - _chartParams.SecondaryMult * SigmaSpread
                If _chartParams.RangeChart = 0 Then
                    If Intercept < Span Then Intercept = Span
                    If Correlation > Gamma Then Correlation = Gamma
                Else
                    If MaxRangeUpper < Span Then MaxRangeUpper = Span
                    If Height > Gamma Then Height = Gamma
                End If
            End If

            ' Dispersion points go through arbar and brbar for this subgroup.
            ControlChartRules.Advance(CurrentSubgroup, _chartParams.obscount, _chartParams.ChartType, _chartParams.RangeChart, _subgroups, _chartParams.arbar(CurrentSubgroup), _chartParams.brbar(CurrentSubgroup), _panel)

            ChartHelpers.PollForCancel()
        Next

    End Sub


    Private Sub ComputeXbarPoints()

        ' The upper spec is adjusted only when UpperSpecFlag is exactly -1, but the lower spec for
        ' any nonzero flag. Both see Quantile and Percentile before the loop widens them.
        If _chartParams.showspecs = 1 Then
            If _chartParams.UpperSpecFlag = -1 Then
                'check spec limits
                SpecialFunctions.AdjustLimit(_chartParams.UpperSpec, Quantile, Percentile)
            End If
            If _chartParams.LowerSpecFlag <> 0 Then
                SpecialFunctions.AdjustLimit(_chartParams.LowerSpec, Quantile, Percentile)
            End If
        End If

        'set sqrtz
        Limit = System.Math.Sqrt(_chartParams.MaxCount)

        ' now calc normal limits
        For CurrentSubgroup = 1 To BinWidth
            ' A nonzero FixedMeanInt takes the center from Projection column 0; otherwise column
            ' 1.
            If _chartParams.FixedMeanInt <> 0 Then
                MinimumX = Projection(CurrentSubgroup, 0)
            Else
                MinimumX = Projection(CurrentSubgroup, 1)
            End If
            _chartParams.XCenter(CurrentSubgroup) = MinimumX
            ' Limit, the square root of MaxCount, is one divisor shared by all subgroups. With
            ' CountMatrix 4 and MaxCount 16, XSigma is 1, so PrimaryMult 3 gives limits of center
            ' ±3.
            _chartParams.XSigma(CurrentSubgroup) = CountMatrix(CurrentSubgroup, ColumnIndex) / Limit
            If _chartParams.PrimaryMult <> 0.0# Then
                'multiplier set?
                _chartParams.xbarUp(CurrentSubgroup) = MinimumX + _chartParams.PrimaryMult * _chartParams.XSigma(CurrentSubgroup)
                _chartParams.xbarLow(CurrentSubgroup) = MinimumX - _chartParams.PrimaryMult * _chartParams.XSigma(CurrentSubgroup)
                ' Saturation divides by this subgroup's own mincount root, not Limit. With
                ' PrimaryMult 3, CountMatrix 4 and mincount 4 it is 6, so Percentile reaches at
                ' least center+6 even though the stored limit is center+3.
                Saturation = _chartParams.PrimaryMult * CountMatrix(CurrentSubgroup, ColumnIndex) / System.Math.Sqrt(_chartParams.mincount(CurrentSubgroup))
                If Percentile < MinimumX + Saturation Then Percentile = MinimumX + Saturation
                If Quantile > MinimumX - Saturation Then Quantile = MinimumX - Saturation
            End If

            ' Bottom gets center plus the secondary offset and Top gets center minus it. Neither
            ' is stored here, and only Percentile/Quantile carry the effect forward.
            If _chartParams.SecondaryFlag <> 0 Then
                Bottom = MinimumX + _chartParams.SecondaryMult * _chartParams.XSigma(CurrentSubgroup)
                Top = MinimumX - _chartParams.SecondaryMult * _chartParams.XSigma(CurrentSubgroup)
                Saturation = _chartParams.SecondaryMult * CountMatrix(CurrentSubgroup, ColumnIndex) / System.Math.Sqrt(_chartParams.mincount(CurrentSubgroup))
                If Percentile < MinimumX + Saturation Then Percentile = MinimumX + Saturation
                If Quantile > MinimumX - Saturation Then Quantile = MinimumX - Saturation
            End If

            ' Mean points go through axbar and ScaledXBarHigh.
            ControlChartRules.Advance(CurrentSubgroup, _chartParams.obscount, _chartParams.ChartType, _chartParams.RangeChart, _subgroups, _chartParams.axbar(CurrentSubgroup), _chartParams.ScaledXBarHigh(CurrentSubgroup), _panel)
        Next


    End Sub

    Private Sub RenderPlots()

        ' Message 46 is written to the notes before any drawing. BinCount is reset to 1 before
        ' each draw, so when both flags are set the X-bar chart is drawn first and both charts
        ' start from the same BinCount.
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))
        If _chartParams.ShowXBARplot <> 0 Then
            BinCount = 1
            DrawXbarChart()
        End If
        If _chartParams.ShowRplot <> 0 Then
            BinCount = 1
            DrawRangeChart()
        End If

    End Sub


End Class
End Namespace
